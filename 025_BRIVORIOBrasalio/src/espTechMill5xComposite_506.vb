' Sets up and maintains the numbered parameters of one machining operation: each handler reads
' parameter values with GetValue, and then hides or shows dependent parameters with
' SetHiddenStatus, narrows their allowed choices with SetEnumeration, or recomputes linked values
' with SetValue. DoDefaults runs most of the visibility handlers in a fixed order, then re-runs
' the feed check and sets the choice lists for 3222 and 1361. CL3222 is the hub. The strategy
' value picks which parameter groups are visible and which enumerations 3246, 3228, 718 and 3290
' offer. It then cascades into CL3228, CL718 or CL3260. Many other handlers only call back into
' CL3222, CL3464 or helpers on Mold, MoldErrorChecking and SpeedsFeeds.
Option Strict Off
Option Explicit On
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports System.Runtime.InteropServices
Imports Esprit.BaseTypeAlias

Imports ValvaFen
Imports EspritConstants
Imports EspritFeatures
Imports EspritSolids
Imports EspritGeometry
Imports EspritGeometryBase

Public Class espTechMill5xComposite_506
  Inherits BaseTech


#Region "General Control Routines"

  ''' <summary>
  ''' Does nothing while IsBeforeDoDefault is set. DoDefaults calls it again explicitly near its
  ''' end, so the feedrate check still runs once the defaults are in place.
  ''' </summary>
  Public Overrides Sub DoAfterSetSpeedFeeds()

    If IsBeforeDoDefault Then
      Exit Sub
    End If


    SpeedsFeeds.IsNullAllTool1Feedrate(Me)

  End Sub

  Public Overrides Sub DoBeforeRebuild()

  End Sub

  Public Overrides Sub DoBeforeProcessOperationRules()

  End Sub

  Public Overrides Sub DoAfterRebuild()

  End Sub

  Public Overrides Sub DoDefaults()

    ' Unlocking comes first so that the later SetValue, SetHiddenStatus and SetEnumeration calls
    ' act on every parameter.
    Utilities.UnLockAll(Me)

    Lathe.SetLatheHeadsSpindles(Me)

    Mold.MoldOperations(Me)

    CL3290()

    CL1762() 'Fill empty feedrates.


    'Hidden Parameters Routines
    CL3203()
    ' The order matters. CL3223 may reset 6513 and CL3222 sets the enumeration of 3246, 3228, 718
    ' and 3290 before CL3246, CL6513 and CL3228 read those values further down.
    CL3223()
    CL3222()
    CL3246()
    CL3254()
    CL238()
    CL3464()
    CL3408()
    CL6511()
    CL6513()
    ' Passes False here, as CL6631 does, while CL6630 passes True; the flag is the only difference
    ' between the three call sites.
    Mold.CollisionDetectionParametersVisibility(Me, False)
    CL3410()
    CL3411()
    CL3365()
    CL3228()

    DoAfterSetSpeedFeeds()

    ' Fixes the order in which the strategy values are offered, placing 6 between 2 and 3. It
    ' comes after CL3222 has already acted on the current value.
    Dim iValues2() As Integer = {1, 2, 6, 3, 4, 5}
    SetEnumeration(3222, iValues2)

    Dim iValues() As Integer = {0, 1, 2, 3}
    SetEnumeration(1361, iValues)

  End Sub

#End Region

