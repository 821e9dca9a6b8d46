Public Class espSubTechEDM_DordatraSkimCut_329
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Skim-cut defaults hide 341 and then 122. Unlike the Dordatra rough class, this one has no
    ''' CL223, CL213 or CL538 stub.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 341)
        WireEDM.Hide99999Parameters(Me, 122)
    End Sub

#End Region

    Sub CL7()

    End Sub
    Sub CL613()

    End Sub
    Sub CL122()

    End Sub
    Sub CL668()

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
End Class
