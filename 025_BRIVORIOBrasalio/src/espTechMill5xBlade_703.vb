' Keeps the parameters of a 5-axis blade machining operation consistent, using the same pattern of
' per-parameter CL handlers. DoDefaults unlocks everything, sets up heads and spindles, applies
' MoldOperations, runs the visibility handlers, and then supplies fixed value lists for parameters
' 3222 and 718. Only one speed/feed pair set is kept: SPM 418 with RPM 194, and per-tooth 416 with
' per-minute 191. Collision-detection fields are switched through
' CollisionDetectionParametersVisibility with True or False.
Imports ESPRIT.SpeedsFeeds
Imports BRIVORIO.Brasalio.MoldErrorChecking
Imports ESPRIT.Utilities
Imports ESPRIT.Lathe
Imports ESPRIT.Mold

Public Class espTechMill5xBlade_703
  Inherits BaseTech

  Public Overrides Sub DoAfterSetSpeedFeeds()
    If IsBeforeDoDefault Then Exit Sub
    With Me
      IsNullAllTool1Feedrate(Me)
    End With
  End Sub

  Public Overrides Sub DoBeforeRebuild()
  End Sub

  Public Overrides Sub DoBeforeProcessOperationRules()
  End Sub

  Public Overrides Sub DoAfterRebuild()
  End Sub

  Public Overrides Sub DoDefaults()
    With Me
      UnLockAll(Me)
      SetLatheHeadsSpindles(Me)
      MoldOperations(Me)
    End With
    CL1762()
    CL3203()
    CL6511()
    CL6513()
    CL6521()
    CL718()
    CL3254()
    ' At defaults, collision detection visibility is always passed False, which matches what
    ' CL6631 does.
    CollisionDetectionParametersVisibility(Me, False)
    CL3410()
    CL3411()
    CL3365()
    DoAfterSetSpeedFeeds()
    SetEnumeration(3222, New Integer() {1, 2, 6, 3, 4, 5})
    With Me
      DistanceBetweenPoints(Me)
    End With
    ' Parameter 718 receives only 0 and 2, which are the StepOverDistance and Angle cases of
    ' CL718.
    SetEnumeration(718, New Integer() {0, 2})
  End Sub

  Sub CL1762()
    UseFeedSpeedKB(Me)
  End Sub

  Sub CL416()
    ' A zero per-tooth feed leaves per-minute feed 191 as it is.
    If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
  End Sub

  Sub CL418()
    ' RPM is re-derived only when SPM is nonzero. The per-minute feed is then recomputed, because
    ' it is derived with the current spindle speed.
    If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))
    CL416()
  End Sub

  Sub CL191()
    SetValue(416, Feed_PTfromPM(Me))
  End Sub

  Sub CL194()
    SetValue(418, Speed_SPMfromRPM(Me))
    CL416()
  End Sub

  Sub CL498()
    CL418()
    CL416()
  End Sub

  Sub CL3203()
    RetractOptimization(Me)
  End Sub

  Sub CL1046()
    CheckForStrictlyPositiveValue(Me, 1046)
  End Sub

  Sub CL6630()
    CollisionDetectionParametersVisibility(Me, True)
  End Sub

  Sub CL6631()
    CollisionDetectionParametersVisibility(Me, False)
  End Sub

  Sub CL272()
  End Sub


#Region "Unused"
  Sub CL7()
  End Sub
#End Region

  Sub CL718()
    ' StepOverDistance (0) and Angle (2) show 217, 6518, 6636 and 6637, and only Angle also shows
    ' 3462 and 3463. Case 1 shows 3409 and hides all the others.
    Select Case CInt(GetValue(718))
      Case 0 'StepOverDistance
        SetHiddenStatus(3409, True)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3462, True)
        SetHiddenStatus(3463, True)
        SetHiddenStatus(6518, False)
        SetHiddenStatus(6636, False)
        SetHiddenStatus(6637, False)
      Case 1 '2, Distances between point
        SetHiddenStatus(3409, False)
        SetHiddenStatus(217, True)
        SetHiddenStatus(3462, True)
        SetHiddenStatus(3463, True)
        SetHiddenStatus(6518, True)
        SetHiddenStatus(6636, True)
        SetHiddenStatus(6637, True)
      Case 2 '3, Angle
        SetHiddenStatus(3409, True)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3462, False)
        SetHiddenStatus(3463, False)
        SetHiddenStatus(6518, False)
        SetHiddenStatus(6636, False)
        SetHiddenStatus(6637, False)
    End Select
  End Sub

  Sub CL3321()
    DistanceBetweenPoints(Me)
  End Sub

  Sub CL6511()
    SetHiddenStatus(6512, Not CBool(GetValue(6511)))
  End Sub

  Sub CL6513()
    SetHiddenStatus(6514, Not CBool(GetValue(6513)))
  End Sub

  Sub CL6521()
    With Me
      ' The flag is read once, and then 6522 through 6524 are shown only while 6521 is true.
      Dim IsFixed As Boolean = CBool(.GetValue(6521))
      .SetHiddenStatus(6522, Not IsFixed)
      .SetHiddenStatus(6523, Not IsFixed)
      .SetHiddenStatus(6524, Not IsFixed)
    End With
  End Sub

  Sub CL3254()
    ' Plane Angle shows 3255 to 3257 and hides 3258. Axis Angle shows 3255 and 3258. None hides
    ' all four. CheckAngleLimitations runs after every value, including values that match no case.
    Select Case CInt(GetValue(3254))
      Case 1 'Plane Angle
        SetHiddenStatus(3255, False)
        SetHiddenStatus(3256, False)
        SetHiddenStatus(3257, False)
        SetHiddenStatus(3258, True)
      Case 2 'Axis Angle
        SetHiddenStatus(3255, False)
        SetHiddenStatus(3256, True)
        SetHiddenStatus(3257, True)
        SetHiddenStatus(3258, False)
      Case 0 'None
        SetHiddenStatus(3255, True)
        SetHiddenStatus(3256, True)
        SetHiddenStatus(3257, True)
        SetHiddenStatus(3258, True)
    End Select
    CheckAngleLimitations(Me)
  End Sub

  Sub CL3410()
    Dim IsHidden As Boolean
    ' While 3410 is false, 3471, 3412, 3365 and 3411 are hidden. CL3411 then sets 3413 according
    ' to the current value of 3411.
    If CBool(GetValue(3410)) Then
      IsHidden = False
    Else
      IsHidden = True
    End If
    SetHiddenStatus(3471, IsHidden)
    SetHiddenStatus(3412, IsHidden)
    SetHiddenStatus(3365, IsHidden)
    SetHiddenStatus(3411, IsHidden)
    CL3411()
  End Sub

  Sub CL3411()
    Select Case CInt(GetValue(3411))
      Case 1, 2, 3 'Horizontal/Vertical/Proportional
        SetHiddenStatus(3413, True)
      Case 4, 5 'Custom1/Custom2
        SetHiddenStatus(3413, False)
    End Select
  End Sub

  Sub CL3365()
    AutotiltSmoothingVisibility(Me)
  End Sub

End Class