#Region "Cycle Parameter Change Routines"

  Sub CL1762()

    SpeedsFeeds.UseFeedSpeedKB(Me)

  End Sub

  ''' <summary>
  ''' Recomputes 191 from the per-unit feed in 416. The guard exits when 416 is 0, so a zero or
  ''' not-yet-loaded 416 never overwrites 191.
  ''' </summary>
  Sub CL416()

    'Trigger Protect make sure this routine is not fired on get values.
    If GetValue(416) = 0 Then
      Exit Sub
    End If

    SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
  End Sub

  ''' <summary>
  ''' Recomputes 194 from 418 only when 418 is nonzero. It then always runs CL416, because the feed
  ''' in 191 derived from 416 can depend on the speed just set.
  ''' </summary>
  Sub CL418()
    'Trigger Protect make sure this routine is not fired on get values.
    If GetValue(418) <> 0 Then
      SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
    End If
    CL416()
  End Sub

  ''' <summary>
  ''' Converts in the opposite direction to CL416, writing 416 from 191; it does not call CL416
  ''' back.
  ''' </summary>
  Sub CL191()
    SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
  End Sub
  ''' <summary>
  ''' Updates 418 from the value in 194, then refreshes 191 through CL416 so the feed follows the
  ''' new speed.
  ''' </summary>
  Sub CL194()
    SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
    CL416()
  End Sub

  ''' <summary>
  ''' Re-derives the speed and feed pair, in the same order CL418 uses, before the Mold tool check
  ''' runs.
  ''' </summary>
  Sub CL498()
    CL418()
    CL416()

    Mold.IsToolSupportedByMold(Me)
  End Sub

  Sub CL3203()
    Mold.RetractOptimization(Me)
  End Sub

  Sub CL1046()
    MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)
  End Sub
  Sub CL6630()
    Mold.CollisionDetectionParametersVisibility(Me, True)
  End Sub

  Sub CL6631()
    Mold.CollisionDetectionParametersVisibility(Me, False)
  End Sub
