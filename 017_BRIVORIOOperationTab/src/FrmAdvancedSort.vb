Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' Advanced sorting: up to four columns, each ascending or descending, and whether only the
''' selected operations change places. The choice is kept in the settings.
''' </summary>
Friend Class FrmAdvancedSort

    ''' <summary>
    ''' Slot i of m_Columns and slot i of m_Orders belong to the same "sort by" row, so an index
    ''' read from one list is also valid in the other.
    ''' </summary>
    Private ReadOnly m_Columns As New List(Of ComboBox)
    Private ReadOnly m_Orders As New List(Of ComboBox)
    ''' <summary>
    ''' The column keys, in the order their captions are listed. Each column box has a "none" entry
    ''' at index 0, so item n of a box is m_Keys(n - 1).
    ''' </summary>
    Private ReadOnly m_Keys As New List(Of String)

    Friend Sub New(ByVal Band As UltraGridBand)
        InitializeComponent()

        Dim Captions As New List(Of String)
        For Each C As UltraGridColumn In Band.Columns
            ' Columns hidden from the column chooser and image columns are not offered for
            ' sorting.
            If C.ExcludeFromColumnChooser <> ExcludeFromColumnChooser.True AndAlso C.DataType IsNot GetType(Image) Then
                m_Keys.Add(C.Key)
                Captions.Add(C.Header.Caption)
            End If
        Next

        Dim Saved As String() = {AddInApp.Settings.Sort1Column, AddInApp.Settings.Sort2Column, AddInApp.Settings.Sort3Column, AddInApp.Settings.Sort4Column}
        Dim SavedOrders As Integer() = {AddInApp.Settings.SortOrder1, AddInApp.Settings.SortOrder2, AddInApp.Settings.SortOrder3, AddInApp.Settings.SortOrder4}
        For i As Integer = 0 To 3
            Dim Label As New Label With {.Text = String.Format(My.Resources.SortBy, i + 1), .Location = New Point(12, 15 + i * 30), .Size = New Size(70, 21)}
            Dim Column As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(85, 12 + i * 30), .Size = New Size(150, 21), .Name = "ComboBoxColumn" & (i + 1)}
            Dim Order As New ComboBox With {.DropDownStyle = ComboBoxStyle.DropDownList, .Location = New Point(241, 12 + i * 30), .Size = New Size(100, 21), .Name = "ComboBoxOrder" & (i + 1)}
            Column.Items.Add(My.Resources.SortNone)
            Column.Items.AddRange(Captions.ToArray)
            Order.Items.AddRange(New Object() {My.Resources.SortAscending, My.Resources.SortDescending})
            ' A saved key not found among the offered columns gives IndexOf -1, which selects 0,
            ' the "none" entry. If the saved key is the third offered column, IndexOf gives 2 and
            ' the box selects item 3.
            Column.SelectedIndex = m_Keys.IndexOf(Saved(i)) + 1
            ' Only a saved order of exactly 1 shows as descending. Any other stored value shows as
            ' ascending.
            Order.SelectedIndex = If(SavedOrders(i) = 1, 1, 0)
            Controls.AddRange(New Control() {Label, Column, Order})
            m_Columns.Add(Column)
            m_Orders.Add(Order)
        Next
        CheckBoxSelectionOnly.Checked = AddInApp.Settings.SortSelectionOnly

        ' The saved location is used only when both of its coordinates are positive. Otherwise the
        ' form keeps its default start position.
        If AddInApp.Settings.AdvancedSortLocation.X > 0 AndAlso AddInApp.Settings.AdvancedSortLocation.Y > 0 Then
            StartPosition = FormStartPosition.Manual
            Location = AddInApp.Settings.AdvancedSortLocation
        End If
    End Sub

    ''' <summary>
    ''' The chosen columns in order, each with True for descending.
    ''' </summary>
    Friend ReadOnly Property SortColumns() As List(Of KeyValuePair(Of String, Boolean))
        Get
            Dim Result As New List(Of KeyValuePair(Of String, Boolean))
            For i As Integer = 0 To 3
                ' Slots left on "none" add nothing.
                If m_Columns(i).SelectedIndex > 0 Then
                    Dim Key As String = m_Keys(m_Columns(i).SelectedIndex - 1)
                    ' A column picked in several slots is kept once, at its first slot and with
                    ' that slot's order. Slot 1 "Name" descending and slot 3 "Name" ascending give
                    ' the single entry (Name, True).
                    If Not Result.Exists(Function(p) p.Key = Key) Then Result.Add(New KeyValuePair(Of String, Boolean)(Key, m_Orders(i).SelectedIndex = 1))
                End If
            Next
            Return Result
        End Get
    End Property

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonOK.Click
        Dim Keys(3) As String
        Dim Orders(3) As Integer
        For i As Integer = 0 To 3
            ' An unused slot is stored as an empty key.
            Keys(i) = If(m_Columns(i).SelectedIndex > 0, m_Keys(m_Columns(i).SelectedIndex - 1), "")
            ' The order is stored as its list index, 0 for ascending and 1 for descending, which
            ' is the value the constructor reads back.
            Orders(i) = m_Orders(i).SelectedIndex
        Next
        ' The choices are only assigned to the settings here. This method does not call Save.
        With AddInApp.Settings
            .Sort1Column = Keys(0) : .Sort2Column = Keys(1) : .Sort3Column = Keys(2) : .Sort4Column = Keys(3)
            .SortOrder1 = Orders(0) : .SortOrder2 = Orders(1) : .SortOrder3 = Orders(2) : .SortOrder4 = Orders(3)
            .SortSelectionOnly = CheckBoxSelectionOnly.Checked
        End With
    End Sub

    Private Sub FrmAdvancedSort_FormClosing(ByVal sender As Object, ByVal e As FormClosingEventArgs) Handles Me.FormClosing
        ' The location is stored on every close, whether or not OK was pressed.
        AddInApp.Settings.AdvancedSortLocation = Location
    End Sub

End Class
