Imports ESPRIT
''' <summary>
'''   Class espSubTechEDM_DalvoViaCutOff_489.
''' </summary>
Public Class espSubTechEDM_DalvoViaCutOff_489
    Inherits BaseTech

    ''' <summary>
    ''' The rule and rebuild hooks are left empty, so this cut-off pass adds no work at those
    ''' points.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Unlike the Talvevio123 and Lorvalor cut-off passes, no secondary stop rule runs here. CL5227
    ''' and CL5223 are empty as well, so 5223 is never checked for zero.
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
    '''   Callback CL5227.
    ''' </summary>
    Public Sub CL5227()

    End Sub

    ''' <summary>
    '''   Callback CL5223.
    ''' </summary>
    Public Sub CL5223()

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
    '''   Callback CL191.
    ''' </summary>
    Public Sub CL191()

    End Sub

    ''' <summary>
    '''   Callback CL223.
    ''' </summary>
    Public Sub CL223()

    End Sub

    ''' <summary>
    '''   Callback CL225.
    ''' </summary>
    Public Sub CL225()

    End Sub
End Class
