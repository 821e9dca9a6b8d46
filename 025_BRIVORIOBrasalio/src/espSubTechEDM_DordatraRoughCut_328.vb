''' <summary>
''' Dordatra rough-cut hooks. DoDefaults hides keys 341 and then 122, then finishes with
''' HideInitialParameters. All fourteen CL subs have empty bodies.
''' </summary>
Public Class espSubTechEDM_DordatraRoughCut_328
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
        ' HideInitialParameters runs last, after both keyed Hide99999Parameters calls have been
        ' made.
        WireEDM.HideInitialParameters(Me)
    End Sub

#End Region

    ''' <summary>
    ''' Each CL sub below is empty, so calling any of them changes nothing.
    ''' </summary>
    Sub CL7()

    End Sub
    Sub CL613()

    End Sub
    Sub CL122()

    End Sub
    Sub CL668()

    End Sub
    Sub CL223()

    End Sub
    Sub CL213()

    End Sub
    Sub CL229()

    End Sub
    Sub CL233()

    End Sub
    Sub CL225()

    End Sub
    Sub CL245()

    End Sub
    Sub CL243()

    End Sub
    Sub CL247()

    End Sub
    Sub CL248()

    End Sub
    Sub CL538()

    End Sub
End Class
