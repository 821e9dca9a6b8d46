''' <summary>
''' Checks the part type dialog's input when it closes with OK. An empty name, a name of 500 or more
''' characters, or a description of 1000 or more characters brings up a warning, selects the
''' offending text and sets DialogResult to None, so the dialog is not accepted. Any other way of
''' closing is reported as Cancel.
''' </summary>
Friend Class frmAddEditPartType

    Private Sub frmAddEditPartType_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If TextBoxName.Text = "" Then
                MessageBox.Show(My.Resources.String9, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            ' The limits are inclusive: a 499-character name passes, while a 500-character name is
            ' rejected.
            If TextBoxName.Text.Length >= 500 Then
                MessageBox.Show(My.Resources.String10, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            If TextBoxDescription.Text.Length >= 1000 Then
                MessageBox.Show(My.Resources.String11, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxDescription.SelectAll()
                Me.DialogResult = Windows.Forms.DialogResult.None
                Exit Sub
            End If
            Me.DialogResult = Windows.Forms.DialogResult.OK
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
        End If
    End Sub

End Class
