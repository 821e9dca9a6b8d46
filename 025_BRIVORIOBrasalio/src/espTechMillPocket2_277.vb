Public Class espTechMillPocket2_277
  Inherits BaseTech
  Private OpenFeature As Boolean
  Private InSetPocketRoughTool As Boolean = False
  Private InSetPocketFinishTools As Boolean = False

#Region "Main Motecule"

  Public Overrides Sub DoAfterSetSpeedFeeds()
    ' Nothing is checked before defaults have run.
    If IsBeforeDoDefault Then Exit Sub
    IsNullAllTool1Feedrate(Me)
    IsNullAllTool2Feedrate(Me)
    IsNullAllTool3Feedrate(Me)
  End Sub

  Public Overrides Sub DoBeforeProcessOperationRules()
  End Sub

  Public Overrides Sub DoBeforeRebuild()
    ' DoBeforeRebuild is called before the start of each Rebuild 
  End Sub

  Public Overrides Sub DoAfterRebuild()
    ' DoAfterRebuild is called after the end of each Rebuild 
  End Sub

  Private Sub InputFeatures()
    Dim f As Esprit.FeatureSet
    If Technology.Feature Is Nothing Then Exit Sub
    f = Nothing
    f = TryCast(Technology.Feature, Esprit.FeatureSet)
    If f IsNot Nothing Then
      ' A feature set of type 9 switches the Island Features group off. A feature that is not a
      ' FeatureSet also switches it off.
      If (f.Type = CType(9, EspritConstants.espFeatureType)) Then
        SetGroupStatus(False, "Island Features")
      Else
        SetGroupStatus(True, "Island Features")
      End If
    Else
      Call SetGroupStatus(False, "Island Features")
    End If
  End Sub

  Private Sub DefineOpenParameters()
    OpenFeature = False
    OpenFeature = IsFeaturesOpened(Me)
    ' Open features pass False to both open pocket groups, and closed features pass True.
    If OpenFeature Then
      SetGroupStatus(False, "Open Pocketing")
      SetGroupStatus(False, "Open Pocket Lead-In/Out")
    Else
      SetGroupStatus(True, "Open Pocketing")
      SetGroupStatus(True, "Open Pocket Lead-In/Out")
    End If
  End Sub

  ''' <summary>
  ''' Feature and open pocket groups are evaluated before UnLockAll and the rule calls.
  ''' DoAfterSetSpeedFeeds runs last, so its null checks see the values the rules set.
  ''' </summary>
  Public Overrides Sub DoDefaults()
    Call SetLatheHeadsSpindles(Me)
    InputFeatures()
    DefineOpenParameters()
    UnLockAll(Me)
    CL189()
    CL1762()
    CL1763()
    CL1766()
    CL3179()
    CL1706()
    CL1396()
    CL241()
    CL246()
    CL760()
    CL1381()
    CL228()
    CL1781()
    CL245()
    CL1724()
    CL1363()
    CL175()
    CL2548()
    SetThroughDepthVisibility(Me)
    DoAfterSetSpeedFeeds()
  End Sub

