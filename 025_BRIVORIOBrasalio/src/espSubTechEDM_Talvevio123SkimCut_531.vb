Imports ESPRIT
''' <summary>
'''   Class espSubTechEDM_Talvevio123SkimCut_531.
''' </summary>
Public Class espSubTechEDM_Talvevio123SkimCut_531
    Inherits BaseTech

    ''' <summary>
    ''' The rule and rebuild hooks are left empty, so this skim pass adds no work at those points.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Skim passes only hide 341 and 122. The secondary stop rule run by the Talvevio123 and Lorvalor
    ''' cut-off passes is not applied here.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        '--- restore parameters to their default values ---

        'Hide WireEDM.SubTechAngle (341)
        Call WireEDM.Hide99999Parameters(Me, 341)

        'Hide WireEDM.SubTechEntryVelocity (122)
        Call WireEDM.Hide99999Parameters(Me, 122)

    End Sub

    ''' <summary>
    '''   Callback CL281.
    ''' </summary>
    Public Sub CL281()

    End Sub

    ''' <summary>
    '''   Callback CL7.
    ''' </summary>
    Public Sub CL7()

    End Sub

    ''' <summary>
    '''   Callback CL341.
    ''' </summary>
    Public Sub CL341()

    End Sub

    ''' <summary>
    '''   Callback CL613.
    ''' </summary>
    Public Sub CL613()

    End Sub

    ''' <summary>
    '''   Callback CL122.
    ''' </summary>
    Public Sub CL122()

    End Sub

    ''' <summary>
    '''   Callback CL214.
    ''' </summary>
    Public Sub CL214()

    End Sub

    ''' <summary>
    '''   Callback CL225.
    ''' </summary>
    Public Sub CL225()


    End Sub
End Class
