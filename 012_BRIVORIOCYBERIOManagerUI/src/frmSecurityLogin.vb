' Checks the typed password against the stored admin password on an OK close; a match lets the
' dialog close with OK, and a mismatch warns, resets the result and cancels closing so the user
' can retry.
Imports BRIVORIO.KBMDAL.Database

Friend Class frmSecurityLogIn

    Private m_AdminPassword As String

    Private Sub frmSecurityLogIn_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            ' Compared trimmed, as the stored value is, and case-sensitive.
            If String.Compare(Me.m_AdminPassword, Me.TextBoxPassword.Text.Trim()) = 0 Then 'OK
                Me.DialogResult = Windows.Forms.DialogResult.OK
            Else 'password was wrong
                MessageBox.Show(My.Resources.String140, Me.Text, Windows.Forms.MessageBoxButtons.OK, Windows.Forms.MessageBoxIcon.Exclamation)
                Me.DialogResult = Windows.Forms.DialogResult.None
                e.Cancel = True 'don't close
            End If
        End If
    End Sub

    ''' <summary>
    ''' Load runs before any close, so the comparison sees the stored value rather than Nothing.
    ''' </summary>
    Private Sub frmSecurityLogIn_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        m_AdminPassword = SecurityUtilities.GetAdminPassword()
    End Sub
End Class
