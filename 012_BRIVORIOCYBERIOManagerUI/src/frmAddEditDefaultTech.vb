' Validates a name and description before a dialog result of OK is accepted, and opens a help
' topic on request.
Imports System.Windows.Forms
Imports BRIVORIO.KBMDAL


Friend Class frmAddEditDefaultTech
    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10509")
    End Sub

    ''' <summary>
    ''' Runs the checks in order and stops at the first failure, so the user sees only one warning
    ''' per close attempt.
    ''' </summary>
    Private Sub frmAddEditDefaultTech_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If TextBoxName.Text = "" Then
                MessageBox.Show(My.Resources.String9, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                ' The dialog result stops being OK, so a failed check can't be returned as OK.
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf TextBoxName.Text.Length >= 500 Then
                MessageBox.Show(My.Resources.String10, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            ElseIf TextBoxDescription.Text.Length >= 1000 Then
                MessageBox.Show(My.Resources.String76, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxDescription.SelectAll()
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            ' Any result other than OK, including a window close, is turned into Cancel.
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub
End Class
