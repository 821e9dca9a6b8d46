''' <summary>
''' Name dialog shared by standards, material classes, material conditions, materials, cutter
''' materials, operations and favourites. The caller sets the title, the group caption and the
''' name, and reads the name back after OK.
''' </summary>
Friend Class frmAddEditStandard

    Private m_HelpTopicId As String

    Friend Sub New(ByVal HelpTopicId As String)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        m_HelpTopicId = HelpTopicId
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, m_HelpTopicId)
    End Sub

    ''' <summary>
    ''' OK with an empty name is refused with a warning and the dialog stays open. The callers cut
    ''' the name to 500 characters themselves.
    ''' </summary>
    Private Sub frmAddEditStandard_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.DialogResult = Windows.Forms.DialogResult.OK Then
            If TextBoxName.Text.Trim = "" Then
                MessageBox.Show(My.Resources.String9, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                Me.DialogResult = Windows.Forms.DialogResult.None
                e.Cancel = True
            End If
        End If
    End Sub

End Class
