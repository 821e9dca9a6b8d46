' Declares the contract for command objects: showing options and disposal.
Imports EC = EspritConstants

Public Interface iCommands

#Region " Interface Implementation "

    Sub ShowOptions(ByRef App As Object)

    Sub Dispose()

#End Region

End Interface
