''' <summary>
''' Plain rough-cut hooks. The only work is in DoDefaults, which passes key 122 and then 341 to
''' Hide99999Parameters. No CL subs are declared.
''' </summary>
Public Class espSubTechEDM_RoughCut_344
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 122)
        WireEDM.Hide99999Parameters(Me, 341)
    End Sub

#End Region

End Class
