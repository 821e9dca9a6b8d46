''' <summary>
''' A dialog that parses a typed line number, accepts it only between 1 and Doc.LineCount, and
''' leaves it in LineNumber for the caller. Doc must be set before loading, because the range label
''' and the check both read its line count.
''' </summary>
Friend Class frmGoTo
    Inherits System.Windows.Forms.Form
    Public LineNumber As Integer
    Public Doc As Document

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Try
            LineNumber = Integer.Parse(Me.TextBoxLineNumber.Text.Trim)
        Catch
            MessageBox.Show(Me, My.Resources.Resources.IDS_298, AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            ' Resetting DialogResult to None keeps the dialog open so the entry can be corrected.
            Me.DialogResult = Windows.Forms.DialogResult.None
            Return
        End Try
        ' With a 40-line document, 0 and 41 are rejected, while 1 and 40 pass.
        If ((LineNumber < 1) Or (LineNumber > Doc.LineCount)) Then
            MessageBox.Show(Me, My.Resources.Resources.IDS_297, AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
            Me.DialogResult = Windows.Forms.DialogResult.None
            Return
        End If

        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Dispose()
    End Sub

    Private Sub frmGoTo_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Call LoadStrings()

    End Sub

    Private Sub LoadStrings()
        With Me
            .Text = My.Resources.Resources.IDS_100
            ' For a 40-line document the label ends with "1 - 40".
            .GroupBoxLineNumber.Text = My.Resources.Resources.IDS_101 + "1 - " + CStr(Doc.LineCount)
            .ButtonCancel.Text = My.Resources.Resources.IDS_37
            .ButtonOK.Text = My.Resources.Resources.IDS_77
        End With
    End Sub
End Class
