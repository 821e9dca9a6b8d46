Imports Esprit

Imports System
Public Class Commands
    Implements iCommands
    ' Addin Application Object
    Public Shared AddInApp As AddInApplication

    ' Implementation of iCommands.Dispose (called on Esprit shutdown)
    ' The method is called upon termination of Esprit. It's implementation must contain all code which
    ' releases any resources claimed by this .NET AddIn. At least invoking AddInApp.Dispose is required.
    '
    ' Please do not put any exit code in any other place of the AddIn (such as Form Closing event handler, ...)
    Public Sub Dispose() Implements iCommands.Dispose
        ' AddInApp is Nothing if StartAutoSave never ran.
        If AddInApp IsNot Nothing Then AddInApp.Dispose()
    End Sub

    ' AddIn initialization 
    Public Sub StartAutoSave(ByVal App As Object)
        ' App must be an Esprit.Application, or the cast throws.
        AddInApp = New AddInApplication(CType(App, Esprit.Application))
        AddInApp.Initialize()
    End Sub
    Public Sub ShowOptions()
        ' StartAutoSave must have run first, otherwise AddInApp is Nothing.
        AddInApp.AutoSave.ShowOptions()
    End Sub

End Class
