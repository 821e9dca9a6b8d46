''' <summary>
''' Plain cut-off hooks. Only DoDefaults does any work: it passes key 341 and then 122 to
''' WireEDM.Hide99999Parameters, and the other three overrides are empty.
''' </summary>
Public Class espSubTechEDM_CutOff_345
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
