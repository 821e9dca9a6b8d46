''' <summary>
''' The Search page of DataManager: lists the values of the table's global view whose text holds what
''' is typed (without regard to case), the item the page was opened for shown at the top.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class SearchItem
    Inherits UserControl

    Private ReadOnly Globaldv As DataView
    Friend WithEvents LabelItem As New Label With {.AutoSize = True, .Location = New Point(6, 8)}
    Friend WithEvents TextBoxSearch As New TextBox With {.Location = New Point(6, 30), .Width = 240}
    Friend WithEvents ListBoxFound As New ListBox With {.Location = New Point(6, 58), .Size = New Size(240, 160), .IntegralHeight = False}

    Public Sub New(ByVal Globaldv As DataView, ByVal localdv As DataView, ByVal IName As String)
        Me.Globaldv = Globaldv
        LabelItem.Text = IName
        Controls.AddRange(New Control() {LabelItem, TextBoxSearch, ListBoxFound})
        ShowFound()
    End Sub

    Private Sub TextBoxSearch_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles TextBoxSearch.TextChanged
        ShowFound()
    End Sub

    ''' <summary>The first column of each row holds the value the list shows.</summary>
    Private Sub ShowFound()
        ListBoxFound.Items.Clear()
        If Globaldv Is Nothing Then Exit Sub
        For Each row As DataRowView In Globaldv
            Dim value As String = Convert.ToString(row(0))
            If value.IndexOf(TextBoxSearch.Text, StringComparison.OrdinalIgnoreCase) >= 0 AndAlso Not ListBoxFound.Items.Contains(value) Then ListBoxFound.Items.Add(value)
        Next
    End Sub

End Class
