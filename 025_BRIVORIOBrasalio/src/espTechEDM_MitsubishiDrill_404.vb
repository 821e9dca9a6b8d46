' Shows fields 640 and 212 when field 229 is True and hides both when it is False; DoDefaults
' applies this rule at the start.
Imports Esprit
Imports System.Windows.Forms

Public Class espTechEDM_MitsubishiDrill_404
    Inherits BaseTech

#Region "Methods Forced From MillTech"
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoDefaults()
        CL229()
    End Sub
#End Region

    Sub CL229()
        ' Both branches set both fields, so no earlier hidden state survives.
        If CBool(Me.GetValue(229)) = False Then
            Me.SetHiddenStatus(640, True)
            Me.SetHiddenStatus(212, True)
        Else
            Me.SetHiddenStatus(640, False)
            Me.SetHiddenStatus(212, False)
        End If
    End Sub

End Class
