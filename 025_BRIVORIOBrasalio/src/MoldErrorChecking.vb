' Validates parameter values read through BaseTech, turning an error feedback with a resource
' message on or off for each parameter code. Every method is Shared and keeps no state, so each
' check stands alone and can run in any order. Each check either raises its error or clears it, so
' rerunning one after a correction removes the earlier error.
Option Strict Off
Option Explicit On

Imports ESPRIT.Const

Public Class MoldErrorChecking

    Public Shared Sub CheckForZeroValue(ByRef BaseTech As BaseTech, ByVal CLCode As Integer)

        ' A hidden parameter has its feedback cleared without its value being read, so hidden
        ' fields never show this error.
        If BaseTech.IsParameterHidden(CLCode) Then
            BaseTech.SetFeedBackOff(CLCode)
        Else
            ' Only an exact zero after CDbl conversion is flagged; negative values pass this
            ' check.
            If CDbl(BaseTech.GetValue(CLCode)) = 0 Then
                BaseTech.SetFeedBackOn(CLCode, My.Resources.IDS_ErrorZeroValue, True, Provider.FeedbackIconType.stError)
            Else
                BaseTech.SetFeedBackOff(CLCode)
            End If
        End If

    End Sub

    Public Shared Sub CheckForStrictlyPositiveValue(ByRef BaseTech As BaseTech, ByVal CLCode As Integer)

        If BaseTech.IsParameterHidden(CLCode) Then
            BaseTech.SetFeedBackOff(CLCode)
        Else
            ' Written as Not > 0, so both zero and negatives are flagged, e.g. -0.5 raises the
            ' error and 0.1 clears it.
            If Not CDbl(BaseTech.GetValue(CLCode)) > 0 Then
                BaseTech.SetFeedBackOn(CLCode, My.Resources.IDS_ErrorStrictlyPositiveValue, True, Provider.FeedbackIconType.stError)
            Else
                BaseTech.SetFeedBackOff(CLCode)
            End If
        End If

    End Sub

    Public Shared Sub CheckTopZisSuperiorOrEqualToBottomZ(ByRef BaseTech As BaseTech, ByVal CLCode As Integer)

        ' Equal values pass, e.g. 10 and 10 clears feedback on both compared codes.
        If CDbl(BaseTech.GetValue(1293)) < CDbl(BaseTech.GetValue(1294)) Then
            BaseTech.SetFeedBackOn(CLCode, My.Resources.IDS_ErrorTopZBottomZ, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(1293)
            BaseTech.SetFeedBackOff(1294)
        End If

    End Sub

    Public Shared Sub CheckStartDeltaZIsSuperiorOrEqualToEndDeltaZ(ByRef BaseTech As BaseTech, ByVal CLCode As Integer)

        ' Same ordering rule as the previous check: start below end raises the error on CLCode,
        ' otherwise both compared codes are cleared.
        If CDbl(BaseTech.GetValue(3369)) < CDbl(BaseTech.GetValue(3370)) Then
            BaseTech.SetFeedBackOn(CLCode, My.Resources.IDS_ErrorStartDeltaZEndDeltaZ, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(3369)
            BaseTech.SetFeedBackOff(3370)
        End If

    End Sub

    Public Shared Sub CheckToolPositionOnCheckSurfaces(ByRef BaseTech As BaseTech)

        ' The zero test on 3273 applies only while 3272 is nonzero; otherwise 3273 is always
        ' cleared.
        If CInt(BaseTech.GetValue(3272)) <> 0 Then
            If CDbl(BaseTech.GetValue(3273)) = 0 Then
                BaseTech.SetFeedBackOn(3273, My.Resources.IDS_ErrorToolPositionOnCheckSurfaces, True, Provider.FeedbackIconType.stError)
            Else
                BaseTech.SetFeedBackOff(3273)
            End If
        Else
            BaseTech.SetFeedBackOff(3273)
        End If

    End Sub

    Public Shared Sub CheckAngleLimitations(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(3254)) = 1 Then
            Dim dAngleMin As Double
            Dim dAngleMax As Double
            dAngleMin = CDbl(BaseTech.GetValue(3256))
            dAngleMax = CDbl(BaseTech.GetValue(3257))
            ' When the order is wrong, both fields are flagged and the range tests are skipped.
            ' Example: min 30 and max 200 passes the order test, clears min and flags max.
            If Not dAngleMax >= dAngleMin Then
                BaseTech.SetFeedBackOn(3256, My.Resources.IDS_MinMaxAngle, True, Provider.FeedbackIconType.stError)
                BaseTech.SetFeedBackOn(3257, My.Resources.IDS_MinMaxAngle, True, Provider.FeedbackIconType.stError)
            Else
                If (dAngleMin < 0) Or (dAngleMin > 180) Then
                    BaseTech.SetFeedBackOn(3256, My.Resources.IDS_ErrorAngleNotInRange, True, Provider.FeedbackIconType.stError)
                Else
                    BaseTech.SetFeedBackOff(3256)
                End If
                If (dAngleMax < 0) Or (dAngleMax > 180) Then
                    BaseTech.SetFeedBackOn(3257, My.Resources.IDS_ErrorAngleNotInRange, True, Provider.FeedbackIconType.stError)
                Else
                    BaseTech.SetFeedBackOff(3257)
                End If
            End If
        Else
            ' When 3254 is not 1, both angle fields are cleared so errors from an earlier state do
            ' not linger.
            BaseTech.SetFeedBackOff(3256)
            BaseTech.SetFeedBackOff(3257)
        End If
    End Sub
End Class
