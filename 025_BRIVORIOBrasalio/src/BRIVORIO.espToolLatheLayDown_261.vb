' Defines a BaseTech subclass with no fields whose overrides and public parameterless subs all
' have empty bodies. Calling any of its own members therefore returns at once and changes nothing.
' None of its members calls another, so there is no call order to keep and no shared state beyond
' what BaseTech itself holds.
Imports ESPRIT

''' <summary>
''' With no fields and no explicit constructor, the implicit Public Sub New only calls BaseTech's
''' parameterless constructor, so BaseTech must keep such a constructor accessible or this class
''' stops building.
''' </summary>
Public Class espToolLatheLayDown_261
    Inherits BaseTech


    ''' <summary>
    ''' The body does not call MyBase.DoBeforeProcessOperationRules, so any body BaseTech gives this
    ''' method is skipped for this type when it is called through virtual dispatch.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub


    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub
    ''' <summary>
    ''' This sub is declared without Overrides or Overridable, so it adds a member to this class
    ''' rather than replacing one from BaseTech, and a derived class can only shadow it.
    ''' </summary>
    Public Sub CL822()

    End Sub
    Public Sub CL823()

    End Sub
    Public Sub CL819()

    End Sub
    Public Sub CL820()

    End Sub
    Public Sub CL826()

    End Sub
    Public Sub CL831()

    End Sub
    Public Sub CL830()

    End Sub
    Public Sub CL829()

    End Sub
    Public Sub CL828()

    End Sub
    Public Sub CL827()

    End Sub
    Public Sub CL824()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL837()

    End Sub
    Public Sub CL839()

    End Sub
    Public Sub CL838()

    End Sub
    Public Sub CL834()

    End Sub
    Public Sub CL832()

    End Sub
    Public Sub CL835()

    End Sub
    Public Sub CL856()

    End Sub
    Public Sub CL860()

    End Sub
    Public Sub CL857()

    End Sub
    Public Sub CL2501()

    End Sub
    Public Sub CL872()

    End Sub
    Public Sub CL871()

    End Sub
    Public Sub CL110()

    End Sub
    Public Sub CL101()

    End Sub
    Public Sub CL383()

    End Sub
    Public Sub CL127()

    End Sub
    Public Sub CL115()

    End Sub
    Public Sub CL121()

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
    Public Sub CL1772()

    End Sub
    Public Sub CL1771()

    End Sub
    Public Sub CL1770()

    End Sub
    Public Sub CL412()

    End Sub
    Public Sub CL413()

    End Sub
    Public Sub CL414()

    End Sub
    Public Sub CL402()

    End Sub
    Public Sub CL1760()

    End Sub
    Public Sub CL157()

    End Sub
    Public Sub CL159()

    End Sub
    Public Sub CL158()

    End Sub
    Public Sub CL420()

    End Sub
    Public Sub CL437()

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
    Public Sub CL815()

    End Sub
    Public Sub CL814()

    End Sub
    Public Sub CL811()

    End Sub
End Class
