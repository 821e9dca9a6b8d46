''' <summary>
''' The add-in's commands, which the host calls with its application: the document's knowledge-base
''' settings, the rebuild with the knowledge base and its options, and the knowledge-base options.
''' </summary>
Public Class Commands
    Implements iCommands

    ''' <summary>
    ''' Called when the host shuts down: leaves the host's events and releases the add-in
    ''' application.
    ''' </summary>
    Public Sub Dispose() Implements iCommands.Dispose
        If Connect.AddInApp IsNot Nothing Then
            Connect.AddInApp.Dispose()
            Connect.AddInApp = Nothing
        End If
    End Sub

    Public Sub CYBERIODocumentSetUp(ByVal App As Object) Implements iCommands.CYBERIODocumentSetUp
        Connect.Start(App)
        Connect.AddInApp.DocumentSettings.Edit()
    End Sub

    Public Sub Rebuild(ByVal App As Object) Implements iCommands.Rebuild
        Connect.Start(App)
        Dim processor As New RebuildProcessor
        processor.Rebuild()
    End Sub

    ''' <summary>
    ''' The rebuild settings (CYBERIOSettings.Rebuild) in a property grid; OK saves them.
    ''' </summary>
    Public Sub RebuildOptions(ByVal App As Object) Implements iCommands.RebuildOptions
        Connect.Start(App)
        Dim settings As New KBMDAL.CYBERIOSettings.Rebuild
        Using frm As New Form, grid As New PropertyGrid, buttonOK As New Button, buttonCancel As New Button
            frm.Text = My.Resources.RebuildOptions
            frm.ClientSize = New Size(360, 260)
            frm.FormBorderStyle = FormBorderStyle.FixedDialog
            frm.StartPosition = FormStartPosition.CenterParent
            frm.MinimizeBox = False
            frm.MaximizeBox = False
            grid.SetBounds(8, 8, 344, 212)
            grid.ToolbarVisible = False
            grid.HelpVisible = False
            grid.SelectedObject = settings
            buttonOK.SetBounds(196, 228, 75, 23)
            buttonOK.Text = "OK"
            buttonOK.DialogResult = DialogResult.OK
            buttonCancel.SetBounds(277, 228, 75, 23)
            buttonCancel.Text = My.Resources.Cancel
            buttonCancel.DialogResult = DialogResult.Cancel
            frm.Controls.AddRange(New Control() {grid, buttonOK, buttonCancel})
            frm.AcceptButton = buttonOK
            frm.CancelButton = buttonCancel
            If frm.ShowDialog() = DialogResult.OK Then settings.Save()
        End Using
    End Sub

    Public Sub CYBERIOOptions(ByVal App As Object) Implements iCommands.CYBERIOOptions
        Connect.Start(App)
        Dim manager As New CYBERIOManagerUI.UIManager
        manager.ShowCYBERIOOptions()
    End Sub

End Class
