''' <summary>
'''   Class espSubTechEDM_Talvevio123CutOff_528.
''' </summary>
Public Class espSubTechEDM_Talvevio123CutOff_528
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' This cut-off pass runs the secondary stop rule besides hiding 341 and 122.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        '--- restore parameters to their default values ---

        WireEDM.SubTechSecondaryStop(Me)

        Call WireEDM.Hide99999Parameters(Me, 341)

        Call WireEDM.Hide99999Parameters(Me, 122)

    End Sub

    ''' <summary>
    '''   Callback CL5227.
    ''' </summary>
    Public Sub CL5227()
        ' Runs on each change to 5227. Checking 5223 here and in CL5223 reports a zero 5223 after
        ' a change to either.
        WireEDM.SubTechSecondaryStop(Me)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5223)
    End Sub

    ''' <summary>
    '''   Callback CL5223.
    ''' </summary>
    Public Sub CL5223()

        WireEDMErrorChecking.CheckForZeroValue(Me, 5223)

    End Sub

End Class
