' Entry points the host calls through iCommands, all sharing one AddInApplication held in a shared
' field. Show replaces any earlier instance, sets the UI culture from the host's language, then
' builds the tool tab and loads its tools.
Option Strict On
Option Explicit On

Imports System.Threading.Thread


Public Class Commands
    Implements iCommands

#Region " iCommands "

#Region " Class Level Variables "
    'Class Level Variables
    Friend Shared AddInApp As AddInApplication
#End Region

#Region " Commands "

    Public Sub Dispose() Implements iCommands.Dispose
        ' Before the first Show there is nothing to release.
        If AddInApp Is Nothing Then Exit Sub
        AddInApp.Dispose()
    End Sub
    Public Sub Show(ByVal App As Object) Implements iCommands.Show
        Dim app2 As Esprit.Application = CType(App, Esprit.Application)
        ' Disposing the old instance first saves its settings and destroys its tab before the new
        ' one is built.
        If AddInApp IsNot Nothing Then AddInApp.Dispose()
        AddInApp = New AddInApplication(app2)
        AddInApp.Initialize()
        ' Set before frmMain is created, so resources the form loads afterwards come from this
        ' culture.
        CurrentThread.CurrentUICulture = ESPRITResouceUtility.GetCultureFromEspLangauge(AddInApp.espApplication.Configuration.Language)
        AddInApp.ToolTab = New frmMain
        AddInApp.ToolTab.ToolGrid.Tools.Refresh()

    End Sub
    Public Sub Refresh() Implements iCommands.Refresh
        If AddInApp Is Nothing Then Exit Sub
        AddInApp.espEvents.Dispose()
        AddInApp.espEvents = New espEvents
        AddInApp.ToolTab.ToolGrid.Tools.Refresh()
    End Sub
#End Region

#End Region

End Class
