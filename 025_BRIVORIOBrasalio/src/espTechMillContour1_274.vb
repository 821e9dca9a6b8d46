' Keeps a contour milling operation's parameters consistent with each other. Each CL method reads
' parameters by numeric ID through the inherited GetValue, then derives partner values, clamps
' ranges, or sets hidden, locked and tab status through SetValue, SetHiddenStatus, SetLockedStatus
' and SetTabStatus. DoDefaults runs a fixed sequence of these rules, calls DoAfterSetSpeedFeeds,
' and then snapshots five lead-in values. On later changes, the lead-in handlers compare those
' snapshots with a paired value and refresh them. Speed and feed pairs are converted in both
' directions through SpeedsFeeds, and rules cascade into one another, with CL498 re-running most
' of the speed, feed, step-over and compensation chain.
Imports Utilities = BRIVORIO.Brasalio.Utilities
Imports SpeedsFeeds = BRIVORIO.Brasalio.SpeedsFeeds
Imports ErrorChecking = BRIVORIO.Brasalio.ErrorChecking
Imports Lathe = BRIVORIO.Brasalio.Lathe
Imports Milling = BRIVORIO.Brasalio.Milling

''' <summary>
''' Methods named CL followed by a number are rules over the parameter IDs passed to GetValue and
''' SetValue; the Previous fields below carry lead-in values from one call to the next.
''' </summary>
Public Class espTechMillContour1_274
    Inherits BaseTech
    ''' <summary>
    ''' Snapshots of 228, 227, 226, 1150 and 1152, taken in DoDefaults and refreshed by CL228,
    ''' CL227, CL226, CL1150 and CL1152; each handler compares the old snapshot with a partner value
    ''' before replacing it.
    ''' </summary>
    Private PreviousLeadInType As Integer
    Private PreviousLeadInDistance As Double
    Private PreviousLeadInRadius As Double
    Private PreviousLeadInAngle As Double
    Private PreviousLeadInSide As Integer

#Region "Do After Set Speeds And Feeds"
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skips the null checks until defaults have been applied; otherwise the feedrates of both
        ' tool sets are checked.
        If (Me.IsBeforeDoDefault = True) Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
        SpeedsFeeds.IsNullAllTool2Feedrate(Me)
    End Sub
#End Region

#Region "Do Before Process Operation Rules"
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
#End Region

#Region "Do Before Rebuild"
    Public Overrides Sub DoBeforeRebuild()
    End Sub
#End Region

#Region "Do After Rebuild"
    Public Overrides Sub DoAfterRebuild()
    End Sub
#End Region

#Region "Do Defaults"
    Public Overrides Sub DoDefaults()
        ' Everything is unlocked before the rules run, so any lock comes from a rule below, such
        ' as CL780 locking 235 when 780 is False.
        Lathe.SetLatheHeadsSpindles(Me)
        Utilities.UnLockAll(Me)
        CL189() 'Maximum Feedrate
        CL1762() 'Use Feedrate/Speed KB
        CL1763() 'Finish Use Feedrate/Speed KB
        CL1429() 'Set Trochoidal Group
        ' CL245 may force 1705 to False and already calls CL1705 itself, so the later CL1705 call
        ' in this list sees that forced value.
        CL245() 'Set NC  Compensation
        CL3180() 'Finish
        CL1026() 'Set Trimming controls
        CL1399() 'Set Side 2
        CL238() 'Set the correct depth #
        CL1381() 'Set Roughing Group
        CL241() 'Set Entry Mode
        CL228() 'Set LeadIn Type
        CL410()   'Set LeadOut Type
        CL246() 'Set Contouring Type
        CL1705() 'Set Trochoidal Milling
        CL175() 'Set Retract From IDepth
        CL780() 'Set NC Compensation 2
        CL2548() 'Set Taper Controls

        ' Must be called before rebuild (Set Speed and Feeds use world unit as input)
        DoAfterSetSpeedFeeds()

        'must be called after rebuild 
        PreviousLeadInType = GetValue(228)
        ' These assignments, with the one above, seed the Previous comparisons; without them the
        ' first lead-in change would compare against the fields' default of 0.
        PreviousLeadInDistance = GetValue(227)
        PreviousLeadInRadius = GetValue(226)

        PreviousLeadInAngle = GetValue(1150)
        PreviousLeadInSide = GetValue(1152)

    End Sub
#End Region

#Region "KB Changed"
    Public Sub CL498() 'Use_Feedrate_Speed_KB
        ' Nothing runs until defaults are applied. Speed rules come before their feed rules, and
        ' CL541 writes 540 before CL539, CL543 and CL545 run, because each of those converts using
        ' 540.
        If (Me.IsBeforeDoDefault) Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1762()
        CL444()
        CL1744()
        CL541()
        CL539()
        CL543()
        CL545()
        CL1712()
        CL245()
        CL1763()
        ' The cutting-side check runs after CL245 has reapplied compensation and settled 1705.
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
        CL175()
    End Sub
#End Region

#Region "Speed Fanuc"
    'changed Spindle Speed RPM
    Public Sub CL418()
        ' A zero 418 leaves 194 unchanged; the four feed rules below run either way, and each one
        ' rewrites its own partner value.
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        CL416()
        CL417()
        CL419()
        CL1712()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    'Changed Spindle Speed SPM
    Public Sub CL194()
        ' Unlike CL418, there is no zero guard here, so 194 = 0 is converted into 418 as well; the
        ' same feed rules then run.
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
        CL417()
        CL419()
        CL1712()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
#End Region

#Region "Feed Fanuc"
    'Changed XY Feedrate when PM selected
    Public Sub CL191()
        ' CL191, CL192 and CL190 always overwrite their partner value, while CL416, CL417 and
        ' CL419 skip the write when their own value is 0.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    'Changed XY Feedrate 
    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    ' Z Feedrate when PM selected
    Public Sub CL192()
        SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    'Changed Z Feedrate
    Public Sub CL417()
        If CDbl(GetValue(417)) <> 0 Then
            SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
#End Region

#Region "Maximum Feedrate"
    Public Sub CL189()
        ' Sets the hidden status of 419, 190, 544 and 545 to Not CBool(189): 189 = 0 gives True
        ' for all four, and any nonzero value gives False.
        SetHiddenStatus(419, Not CBool(GetValue(189)))
        SetHiddenStatus(190, Not CBool(GetValue(189)))
        SetHiddenStatus(544, Not CBool(GetValue(189)))
        SetHiddenStatus(545, Not CBool(GetValue(189)))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    ' Maximum feedrate when PM selected
    Public Sub CL190()
        SetValue(419, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    ' Changed Maximum Feedrate 
    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then
            SetValue(190, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
#End Region

#Region "Use Feedrate/Speed KB"
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub
#End Region

#Region "Tip Angle"
    Public Sub CL432()
    End Sub
#End Region

#Region "SpeedRPM to SpeedSpM"
    Public Sub CL541()
        ' Reads 541 and 540 with the Tool1_498 style and writes the result back into 540; the
        ' three finish feed rules then reconvert from the new 540.
        SetValue(540, SpeedsFeeds.ConvertSpeedSPMtoRPM(Me, 541, 540, eToolStyle.Tool1_498))
        CL539()
        CL543()
        CL545()
        SpeedsFeeds.IsNullFinishSpindleSpeed(Me)
    End Sub
#End Region

#Region "Speed SPM To Speed RPM"
    Public Sub CL540()
        ' Converts 540 into 541 without a zero guard, then reruns the same finish feed rules,
        ' which read 540.
        SetValue(541, SpeedsFeeds.ConvertSpeedRPMtoSPM(Me, 540, eToolStyle.Tool1_498))
        CL539()
        CL543()
        CL545()
        SpeedsFeeds.IsNullFinishSpindleSpeed(Me)
    End Sub
#End Region

#Region "Feed PM to Feed PT"
    Public Sub CL538()
        ' Converts 538 into 539 with 540 as the speed argument, without a zero guard.
        SetValue(539, SpeedsFeeds.ConvertFeedPMtoPT(Me, 538, 540, eToolStyle.Tool1_498))
        SpeedsFeeds.IsNullFinishXYFeedrate(Me)
    End Sub
#End Region

#Region "Feed PT To Feed PM"
    Public Sub CL539()
        ' A zero 539 leaves 538 unchanged; the null check runs either way.
        If CDbl(GetValue(539)) <> 0 Then
            SetValue(538, SpeedsFeeds.ConvertFeedPTtoPM(Me, 539, 540, eToolStyle.Tool1_498))
        End If
        SpeedsFeeds.IsNullFinishXYFeedrate(Me)
    End Sub
#End Region

#Region "Z Feed PM to Z Feed PT"
    Public Sub CL542()
        ' Follows the same pattern as CL538, for 542 into 543; CL544 below does the same for 544
        ' into 545.
        SetValue(543, SpeedsFeeds.ConvertFeedPMtoPT(Me, 542, 540, eToolStyle.Tool1_498))
        SpeedsFeeds.IsNullFinishZFeedrate(Me)
    End Sub
#End Region

#Region "Z Feed PT to Z Feed PM"
    Public Sub CL543()
        If CDbl(GetValue(543)) <> 0 Then
            SetValue(542, SpeedsFeeds.ConvertFeedPTtoPM(Me, 543, 540, eToolStyle.Tool1_498))
        End If
        SpeedsFeeds.IsNullFinishZFeedrate(Me)
    End Sub
#End Region

#Region "Maximum Feed PM to Maximum Feed PT"
    Public Sub CL544()
        SetValue(545, SpeedsFeeds.ConvertFeedPMtoPT(Me, 544, 540, eToolStyle.Tool1_498))
        SpeedsFeeds.IsNullFinishMaxFeedRate(Me)
    End Sub
#End Region

#Region "Maximum Feed PT To Maximum Feed PM"
    Public Sub CL545()
        If CDbl(GetValue(545)) <> 0 Then
            SetValue(544, SpeedsFeeds.ConvertFeedPTtoPM(Me, 545, 540, eToolStyle.Tool1_498))
        End If
        SpeedsFeeds.IsNullFinishMaxFeedRate(Me)
    End Sub
#End Region

#Region "Finish Use Feedrate/Speed KB"
    Public Sub CL1763()
        SpeedsFeeds.FinishUseFeedSpeedKB(Me)
    End Sub
#End Region

#Region "Finish Tip Angle"
    Public Sub CL1764()
    End Sub
#End Region

#Region "Set Work Offset"
    Public Sub CL1381()
        ' Only 2 shows 1393; 0 and 1 hide it, and any other value leaves its hidden status as it
        ' was.
        Select Case CInt(GetValue(1381))
            Case 0 : SetHiddenStatus(1393, True) 'Latest
            Case 1 : SetHiddenStatus(1393, True) 'Reference
            Case 2 : SetHiddenStatus(1393, False) 'F0
        End Select
    End Sub
#End Region

#Region "Trochoidal Milling"
    Public Sub CL1399()
        ' 1046 is shown only while 1399 is True.
        If CBool(GetValue(1399)) = True Then
            SetHiddenStatus(1046, False)
        Else
            SetHiddenStatus(1046, True)
        End If
    End Sub
#End Region

#Region "Trochoidal Feed PM to Feed PT"
    Public Sub CL1708()
        ' Converts 1708 into 1712 unconditionally; CL1712 is the guarded reverse, and CL418 and
        ' CL194 also rerun it.
        SetValue(1712, SpeedsFeeds.TrochoidalFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullTrochoidalFeedrate(Me)
    End Sub
#End Region

#Region "Trochoidal Feed PT To Feed PM"
    Public Sub CL1712()
        If CDbl(GetValue(1712)) <> 0 Then
            SetValue(1708, SpeedsFeeds.TrochoidalFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullTrochoidalFeedrate(Me)
    End Sub
#End Region

#Region "Set Contouring Trochoidal Group"
    Public Sub CL1429()
        Milling.SetContouringTrochoidalGroup(Me)
    End Sub
#End Region

#Region "Finish Trochoidal Milling"
    Public Sub CL1705()
        ' 722 is shown only while 1705 is True; CL245 may have forced 1705 to False just before
        ' calling this.
        If CBool(GetValue(1705)) = True Then
            SetHiddenStatus(722, False)
        Else
            SetHiddenStatus(722, True)
        End If
    End Sub
#End Region

#Region "End Inside Arc Maximum Arc Radius"
    Public Sub CL1726()
        ErrorChecking.CheckMaximumTrochoidalRadius(Me)
    End Sub
#End Region

#Region "End Inside Arc Minimum Arc Radius"
    Public Sub CL1725()
        ErrorChecking.CheckMinimumTrochoidalRadius(Me)
    End Sub
#End Region

#Region "Set Contouring Lead Out"
    Public Sub CL410()
        Milling.SetContouringLeadOutType(Me)

        ' The lead distance check runs after SetContouringLeadOutType, so it reads whatever that
        ' call set.
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region "Set Trimming Controls"
    Public Sub CL1026()
        ' 1 or 2 hides 3169 and 3 shows it; 0 or any value outside 1 to 3 leaves it unchanged.
        Select Case CInt(GetValue(1026))
            Case 1 To 2 : SetHiddenStatus(3169, True)
            Case 3 : SetHiddenStatus(3169, False)
        End Select
    End Sub
#End Region

#Region "Set Correct Depth #"
    Public Sub CL238()
        Dim IDs() As Integer = {444, 217}
        ' Clamps first, so the test below sees at least 1. CInt rounds: 0.4 becomes 0 and is reset
        ' to 1, which hides 444 and 217, while 1.5 rounds to 2 and shows them.
        If CInt(GetValue(238)) < 1 Then SetValue(238, 1)
        If CInt(GetValue(238)) > 1 Then SetHiddenStatus(IDs, False) Else SetHiddenStatus(IDs, True)
    End Sub
#End Region

#Region "Set Contouring Type"
    Public Sub CL246()
    End Sub
#End Region

#Region "Set Entry Mode"
    Public Sub CL241()
        Milling.SetContouringEntryMode(Me)
    End Sub
#End Region

#Region "Finish Retract From IDepth"
    Public Sub CL239()
        ' Runs the finish KB rule, then keeps 239 at no less than 1, so 0 or -2 becomes 1.
        SpeedsFeeds.FinishUseFeedSpeedKB(Me)
        If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
    End Sub
#End Region

#Region "Finish"
    Public Sub CL3180()
        ' SetTabStatus receives Not CBool of 3180, so a nonzero value passes False and 0 passes
        ' True. 239 is then tied to 3180: with 3180 on and 239 = 0, 239 becomes 1; with 3180 off
        ' and 239 = 3, 239 becomes 0.
        SetTabStatus(Not CBool(CInt(GetValue(3180))), "Finish")
        If CInt(GetValue(3180)) <> 0 Then
            If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
        Else
            If CInt(GetValue(239)) > 0 Then SetValue(239, 0)
        End If

        ErrorChecking.RoughStockAllowanceWalls(Me)
    End Sub
#End Region

#Region "Set NC  Compensation"
    Public Sub CL245()
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
        ' A nonzero 245 hides 1705 and forces it False, so CL1705 then hides 722. With 245 = 0,
        ' 1705 is shown and 722 follows its current value.
        If CInt(GetValue(245)) = 0 Then
            SetHiddenStatus(1705, False)
        Else
            SetHiddenStatus(1705, True)
            SetValue(1705, False)
        End If
        CL1705()
        ' Both checks run only after compensation and 1705 are settled.
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region "Set NC  Compensation 2"
    Public Sub CL780()
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
        ' True unlocks 235; False resets 235 to 1 before locking it, so a 235 locked here holds 1.
        If CBool(GetValue(780)) Then
            SetLockedStatus(235, False)
        Else
            SetValue(235, 1)
            SetLockedStatus(235, True)
        End If
    End Sub
#End Region

#Region "Set Trimming Feature"
    Public Sub CL3169()
        ErrorChecking.CheckTrimmingFeature(Me)
    End Sub
#End Region

#Region " Stock Allowance Walls"
    Public Sub CL1378()
        ErrorChecking.FinishStockAllowanceWalls(Me)
    End Sub
#End Region

#Region " Stock Allowance Walls"
    Public Sub CL233()
        ErrorChecking.RoughStockAllowanceWalls(Me)
    End Sub
#End Region

#Region "Set Taper Controls"
    Public Sub CL2548()
        Milling.SetTaperControls(Me)
    End Sub
#End Region

#Region "Set Step Over"
    Public Sub CL217()
        ' Converts 217 into 444 with the Tool1_498 style. Neither this method nor CL444 calls the
        ' other, so each edit writes only its partner and cannot loop.
        SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub
#End Region

#Region "Set Step Over Pércent"
    Public Sub CL444()
        SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
    End Sub
#End Region

#Region "Set Stepover"
    Public Sub CL1743()
        ' Uses the same one-way pair pattern for 1743 and 1744.
        SetValue(1744, Milling.StepOverPercentFromStepOver(GetValue(1743), eToolStyle.Tool1_498, Me))
    End Sub
#End Region

#Region "Set Step Over Percent 2"
    Public Sub CL1744()
        SetValue(1743, Milling.StepOverFromStepOverPercent(GetValue(1744), eToolStyle.Tool1_498, Me))
    End Sub
#End Region

#Region "StartDepth"
    Public Sub CL174()
        ErrorChecking.CheckForStartDepthError(Me)
    End Sub
#End Region

#Region "Total Depth"
    Public Sub CL176()
        ErrorChecking.CheckForTotalDepthError(Me)
    End Sub
#End Region

#Region "Retract From Idepth"
    Public Sub CL175()
        Milling.SetRetractFromIdpethParameters(Me)
    End Sub
#End Region

#Region "Roughing Key"
    Public Sub CL1379()
    End Sub
#End Region

#Region "Finish Key"
    Public Sub CL1390()
    End Sub
#End Region

#Region "Comment"
    Public Sub CL295()
    End Sub
#End Region

#Region "Finish Contour Key"
    Public Sub CL1397()
    End Sub
#End Region

#Region "Finish Trochoidal Key"
    Public Sub CL1398()
    End Sub
#End Region

#Region "Set Work Offset Key"
    Public Sub CL1393()
    End Sub
#End Region

#Region "Trochoidal Milling Key"
    Public Sub CL1428()
    End Sub
#End Region

#Region "Last Position Key"
    Public Sub CL613()
    End Sub
#End Region

#Region "New Position Key"
    Public Sub CL935()
    End Sub
#End Region

#Region "Line Number"
    Public Sub CL122()
    End Sub
#End Region

#Region "CL678"
    Public Sub CL678()
        ' Copies 678 into 679 as read, with no conversion.
        SetValue(679, GetValue(678))
    End Sub
#End Region

#Region "Lead-in Distance Move with NC Compensation"
    Public Sub CL673()
        ' CL226 may copy 226 into 673; a direct change to 673 only reruns the distance check here.
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region "Lead-out Distance Move with NC Compensation "
    Public Sub CL411()
        ' CL227 may copy 227 into 411; a direct change to 411 only reruns the distance check here.
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region "Clearance Z Coordinate"
    Public Sub CL679()
    End Sub
#End Region

#Region "Tip Angle"
    Public Sub CL433()
    End Sub
#End Region

#Region "4 Axis Orientation"
    Public Sub CL442()
    End Sub
#End Region

#Region "Corner Radius"
    Public Sub CL443()
    End Sub
#End Region

#Region "Create Feature"
    Public Sub CL172()
    End Sub
#End Region

#Region "Generate Holding Tabs"
    Public Sub CL722()
    End Sub
#End Region

#Region "Create Solid File"
    Public Sub CL177()
    End Sub
#End Region

#Region "Chip Groove Diameter"
    Public Sub CL1270()
    End Sub
#End Region

#Region "CL1013"
    Public Sub CL1013()
    End Sub
#End Region

#Region "Correct Depth #"
    Public Sub CL236()
    End Sub
#End Region

#Region "Trochoidal Milling"
    ''' <summary>
    ''' CL1399 sets whether 1046 is shown; no rule runs here.
    ''' </summary>
    Public Sub CL1046()
    End Sub
