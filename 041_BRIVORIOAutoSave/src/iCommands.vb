''' <summary>
''' What the host calls on the add-in when it shuts down.
''' </summary>
Public Interface iCommands

    Sub Dispose()

End Interface
