Public Class espSubTechEDM_GenericRoughCut_380
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Only key 122 goes to Hide99999Parameters here. HideInitialParameters follows, as in the
    ''' Mitsubishi and Dordatra rough-cut classes.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 122)
        WireEDM.HideInitialParameters(Me)
    End Sub

#End Region

    Sub CL281()

    End Sub
    Sub CL7()

    End Sub
    Sub CL290()

    End Sub
    Sub CL613()

    End Sub
    Sub CL122()

    End Sub
    Sub CL191()

    End Sub
    Sub CL225()

    End Sub
    Sub CL538()

    End Sub
    Sub CL533()

    End Sub
End Class
