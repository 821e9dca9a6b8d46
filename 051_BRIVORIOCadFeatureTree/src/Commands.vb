Public Class Commands
    Implements iCommands


    Friend Shared AddInApp As AddInApplication

    Public Sub Dispose() Implements iCommands.Dispose

        Dim app As AddInApplication

        app = Commands.AddInApp
        If app IsNot Nothing Then
            app.Dispose()
        End If
        'clean up and release all memory
    End Sub

    ''' <summary>
    ''' Builds a new AddInApplication on every call and stores it in the shared field that event
    ''' handlers and helpers read.
    ''' </summary>
    Public Sub Show(ByVal App As Object) Implements iCommands.Show

        Dim espApp As Esprit.Application

        'Macro Execution Code.  - Always fired before Refresh
        espApp = DirectCast(App, Esprit.Application)

        If Commands.AddInApp IsNot Nothing Then
            Commands.AddInApp.Dispose()
        End If

        'Create new AddInApplication Object passing in the ESPRIT Application Object
        Commands.AddInApp = New AddInApplication(espApp)

        Commands.AddInApp.Initialize()

        'Get ESPRIT's Language ID Setting so we can update our Resources
        My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(Commands.AddInApp.espApplication.Configuration.Language)

        Commands.AddInApp.FXWindow = New frmFXWindow

        Commands.AddInApp.FXWindow.FXTree1.RefreshCadFiles()
    End Sub

    Public Sub Refresh() Implements iCommands.Refresh

        'Kill our existing Doc Events
        If Commands.AddInApp Is Nothing = False Then
            Commands.AddInApp.espEvents.Dispose()

            'Reinitialize our Event Class
            Commands.AddInApp.espEvents = New espAppDocEvents()

            'Refresh our Tree as needed
            Commands.AddInApp.FXWindow.FXTree1.RefreshCadFiles()
        End If

    End Sub

End Class
