''' <summary>
''' Dialog that collects a new user name: on an OK close it rejects an empty name or a duplicate,
''' otherwise it copies the typed text to UserName for the caller to read. Duplicates are found by
''' looking up the lowercased name in UserList, so keys must be stored in lowercase. A missing key
''' throws and counts as free, as do a key with an empty value and an unset UserList. On rejection,
''' DialogResult is reset to None after a warning.
''' </summary>
Friend Class frmAddUser
    Friend UserList As Dictionary(Of String, String)
    Friend UserName As String
    Private Function UserExists(ByVal UserName As String) As Boolean

        Try
            Dim tmp As String = UserList.Item(LCase(UserName))
            'see if the tmp is an empty string
            If tmp <> "" Then Return True

        Catch ex As Exception
            Return False
        End Try

        Return False
    End Function
    Private Sub ButtonHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10522")
    End Sub

    Private Sub frmAddUser_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If TextBoxUserName.Text <> "" Then
                If UserExists(TextBoxUserName.Text) Then
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    MessageBox.Show(My.Resources.String136, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                Else
                    UserName = TextBoxUserName.Text 'set the new user name
                End If
            Else
                Me.DialogResult = Windows.Forms.DialogResult.None
                MessageBox.Show(My.Resources.String137, Me.Text, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            End If
        End If
    End Sub

End Class
