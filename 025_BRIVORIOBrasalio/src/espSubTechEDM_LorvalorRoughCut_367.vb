Public Class espSubTechEDM_LorvalorRoughCut_367
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Unlike the other Lorvalor rough-cut classes, only key 122 is passed here, so 341 is not
    ''' hidden by this class.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 122)
    End Sub

#End Region

    Sub CL7()

    End Sub
    Sub CL281()

    End Sub
    Sub CL613()

    End Sub
    Sub CL122()

    End Sub
    Sub CL191()

    End Sub
    Sub CL225()

    End Sub
End Class
