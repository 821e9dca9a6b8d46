''' <summary>
''' Applies defaults by passing itself to CheckInsertStopValidation, the only work any method here
''' does. The remaining overrides and CL methods have empty bodies.
''' </summary>
Public Class espTechEDM_LorvalorFanucStopInsert_358
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        CheckInsertStopValidation(Me)
    End Sub

    Sub CL7()
    End Sub

    Sub CL613()
    End Sub

    Sub CL213()
    End Sub

End Class