#End Region

  ''' <summary>
  ''' Copies a finishing tool into tool 498 when rough passes (1396) are off. With floor finish
  ''' (1706) on and no wall passes (239 &lt; 1) it takes 1707; with any wall pass it takes 711. With
  ''' floor finish off and 239 &lt; 1 it changes nothing.
  ''' </summary>
  Private Sub SetPocketRoughTool()
    If IsDoDefault Then Exit Sub
    ' This guard stops CL498 → SetPocketFinishTools → CL711 → SetPocketRoughTool from looping.
    ' Every Exit Sub below leaves the flag set, so CL711 and CL1707 clear it before each call.
    If InSetPocketRoughTool Then Exit Sub
    InSetPocketRoughTool = True
    If CBool(GetValue(1396)) = False Then
      If CBool(GetValue(1706)) = True And CInt(GetValue(239)) < 1 Then
        ' The equality test matters as much as the flag. Without it, CL498 would fire again even
        ' when the tool has not changed.
        If CStr(GetValue(498)) = CStr(GetValue(1707)) Then
          Exit Sub
        End If
        SetValue(498, GetValue(1707))
        Call CL498()
        Exit Sub
      ElseIf CBool(GetValue(1706)) = True And CInt(GetValue(239)) > 0 Then
        If CStr(GetValue(498)) = CStr(GetValue(711)) Then
          Exit Sub
        End If
        SetValue(498, GetValue(711))
        Call CL498()
        Exit Sub
      ElseIf CBool(GetValue(1706)) = False And CInt(GetValue(239)) > 0 Then
        If CStr(GetValue(498)) = CStr(GetValue(711)) Then
          Exit Sub
        End If
        SetValue(498, GetValue(711))
        Call CL498()
        Exit Sub
      End If
    End If
    InSetPocketRoughTool = False
  End Sub

  ''' <summary>
  ''' This is the reverse of SetPocketRoughTool. With rough passes off, tool 498 is copied into the
  ''' active finishing tool. With rough passes on, tool 498 only fills a finishing tool that still
  ''' holds the marker string.
  ''' </summary>
  Private Sub SetPocketFinishTools()
    If IsDoDefault Then Exit Sub
    If CStr(GetValue(498)) = "--??????--" Then Exit Sub ' Update 2512 Shopmill
    If InSetPocketFinishTools Then Exit Sub
    InSetPocketFinishTools = True
    If CBool(GetValue(1396)) = False Then
      If CBool(GetValue(1706)) = True And CInt(GetValue(239)) < 1 Then
        If CStr(GetValue(498)) = CStr(GetValue(1707)) Then
          Exit Sub
        End If
        SetValue(1707, GetValue(498))
        Call CL1707()
        Exit Sub
      ElseIf CBool(GetValue(1706)) = True And CInt(GetValue(239)) > 0 Then
        If CStr(GetValue(498)) = CStr(GetValue(711)) Then
          Exit Sub
        End If
        SetValue(711, GetValue(498))
        Call CL711()
        Exit Sub
      ElseIf CBool(GetValue(1706)) = False And CInt(GetValue(239)) > 0 Then
        If CStr(GetValue(498)) = CStr(GetValue(711)) Then
          Exit Sub
        End If
        SetValue(711, GetValue(498))
        Call CL711()
        Exit Sub
      End If
    Else
      ' This applies only while that pass is switched on, so a disabled pass keeps its tool field
      ' as it is.
      If CInt(GetValue(3179)) <> 0 And CStr(GetValue(711)) = "--??????--" AndAlso CStr(GetValue(498)) <> CStr(GetValue(711)) Then
        SetValue(711, GetValue(498))
        Call CL711()
      End If
      If CInt(GetValue(1706)) <> 0 And CStr(GetValue(1707)) = "--??????--" AndAlso CStr(GetValue(498)) <> CStr(GetValue(1707)) Then
        SetValue(1707, GetValue(498))
        Call CL1707()
      End If
    End If
    InSetPocketFinishTools = False
  End Sub

  ''' <summary>
  ''' Every feed, stepover and open-edge rule that depends on tool 498 is recomputed here. Then the
  ''' finishing tools are synced to it.
  ''' </summary>
  Public Sub CL498()  '  --> Tool #1 - Feed
    If IsBeforeDoDefault Then Exit Sub
    CL418()
    CL416()
    CL417()
    CL419()
    CL1762()
    CL1099()
    CL444()
    ' This clears the guard first. Otherwise a SetPocketFinishTools call that exited early would
    ' keep returning at once.
    InSetPocketFinishTools = False
    SetPocketFinishTools()
    UpdateFinishPassesAfterTools(Me)
  End Sub

  Public Sub CL711()  '  --> Tool #2 - Rough
    If IsBeforeDoDefault Then Exit Sub
    CL541()
    CL539()
    CL543()
    CL545()
    CL1763()
    CL245()
    InSetPocketRoughTool = False
    SetPocketRoughTool()
    CheckForInvalidCuttingSide_Pocket(Me)
    UpdateFinishPassesAfterTools(Me)
  End Sub

  Public Sub CL1707()  '  --> Tool #3 - Wall Finish
    If IsBeforeDoDefault Then Exit Sub
    CL1713()
    CL1712()
    CL1714()
    CL1715()
    CL1766()
    CL1718()
    InSetPocketRoughTool = False
    SetPocketRoughTool()
    UpdateFinishPassesAfterTools(Me)
  End Sub

  ''' <summary>
  ''' This reruns the rough pass rule so tabs and tools follow, then rebuilds the finish pass list.
  ''' </summary>
  Public Sub CL1379()  '  --> Output Rough Passes Before
    Call CL1396()
    UpdateFinishPassesAfterTools(Me)
  End Sub

#Region "Rules"

  Public Sub CL418()  '  --> Spindle Speed
    ' A zero surface speed leaves RPM (194) untouched. The feeds are then recomputed because the
    ' per-tooth conversions depend on speed.
    If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))
    CL416()
    CL417()
    CL419()
    IsNullSpindleSpeed(Me)
  End Sub

  ''' <summary>
  ''' This runs the other way: RPM is converted back into surface speed (418) unconditionally, so a
  ''' zero RPM also writes 418.
  ''' </summary>
  Public Sub CL194()  '  --> Spindle Speed
    SetValue(418, Speed_SPMfromRPM(Me))
    CL416()
    CL417()
    CL419()
    IsNullSpindleSpeed(Me)
  End Sub

  Public Sub CL191()  '  --> Cutting XY Feedrate
    SetValue(416, Feed_PTfromPM(Me))
    IsNullXYFeedrate(Me)
  End Sub

  Public Sub CL416()  '  --> Cutting XY Feedrate
    ' As with the speed pairs, a zero per-tooth value never overwrites the per-minute value (191),
    ' but CL191 always writes 416.
    If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
    IsNullXYFeedrate(Me)
  End Sub

  Public Sub CL192()  '  --> Cutting Z Feedrate
    SetValue(417, ZFeed_PTfromPM(Me))
    IsNullZFeedrate(Me)
  End Sub

  Public Sub CL417()  '  --> Cutting Z Feedrate
    If CDbl(GetValue(417)) <> 0 Then SetValue(192, ZFeed_PMfromPT(Me))
    IsNullZFeedrate(Me)
  End Sub

  Public Sub CL189()  '  --> Pockets in Roughing Time Display
    PocketingMaxFeedrate(Me)
  End Sub

  Public Sub CL190()  '  --> Maximum Feed for 100% Chip Load
    SetValue(419, MaximumFeed_PTfromPM(Me))
    IsNullMaxFeedRate(Me)
  End Sub

  Public Sub CL419()  '  --> Maximum Feed for 100% Chip Load
    If CDbl(GetValue(419)) <> 0 Then SetValue(190, MaximumFeed_PMfromPT(Me))
    IsNullMaxFeedRate(Me)
  End Sub

  Public Sub CL1762()
    UseFeedSpeedKB(Me)
    ' Feed And Speed Defaults From Cutter KB
  End Sub

  Public Sub CL432()  '  --> Max. chip load (mm)
    ' Cutter Max. Chip Load mm
  End Sub

  Public Sub CL6721()  '  --> Slotting Spindle Speed
    ' The slotting feed (6719) is reconverted after the speed change so the slotting per-minute
    ' feed follows the new RPM.
    If CDbl(GetValue(6721)) <> 0 Then SetValue(6720, Slotting_Speed_RPMfromSPM(Me))
    Call CL6719()
    IsNullSlottingSpindleSpeed(Me)
  End Sub

  Public Sub CL6720()  '  --> Slotting Spindle Speed
    SetValue(6721, Slotting_Speed_SPMfromRPM(Me))
    Call CL6719()
    IsNullSlottingSpindleSpeed(Me)
  End Sub

  Public Sub CL6718()  '  --> Slotting Cutting XY Feedrate
    SetValue(6719, Slotting_Feed_PTfromPM(Me))
    IsNullSlottingFeedrate(Me)
  End Sub


  Public Sub CL6719()  '  --> Slotting Cutting XY Feedrate
    If CDbl(GetValue(6719)) <> 0 Then SetValue(6718, Slotting_Feed_PMfromPT(Me))
    IsNullSlottingFeedrate(Me)
  End Sub

  Public Sub CL541()  '  --> Finish Spindle Speed
    ' These finish rules mirror the rough speed and feed rules for parameters 538 to 545.
    If CDbl(GetValue(541)) <> 0 Then SetValue(540, Finish_Speed_RPMfromSPM(Me))
    CL539()
    CL543()
    CL545()
    IsNullFinishSpindleSpeed(Me)
  End Sub

  Public Sub CL540()  '  --> Finish Spindle Speed
    SetValue(541, Finish_Speed_SPMfromRPM(Me))
    CL539()
    CL543()
    CL545()
    IsNullFinishSpindleSpeed(Me)
  End Sub

  Public Sub CL538()  '  --> Finish Cutting XY Feedrate
    SetValue(539, Finish_XYFeed_PTfromPM(Me))
    IsNullFinishXYFeedrate(Me)
  End Sub

  Public Sub CL539()  '  --> Finish Cutting XY Feedrate
    If CDbl(GetValue(539)) <> 0 Then SetValue(538, Finish_XYFeed_PMfromPT(Me))
    IsNullFinishXYFeedrate(Me)
  End Sub

  Public Sub CL542()  '  --> Finish Cutting Z Feedrate
    SetValue(543, Finish_ZFeed_PTfromPM(Me))
    IsNullFinishZFeedrate(Me)
  End Sub

  Public Sub CL543()  '  --> Finish Cutting Z Feedrate
    If CDbl(GetValue(543)) <> 0 Then SetValue(542, Finish_ZFeed_PMfromPT(Me))
    IsNullFinishZFeedrate(Me)
  End Sub

  Public Sub CL544()  '  --> Finish Maximum Feed for 100% Chip Load
    SetValue(545, Finish_MaximumFeed_PTfromPM(Me))
    IsNullFinishMaxFeedRate(Me)
  End Sub

  Public Sub CL545()  '  --> Finish Maximum Feed for 100% Chip Load
    If CDbl(GetValue(545)) <> 0 Then SetValue(544, Finish_MaximumFeed_PMfromPT(Me))
    IsNullFinishMaxFeedRate(Me)
  End Sub

  Public Sub CL1763()
    FinishUseFeedSpeedKB(Me)
    ' Finish Feed And Speed Defaults From Cutter KB
  End Sub

  Public Sub CL1764()  '  --> Finish Max. chip load (mm)
    ' Cutter Finish Max. Chip Load mm
  End Sub

  Public Sub CL1713()  '  --> Floor Finish Spindle Speed
    ' These floor finish rules mirror the rough speed and feed rules for parameters 1708 to 1715.
    If CDbl(GetValue(1713)) <> 0 Then SetValue(1709, FloorFinish_Speed_RPMfromSPM(Me))
    CL1712()
    CL1714()
    CL1715()
    IsNullFloorFinishSpindleSpeed(Me)
  End Sub

  Public Sub CL1709()  '  --> Floor Finish Spindle Speed
    SetValue(1713, FloorFinish_Speed_SPMfromRPM(Me))
    CL1712()
    CL1714()
    CL1715()
    IsNullFloorFinishSpindleSpeed(Me)
  End Sub

  Public Sub CL1708()  '  --> Floor Finish Cutting XY Feedrate
    SetValue(1712, FloorFinish_XYFeed_PTfromPM(Me))
    IsNullFloorFinishXYFeedrate(Me)
  End Sub

  Public Sub CL1712()  '  --> Floor Finish Cutting XY Feedrate
    If CDbl(GetValue(1712)) <> 0 Then SetValue(1708, FloorFinish_XYFeed_PMfromPT(Me))
    IsNullFloorFinishXYFeedrate(Me)
  End Sub

  Public Sub CL1710()  '  --> Floor Finish Cutting Z Feedrate
    SetValue(1714, FloorFinish_ZFeed_PTfromPM(Me))
    IsNullFloorFinishZFeedrate(Me)
  End Sub

  Public Sub CL1714()  '  --> Floor Finish Cutting Z Feedrate
    If CDbl(GetValue(1714)) <> 0 Then SetValue(1710, FloorFinish_ZFeed_PMfromPT(Me))
    IsNullFloorFinishZFeedrate(Me)
  End Sub

  Public Sub CL1711()  '  --> Floor Finish Maximum Feed for 100% Chip Load
    SetValue(1715, FloorFinish_MaximumFeed_PTfromPM(Me))
    IsNullFloorFinishMaxFeedRate(Me)
  End Sub

  Public Sub CL1715()  '  --> Floor Finish Maximum Feed for 100% Chip Load
    If CDbl(GetValue(1715)) <> 0 Then SetValue(1711, FloorFinish_MaximumFeed_PMfromPT(Me))
    IsNullFloorFinishMaxFeedRate(Me)
  End Sub

  Public Sub CL1766()
    FloorUseFeedSpeedKB(Me)
    ' Finish Feed And Speed Defaults From Cutter KB
  End Sub

  Public Sub CL1767()  '  --> Max. chip load (mm)
    ' Cutter Finish Max. Chip Load mm
  End Sub

  Public Sub CL228()
    SetPocketWallFinishLeadInOut(Me)
    LeadDistanceMoveWithNCComp(Me)
  End Sub

  Public Sub CL1094()  '  --> Open Edge Offset %
    ' The constant 498 is the parameter number of the tool whose size the conversion uses. The
    ' wall-finish rules pass 1707 instead.
    SetValue(1099, PercentageOfRadiusFromOpenEdgeOffset(CDbl(GetValue(1094)), CLng(498), Me))
  End Sub

  Public Sub CL1099()  '  --> Open edge offset %
    SetValue(1094, OpenEdgeOffsetFromPercentageOfRadius(CDbl(GetValue(1099)), CLng(498), Me))
  End Sub

  ''' <summary>
  ''' Stepover (217), stepover % (444) and engagement angle (1769) stay in step. Each rule
  ''' recomputes the other two.
  ''' </summary>
  Public Sub CL217()  '  --> Feeds and Speeds Stepover
    SetValue(444, StepOverPercentFromStepOver(CDbl(GetValue(217)), CLng(498), Me))
    SetValue(1769, StepOverToEngagementAngle(CDbl(GetValue(217)), CLng(498), Me))
  End Sub

  Public Sub CL444()  '  --> Stepover %
    ' 217 must be set first, because the angle on the next line is derived from the new 217.
    SetValue(217, StepOverFromStepOverPercent(CDbl(GetValue(444)), CLng(498), Me))
    SetValue(1769, StepOverToEngagementAngle(CDbl(GetValue(217)), CLng(498), Me))
  End Sub

  Public Sub CL1769()  '  --> Engagement Angle
    SetValue(217, EngagementAngleToStepOver(CDbl(GetValue(1769)), CLng(498), Me))
    SetValue(444, StepOverPercentFromStepOver(CDbl(GetValue(217)), CLng(498), Me))
  End Sub

  Public Sub CL1717()  '  --> Wall finish stepover %
    ' This is the same three-way link as CL217 but for the wall stepover (1717, 1718, 6612), sized
    ' against tool 1707.
    SetValue(1718, StepOverPercentFromStepOver(CDbl(GetValue(1717)), CLng(1707), Me))
    SetValue(6612, StepOverToEngagementAngle(CDbl(GetValue(1717)), CLng(1707), Me))
  End Sub

  Public Sub CL1718()  '  --> Wall finish stepover %
    SetValue(1717, StepOverFromStepOverPercent(CDbl(GetValue(1718)), CLng(1707), Me))
    SetValue(6612, StepOverToEngagementAngle(CDbl(GetValue(1717)), CLng(1707), Me))
  End Sub

  Public Sub CL6612()  '  --> Wall finish engagement angle
    SetValue(1717, EngagementAngleToStepOver(CDbl(GetValue(6612)), CLng(1707), Me))
    SetValue(1718, StepOverPercentFromStepOver(CDbl(GetValue(1717)), CLng(1707), Me))
  End Sub

  Public Sub CL239()  '  --> Number of finish passes
    ' Fewer than one pass is raised to one. For example, 0 becomes 1.
    If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
  End Sub

  Public Sub CL3179()  '  --> Include Wall Finishing
    Dim casc As Boolean
    ' Any nonzero value counts as on. For example, 2 gives True.
    casc = CInt(GetValue(3179))
    SetTabStatus(Not casc, "Wall Finish")
    SetHiddenStatus(711, Not casc)
    ' During defaults only the tab and field visibility are set. Pass counts and tool copying wait
    ' for a user change.
    If IsDoDefault Then Exit Sub
    CheckFinishPassesError(Me)
    ' This keeps 239 in step with the checkbox: at least 1 when wall finishing is on, 0 when off.
    ' SetPocketRoughTool relies on that to tell whether wall passes exist.
    If casc Then
      If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
      ' A wall tool still holding the marker string takes tool 498, and CL711 then refreshes its
      ' speeds and feeds.
      If CStr(GetValue(711)) = "--??????--" Then SetValue(711, GetValue(498))
      CL711()
    Else
      If CInt(GetValue(239)) > 0 Then SetValue(239, 0)
    End If
    SetPocketFinishTools()
    FilterPassesOrder(Me)
  End Sub

  Public Sub CL1706()  '  --> Include floor finish
    Dim flrfin As Boolean
    flrfin = CInt(GetValue(1706))
    SetTabStatus(Not flrfin, "Floor Finish")
    SetHiddenStatus(1707, Not flrfin)
    If IsDoDefault Then Exit Sub
    Call CheckFloorFinishOutputPassesError(Me)
    ' Unlike CL3179, this syncs the tools before the marker check below fills 1707 from tool 498.
    SetPocketFinishTools()
    FilterPassesOrder(Me)
    If flrfin Then
      If CStr(GetValue(1707)) = "--??????--" Then SetValue(1707, GetValue(498))
      Call CL1707()
    End If
  End Sub

  Public Sub CL1396()  '  --> Output Rough Passes
    Dim rghped As Boolean
    rghped = CInt(GetValue(1396))
    SetTabStatus(Not rghped, "Rough")
    SetHiddenStatus(498, Not rghped)
    CheckOutputRoughPassesError(Me)
    ' Tools are synced only while rough passes are on. When they are off, tool 498 is reset below
    ' instead.
    If CBool(GetValue(1396)) Then SetPocketFinishTools()
    FilterPassesOrder(Me)
    ' This has no IsDoDefault guard, so with rough passes off tool 498 is reset to the first
    ' pocket tool during defaults too.
    If Not rghped Then
      SetValue(498, ToolID(Me, PocketFirstTool(Me)))
      ' Setting the value alone is not enough; DoModify is called so the change to 498 is
      ' processed.
      Provider.DoModify(498)
    End If
  End Sub

  Public Sub CL174()  '  --> Start Depth
    CheckForStartDepthError(Me)
  End Sub

  Public Sub CL176()  '  --> Total Depth
    CheckForTotalDepthError(Me)
  End Sub

  Public Sub CL175()  '  --> Start Retract Distance
    SetRetractFromIdpethParameters(Me)
  End Sub

  Public Sub CL246()  '  --> Exit Mode
    SetPocketExitMode(Me)
  End Sub

  Public Sub CL241()  '  --> Entry Mode
    SetPocketEntryMode(Me)
  End Sub

  Public Sub CL3348()  '  --> From / Predefined point
    SetFromPredefinedPoints(Me)
  End Sub

  Public Sub CL760()  '  --> Tool Motion Pattern
    SetPocketToolMotionPattern(Me)
  End Sub

  Public Sub CL1700()  '  --> Optimal cutting angle
    SetPocketOptimalCuttingAngle(Me)
  End Sub

  Public Sub CL245()  '  --> NC Compensation
    ' Both NC compensation rules apply compensation for tool 711 and recheck the cutting side.
    ' CL245 also updates the lead distance.
    NCCompensation(Me, eToolStyle.Tool2_711)
    CheckForInvalidCuttingSide_Pocket(Me)
    LeadDistanceMoveWithNCComp(Me)
  End Sub

  Public Sub CL780()  '  --> NC Compensation
    NCCompensation(Me, eToolStyle.Tool2_711)
    CheckForInvalidCuttingSide_Pocket(Me)
  End Sub

  Public Sub CL1381()  '  --> Finish Allowance Type
    ' Only type 2 shows the finish allowance (1393). A value outside 0–2 leaves its visibility
    ' unchanged.
    Select Case CInt(GetValue(1381))
      Case 0
        SetHiddenStatus(1393, True)
      Case 1
        SetHiddenStatus(1393, True)
      Case 2
        SetHiddenStatus(1393, False)
    End Select
  End Sub

  Public Sub CL1724()  ' --> Via
    SetPocketFloorFinishEntryMode(Me)
  End Sub

  Public Sub CL1730()  '  --> Exit
    SetPocketFloorFinishExitMode(Me)
  End Sub

  Public Sub CL1781()  ' --> Open Entry/Exit
    SetOpenPocketWallFinishLeadInOut(Me)
  End Sub

  Public Sub CL1363()  '  --> Use 100% Feedrate During Radius Finish ?
    PocketFullEngageFeedPercent(Me)
  End Sub

  Public Sub CL2548()  ' --> Pocket Walls Have Taper?
    SetTaperControls(Me)
  End Sub

  Public Sub CL6616()  '  --> Variable Step - Min. Stepover %
    ' The minimum stepover % is clamped to 0–50. For example, 75 becomes 50 and -5 becomes 0.
    If CInt(GetValue(6616)) > 50 Then SetValue(6616, 50)
    If CInt(GetValue(6616)) < 0 Then SetValue(6616, 0)
  End Sub

#End Region

#Region "Non Triggering Rules - Send to Hell"

  ''' <summary>
  ''' Every handler in this region changes no parameter, except CL1390 and CL3160.
  ''' </summary>
  Public Sub CL1096()  '  --> Open Edge Wall Finish Voff%
    ' empty rule
  End Sub

  Public Sub CL1095()  '  --> Open edge offset / Open edge wall finish offset
    ' empty rule
  End Sub

  Public Sub CL226()  '  --> Entry Point Tolerance
    ' empty rule
  End Sub

  Public Sub CL227()  '  --> Along Wall Lead-In Type
    ' empty rule
  End Sub

  Public Sub CL3351()  '  --> Point pattern
    ' empty rule
  End Sub

  Public Sub CL7()  '  --> Point pattern
    ' empty rule
  End Sub

  Public Sub CL1361()  '  --> Grooving feed percent (% of Full Engage Feed)
    ' empty rule
  End Sub

  Public Sub CL272()  '  --> Squaring
    ' empty rule
  End Sub

  Public Sub CL1375()  '  --> Pocket Wall Style
    ' empty rule
  End Sub

  Public Sub CL1378()  '  --> Output open pocket parameters
    ' empty rule
  End Sub

  Public Sub CL1383()  '  --> Output open floor finish parameters
    ' empty rule
  End Sub

  Public Sub CL1390()  '  --> Third Pass NC Compensation
    CheckForInvalidCuttingSide_Pocket(Me)
  End Sub

  Public Sub CL1377()  ' --> CommentSub GetCommentfor (Interop._eCIPCC espPocketWallStyle, Object)
    ' empty rule
  End Sub

  Public Sub CL1376()  '  --> Pocket start point #1
    ' empty rule
  End Sub

  Public Sub CL1391()  '  --> Third Tool Speeds & Feeds
    ' empty rule
  End Sub

  Public Sub CL1387()  '  --> Second Pass Description
    ' empty rule
  End Sub

  Public Sub CL1385()  '  --> First Pass Description
    ' empty rule
  End Sub

  Public Sub CL1384()  '  --> Rough Passes Description
    ' empty rule
  End Sub

  Public Sub CL295()  ' --> CommentSub GetCommentfor (Interop._eCIPCC ParentOrAlign, Object)
    ' empty rule
  End Sub

  Public Sub CL1389()  '  --> Rough Tool Speeds & Feeds
    ' empty rule
  End Sub

  Public Sub CL1393()  '  --> Finish Allowance
    ' empty rule
  End Sub

  Public Sub CL1392()  '  --> Wall Allowance
    ' empty rule
  End Sub

  Public Sub CL1394()  '  --> Floor Allowance
    ' empty rule
  End Sub

  Public Sub CL1395()  '  --> Rough Passes
    ' empty rule
  End Sub

  Public Sub CL1420()  '  --> Upper Finish Passes
    ' empty rule
  End Sub

  Public Sub CL1705()  '  --> Lower Finish Passes
    ' empty rule
  End Sub

  Public Sub CL345()  '  --> Number of Tools
    ' empty rule
  End Sub

  Public Sub CL1428()  '  Skip last step over to
    ' empty rule
  End Sub

  Public Sub CL613()  ' --> CommentSub GetCommentfor (Interop._eCIPCC ParentOrAlign, Object)
    ' empty rule
  End Sub

  Public Sub CL1722()  '  --> Start
    ' empty rule
  End Sub

  Public Sub CL1723()  '  --> Name
    ' empty rule
  End Sub

  Public Sub CL1727()  '  --> Radius
    ' empty rule
  End Sub

  Public Sub CL1720()  '  --> Length
    ' empty rule
  End Sub

  Public Sub CL1725()  '  --> Entry Angle
    ' empty rule
  End Sub

  Public Sub CL1726()  '  --> Exit Angle
    ' empty rule
  End Sub

  Public Sub CL1721()  '  --> Type
    ' empty rule
  End Sub

  Public Sub CL1716()  '  --> Include floor finish
    ' empty rule
  End Sub

  Public Sub CL1733()  '  --> Entry
    ' empty rule
  End Sub

  Public Sub CL1731()  '  --> Start of Laser Finishing from Floor
    ' empty rule
  End Sub

  Public Sub CL1729()  '  --> Start of Wall Finishing form
    ' empty rule
  End Sub

  Public Sub CL1728()  '  --> Start of Floor Finishing form
    ' empty rule
  End Sub

  Public Sub CL1732()  '  --> Exit
    ' empty rule
  End Sub

  Public Sub CL122()  '  --> Cutting XY Feedrate
    ' empty rule
  End Sub

  Public Sub CL935()  '  --> Extended tool life feedrate
    ' empty rule
  End Sub

  Public Sub CL411()  '  --> Output Roughing Time
    ' empty rule
  End Sub

  Public Sub CL409()  '  --> Finishing Time To Next Operation
    ' empty rule
  End Sub

  Public Sub CL1783()  '  --> Entry Angle
    ' empty rule
  End Sub

  Public Sub CL1782()  '  --> Exit Angle
    ' empty rule
  End Sub

  Public Sub CL433()  '  --> Point distribution factor
    ' empty rule
  End Sub

  Public Sub CL172()  '  --> Comp. off at
    ' empty rule
  End Sub

  Public Sub CL443()  '  --> Contouring type
    ' empty rule
  End Sub

  Public Sub CL1270()  '  --> Rough Comment
    ' empty rule
  End Sub

  Public Sub CL722()  '  --> Floor Finish Allowance
    ' empty rule
  End Sub

  Public Sub CL177()  '  --> Tip Depth
    ' empty rule
  End Sub

  Public Sub CL1013()  '  --> Drill point length
    ' empty rule
  End Sub

  Public Sub CL216()  '  --> Maximum cutter cutting cycle
    ' empty rule
  End Sub

  Public Sub CL225()  '  --> Maximum cutting cut per cycle
    ' empty rule
  End Sub

  Public Sub CL233()  '  --> Maximum arc diameter
    ' empty rule
  End Sub

  Public Sub CL1046()  '  --> Profiling
    ' empty rule
  End Sub

  Public Sub CL3164()  '  --> Roughing calc depth
    ' empty rule
  End Sub

  Public Sub CL3163()  '  --> Finish calc depth
    ' empty rule
  End Sub

  ''' <summary>
  ''' This re-evaluates the open pocket groups when this parameter changes, as DoDefaults does.
  ''' </summary>
  Public Sub CL3160()
    DefineOpenParameters()
  End Sub

  Public Sub CL639()
    ' empty rule
  End Sub

  Public Sub CL638()
    ' empty rule
  End Sub

  Public Sub CL637()
    ' empty rule
  End Sub

  Public Sub CL636()
    ' empty rule
  End Sub

  Public Sub CL635()
    ' empty rule
  End Sub

  Public Sub CL634()
    ' empty rule
  End Sub

  Public Sub CL633()
    ' empty rule
  End Sub

  Public Sub CL632()
    ' empty rule
  End Sub

  Public Sub CL631()
    ' empty rule
  End Sub

  Public Sub CL640()
    ' empty rule
  End Sub
#End Region

End Class
