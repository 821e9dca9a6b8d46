''' <summary>
''' Entry point the host calls. Show wraps the passed object as the host application, sets the
''' resource culture from the host's configured language, initializes the add-in and listens for its
''' window closing. Closing the window unhooks the handler and raises OnProcessManagerExit, unless
''' the close happens while Dispose is running, which sets a flag to suppress the event.
''' </summary>
Public Class Commands : Implements iCommands
    Friend Shared AddInApp As AddInApplication

    Private m_DisposedCalled As Boolean = False

    Public Sub Dispose() Implements iCommands.Dispose
        m_DisposedCalled = True
        If AddInApp IsNot Nothing Then
            AddInApp.Dispose()
            AddInApp = Nothing
        End If
        m_DisposedCalled = False
    End Sub

    Public Sub Show(ByVal App As Object) Implements iCommands.Show
        AddInApp = New AddInApplication(CType(App, Esprit.Application))
        My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(CType(AddInApp.espApplication.Configuration, Esprit.IConfiguration).Language)
        AddInApp.Initialize()
        AddHandler AddInApp.PMTab.PMWindow.FormClosed, AddressOf FormClosed
    End Sub

    Private Sub FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs)
        RemoveHandler AddInApp.PMTab.PMWindow.FormClosed, AddressOf FormClosed
        If Not m_DisposedCalled Then
            RaiseEvent OnProcessManagerExit(Me, New System.EventArgs())
        End If
    End Sub
    Public Event OnProcessManagerExit As iCommands.OnProcessManagerExitEventHandler Implements iCommands.OnProcessManagerExit
End Class
