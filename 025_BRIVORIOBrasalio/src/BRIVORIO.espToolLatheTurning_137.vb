' Extends BaseTech with empty overrides of the four Do methods and a longer set of empty public
' parameterless subs. As no member holds or passes data, the class has no internal flow of data or
' control. Every call to a member declared here returns immediately, in any order and any number
' of times.
Imports ESPRIT

''' <summary>
''' Instances can stand in for BaseTech. Calls through a BaseTech reference to the four overridden
''' Do methods dispatch to the empty bodies below rather than to BaseTech's.
''' </summary>
Public Class espToolLatheTurning_137
    Inherits BaseTech


    ''' <summary>
    ''' Omits a MyBase.DoBeforeProcessOperationRules call, so any body in BaseTech for this method
    ''' is bypassed for this type.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub


    ''' <summary>
    ''' Overrides requires BaseTech to declare DoAfterRebuild as Overridable or MustOverride with
    ''' this exact signature, so changing the name or parameters here breaks the build.
    ''' </summary>
    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

    End Sub
    ''' <summary>
    ''' Declared without Overrides, it is a new member of this class. Only a reference typed as this
    ''' class, or a subclass of it, can call it.
    ''' </summary>
    Public Sub CL816()

    End Sub
    Public Sub CL817()

    End Sub
    Public Sub CL818()

    End Sub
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
    Public Sub CL825()

    End Sub
    Public Sub CL824()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL840()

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
    Public Sub CL2504()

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
