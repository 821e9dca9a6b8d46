''' <summary>
''' Fanuc cut-off hooks. DoDefaults calls SubTechSecondaryStop first, then hides keys 341 and 122,
''' and the CL5227 and CL5223 handlers both check key 5223 for a zero value.
''' </summary>
Public Class espSubTechEDM_FanucCutOff_429
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        WireEDM.SubTechSecondaryStop(Me)
        WireEDM.Hide99999Parameters(Me, 341)
        WireEDM.Hide99999Parameters(Me, 122)
    End Sub

#End Region
    ''' <summary>
    ''' Calls SubTechSecondaryStop again, as DoDefaults does, before the same zero-value check that
    ''' CL5223 runs.
    ''' </summary>
    Sub CL5227()
        WireEDM.SubTechSecondaryStop(Me)
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5223)
    End Sub
    Sub CL5223()
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5223)
    End Sub
End Class
