' Gives the stop-insert technology page its behaviour: applying defaults runs the insert-stop
' validation, while the rebuild hooks and CL handlers stay empty.
Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Tools
Imports ESPRIT.GlobalFunctions
Imports ESPRIT.TechnologyOutput
Imports ESPRIT.ParameterConstants
Imports ESPRIT.Modules
Imports ESPRIT.Properties
Imports ESPRIT.Tooling

Public Class espTechEDM_LorvalorStopInsert_370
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

    ''' <summary>
    ''' These three handlers do nothing, so no rule runs through them.
    ''' </summary>
    Sub CL7()
    End Sub
    Sub CL613()
    End Sub
    Sub CL213()
    End Sub

End Class
