' On an OK close, validates the new password and saves it through
' SecurityUtilities.SetAdminPassword; if validation fails it warns, resets the result and cancels
' closing so the user can correct the entry.
Imports BRIVORIO.KBMDAL.Database

Friend Class frmSecurityChangePassword
    Private m_AdminPassword As String

    Private Sub frmSecurityChangePassword_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Whitespace-only input counts as empty, so "   " is rejected just like a blank box.
            If Trim(TextBoxNewPassword.Text) = "" Then
                MessageBox.Show(My.Resources.String138, Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Me.DialogResult = Windows.Forms.DialogResult.None
                e.Cancel = True 'don't close
            Else
                ' Both fields are trimmed before comparing and the trimmed value is what gets
                ' stored, e.g. " abc" and "abc " match and save "abc"; the comparison is
                ' case-sensitive, so "Abc" and "abc" do not match.
                If String.Compare(Trim(TextBoxNewPassword.Text), Trim(TextBoxConfirmNewPassword.Text)) = 0 Then
                    SecurityUtilities.SetAdminPassword(Trim(TextBoxNewPassword.Text))
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    MessageBox.Show(My.Resources.String139, Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    e.Cancel = True 'don't close
                End If
            End If

        End If
    End Sub

    Private Sub frmSecurityLogIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_AdminPassword = SecurityUtilities.GetAdminPassword()
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10523")
    End Sub
End Class
