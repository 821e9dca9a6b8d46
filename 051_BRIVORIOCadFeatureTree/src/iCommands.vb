''' <summary>
''' Contract for a command object: Show it with a host application object, Refresh it, Dispose it.
''' </summary>
Public Interface iCommands

    Sub Dispose()

    Sub Show(ByVal App As Object)

    Sub Refresh()

End Interface
