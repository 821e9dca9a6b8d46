' Sets up the parameters of a wrap-face pocket technology and keeps them consistent as they
' change. DoDefaults configures the heads, enables or disables groups from the selected feature,
' unlocks values, then runs a fixed series of CL handlers so that visibility and derived values
' match the starting parameters. Most CL handlers read or write the parameter with their own
' number through GetValue and SetValue; paired handlers convert speeds and feeds in each
' direction. Tool values 498, 711 and 1707 are kept in step by SetPocketRoughTool and
' SetPocketFinishTools. These two and the CL498, CL711 and CL1707 handlers call one another, so
' two reentry flags stop the cycle.
Imports System.Math

Public Class espTechMillWrapFacePocket_384
    Inherits BaseTech

    ''' <summary>
    ''' Set by DefineOpenParameters from Milling.IsFeaturesOpened and read only there, to choose the
    ''' flag for both open-pocket groups.
    ''' </summary>
    Dim OpenFeature As Boolean

    ''' <summary>
    ''' Reentry guard for SetPocketRoughTool. It is True only while that method runs, so a nested
    ''' call through CL498 and CL711 or CL1707 returns at once instead of recursing.
    ''' </summary>
    Dim InSetPocketRoughTool As Boolean = False
    ''' <summary>
    ''' Reentry guard for SetPocketFinishTools, the counterpart of InSetPocketRoughTool.
    ''' </summary>
    Dim InSetPocketFinishTools As Boolean = False

    Public Overrides Sub DoAfterSetSpeedFeeds()

        ' Skipped while IsBeforeDoDefault is set. Otherwise the null checks run on the feedrates
        ' of all three tools.
        If IsBeforeDoDefault = True Then Exit Sub

        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
        SpeedsFeeds.IsNullAllTool2Feedrate(Me)
        SpeedsFeeds.IsNullAllTool3Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Passes False to the "Island Features" group when no FeatureSet is selected or the FeatureSet
    ''' is an island pocket. It passes True for any other FeatureSet type. It does nothing when no
    ''' feature is selected.
    ''' </summary>
    Private Sub InputFeatures()
        With Technology
            'Exit if no Feature selected yet.                      
            If .Feature Is Nothing Then Exit Sub

            'Check for a FeatureSet type.
            Dim p As Esprit.FeatureSet = Nothing
            p = TryCast(.Feature, Esprit.FeatureSet)
            'If there is a FeatureSet.

            If Not (p Is Nothing) Then

                'Specify required feature type in If statement below. 
                If p.Type = EspritConstants.espFeatureType.espIslandPocket Then
                    SetGroupStatus(False, "Island Features")
                Else
                    SetGroupStatus(True, "Island Features")
                    Exit Sub
                End If
            Else
                SetGroupStatus(False, "Island Features")

            End If

        End With
    End Sub
    ''' <summary>
    ''' A feature that Milling.IsFeaturesOpened reports as open gets False for both open-pocket
    ''' groups. A closed one gets True.
    ''' </summary>
    Private Sub DefineOpenParameters()
        With Me
            OpenFeature = False
            OpenFeature = Milling.IsFeaturesOpened(Me)
            If OpenFeature = True Then
                SetGroupStatus(False, "Open Pocketing")
                SetGroupStatus(False, "Open Pocket Lead-In/Out")
            Else
                SetGroupStatus(True, "Open Pocketing")
                SetGroupStatus(True, "Open Pocket Lead-In/Out")
            End If
        End With
    End Sub
    ''' <summary>
    ''' Order matters: the group status is set from the feature before UnLockAll, and the CL
    ''' handlers run afterwards so that they act on unlocked values. Handlers such as CL3179, CL1706
    ''' and the tool sync methods check IsDoDefault and may do only part of their work here.
    ''' </summary>
    Overrides Sub DoDefaults()
        With Me
            Lathe.SetLatheHeadsSpindles(Me)

            InputFeatures()

            DefineOpenParameters()

            'Unlock all visible values
            Utilities.UnLockAll(Me)

            CL189()
            CL1762()
            CL1763()
            CL1766()
            CL3179()
            CL1706()
            CL1396()
            CL241() 'Entry mode
            CL246() 'Exit mode
            CL760() 'ToolMotionPattern
            CL1381() 'NCCompensation
            CL228() 'Lead in/out
            CL1781() 'OpenPocketWallFinishLeadInOut
            CL245() 'Wall finish N/C comp
            CL1724() 'FloorFinishEntryMode
            CL1363() 'PocketFullEngageFeedPercent
            CL175() 'RetractFromIdepth
            CL2548() 'TaperControls

            Milling.SetThroughDepthVisibility(Me)

            ' Runs last so that the null feedrate checks see the values left by all the handlers
            ' above.
            DoAfterSetSpeedFeeds()

        End With

    End Sub

    ''' <summary>
    ''' Copies a finish tool into rough tool 498 only when 1396 is off. If 1706 is on and 239 is
    ''' below 1, the tool comes from 1707. If 239 is above 0, it comes from 711 whatever 1706 is. If
    ''' 1706 is off and 239 is below 1, nothing changes. Example: 1396=0, 1706=1, 239=0 gives 498
    ''' the value of 1707, then CL498 runs.
    ''' </summary>
    Private Sub SetPocketRoughTool()

        If IsDoDefault = True Then Exit Sub
        If InSetPocketRoughTool = True Then Exit Sub

        InSetPocketRoughTool = True

        With Me
            If Not CBool(GetValue(1396)) Then
                If CBool(GetValue(1706)) And CInt(GetValue(239)) < 1 Then
                    ' The string comparison skips SetValue and the CL498 cascade when the tool
                    ' already matches. Every branch jumps to ExitPart so that the guard flag is
                    ' cleared.
                    If CStr(GetValue(498)) = CStr(GetValue(1707)) Then GoTo ExitPart
                    SetValue(498, GetValue(1707))
                    CL498()
                    GoTo ExitPart

                ElseIf CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                    If CStr(GetValue(498)) = CStr(GetValue(711)) Then GoTo ExitPart
                    SetValue(498, GetValue(711))
                    CL498()
                    GoTo ExitPart

                ElseIf Not CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                    If CStr(GetValue(498)) = CStr(GetValue(711)) Then GoTo ExitPart
                    SetValue(498, GetValue(711))
                    CL498()
                    GoTo ExitPart
                End If
            End If

        End With
ExitPart:
        InSetPocketRoughTool = False
    End Sub

    ''' <summary>
    ''' This mirrors SetPocketRoughTool in the other direction: when 1396 is off, rough tool 498 is
    ''' copied into 1707 or 711 under the same 1706 and 239 conditions.
    ''' </summary>
    Private Sub SetPocketFinishTools()

        If IsDoDefault = True Then Exit Sub
        If InSetPocketFinishTools = True Then Exit Sub

        InSetPocketFinishTools = True

        With Me
            If Not CBool(GetValue(1396)) Then
                If CBool(GetValue(1706)) And CInt(GetValue(239)) < 1 Then
                    If CStr(GetValue(498)) = CStr(GetValue(1707)) Then GoTo ExitPart
                    SetValue(1707, GetValue(498))
                    CL1707()
                    GoTo ExitPart

                ElseIf CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                    If CStr(GetValue(498)) = CStr(GetValue(711)) Then GoTo ExitPart
                    SetValue(711, GetValue(498))
                    CL711()
                    GoTo ExitPart

                ElseIf Not CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                    If CStr(GetValue(498)) = CStr(GetValue(711)) Then GoTo ExitPart
                    SetValue(711, GetValue(498))
                    CL711()
                    GoTo ExitPart

                End If
            Else
                If CInt(GetValue(3179)) <> 0 And CStr(GetValue(711)) = "--??????--" Then
                    If CStr(GetValue(498)) = CStr(GetValue(711)) Then GoTo ExitPart
                    SetValue(711, GetValue(498))
                    CL711()
                    GoTo ExitPart
                ElseIf CInt(GetValue(1706)) <> 0 And CStr(GetValue(1707)) = "--??????--" Then
                    If CStr(GetValue(498)) = CStr(GetValue(1707)) Then GoTo ExitPart
                    SetValue(1707, GetValue(498))
                    CL1707()
                    GoTo ExitPart
                End If
            End If

        End With
ExitPart:
        InSetPocketFinishTools = False
    End Sub

    ''' <summary>
    ''' Reruns everything that depends on rough tool 498: speeds and feeds, the feed knowledge base,
    ''' and open edge offset and stepover from their percentages of the tool radius. Then the finish
    ''' tools are synced and finish passes and retract are updated.
    ''' </summary>
    Sub CL498()
        If IsBeforeDoDefault = True Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1762()
        CL1099()
        CL444()
        SetPocketFinishTools()
        Milling.UpdateFinishPassesAfterTools(Me)
        CL175()
    End Sub

    ''' <summary>
    ''' Same cascade for finish tool 711: its speeds, feeds and N/C compensation, then the sync back
    ''' to the rough tool and a check of the cutting side.
    ''' </summary>
    Sub CL711()
        If IsBeforeDoDefault = True Then Exit Sub

        CL541()
        CL539()
        CL543()
        CL545()
        CL1763()
        CL245()
        SetPocketRoughTool()
        Milling.UpdateFinishPassesAfterTools(Me)
        ErrorChecking.CheckForInvalidCuttingSide_Pocket(Me)
    End Sub

    ''' <summary>
    ''' Same cascade for floor finish tool 1707, including its stepover from its percentage.
    ''' </summary>
    Sub CL1707()
        If IsBeforeDoDefault = True Then Exit Sub

        CL1713()
        CL1712()
        CL1714()
        CL1715()
        CL1766()
        CL1718()
        SetPocketRoughTool()
        Milling.UpdateFinishPassesAfterTools(Me)
    End Sub
    Sub CL1379()
        Milling.UpdateFinishPassesAfterTools(Me)
    End Sub
    Sub CL418() 'SpindleSpeed
        ' 418 is converted into 194 only when nonzero, so a zero here does not overwrite 194. The
        ' feed handlers then recompute their paired values from the new speed.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        CL416()
        CL417()
        CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
    Sub CL194() 'SpindleSpeed
        With Me
            ' The reverse conversion has no zero guard and always overwrites 418.
            SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
            CL416()
            CL417()
            CL419()
            SpeedsFeeds.IsNullSpindleSpeed(Me)
        End With
    End Sub

    Sub CL191() 'Feedrate
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub
    Sub CL416() 'Feedrate
        ' Each rough, finish and floor finish feed pair follows the same pattern: a handler with
        ' the guard converts only a nonzero value, and its partner converts unconditionally.
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Sub CL192() 'ZFeedtrate
        SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
    Sub CL417() 'ZFeedrate
        If CDbl(GetValue(417)) <> 0 Then SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    Sub CL189()
        ' When 189 is false, the maximum feed pairs of all three tools are hidden: 419/190,
        ' 544/545 and 1711/1715.
        SetHiddenStatus(419, Not CBool(GetValue(189)))
        SetHiddenStatus(190, Not CBool(GetValue(189)))
        SetHiddenStatus(544, Not CBool(GetValue(189)))
        SetHiddenStatus(545, Not CBool(GetValue(189)))
        SetHiddenStatus(1711, Not CBool(GetValue(189)))
        SetHiddenStatus(1715, Not CBool(GetValue(189)))

        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    Sub CL190()
        SetValue(419, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then SetValue(190, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Sub CL432()

    End Sub

    Sub CL541() 'FinishSpindleSpeed
        If CDbl(GetValue(541)) <> 0 Then SetValue(540, SpeedsFeeds.Finish_Speed_RPMfromSPM(Me))
        CL539()
        CL543()
        CL545()
        SpeedsFeeds.IsNullFinishSpindleSpeed(Me)
    End Sub
    Sub CL540() 'FinishSpindleSpeed
        SetValue(541, SpeedsFeeds.Finish_Speed_SPMfromRPM(Me))
        CL539()
        CL543()
        CL545()
        SpeedsFeeds.IsNullFinishSpindleSpeed(Me)
    End Sub

    Sub CL538() 'FinishXYFeedrate
        SetValue(539, SpeedsFeeds.Finish_XYFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullFinishXYFeedrate(Me)
    End Sub
    Sub CL539() 'FinishXYFeedrate
        If CDbl(GetValue(539)) <> 0 Then SetValue(538, SpeedsFeeds.Finish_XYFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullFinishXYFeedrate(Me)
    End Sub

    Sub CL542() 'FinishZFeedrate
        SetValue(543, SpeedsFeeds.Finish_ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullFinishZFeedrate(Me)
    End Sub
    Sub CL543() 'Finish ZFeedrate
        If CDbl(GetValue(543)) <> 0 Then SetValue(542, SpeedsFeeds.Finish_ZFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullFinishZFeedrate(Me)
    End Sub

    ''' <summary>
    ''' Unlike its siblings, this handler runs no null check after the conversion.
    ''' </summary>
    Sub CL544() 'FinishMaximumFeedRate
        SetValue(545, SpeedsFeeds.Finish_MaximumFeed_PTfromPM(Me))
    End Sub
    Sub CL545() 'FinishMaximumFeedRate
        If CDbl(GetValue(545)) <> 0 Then SetValue(544, SpeedsFeeds.Finish_MaximumFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullFinishMaxFeedRate(Me)
    End Sub

    Sub CL1763() 'FinishUseFeedSpeedKB
        SpeedsFeeds.FinishUseFeedSpeedKB(Me)
        SpeedsFeeds.IsNullFinishMaxFeedRate(Me)
    End Sub

    Sub CL1764()

    End Sub

    Sub CL1713() 'FloorFinishSpindleSpeed
        If CDbl(GetValue(1713)) <> 0 Then SetValue(1709, SpeedsFeeds.FloorFinish_Speed_RPMfromSPM(Me))
        CL1712()
        CL1714()
        CL1715()
        SpeedsFeeds.IsNullFloorFinishSpindleSpeed(Me)
    End Sub
    Sub CL1709() 'FloorFinishSpindleSpeed
        SetValue(1713, SpeedsFeeds.FloorFinish_Speed_SPMfromRPM(Me))
        CL1712()
        CL1714()
        CL1715()
        SpeedsFeeds.IsNullFloorFinishSpindleSpeed(Me)
    End Sub

    Sub CL1708() 'FloorFinishXYFeedrate
        SetValue(1712, SpeedsFeeds.FloorFinish_XYFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullFloorFinishXYFeedrate(Me)
    End Sub
    Sub CL1712() 'FloorFinishXYFeedrate
        If CDbl(GetValue(1712)) <> 0 Then SetValue(1708, SpeedsFeeds.FloorFinish_XYFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullFloorFinishXYFeedrate(Me)
    End Sub

    Sub CL1710() 'FloorFinishZFeedrate
        SetValue(1714, SpeedsFeeds.FloorFinish_ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullFloorFinishZFeedrate(Me)
    End Sub
    Sub CL1714() 'FloorFinishZFeedrate
        If CDbl(GetValue(1714)) <> 0 Then SetValue(1710, SpeedsFeeds.FloorFinish_ZFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullFloorFinishZFeedrate(Me)
    End Sub

    Sub CL1711() 'FloorFinishMaximumFeedRate
        SetValue(1715, SpeedsFeeds.FloorFinish_MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullFloorFinishMaxFeedRate(Me)
    End Sub
    Sub CL1715() 'FloorFinishMaximumFeedRate
        If CDbl(GetValue(1715)) <> 0 Then SetValue(1711, SpeedsFeeds.FloorFinish_MaximumFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullFloorFinishMaxFeedRate(Me)
    End Sub

    Sub CL1766() 'FloorFinishUseFeedSpeedKB
        SpeedsFeeds.FloorUseFeedSpeedKB(Me)

    End Sub
    Sub CL1767()

    End Sub

    Sub CL228() 'WallFinishLeadInOut
        Milling.SetPocketWallFinishLeadInOut(Me)
    End Sub

    Sub CL1094() 'OpenEdgeOffset
        ' The offset and its percentage are converted against the radius of Tool1_498, so CL498
        ' reruns CL1099 to rescale the offset from the stored percentage after a tool change.
        SetValue(1099, Milling.PercentageOfRadiusFromOpenEdgeOffset(CDbl(GetValue(1094)), eToolStyle.Tool1_498, Me))
    End Sub
    Sub CL1099() 'OpenEdgeOffsetPercentage
        SetValue(1094, Milling.OpenEdgeOffsetFromPercentageOfRadius(CDbl(GetValue(1099)), eToolStyle.Tool1_498, Me))
    End Sub

    Sub CL217() 'Stepover
        ' Stepover 217 and 444 are tied to the rough tool. 1717 and 1718 below use Tool3_1707
        ' instead.
        SetValue(444, Milling.StepOverPercentFromStepOver(CDbl(GetValue(217)), eToolStyle.Tool1_498, Me))
    End Sub
    Sub CL444() 'StepoverPercentage
        SetValue(217, Milling.StepOverFromStepOverPercent(CDbl(GetValue(444)), eToolStyle.Tool1_498, Me))
    End Sub

    Sub CL1717() 'Finish_Stepover
        SetValue(1718, Milling.StepOverPercentFromStepOver(CDbl(GetValue(1717)), eToolStyle.Tool3_1707, Me))
    End Sub
    Sub CL1718() 'Finish_StepoverPercentage
        SetValue(1717, Milling.StepOverFromStepOverPercent(CDbl(GetValue(1718)), eToolStyle.Tool3_1707, Me))
    End Sub
    Sub CL239() 'WallFinishOutputPasses
        ' Clamps the wall finish pass count to at least 1. For example, 0 or -2 becomes 1.
        If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
    End Sub
    Sub CL3179()
        ' The tab flag is False when 3179 is nonzero. With IsDoDefault set, only the tab is
        ' updated.
        SetTabStatus(Not (CInt(GetValue(3179)) <> 0), "Wall Finish")
        If IsDoDefault Then Exit Sub
        ErrorChecking.CheckFinishPassesError(Me)
        ' Turning the wall finish on forces at least one pass and fills 711 from 498 if it still
        ' holds the marker. Turning it off sets the pass count to 0. The 239 value chosen here
        ' decides which branch the tool sync methods take.
        If CInt(GetValue(3179)) <> 0 Then
            If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
            If CStr(GetValue(711)) = "--??????--" Then SetValue(711, GetValue(498))
            CL711()
        Else

            If CInt(GetValue(239)) > 0 Then
                SetValue(239, 0)
            End If

        End If
        SetPocketFinishTools()
    End Sub
    Sub CL1706()
        SetTabStatus(Not (CInt(GetValue(1706)) <> 0), "Floor Finish")
        If IsDoDefault Then Exit Sub
        ErrorChecking.CheckFloorFinishOutputPassesError(Me)
        ' The sync runs before the marker fill, so with 1396 off, 1707 may already receive 498
        ' here. The fill and CL1707 run only when 1706 is nonzero.
        SetPocketFinishTools()
        If CInt(GetValue(1706)) <> 0 Then
            If CStr(GetValue(1707)) = "--??????--" Then SetValue(1707, GetValue(498))
            CL1707()
        End If

    End Sub
    Sub CL1396()
        SetTabStatus(Not (CInt(GetValue(1396)) <> 0), "Rough")
        ErrorChecking.CheckOutputRoughPassesError(Me)
        ' Syncs the finish tools only when 1396 is turned on, which fills any finish tool still
        ' holding the marker.
        If CBool(GetValue(1396)) Then SetPocketFinishTools()

    End Sub
    Sub CL174() 'StartDepth
        ErrorChecking.CheckForStartDepthError(Me)
    End Sub
    Sub CL176() 'Total Depth
        ErrorChecking.CheckForTotalDepthError(Me)

    End Sub
    Sub CL175() 'RetractFromIdepth
        Milling.SetRetractFromIdpethParameters(Me)
    End Sub
    Sub CL246() 'ExitMode
        Milling.SetPocketExitMode(Me)
    End Sub
    Sub CL241() 'EntryMode
        Milling.SetPocketEntryMode(Me)
    End Sub
    Sub CL3348()
        Milling.SetFromPredefinedPoints(Me)
    End Sub
    Sub CL760() 'ToolMotionPattern
        Milling.SetPocketToolMotionPattern(Me)
    End Sub
    Sub CL1700()
        Milling.SetPocketOptimalCuttingAngle(Me)
    End Sub
    Sub CL245() 'Wall Finish NCCompensation
        Milling.NCCompensation(Me, eToolStyle.Tool2_711)
        ErrorChecking.CheckForInvalidCuttingSide_Pocket(Me)
    End Sub
    Sub CL1381() 'NCCompensation
        ' 1393 is shown only for case 2. Any value outside 0 to 2 leaves its hidden status
        ' unchanged.
        Select Case CInt(GetValue(1381))
            Case 0 'Off
                SetHiddenStatus(1393, True)
            Case 1 'On: Floor and Wall
                SetHiddenStatus(1393, True)
            Case 2 'On: Floor Only
                SetHiddenStatus(1393, False)
        End Select
    End Sub
    Sub CL1724() 'FloorFinishEntryMode
        Milling.SetPocketFloorFinishEntryMode(Me)
    End Sub

    Sub CL1730() 'FloorFinishExitMode
        Milling.SetPocketFloorFinishExitMode(Me)
    End Sub
    Sub CL1781()
        Milling.SetOpenPocketWallFinishLeadInOut(Me)
    End Sub
    Sub CL1363() 'FullEngage
        Milling.PocketFullEngageFeedPercent(Me)
    End Sub
    Sub CL2548()
        Milling.SetTaperControls(Me)
    End Sub

    Sub CL1096()
    End Sub
    Sub CL1095()
    End Sub
    Sub CL226()
    End Sub
    Sub CL227()
    End Sub
    Sub CL3351()
    End Sub
    Sub CL7()

    End Sub
    Sub CL1361()


    End Sub
    Sub CL272()

    End Sub
    Sub CL1375()

    End Sub
    Sub CL1378()

    End Sub
    Sub CL1383()


    End Sub
    ''' <summary>
    ''' Only the cutting side is checked here. CL780 and CL245 also reapply N/C compensation for
    ''' Tool2_711.
    ''' </summary>
    Sub CL1390()
        ErrorChecking.CheckForInvalidCuttingSide_Pocket(Me)
    End Sub
    Sub CL1377()

    End Sub
    Sub CL1376()

    End Sub
    Sub CL1391()

    End Sub
    Sub CL1387()

    End Sub
    Sub CL1385()

    End Sub
    Sub CL1384()

    End Sub
    Sub CL295()

    End Sub
    Sub CL1389()


    End Sub
    Sub CL1393()
    End Sub
    Sub CL1392()


    End Sub
    Sub CL1394()


    End Sub
    Sub CL1395()

    End Sub
    Sub CL1420()

    End Sub
    Sub CL1705()


    End Sub
    Sub CL345()


    End Sub
    Sub CL1428()


    End Sub
    Sub CL613()

    End Sub
    Sub CL1722()


    End Sub
    Sub CL1723()


    End Sub
    Sub CL1727()

    End Sub
    Sub CL1720()


    End Sub
    Sub CL1725()


    End Sub
    Sub CL1726()

    End Sub
    Sub CL1721()


    End Sub
    Sub CL1716()


    End Sub
    Sub CL1733()


    End Sub
    Sub CL1731()

    End Sub
    Sub CL1729()


    End Sub
    Sub CL1728()

    End Sub
    Sub CL1732()

    End Sub
    Sub CL122()

    End Sub
    Sub CL935()

    End Sub
    Sub CL411()

    End Sub
    Sub CL409()

    End Sub
    Sub CL1783()

    End Sub
    Sub CL1782()

    End Sub
    Sub CL433()

    End Sub
    Sub CL172()

    End Sub
    Sub CL443()

    End Sub
    Sub CL1270()

    End Sub
    Sub CL722()

    End Sub
    Sub CL177()

    End Sub
    Sub CL1013()

    End Sub
    Sub CL216()

    End Sub
    Sub CL780()
        Milling.NCCompensation(Me, eToolStyle.Tool2_711)
        ErrorChecking.CheckForInvalidCuttingSide_Pocket(Me)
    End Sub
    Sub CL225()

    End Sub
    Sub CL233()

    End Sub
    Sub CL1046()

    End Sub
    Sub CL3164()

    End Sub
    Sub CL3163()

    End Sub
    ''' <summary>
    ''' Re-evaluates whether the features are open and updates both open-pocket groups to match.
    ''' </summary>
    Sub CL3160()
        DefineOpenParameters()
    End Sub
    Sub CL639()

    End Sub
    Sub CL638()

    End Sub
    Sub CL637()

    End Sub
    Sub CL636()

    End Sub
    Sub CL635()

    End Sub
    Sub CL634()

    End Sub
    Sub CL633()

    End Sub
    Sub CL632()

    End Sub
    Sub CL631()

    End Sub
    Sub CL640()

    End Sub

    Sub CL672()

    End Sub
End Class
