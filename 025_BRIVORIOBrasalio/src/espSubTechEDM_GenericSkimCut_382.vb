''' <summary>
''' Generic skim-cut hooks. DoDefaults passes key 341 and then 122 to Hide99999Parameters, and the
''' six CL subs, CL281 through CL225, have empty bodies.
''' </summary>
Public Class espSubTechEDM_GenericSkimCut_382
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

    ''' <summary>
    ''' Empty; calling it has no effect.
    ''' </summary>
    Sub CL281()

    End Sub
    Sub CL7()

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