#End Region

#Region "Plunge Side"
    Public Sub CL234()
        ' Like CL1361, this only reruns the contouring cutting-side check.
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
    End Sub
#End Region

#Region "Back Plunge"
    Public Sub CL225()
    End Sub
#End Region

#Region "Stock Allowance Walls"
    ''' <summary>
    ''' CL780 resets and locks 235; no rule runs here.
    ''' </summary>
    Public Sub CL235()
    End Sub
#End Region

#Region "LeadIn Arc Radius"
    Public Sub CL226()
        ' Copies the new 226 into 673 only while 673 still equals the previous 226. With previous
        ' 2.0, 673 = 2.0 and new 226 = 3.0, 673 becomes 3.0, but a 673 of 2.5 stays. Either way,
        ' the snapshot then moves to 3.0.
        If Me.PreviousLeadInRadius = CDbl(Me.GetValue(673)) Then SetValue(673, GetValue(226))
        Me.PreviousLeadInRadius = Me.GetValue(226)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region " LeadIn Arc Distance Move"
    Public Sub CL227()
        ' Applies the same follow rule for 227 into 411, compared against the previous 227.
        If Me.PreviousLeadInDistance = CDbl(Me.GetValue(411)) Then SetValue(411, GetValue(227))
        Me.PreviousLeadInDistance = Me.GetValue(227)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region "LeadIn Arc Angle"
    Public Sub CL1150()
        ' Applies the same follow rule for 1150 into 1151, with no distance check afterwards.
        If Me.PreviousLeadInAngle = CDbl(Me.GetValue(1151)) Then SetValue(1151, GetValue(1150))
        Me.PreviousLeadInAngle = Me.GetValue(1150)
    End Sub
#End Region

#Region "LeadIn Arc Side"
    Public Sub CL1152()
        ' Compares as integers: CInt of 1153 must equal the previous 1152 for 1153 to take the new
        ' 1152.
        If Me.PreviousLeadInSide = CInt(Me.GetValue(1153)) Then SetValue(1153, GetValue(1152))
        Me.PreviousLeadInSide = Me.GetValue(1152)
    End Sub
#End Region

#Region "Set Contouring Lead-In Type"
    Public Sub CL228()
        ' Passes True only when the previous 228 equals the current 410 (for example, previous 2
        ' and 410 = 2). The snapshot is refreshed only after the call.
        If Me.PreviousLeadInType = CInt(GetValue(410)) Then
            Milling.SetContouringLeadInType(Me, True)
        Else
            Milling.SetContouringLeadInType(Me, False)
        End If
        Me.PreviousLeadInType = Me.GetValue(228)

        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
#End Region

#Region "Line and Arc Width"
    Public Sub CL247()
    End Sub
#End Region

#Region "Chamfer Width"
    Public Sub CL248()
    End Sub
#End Region

#Region "Tool1 in Quick Tool"
    Public Sub CL3173()
    End Sub
#End Region

#Region "Tool2 in Quick Tool"
    Public Sub CL3172()
    End Sub
#End Region

#Region "Tool3 in Quick Tool"
    Public Sub CL3171()
    End Sub
#End Region

#Region "Tool4 in Quick Tool"
    Public Sub CL3170()
    End Sub
#End Region

#Region "First Plunge Passes Depth"
    Public Sub CL1363()
    End Sub
#End Region

#Region "Distance to First Depth"
    Public Sub CL1375()
    End Sub
#End Region

#Region "Sub Program Selection"
    Public Sub CL272()
    End Sub
#End Region

#Region "Contouring Side"
    Public Sub CL1361()
        ' Only reruns the contouring cutting-side check.
        ErrorChecking.CheckForInvalidCuttingSide_Contouring(Me)
    End Sub
#End Region

#Region "Number of Sides"
    Public Sub CL7()
    End Sub
#End Region

#Region "Details of Squaring Form"
    Public Sub CL639()
    End Sub
#End Region

#Region "Sides Filter"
    Public Sub CL638()
    End Sub
#End Region

#Region "Side 1 Button"
    Public Sub CL637()
    End Sub
#End Region

#Region "Side 2 Button"
    Public Sub CL636()
    End Sub
#End Region

#Region "Side 3 Button"
    Public Sub CL635()
    End Sub
#End Region

#Region "Side 4 Button"
    Public Sub CL634()
    End Sub
#End Region

#Region "Side 5 Button"
    Public Sub CL633()
    End Sub
#End Region

#Region "Side 6 Button"
    Public Sub CL632()
    End Sub
#End Region

#Region "Side 7 Button"
    Public Sub CL631()
    End Sub
#End Region

#Region "Apply to Other Sides"
    Public Sub CL640()
    End Sub
#End Region

End Class
