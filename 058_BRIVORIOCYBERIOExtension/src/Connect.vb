''' <summary>
''' Holds the add-in application (AddInApp) that the add-in's classes share while the host runs the
''' add-in. The first command the host calls starts it on the host's application.
''' </summary>
Public Class Connect

    Friend Shared AddInApp As AddInApplication

    Friend Shared Sub Start(ByVal App As Object)
        If AddInApp IsNot Nothing Then Exit Sub
        AddInApp = New AddInApplication(CType(App, Esprit.Application))
        AddInApp.Initialize()
    End Sub

End Class
