Imports System.Windows.Forms
Imports BRIVORIO.OperationTab.IxriRia

Public Class Commands
    Implements iCommands

    ''' <summary>
    ''' This is Shared so that Refresh and Dispose reach the instance that Show created.
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

#Region "iCommand Implementation"
    '' <summary>
    '' Dispose the add-in object.
    '' </summary>
    '' <remarks></remarks>
    Sub Dispose() Implements iCommands.Dispose
        If Not AddInApp Is Nothing Then
            AddInApp.Dispose()
            AddInApp = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Create and show a form owned by ESPRIT in a non modal loop.
    ''' </summary>
    ''' <param name="App">A reference to ESPRIT's Application object.</param>
    ''' <remarks></remarks>
    Sub Show(ByVal App As Object) Implements iCommands.Show
        Dim espApp As Esprit.Application = CType(App, Esprit.Application)

        AddInApp = New AddInApplication(espApp)

        '' if needed initialize your addin application object
        AddInApp.Initialize()

        ' The culture is set before the tab is built so that its resources load in ESPRIT's
        ' configured language.
        My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(AddInApp.espApplication.Configuration.Language)


        ' Create the dialog
        If AddInApp.PMOpTab Is Nothing Then
            AddInApp.PMOpTab = New PMOpTab

            AddInApp.PMOpTab.OpGrid.RefreshOps()

        End If

    End Sub

    ''' <summary>
    ''' Will be called by ESPRIT when a new ESPRIT document was loaded. Use this to redo actions when something changed.
    ''' </summary>
    ''' <remarks></remarks>
    Sub Refresh() Implements iCommands.Refresh

        ' A Refresh before Show, or after Dispose, does nothing.
        If AddInApp Is Nothing Then Return

        ' The old sink is disposed before a new one replaces it, so only one sink is live after
        ' each document load.
        AddInApp.espEvents.Dispose()
        AddInApp.espEvents = New espAppDocEvents

        AddInApp.PMOpTab.OpGrid.RefreshOps()

    End Sub
#End Region

#Region "Public Command Procedures"
    ' Commands are called by ESPRIT when a custom menu item was selected

#End Region

End Class
