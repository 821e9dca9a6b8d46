Public Class espSubTechEDM_FanucRoughCut_431
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Rough-cut defaults hide 122 and then 341. This class has no CL191 stub, unlike the
    ''' Lorvalor rough-cut classes.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 122)
        WireEDM.Hide99999Parameters(Me, 341)
    End Sub

#End Region

    Sub CL281()

    End Sub
    Sub CL7()

    End Sub
    Sub CL613()

    End Sub
    Sub CL122()

    End Sub
    Sub CL225()

    End Sub
End Class
