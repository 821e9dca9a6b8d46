''' <summary>
''' Mitsubishi rough-cut hooks. DoDefaults hides key 122, then 341, and then calls
''' HideInitialParameters. All eight CL subs, including CL247 and CL248, are empty.
''' </summary>
Public Class espSubTechEDM_MitsubishiRoughCut_411
    Inherits BaseTech

#Region " ESPRIT BaseTech Functions - Do not modify "
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        WireEDM.Hide99999Parameters(Me, 122)
        WireEDM.Hide99999Parameters(Me, 341)
        ' Runs after both keyed hide calls, so it is the last step of the defaults.
        WireEDM.HideInitialParameters(Me)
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
    Sub CL191()

    End Sub
    Sub CL225()

    End Sub
    Sub CL247()

    End Sub
    Sub CL248()

    End Sub
End Class
