''' <summary>
''' Manages the form of a mold operation that machines between curves. It also shares the speed,
''' feed and step-over conversions and the collision detection visibility of the other mold
''' handlers. The feed link method in 3375 picks which fields are visible. Every change to 3375 then
''' runs BetweenCurvesFeedLink, which decides whether the feed link option 3364 and its two field
''' groups apply. For methods 0 and 1 that depends on whether the selected curves are closed. CL3272
''' positions the tool on the check surfaces and validates the result, and it runs from defaults,
''' from tool changes and from methods 2 and 3.
''' </summary>
Public Class espTechMoldBetweenCurves_537
    Inherits BaseTech
    ''' <summary>
    ''' This holds the last result of Geometry.AreCurvesClosed. It is refreshed only when the method
    ''' in 3375 is 0 or 1, and otherwise it keeps its earlier value.
    ''' </summary>
    Private ClosedCurves As Boolean

    Public Sub New()
        MyBase.New()
    End Sub

    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)
        ' CL3375 comes early; it ends in BetweenCurvesFeedLink, which sets the state of the feed
        ' link groups.
        CL3375()
        CL1762()
        CL3203()

        CL3321()
        CL3272()
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()
    End Sub
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL416()

        If CDbl(GetValue(416)) <> 0 Then SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))

    End Sub

    Public Sub CL418()
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        CL416()
    End Sub

    Public Sub CL432()
    End Sub

    Public Sub CL191()
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL3202()
    End Sub

    Public Sub CL3201()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL613()
    End Sub

    Public Sub CL172()
    End Sub

    Public Sub CL443()

    End Sub

    Public Sub CL3203()
        Mold.RetractOptimization(Me)
    End Sub

    ''''' 3D ToolPath
    Public Sub CL1046()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)   'Edge Hit Avoidance
    End Sub

    Public Sub CL498()
        CL444()
        CL418()
        CL416()
        Call Mold.IsToolSupportedByMold(Me)  ' Permet la vérification de la pertinence de l'outil/Stock
        Mold.CollisionDetectionParametersVisibility(Me, False)
        ' After the step-over, speed and tool checks, this re-applies the check surface
        ' positioning and its validation.
        CL3272()
    End Sub

    Public Sub CL3365()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    Public Sub CL6630()
        Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    Public Sub CL6631()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    Public Sub CL272()
    End Sub

    Public Sub CL3311()
    End Sub

    Public Sub CL1705()

    End Sub

    Public Sub CL3375() 'Feed Link Method
        ' Case 0 shows only 3376 and 3377; case 1 shows only 3204. Cases 2 and 3 show 3272 and
        ' 3261 to 3263, and they differ in 3447 (case 2) or 1285 (case 3). In those two cases 3273
        ' is not touched and keeps its prior state.
        Select Case CInt(GetValue(3375))
            Case 0 '= "End Point of 1st curve first (match order)"
                SetHiddenStatus(3376, False)
                SetHiddenStatus(3377, False)
                SetHiddenStatus(3204, True)
                SetHiddenStatus(3447, True)
                SetHiddenStatus(3272, True)
                SetHiddenStatus(3273, True)
                SetHiddenStatus(1285, True)
                SetHiddenStatus(3261, True)
                SetHiddenStatus(3262, True)
                SetHiddenStatus(3263, True)
            Case 1 '= "Start Point of 1st curve first"
                SetHiddenStatus(3376, True)
                SetHiddenStatus(3377, True)
                SetHiddenStatus(3204, False)
                SetHiddenStatus(3447, True)
                SetHiddenStatus(3272, True)
                SetHiddenStatus(3273, True)
                SetHiddenStatus(1285, True)
                SetHiddenStatus(3261, True)
                SetHiddenStatus(3262, True)
                SetHiddenStatus(3263, True)
            Case 2 '= "Perpendicular to 1st Curve"
                SetHiddenStatus(3376, True)
                SetHiddenStatus(3377, True)
                SetHiddenStatus(3204, True)
                SetHiddenStatus(3447, False)
                SetHiddenStatus(3272, False)
                SetHiddenStatus(1285, True)
                SetHiddenStatus(3261, False)
                SetHiddenStatus(3262, False)
                SetHiddenStatus(3263, False)
                CL3272()
            Case 3 ' Tangent to last curve
                SetHiddenStatus(3376, True)
                SetHiddenStatus(3377, True)
                SetHiddenStatus(3204, True)
                SetHiddenStatus(3447, True)
                SetHiddenStatus(3272, False)
                SetHiddenStatus(1285, False)
                SetHiddenStatus(3261, False)
                SetHiddenStatus(3262, False)
                SetHiddenStatus(3263, False)
                CL3272()
        End Select
        ' This runs for every value, including ones no case matches, so the feed link layout is
        ' always recomputed from the current 3375.
        BetweenCurvesFeedLink()
    End Sub

    Public Sub CL3379()
    End Sub

    Public Sub CL3378()

    End Sub

    Public Sub CL3377()
        BetweenCurvesFeedLink()
    End Sub

    Public Sub CL3376()
        BetweenCurvesFeedLink()
    End Sub

    Public Sub CL444()
        SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), BaseTech.eToolStyle.Router, Me))
    End Sub

    Public Sub CL3214()
    End Sub

    Public Sub CL3210()
    End Sub

    Public Sub CL217()
        SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), BaseTech.eToolStyle.Router, Me))
    End Sub

    Public Sub CL3204()
        BetweenCurvesFeedLink()
    End Sub

    Public Sub CL3273()
        MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub

    Public Sub CL3272()
        Mold.PositionOnCheckSurfaces(Me)
        MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub

    Public Sub CL3364()
        ' The two group names differ only by a trailing space, so they are two distinct groups and
        ' only one of them ever gets True. 3311 is shown when 3364 is set, but it is not hidden
        ' again when 3364 is cleared.
        If GetValue(3364) Then
            SetGroupStatus(True, "Feed Links")
            SetGroupStatus(False, "Feed Links ")
            SetHiddenStatus(3311, False)
        Else
            SetGroupStatus(False, "Feed Links")
            SetGroupStatus(True, "Feed Links ")
        End If
    End Sub


    Public Sub BetweenCurvesFeedLink()
        ' The "Feed Links" group is first set to False. With closed curves under methods 0 and 1,
        ' and always under method 3, the option 3364 is shown and CL3364 decides the groups. With
        ' open curves or method 2, 3364 is hidden and only "Feed Links " gets True.
        SetGroupStatus(False, "Feed Links")
        Select Case CInt(GetValue(3375))
            Case 0, 1
                ClosedCurves = Geometry.AreCurvesClosed(Me)
                If ClosedCurves Then
                    SetHiddenStatus(3364, False)
                    CL3364()
                Else
                    SetGroupStatus(False, "Feed Links")
                    SetGroupStatus(True, "Feed Links ")
                    SetHiddenStatus(3364, True)
                End If
            Case 3
                SetHiddenStatus(3364, False)
                CL3364()
            Case 2
                SetGroupStatus(False, "Feed Links")
                SetGroupStatus(True, "Feed Links ")
                SetHiddenStatus(3364, True)
        End Select
    End Sub


End Class
