''' <summary>
''' Contract for a command object that is shown with an application object, disposed, and raises an
''' event on exit.
''' </summary>
Public Interface iCommands

#Region "Commands"

    Sub Dispose()

    Sub Show(ByVal App As Object)

#End Region

#Region "Events"

    Event OnProcessManagerExit(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

End Interface
