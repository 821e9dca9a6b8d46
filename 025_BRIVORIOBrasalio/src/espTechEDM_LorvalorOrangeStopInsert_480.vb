''' <summary>
''' Stop insert technology.
''' </summary>
Public Class espTechEDM_LorvalorOrangeStopInsert_480
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Unlike the other technologies, this sets no operation type or pass flags; defaults only run
    ''' the stop-insert validation check.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        WireEDMErrorChecking.CheckInsertStopValidation(Me)
    End Sub

    ''' <summary>
    ''' Empty handler, so a change routed here runs no rule.
    ''' </summary>
    Public Sub CL7()
    End Sub

    Public Sub CL613()
    End Sub

    Public Sub CL213()
    End Sub
End Class
