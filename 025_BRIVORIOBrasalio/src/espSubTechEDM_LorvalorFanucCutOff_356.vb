''' <summary>
'''   Class espSubTechEDM_LorvalorFanucCutOff_356.
''' </summary>
Public Class espSubTechEDM_LorvalorFanucCutOff_356
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Cut-off passes run the secondary stop rule as well as the two hides used by the rough and
    ''' skim passes.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        '--- restore parameters to their default values ---

        'Hide WireEDM.SubTechSecondaryStop (5227)
        WireEDM.SubTechSecondaryStop(Me)

        'Hide WireEDM.SubTechAngle (341)
        Call WireEDM.Hide99999Parameters(Me, 341)

        'Hide WireEDM.SubTechEntryVelocity (122)
        Call WireEDM.Hide99999Parameters(Me, 122)

    End Sub

    ''' <summary>
    '''   Callback CL5227.
    ''' </summary>
    Public Sub CL5227()
        'Hide WireEDM.SubTechSecondaryStop (5227)
        WireEDM.SubTechSecondaryStop(Me)

        ' Checking 5223 here and in CL5223 reports a zero 5223 after a change to either parameter.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5223)
    End Sub

    ''' <summary>
    '''   Callback CL5223.
    ''' </summary>
    Public Sub CL5223()

        WireEDMErrorChecking.CheckForZeroValue(Me, 5223)

    End Sub

End Class
