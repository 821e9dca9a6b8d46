Option Strict Off
Option Explicit On

''' <summary>
''' Shared checks of the lathe pages that set or clear the error marker on a parameter, each
''' identified by its CL code, in the manner of MoldErrorChecking.
''' </summary>
Public Class LatheErrorChecking

    ''' <summary>
    ''' A hidden parameter keeps no marker. Zero passes; a negative value is an error.
    ''' </summary>
    Public Shared Sub CheckForPositiveValue(ByRef BaseTech As BaseTech, ByVal CLCode As Integer)

        If BaseTech.IsParameterHidden(CLCode) Then
            BaseTech.SetFeedBackOff(CLCode)
        ElseIf CDbl(BaseTech.GetValue(CLCode)) < 0 Then
            BaseTech.SetFeedBackOn(CLCode, My.Resources.IDS_ErrorPositiveValue, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(CLCode)
        End If

    End Sub

    ''' <summary>
    ''' The edge-break lead-out (finish lead-out 18) has a chamfer angle (3454) and a lead-out angle
    ''' (3455). The lead-out angle may not be smaller than the chamfer angle; the error goes on 3455
    ''' and a pass, or hidden fields, clear both.
    ''' </summary>
    Public Shared Sub CheckEdgeBreakLeadOutAngles(ByRef BaseTech As BaseTech)

        If Not BaseTech.IsParameterHidden(3455) AndAlso Not BaseTech.IsParameterHidden(3454) _
            AndAlso CDbl(BaseTech.GetValue(3455)) < CDbl(BaseTech.GetValue(3454)) Then
            BaseTech.SetFeedBackOn(3455, My.Resources.IDS_ErrorLeadOutAngleCannotBeSmallerThanChamferAngle, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(3454)
            BaseTech.SetFeedBackOff(3455)
        End If

    End Sub

End Class
