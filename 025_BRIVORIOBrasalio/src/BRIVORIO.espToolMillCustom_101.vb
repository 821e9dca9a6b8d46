' Defines a BaseTech subclass in which the four Do overrides and the public CL subs all have empty
' bodies. No member stores, reads or returns anything, so calls have no effect and no order is
' required between them. Instances carry only the state that BaseTech declares.
Imports ESPRIT

''' <summary>
''' Holds no fields, so any two instances behave identically. Its implicit constructor only chains
''' to BaseTech's parameterless one.
''' </summary>
Public Class espToolMillCustom_101
    Inherits BaseTech


    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub


    ''' <summary>
    ''' Overrides requires an Overridable or MustOverride DoAfterRebuild in BaseTech with the same
    ''' signature, so changing this sub's name or parameters breaks the build.
    ''' </summary>
    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub
    Public Sub CL1091()

    End Sub
    Public Sub CL1090()

    End Sub
    Public Sub CL1089()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL842()

    End Sub
    Public Sub CL857()

    End Sub
    Public Sub CL856()

    End Sub
    Public Sub CL853()

    End Sub
    Public Sub CL851()

    End Sub
    Public Sub CL852()

    End Sub
    Public Sub CL850()

    End Sub
    Public Sub CL860()

    End Sub
    Public Sub CL2524()

    End Sub
    Public Sub CL2522()

    End Sub
    Public Sub CL2521()

    End Sub
    Public Sub CL2520()

    End Sub
    Public Sub CL2546()

    End Sub
    Public Sub CL111()

    End Sub
    Public Sub CL110()

    End Sub
    Public Sub CL370()

    End Sub
    Public Sub CL103()

    End Sub
    Public Sub CL105()

    End Sub
    Public Sub CL101()

    End Sub
    Public Sub CL1759()

    End Sub
    Public Sub CL1758()

    End Sub
    Public Sub CL1757()

    End Sub
    Public Sub CL1756()

    End Sub
    Public Sub CL1755()

    End Sub
    Public Sub CL1754()

    End Sub
    Public Sub CL1753()

    End Sub
    Public Sub CL1752()

    End Sub
    Public Sub CL1751()

    End Sub
    Public Sub CL127()

    End Sub
    Public Sub CL121()

    End Sub
    Public Sub CL1760()

    End Sub
    Public Sub CL1772()

    End Sub
    Public Sub CL1771()

    End Sub
    Public Sub CL1770()

    End Sub
    Public Sub CL159()

    End Sub
    Public Sub CL158()

    End Sub
    Public Sub CL157()

    End Sub
    Public Sub CL420()

    End Sub
    ''' <summary>
    ''' Public and parameterless, with an empty body: callers get no result and the object is left
    ''' exactly as it was.
    ''' </summary>
    Public Sub CL440()

    End Sub
    Public Sub CL171()

    End Sub
    Public Sub CL195()

    End Sub
    Public Sub CL214()

    End Sub
    Public Sub CL498()

    End Sub
    Public Sub CL526()

    End Sub
    Public Sub CL813()

    End Sub
    Public Sub CL1356()

    End Sub
End Class
