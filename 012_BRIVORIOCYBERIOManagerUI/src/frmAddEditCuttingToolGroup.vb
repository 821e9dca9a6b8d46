Friend Class frmAddEditCuttingToolGroup

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        Me.TopMost = True
    End Sub

#Region "Event Handlers"

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10508")
    End Sub

    Private Sub frmAddEditCuttingToolGroup_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Only OK is checked, and a failed check keeps the dialog open. Cancel closes without
        ' checks; Help leaves the dialog open.
        If DialogResult = Windows.Forms.DialogResult.OK Then
            ' The checks run in this order, and only the first failing one shows its warning.
            If (TextBoxName.Text = "") Then
                MessageBox.Show(My.Resources.String9, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                DialogResult = Windows.Forms.DialogResult.None
                e.Cancel = True
                Exit Sub
            End If
            ' A name of 500 characters or more is rejected, so 499 is the longest allowed.
            If TextBoxName.Text.Length >= 500 Then
                MessageBox.Show(My.Resources.String10, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxName.SelectAll()
                DialogResult = Windows.Forms.DialogResult.None
                e.Cancel = True
                Exit Sub
            End If
            ' A description of 1000 characters or more is rejected, so 999 is the longest allowed.
            If TextBoxDescription.Text.Length >= 1000 Then
                MessageBox.Show(My.Resources.String11, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                TextBoxDescription.SelectAll()
                DialogResult = Windows.Forms.DialogResult.None
                e.Cancel = True
                Exit Sub
            End If
            DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

#End Region

End Class
