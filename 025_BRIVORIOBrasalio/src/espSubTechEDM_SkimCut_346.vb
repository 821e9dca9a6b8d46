''' <summary>
''' Plain skim-cut hooks. DoDefaults passes key 341 and then 122 to Hide99999Parameters, and no CL
''' subs are declared.
''' </summary>
Public Class espSubTechEDM_SkimCut_346
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 341)
        WireEDM.Hide99999Parameters(Me, 122)
    End Sub

#End Region

End Class
