Public Class Commands
    Implements iCommands

    Friend Shared AddInApp As AddInApplication

    Public Sub Dispose() Implements iCommands.Dispose
        If AddInApp IsNot Nothing Then AddInApp.Dispose()
    End Sub

    ''' <summary>
    ''' Each call builds a new AddInApplication and replaces the shared instance. The form is
    ''' placed at the saved Top and Left before Show.
    ''' </summary>
    Public Sub ShowOptions(ByRef App As Object) Implements iCommands.ShowOptions
        If Not App Is Nothing Then
            ' A window still open from the last call is closed, so it saves its place and lets go of
            ' the document (Dispose alone skips FormClosing and would clear the document's selection set).
            If AddInApp IsNot Nothing AndAlso AddInApp.AnalysisForm IsNot Nothing AndAlso Not AddInApp.AnalysisForm.IsDisposed Then
                AddInApp.AnalysisForm.Close()
            End If
            AddInApp = New AddInApplication(CType(App, Esprit.Application))
            ' Set before the form is built so that later My.Resources lookups use the host's
            ' language.
            My.Resources.Culture = ESPRITResouceUtility.GetCultureFromEspLangauge(AddInApp.espApplication.Configuration.Language)

            AddInApp.AnalysisForm = New FrmSettings
            AddInApp.AnalysisForm.Top = AddInApp.Settings.Top
            AddInApp.AnalysisForm.Left = AddInApp.Settings.Left
            AddInApp.AnalysisForm.Show()
        End If
    End Sub

End Class