#End Region


  ''' <summary>
  ''' This handler and the other empty ones leave every value and visibility unchanged.
  ''' </summary>
  Sub CL272()
  End Sub

  Sub CL7()
    'collision detection button 
  End Sub

  Sub CL3269()
  End Sub

  Sub CL3264()
  End Sub

  Sub CL3265()
  End Sub

  Sub CL1361()
    'Strategy Enumeration
  End Sub

  Sub CL3291()
  End Sub

  ''' <summary>
  ''' A value of 1 shows 3291; any other value, including 0, hides it. CL3246 case 4 applies the
  ''' same rule.
  ''' </summary>
  Sub CL3290()

    If CInt(GetValue(3290)) = 1 Then
      SetHiddenStatus(3291, False)
    Else
      SetHiddenStatus(3291, True)
    End If

  End Sub

  Sub CL613()
  End Sub

  ''' <summary>
  ''' CL3464 depends on both 1226 and 1261, so a change to either one re-runs it.
  ''' </summary>
  Sub CL1226()
    CL3464()
  End Sub


  Sub CL172()

  End Sub

  Sub CL443()


  End Sub

  Sub CL432()

  End Sub

  Sub CL1261()
    CL3464()
  End Sub

  Sub CL3200()
  End Sub

  Sub CL3202()
  End Sub

  Sub CL3201()
  End Sub

  Sub CL3214()
    'Rotational Method
  End Sub

  Sub CL3211()


  End Sub

  Sub CL3210()
    'Do you want to create a cutting cycle for each circle/pitch of rotation?

  End Sub

  Sub CL3209()


  End Sub

  Sub CL217()


  End Sub

  Sub CL3231()


  End Sub


  Sub CL3230()


  End Sub

  Sub CL3229()


  End Sub

  ''' <summary>
  ''' Values 1 and 2 hide 6650 and value 3 shows it. Any other value leaves 6650 as it was. CL3222
  ''' offers 3 only in case 1, so cases 2 and 6 hide 6650 directly.
  ''' </summary>
  Sub CL3228()
    'Finishing Parameters
    Select Case CInt(GetValue(3228))

      Case 1, 2
        SetHiddenStatus(6650, True)

      Case 3
        SetHiddenStatus(6650, False)


    End Select

  End Sub

  Sub CL6650()

  End Sub

  Sub CL3224()


  End Sub

  ''' <summary>
  ''' With 0, 6513 is forced to 0 and CL6513 is re-run. Not CBool(0) is True, so 6514 becomes hidden
  ''' too. With 1 all three show again, but 6514 stays governed by the current 6513 value.
  ''' </summary>
  Sub CL3223()

    Select Case CInt(GetValue(3223))
      Case 1
        SetHiddenStatus(3209, False)
        SetHiddenStatus(6513, False)
      Case 0
        SetHiddenStatus(3209, True)
        SetHiddenStatus(6513, True)
        SetValue(6513, 0)
        CL6513()

    End Select

  End Sub

  ''' <summary>
  ''' Each case rewrites the whole group 3224 to 3263 plus the shared parameters. That way,
  ''' switching strategy never leaves a field from the previous strategy visible. Values outside 1
  ''' to 6 change nothing.
  ''' </summary>
  Sub CL3222()
    'Machining Strategy

    Dim iSimV() As Integer = {5, 2, 4, 3}
    Dim iSimH() As Integer = {5, 1, 2, 4, 3}
    Dim iLead1() As Integer = {0, 1, 2}
    Dim iLead2() As Integer = {0, 2}
    Dim iLeadP1() As Integer = {0, 1}
    Dim iLeadP2() As Integer = {0, 1, 2}
    Dim iAlign1() As Integer = {1, 2, 3}
    Dim iAlign2() As Integer = {1, 2}

    Select Case CInt(GetValue(3222))

      Case 1 'Drilling Simultaneous 5-Axis
        SetEnumeration(3246, iSimV) '3220
        SetEnumeration(3228, iAlign1)
        SetHiddenStatus(3224, False) 'Align Tool Axis
        SetHiddenStatus(3228, False) 'Align Tool Axis
        ' This runs after the enumeration for 3228 is set to {1, 2, 3}, so 6650 follows the
        ' current 3228 value. Cases 2 and 6 offer only {1, 2} and hide 6650 directly instead.
        CL3228()
        SetHiddenStatus(3229, False) 'Orientation
        SetHiddenStatus(3230, False) 'Inclination Dir
        SetHiddenStatus(3231, True) 'Contour Approach
        SetHiddenStatus(3232, True) 'Allow Spline Approach
        SetHiddenStatus(3233, True)
        SetHiddenStatus(3234, True)
        SetHiddenStatus(3235, True)
        SetHiddenStatus(3236, True)
        SetHiddenStatus(3237, True)
        SetHiddenStatus(3238, True)
        SetHiddenStatus(3240, True)
        SetHiddenStatus(3241, True)
        SetHiddenStatus(3242, True)
        SetHiddenStatus(3243, True)
        SetHiddenStatus(3244, True)
        SetHiddenStatus(3245, True)
        SetHiddenStatus(3260, True)
        SetHiddenStatus(3261, True)
        SetHiddenStatus(3262, True)

        SetHiddenStatus(3263, True)
        SetHiddenStatus(1390, True)
        SetHiddenStatus(1361, False) 'Sets the enumeration for the 'strategy'
        SetHiddenStatus(3264, True)
        SetHiddenStatus(3269, False)

        SetHiddenStatus(718, False)
        SetHiddenStatus(3414, False) 'Rapid Move to:
        SetHiddenStatus(3324, False) 'Rapid to Clearance Only

        SetEnumeration(718, iLead1)
        SetEnumeration(3290, iLeadP2)
        ' This runs after the 718 enumeration is narrowed to {0, 1, 2}, so the parameters that
        ' depend on 718 match its current value.
        CL718()

      Case 2 'Drilling 3+2-Axis
        SetEnumeration(3246, iSimH) '3220
        SetEnumeration(3228, iAlign2)
        SetHiddenStatus(3224, False) 'Align Tool Axis
        SetHiddenStatus(3228, False) 'Align Tool Axis
        SetHiddenStatus(6650, True) 'Align Tool Axis
        SetHiddenStatus(3229, False) 'Orientation
        SetHiddenStatus(3230, False) 'Inclination Dir
        SetHiddenStatus(3231, False) 'Contour Approach
        SetHiddenStatus(3232, False) 'Allow Spline Approach
        SetHiddenStatus(3233, True)
        SetHiddenStatus(3234, True)
        SetHiddenStatus(3235, True)
        SetHiddenStatus(3236, True)
        SetHiddenStatus(3237, True)
        SetHiddenStatus(3238, True)
        SetHiddenStatus(3240, True)
        SetHiddenStatus(3241, True)
        SetHiddenStatus(3242, True)
        SetHiddenStatus(3243, True)
        SetHiddenStatus(3244, True)
        SetHiddenStatus(3245, True)
        SetHiddenStatus(3260, True)
        SetHiddenStatus(3261, True)
        SetHiddenStatus(3262, True)

        SetHiddenStatus(3263, True)
        SetHiddenStatus(1390, True)
        SetHiddenStatus(1361, False) 'Sets the enumeration for the 'strategy'
        SetHiddenStatus(3264, True)
        SetHiddenStatus(3269, False)


        SetHiddenStatus(718, False)

        SetHiddenStatus(3414, False) 'Rapid Move to:
        SetHiddenStatus(3324, False) 'Rapid to Clearance Only

        SetEnumeration(718, iLead1)
        SetEnumeration(3290, iLeadP2)
        CL718()


      ' Shows the group 3233 to 3237 and 217, and hides 718 together with every parameter CL718
      ' can show (3409, 3462, 3463, 6634, 6635). For that reason CL718 is not called here.
      Case 3 '5-Axis trimming
        SetEnumeration(3246, iSimV) '3220
        SetHiddenStatus(3224, True)
        SetHiddenStatus(3228, True)
        SetHiddenStatus(6650, True)
        SetHiddenStatus(3229, True)
        SetHiddenStatus(3230, True)
        SetHiddenStatus(3231, True)
        SetHiddenStatus(3232, True)

        SetHiddenStatus(3233, False)
        SetHiddenStatus(3234, False)
        SetHiddenStatus(3235, False)
        SetHiddenStatus(3236, False)
        SetHiddenStatus(3237, False)

        SetHiddenStatus(3238, True)
        SetHiddenStatus(3240, True)
        SetHiddenStatus(3241, True)
        SetHiddenStatus(3242, True)
        SetHiddenStatus(3243, True)
        SetHiddenStatus(3244, True)
        SetHiddenStatus(3245, True)
        SetHiddenStatus(3260, True)
        SetHiddenStatus(3261, True)
        SetHiddenStatus(3262, True)

        SetHiddenStatus(3263, True)
        SetHiddenStatus(1390, False)
        SetHiddenStatus(1361, False)
        SetHiddenStatus(3264, True)

        SetHiddenStatus(3269, False)

        SetHiddenStatus(718, True) '3220
        SetHiddenStatus(3409, True)
        SetHiddenStatus(3462, True)
        SetHiddenStatus(3463, True)
        SetHiddenStatus(6634, True)
        SetHiddenStatus(6635, True)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3414, False) 'Rapid Move to:
        SetHiddenStatus(3324, False) 'Rapid to Clearance Only

        SetEnumeration(3290, iLeadP2)


      ' Same layout as case 3, except that the group 3238 to 3245 is shown instead of 3233 to
      ' 3237.
      Case 4
        '3220 Reaming 5-Axis


        SetEnumeration(3246, iSimV) '3220

        SetHiddenStatus(3224, True)
        SetHiddenStatus(3228, True)
        SetHiddenStatus(6650, True)
        SetHiddenStatus(3229, True)
        SetHiddenStatus(3230, True)
        SetHiddenStatus(3231, True)
        SetHiddenStatus(3232, True)

        SetHiddenStatus(3233, True)
        SetHiddenStatus(3234, True)
        SetHiddenStatus(3235, True)
        SetHiddenStatus(3236, True)
        SetHiddenStatus(3237, True)

        SetHiddenStatus(3238, False)
        SetHiddenStatus(3240, False)
        SetHiddenStatus(3241, False)
        SetHiddenStatus(3242, False)
        SetHiddenStatus(3243, False)
        SetHiddenStatus(3244, False)
        SetHiddenStatus(3245, False)

        SetHiddenStatus(3260, True)
        SetHiddenStatus(3261, True)
        SetHiddenStatus(3262, True)

        SetHiddenStatus(3263, True)
        SetHiddenStatus(1390, False)
        SetHiddenStatus(1361, False)
        SetHiddenStatus(3264, True)

        SetHiddenStatus(3269, False)

        SetHiddenStatus(718, True)

        SetHiddenStatus(3409, True)
        SetHiddenStatus(3462, True)
        SetHiddenStatus(3463, True)
        SetHiddenStatus(6634, True)
        SetHiddenStatus(6635, True)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3414, False) 'Rapid Move to:
        SetHiddenStatus(3324, False) 'Rapid to Clearance Only


        SetEnumeration(3290, iLeadP2)

      ' The only case that shows 3260 and then runs CL3260, so that 3261 to 3263 follow its state.
      ' It also hides 1361, 3269 and 3414, which every other case shows.
      Case 5
        SetEnumeration(3246, iSimV) '3220
        SetHiddenStatus(3224, True)
        SetHiddenStatus(3228, True)
        SetHiddenStatus(6650, True)
        SetHiddenStatus(3229, True)
        SetHiddenStatus(3230, True)
        SetHiddenStatus(3231, True)
        SetHiddenStatus(3232, True)
        SetHiddenStatus(3233, True)
        SetHiddenStatus(3234, True)
        SetHiddenStatus(3235, True)
        SetHiddenStatus(3236, True)
        SetHiddenStatus(3237, True)
        SetHiddenStatus(3238, True)
        SetHiddenStatus(3240, True)
        SetHiddenStatus(3241, True)
        SetHiddenStatus(3242, True)
        SetHiddenStatus(3243, True)
        SetHiddenStatus(3244, True)
        SetHiddenStatus(3245, True)
        SetHiddenStatus(3260, False) 'Allow tool axis inclination
        CL3260()
        SetHiddenStatus(1390, True)
        SetHiddenStatus(1361, True)
        SetHiddenStatus(3264, False)
        SetHiddenStatus(3269, True)

        SetHiddenStatus(718, True)
        SetHiddenStatus(3409, True)
        SetHiddenStatus(3462, True)
        SetHiddenStatus(3463, True)
        SetHiddenStatus(6634, True)
        SetHiddenStatus(6635, True)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3414, True) 'Rapid Move to:
        SetHiddenStatus(3324, False) 'Rapid to Clearance Only

        SetEnumeration(3290, iLeadP2)

      ' Like case 2, but 718 is limited to {0, 2} and 3290 to {0, 1}. CL718 reads 3222 again, and
      ' with 6 it keeps 6634 and 6635 hidden.
      Case 6
        SetEnumeration(3246, iSimH)
        SetEnumeration(3228, iAlign2)

        SetHiddenStatus(3224, False) 'Align Tool Axis
        SetHiddenStatus(3228, False) 'Align Tool Axis
        SetHiddenStatus(6650, True) 'Align Tool Axis
        SetHiddenStatus(3229, False) 'Orientation
        SetHiddenStatus(3230, False) 'Inclination Dir
        SetHiddenStatus(3231, False) 'Contour Approach
        SetHiddenStatus(3232, False) 'Allow Spline Approach
        SetHiddenStatus(3233, True)
        SetHiddenStatus(3234, True)
        SetHiddenStatus(3235, True)
        SetHiddenStatus(3236, True)
        SetHiddenStatus(3237, True)
        SetHiddenStatus(3238, True)
        SetHiddenStatus(3240, True)
        SetHiddenStatus(3241, True)
        SetHiddenStatus(3242, True)
        SetHiddenStatus(3243, True)
        SetHiddenStatus(3244, True)
        SetHiddenStatus(3245, True)
        SetHiddenStatus(3260, True)
        SetHiddenStatus(3261, True)
        SetHiddenStatus(3262, True)

        SetHiddenStatus(3263, True)
        SetHiddenStatus(1361, False) 'Sets the enumeration for the 'strategy'
        SetHiddenStatus(1390, True)
        SetHiddenStatus(3264, True)
        SetHiddenStatus(3269, False)

        SetHiddenStatus(718, False)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3414, False) 'Rapid Move to:
        SetHiddenStatus(3324, False) 'Rapid to Clearance Only

        SetEnumeration(718, iLead2)
        SetEnumeration(3290, iLeadP1)
        CL718()

    End Select

  End Sub

  Sub CL3247()
  End Sub

  ''' <summary>
  ''' Example: with 718 = 2 and 3222 = 1, this shows 3409's neighbours 3230, 1361, 3269, 217, 3462,
  ''' 3463, 6634 and 6635, and hides 3409. Under 3222 = 6, 6634 and 6635 stay hidden. Value 1 hides
  ''' everything except 3409.
  ''' </summary>
  Sub CL718()
    'Strategy
    Select Case CInt(GetValue(718))
      Case 0
        SetHiddenStatus(3409, True)
        SetHiddenStatus(3230, False) 'Inclination Dir
        SetHiddenStatus(1361, False) 'Strategy Enumeration 
        SetHiddenStatus(3269, False) 'Single Points (1 Pt)
        SetHiddenStatus(217, False) 'R-Plane
        SetHiddenStatus(3462, True) '3220
        SetHiddenStatus(3463, True) '3220
        SetHiddenStatus(6634, True) '3220
        SetHiddenStatus(6635, True) '3220
      Case 1
        SetHiddenStatus(3409, False)
        SetHiddenStatus(3230, True)
        SetHiddenStatus(1361, True)
        SetHiddenStatus(3269, True)
        SetHiddenStatus(217, True)
        SetHiddenStatus(3462, True) '3220
        SetHiddenStatus(3463, True) '3220
        SetHiddenStatus(6634, True) '3220
        SetHiddenStatus(6635, True) '3220
      Case 2
        SetHiddenStatus(3409, True)
        SetHiddenStatus(3230, False)
        SetHiddenStatus(1361, False)
        SetHiddenStatus(3269, False)
        SetHiddenStatus(217, False)
        SetHiddenStatus(3462, False) '3220
        SetHiddenStatus(3463, False) '3220
        'Hide in case of 3220 reaming 5-Axis and we have the feed plunge in simultaneous 5-axis machining strategy when plunge and retract using G01
        If CInt(GetValue(3222)) = 6 Then
          SetHiddenStatus(6634, True)
          SetHiddenStatus(6635, True)
        Else
          SetHiddenStatus(6634, False)
          SetHiddenStatus(6635, False)
        End If


    End Select

  End Sub

  ''' <summary>
  ''' Cases 1 and 5 hide every parameter handled here. Case 2 shows 3247 to 3250, case 3 shows 3251
  ''' to 3253, and case 4 shows 3265, 3449 and 3290. Values outside 1 to 5 leave visibility
  ''' unchanged.
  ''' </summary>
  Sub CL3246()
    'Simultaneous 5-Axis Leads and Link
    Select Case CInt(GetValue(3246))

      Case 1, 5
        SetHiddenStatus(3265, True)
        SetHiddenStatus(3449, True)
        SetHiddenStatus(3290, True)
        SetHiddenStatus(3291, True)
        SetHiddenStatus(3247, True)
        SetHiddenStatus(3248, True)
        SetHiddenStatus(3249, True)
        SetHiddenStatus(3250, True)
        SetHiddenStatus(3251, True)
        SetHiddenStatus(3252, True)
        SetHiddenStatus(3253, True)
        SetHiddenStatus(3291, True)
      Case 2
        SetHiddenStatus(3265, True)
        SetHiddenStatus(3449, True)
        SetHiddenStatus(3290, True)
        SetHiddenStatus(3291, True)
        SetHiddenStatus(3247, False)
        SetHiddenStatus(3248, False)
        SetHiddenStatus(3249, False)
        SetHiddenStatus(3250, False)
        SetHiddenStatus(3251, True)
        SetHiddenStatus(3252, True)
        SetHiddenStatus(3253, True)
        SetHiddenStatus(3291, True)

      Case 3
        SetHiddenStatus(3265, True)
        SetHiddenStatus(3449, True)
        SetHiddenStatus(3290, True)
        SetHiddenStatus(3291, True)
        SetHiddenStatus(3247, True)
        SetHiddenStatus(3248, True)
        SetHiddenStatus(3249, True)
        SetHiddenStatus(3250, True)
        SetHiddenStatus(3251, False)
        SetHiddenStatus(3252, False)
        SetHiddenStatus(3253, False)

        SetHiddenStatus(3291, True)

      Case 4
        SetHiddenStatus(3265, False)
        SetHiddenStatus(3449, False)
        SetHiddenStatus(3290, False)
        ' 3290 has just been made visible, so 3291 follows its current value, as in CL3290.
        If CInt(GetValue(3290)) = 1 Then
          SetHiddenStatus(3291, False)
        Else
          SetHiddenStatus(3291, True)
        End If
        SetHiddenStatus(3247, True)
        SetHiddenStatus(3248, True)
        SetHiddenStatus(3249, True)
        SetHiddenStatus(3250, True)
        SetHiddenStatus(3251, True)
        SetHiddenStatus(3252, True)
        SetHiddenStatus(3253, True)

    End Select

  End Sub

  ''' <summary>
  ''' A change to any point coordinate re-runs the full strategy layout through CL3222.
  ''' </summary>
  Sub CL3245()
    CL3222()
  End Sub

  Sub CL3244()
    CL3222()
  End Sub

  Sub CL3243()
    CL3222()
  End Sub

  Sub CL3242()
    CL3222()
  End Sub

  Sub CL3241()
    CL3222()
  End Sub

  Sub CL3240()
    CL3222()
  End Sub

  ''' <summary>
  ''' Copies the start and end points of the element bound to 3238 into 3240 to 3242 and 3243 to
  ''' 3245. Only features, curves, arcs and segments are read; any other element type exits without
  ''' writing.
  ''' </summary>
  Sub CL3238()
    'Feature Selection Without Forced Start Pt
    Dim iType As Integer

    Dim dX As Double
    Dim dY As Double
    Dim dZ As Double

    Dim dXe As Double
    Dim dYe As Double
    Dim dZe As Double

    Dim spoStartPt As ComPoint
    Dim spoEndPt As ComPoint

    Dim featB As Esprit.GraphicObject
    Dim featF As ComFeature
    Dim featC As Esprit.Curve
    Dim featA As ComArc
    Dim featS As ComSegment

    featB = Utilities.TechElementByClCode(Me, 3238)

    iType = featB.GraphicObjectType
    Select Case iType
      ' Features are read through ComFeature.
      Case espGraphicObjectType.espGraphicObjectTypeFeature
        ' Assigning to a narrower COM type works here because Option Strict is Off. Features and
        ' arcs use ExtremityPoint with geoEndPoint1/2, while curves use Extremity with First/Last.
        featF = featB

        spoStartPt = featF.ExtremityPoint(geoExtremityType.geoEndPoint1)
        spoEndPt = featF.ExtremityPoint(geoExtremityType.geoEndPoint2)
      Case espGraphicObjectType.espGraphicObjectTypeCurve
        featC = featB
        spoStartPt = featC.Extremity(espExtremityType.espExtremityFirst)
        spoEndPt = featC.Extremity(espExtremityType.espExtremityLast)
      Case espGraphicObjectType.espGraphicObjectTypeArc
        featA = featB

        spoStartPt = featA.ExtremityPoint(geoExtremityType.geoEndPoint1)
        spoEndPt = featA.ExtremityPoint(geoExtremityType.geoEndPoint2)

      Case espGraphicObjectType.espGraphicObjectTypeSegment
        featS = featB

        spoStartPt = featS.ExtremityPoint(geoExtremityType.geoEndPoint1)
        spoEndPt = featS.ExtremityPoint(geoExtremityType.geoEndPoint2)

      Case Else
        Exit Sub

    End Select

    ' Both points are read only after the Select, so each listed type must have set spoStartPt and
    ' spoEndPt.
    dX = spoStartPt.X
    dY = spoStartPt.Y
    dZ = spoStartPt.Z

    SetValue(3240, dX)
    SetValue(3241, dY)
    SetValue(3242, dZ)

    dXe = spoEndPt.X
    dYe = spoEndPt.Y
    dZe = spoEndPt.Z

    SetValue(3243, dXe)
    SetValue(3244, dYe)
    SetValue(3245, dZe)

  End Sub


  Sub CL3237()
    CL3222()
  End Sub

  Sub CL3236()
    CL3222()
  End Sub

  Sub CL3235()
    CL3222()
  End Sub

  Sub CL3234()
    CL3222()
  End Sub

  Sub CL3233()

  End Sub

  Sub CL3232()


  End Sub


  Sub CL3263()

  End Sub


  Sub CL3262()

  End Sub


  Sub CL3261()

  End Sub


  ''' <summary>
  ''' When 3260 is True, 3261 to 3263 are shown; otherwise they are hidden.
  ''' </summary>
  Sub CL3260()

    If GetValue(3260) = True Then
      SetHiddenStatus(3261, False)
      SetHiddenStatus(3262, False)
      SetHiddenStatus(3263, False)
    Else
      SetHiddenStatus(3261, True)
      SetHiddenStatus(3262, True)
      SetHiddenStatus(3263, True)
    End If

  End Sub


  Sub CL3258()
  End Sub


  Sub CL3257()
    MoldErrorChecking.CheckAngleLimitations(Me)
  End Sub

  Sub CL3256()
    MoldErrorChecking.CheckAngleLimitations(Me)
  End Sub

  Sub CL3255()

  End Sub

  ''' <summary>
  ''' Value 1 shows 3255 to 3257 and hides 3258, 3415 and 3445. Value 2 leaves 3445 to CL3415.
  ''' Whatever the value, the angle limits are checked afterwards.
  ''' </summary>
  Sub CL3254()

    Select Case CInt(GetValue(3254))
      Case 1
        SetHiddenStatus(3255, False)
        SetHiddenStatus(3256, False)
        SetHiddenStatus(3257, False)
        SetHiddenStatus(3258, True)
        SetHiddenStatus(3415, True)
        SetHiddenStatus(3445, True)
      Case 2
        SetHiddenStatus(3255, False)
        SetHiddenStatus(3256, True)
        SetHiddenStatus(3257, True)
        SetHiddenStatus(3258, False)
        SetHiddenStatus(3415, False)
        CL3415()
      Case 0
        SetHiddenStatus(3255, True)
        SetHiddenStatus(3256, True)
        SetHiddenStatus(3257, True)
        SetHiddenStatus(3258, True)
        SetHiddenStatus(3415, True)
        SetHiddenStatus(3445, True)
    End Select
    MoldErrorChecking.CheckAngleLimitations(Me)
  End Sub


  Sub CL3253()

  End Sub

  Sub CL3252()

  End Sub

  Sub CL3251()

  End Sub

  Sub CL3250()

  End Sub


  Sub CL3249()

  End Sub

  Sub CL3248()


  End Sub

  ''' <summary>
  ''' The truth value of 238 shows or hides 175, 3369 and 3408, then the prioritized list is
  ''' refreshed. CL3408 refreshes it as well.
  ''' </summary>
  Sub CL238()


    If GetValue(238) Then
      SetHiddenStatus(175, False)
      SetHiddenStatus(3369, False)
      SetHiddenStatus(3408, False)
    Else
      SetHiddenStatus(175, True)
      SetHiddenStatus(3369, True)
      SetHiddenStatus(3408, True)
    End If

    Mold.PrioritizedList(Me)
  End Sub

  Sub CL3408()
    Mold.PrioritizedList(Me)


  End Sub

  Sub CL3415()

    If GetValue(3415) = True Then
      SetHiddenStatus(3445, False)
    Else
      SetHiddenStatus(3445, True)
    End If

  End Sub

  ''' <summary>
  ''' Example: with 1226 = 0 and 1261 = 0, 3464 is set to False and hidden. If either one is
  ''' nonzero, 3464 is shown and keeps its value. VB's And evaluates both reads.
  ''' </summary>
  Sub CL3464()

    If GetValue(1226) = 0 And GetValue(1261) = 0 Then
      SetValue(3464, False)
      SetHiddenStatus(3464, True)
    Else
      SetHiddenStatus(3464, False)
    End If

  End Sub

  Sub CL3321()
    Mold.DistanceBetweenPoints(Me)
  End Sub

  ''' <summary>
  ''' 6512 is hidden exactly when 6511 converts to False; CL6513 applies the same rule to 6514.
  ''' </summary>
  Sub CL6511()
    SetHiddenStatus(6512, Not CBool(GetValue(6511)))
  End Sub
  Sub CL6513()
    SetHiddenStatus(6514, Not CBool(GetValue(6513)))
  End Sub
  ''' <summary>
  ''' Shows or hides 3471, 3412, 3365 and 3411 together according to 3410, then always re-runs
  ''' CL3411 for 3413.
  ''' </summary>
  Sub CL3410()
    If CBool(GetValue(3410)) = True Then
      SetHiddenStatus(3471, False)
      SetHiddenStatus(3412, False)
      SetHiddenStatus(3365, False)
      SetHiddenStatus(3411, False)
    Else
      SetHiddenStatus(3471, True)
      SetHiddenStatus(3412, True)
      SetHiddenStatus(3365, True)
      SetHiddenStatus(3411, True)
    End If
    CL3411()
  End Sub
  ''' <summary>
  ''' Values 1 to 3 hide 3413 and values 4 and 5 show it. Any other value leaves it unchanged.
  ''' </summary>
  Sub CL3411()
    Select Case CInt(GetValue(3411))
      Case 1, 2, 3
        SetHiddenStatus(3413, True)
      Case 4, 5
        SetHiddenStatus(3413, False)
    End Select

  End Sub
  Sub CL3365()
    Mold.AutotiltSmoothingVisibility(Me)
  End Sub


End Class
