''' <summary>
''' Entry points the host calls. CreateFeature refuses to run while the edit tab is open, then
''' replaces the shared AddInApp with a new session object that opens the tab.
''' </summary>
Public Class Commands
    Implements iCommands

    ''' <summary>
    ''' Shared, so the editor's files reach the session of the latest command.
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

    Public Sub CreateFeature(ByRef App As Object) Implements iCommands.CreateFeature
        If App Is Nothing Then Exit Sub
        If InAddEdit(App) = True Then Exit Sub
        AddInApp = New AddInApplication(CType(App, Esprit.Application))
        AddInApp.CurrentCommands = Me
        AddInApp.RestorePreviousTab = True
        AddInApp.EditTab = New frmEditTab()
    End Sub

    ''' <summary>
    ''' True while a project-manager tab with the editor's caption (ignoring case) is open.
    ''' </summary>
    Public Function InAddEdit(ByRef App As Object) As Boolean Implements iCommands.InAddEdit
        If App Is Nothing Then Return False
        Dim pm As Esprit.ProjectManager = CType(App, Esprit.Application).ProjectManager
        For i As Integer = 1 To pm.PMTabs.Count
            If LCase(pm.PMTabs.Item(i).Caption).Equals(LCase(My.Resources.Tab_Caption)) Then
                Return True
            End If
        Next
        Return False
    End Function

    Public Sub Dispose() Implements iCommands.Dispose
        If AddInApp IsNot Nothing Then
            AddInApp.Dispose()
        End If
    End Sub
End Class
