' Drives the parameter page of a wrap pocketing technology built on BaseTech. Each CLnnn handler
' reacts to a change in parameter nnn by doing one or more of these: recomputing linked values,
' toggling hidden, locked, tab or group status, or calling other handlers. DoDefaults runs the
' feature and open-pocket checks, unlocks everything, replays a fixed sequence of handlers, then
' nulls feeds. Tools 498, 711 and 1707 each carry a spindle speed pair and feed pairs that are
' kept in step in both directions. SetPocketRoughTool and SetPocketFinishTools copy tool choices
' between these parameters depending on 1396, 1706 and 239, and two flags stop those copies from
' recursing through the tool handlers.
Imports EspritConstants

Public Class espTechMillWrapPocket_389
    Inherits BaseTech

    ''' <summary>
    ''' Holds the result of IsFeaturesOpened, refreshed by DefineOpenParameters on each DoDefaults
    ''' call; no other method here reads it.
    ''' </summary>
    Private OpenFeature As Boolean
    ''' <summary>
    ''' Re-entrancy guard for SetPocketRoughTool, set while it runs and cleared in its Finally, so
    ''' the chain CL498 -&gt; SetPocketFinishTools -&gt; CL711 -&gt; SetPocketRoughTool returns at
    ''' once instead of looping.
    ''' </summary>
    Private InSetPocketRoughTool As Boolean = False
    ''' <summary>
    ''' Matching guard for SetPocketFinishTools, so neither copy routine re-enters itself while the
    ''' other is cascading through tool handlers.
    ''' </summary>
    Private InSetPocketFinishTools As Boolean = False

    ''' <summary>
    ''' Returns while IsBeforeDoDefault is set; DoDefaults also calls it as its last step, so the
    ''' null checks for all three tools run after every handler has written its values.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        '
        ' CALLED AFTER the Feeds and Speeds are retrieved.
        '
        If IsBeforeDoDefault Then Exit Sub

        ' Set the Feeds to Null for the tool
        IsNullAllTool1Feedrate(Me)
        IsNullAllTool2Feedrate(Me)
        IsNullAllTool3Feedrate(Me)

    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
        '
        ' Called BEFORE processing each condition not depending on other conditions (rule != 0)
        '
    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub
    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Sets the Island Features group True for a FeatureSet whose Type is not 9, and False for a
    ''' type-9 FeatureSet or a feature that is not a FeatureSet; with no feature the group keeps its
    ''' current status.
    ''' </summary>
    Private Sub InputFeatures()
        ' Populate the Features
        If Technology.Feature Is Nothing Then Exit Sub

        Dim currentPocket As Esprit.FeatureSet = Nothing
        currentPocket = TryCast(Technology.Feature, Esprit.FeatureSet)

        If Not (currentPocket Is Nothing) Then

            If currentPocket.Type = CType(9, espFeatureType) Then
                SetGroupStatus(False, "Island Features")
            Else
                SetGroupStatus(True, "Island Features")
            End If
        Else
            SetGroupStatus(False, "Island Features")
        End If
    End Sub

    ''' <summary>
    ''' Both open-pocket groups always get the same status: False when IsFeaturesOpened reports open
    ''' features, True otherwise.
    ''' </summary>
    Private Sub DefineOpenParameters()
        OpenFeature = False
        OpenFeature = IsFeaturesOpened(Me)
        If OpenFeature = True Then

            SetGroupStatus(False, "Open Pocketing")

            SetGroupStatus(False, "Open Pocket Lead-In/Out")

        Else

            SetGroupStatus(True, "Open Pocketing")

            SetGroupStatus(True, "Open Pocket Lead-In/Out")

        End If

    End Sub
    Public Overrides Sub DoDefaults()
        ' Called with Defaults or when going to Parameters (on subsequent passes)
        SetLatheHeadsSpindles(Me)

        '****************Make input Variables from Action Setup*******************
        InputFeatures()

        DefineOpenParameters()

        ' UnLockAll comes after the feature checks and before the handlers, so the locks left in
        ' force are the ones the handlers below set, such as CL1739 locking 672.
        UnLockAll(Me)
        ' Replays the handlers that derive visibility, tabs and linked values from the stored
        ' parameters, in this fixed order.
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
        CL245()
        CL1724()
        CL1363()
        CL175()
        CL672()
        CL1739()

        SetThroughDepthVisibility(Me)

        ' Nulls the feeds of all three tools once every handler above has set its values.
        Me.DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' When 1396 is false, picks tool 498 from a finish tool: 711 when 239 &gt; 0 (whether 1706 is
    ''' set or not), 1707 when 1706 is set and 239 &lt; 1, nothing otherwise. Example: 1396 False,
    ''' 1706 True, 239 = 0 and 1707 differing from 498 gives 498 := 1707, then CL498.
    ''' </summary>
    Private Sub SetPocketRoughTool()
        If IsDoDefault Then Exit Sub
        If InSetPocketRoughTool Then Exit Sub
        InSetPocketRoughTool = True
        ' Exit Sub inside the Try still runs Finally, so the guard is cleared on every way out,
        ' exceptions included.
        Try
        ' При изменении 498-о инструмента меняется инструмент чернового
        ' прохода 711 и тип обработки.
        ' При выборе машинной обработки по чертежу и уже выбранной обработке
        ' по чертежу происходит автоматическая смена запаса по чертежу 722.
        ' Установка Rough если окно One Pass
        If Not CBool(GetValue(1396)) Then
            ' VB And does not short-circuit, so every GetValue in each test is evaluated. Each
            ' copy is skipped when the text already matches, which is also what ends the handler
            ' cascades.
            If CBool(GetValue(1706)) And CInt(GetValue(239)) < 1 Then
                ' Если нет чистового прохода по стене,
                ' Если нет чистового прохода по дну, 
                ' то чистовой и черновой инструмент одинаковый
                '
                If CStr(GetValue(498)) = CStr(GetValue(1707)) Then Exit Sub
                Call SetValue(498, GetValue(1707))
                Call CL498()
                Exit Sub
            ElseIf CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                ' Если есть чистовой проход Then
                ' One Pass Rough будет чистовым инструментом
                '
                If CStr(GetValue(498)) = CStr(GetValue(711)) Then Exit Sub
                Call SetValue(498, GetValue(711))
                Call CL498()
                Exit Sub
            ElseIf Not CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                '
                ' Нет чернового, но есть чистовой по стене
                ' делаем 498 тем же самым, что и у чистового
                '
                If CStr(GetValue(498)) = CStr(GetValue(711)) Then Exit Sub
                Call SetValue(498, GetValue(711))
                Call CL498()
                Exit Sub
            End If
        End If
        Finally
            InSetPocketRoughTool = False
        End Try

    End Sub

    ''' <summary>
    ''' Reverse of SetPocketRoughTool. When 1396 is false it copies 498 into 1707 (1706 set, 239
    ''' &lt; 1) or into 711 (239 &gt; 0), then runs that tool's handler. When 1396 is true it only
    ''' fills 711 or 1707 from 498 where that parameter still holds the string literal tested below.
    ''' </summary>
    Private Sub SetPocketFinishTools()
        ' Установка чистового инструмента, если окно со старта показывает
        ' выбор машинной обработки.
        If IsDoDefault Then Exit Sub
        If InSetPocketFinishTools Then Exit Sub
        InSetPocketFinishTools = True
        Try

        ' Set Wall_Finish tool if pocket start page has the tool
        If Not CBool(GetValue(1396)) Then
            If CBool(GetValue(1706)) And CInt(GetValue(239)) < 1 Then
                ' Если нет чистового прохода по стене,
                ' но есть чистовой на дне
                '
                If CStr(GetValue(498)) = CStr(GetValue(1707)) Then Exit Sub
                SetValue(1707, GetValue(498))
                Call CL1707()
                Exit Sub
            ElseIf CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                ' Если есть чистовой проход по стене
                '
                If CStr(GetValue(498)) = CStr(GetValue(711)) Then Exit Sub
                SetValue(711, GetValue(498))
                CL711()
                Exit Sub
            ElseIf Not CBool(GetValue(1706)) And CInt(GetValue(239)) > 0 Then
                ' Если нет чистового прохода на дне
                ' но есть чистовой по стене
                '
                If CStr(GetValue(498)) = CStr(GetValue(711)) Then Exit Sub
                SetValue(711, GetValue(498))
                CL711()
                Exit Sub
            End If
        Else
            ' Созданно чтобы не обнулялись значения при выборе стандартного окна
            If CInt(GetValue(3179)) <> 0 And CStr(GetValue(711)) = "--??????--" Then
                If CStr(GetValue(498)) = CStr(GetValue(711)) Then Exit Sub
                SetValue(711, GetValue(498))
                CL711()
                Exit Sub
            ElseIf CInt(GetValue(1706)) <> 0 And CStr(GetValue(1707)) = "--??????--" Then
                If CStr(GetValue(498)) = CStr(GetValue(1707)) Then Exit Sub
                SetValue(1707, GetValue(498))
                CL1707()
                Exit Sub
            End If
        End If
        Finally
            InSetPocketFinishTools = False
        End Try
    End Sub

    '********************Input Tool 1 ***********************************
    Public Sub CL498()
        ' Recomputes tool 1's speed and feed pairs and reapplies its speed/feed knowledge base. It
        ' then converts the stored percentages 444 and 1099 back to 217 and 1094 against the new
        ' tool 498, so the percentages are kept and the absolute values follow.
        If IsBeforeDoDefault() Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()

        CL1762()

        CL444()
        CL1099()

        ' May copy 498 into 711 or 1707, which runs CL711 or CL1707 and then SetPocketRoughTool;
        ' that may call CL498 again, but SetPocketFinishTools is then blocked by its guard.
        SetPocketFinishTools()
        ' Обновление подсветки след. тпjt
        UpdateFinishPassesAfterTools(Me)
    End Sub

    ''' <summary>
    ''' Same sequence for tool 711: finish speed and feed pairs, knowledge base, CL245 to redo NC
    ''' compensation for this tool, then SetPocketRoughTool, which may pull this tool into 498.
    ''' </summary>
    Public Sub CL711()
        If IsBeforeDoDefault Then Exit Sub
        CL541()
        CL539()
        CL543()
        CL545()

        CL1763()

        CL245()

        SetPocketRoughTool()
        ' Обновление подсветки след. тпjt
        UpdateFinishPassesAfterTools(Me)
    End Sub

    ''' <summary>
    ''' Floor counterpart for tool 1707; CL1718 rescales stepover 1717 from percentage 1718 against
    ''' the new tool.
    ''' </summary>
    Public Sub CL1707()
        If IsBeforeDoDefault Then Exit Sub
        CL1713()
        CL1712()
        CL1714()
        CL1715()

        CL1766()

        CL1718()
        SetPocketRoughTool()
        ' Обновление подсветки след. тпjt
        UpdateFinishPassesAfterTools(Me)
    End Sub

    Public Sub CL1379()
        ' Обновление подсветки след. тпjt
        UpdateFinishPassesAfterTools(Me)
    End Sub


    ''' <summary>
    ''' Derives 194 from 418 only when 418 is nonzero, so a zero entry leaves 194 unchanged. The
    ''' feed handlers then rerun so their per-minute values are rederived after the speed.
    ''' </summary>
    Public Sub CL418()
        If CDbl(GetValue(418)) <> 0 Then
            ' Рассчитывается новое значений скорости вращения
            SetValue(194, Speed_RPMfromSPM(Me))
        End If

        Call CL416()
        Call CL417()
        Call CL419()

        IsNullSpindleSpeed(Me)
    End Sub
    ''' <summary>
    ''' Opposite direction with no zero guard: 418 is always rewritten from 194 before the feed
    ''' handlers rerun.
    ''' </summary>
    Public Sub CL194()
        SetValue(418, Speed_SPMfromRPM(Me))

        Call CL416()
        Call CL417()
        Call CL419()
        IsNullSpindleSpeed(Me)
    End Sub

    ''' <summary>
    ''' Per-minute to per-tooth: 416 is always recomputed from 191, whereas CL416 skips its
    ''' conversion when 416 is zero.
    ''' </summary>
    Public Sub CL191()
        SetValue(416, Feed_PTfromPM(Me))

        IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0.0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(191, Feed_PMfromPT(Me))
        End If
        IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL192()
        SetValue(417, ZFeed_PTfromPM(Me))
        IsNullZFeedrate(Me)
    End Sub

    Public Sub CL417()
        If CDbl(GetValue(417)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(192, ZFeed_PMfromPT(Me))
        End If
        IsNullZFeedrate(Me)
    End Sub

    '********************Linear Feeds / Lead Feeds *******************
    Public Sub CL189()
        SetHiddenStatus(419, Not CBool(GetValue(189)))
        SetHiddenStatus(190, Not CBool(GetValue(189)))
        SetHiddenStatus(544, Not CBool(GetValue(189)))
        SetHiddenStatus(545, Not CBool(GetValue(189)))
        SetHiddenStatus(1711, Not CBool(GetValue(189)))
        SetHiddenStatus(1715, Not CBool(GetValue(189)))

        IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL190()
        SetValue(419, MaximumFeed_PTfromPM(Me))
        IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(190, MaximumFeed_PMfromPT(Me))
        End If

        IsNullMaxFeedRate(Me)
    End Sub

    ''' <summary>
    ''' Reapplies the knowledge base for tool 498; CL1763 and CL1766 do the same for 711 and 1707,
    ''' and each runs both in DoDefaults and in its tool's handler.
    ''' </summary>
    Public Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
    End Sub

    ''' <summary>
    ''' Tool 711 copy of the CL418 pattern: 541 gives 540 when nonzero, then the 539/538, 543/542
    ''' and 545/544 feed pairs follow.
    ''' </summary>
    Public Sub CL541()
        If CDbl(GetValue(541)) <> 0 Then
            ' Рассчитывается новое значений скорости вращения
            SetValue(540, Finish_Speed_RPMfromSPM(Me))
        End If
        CL539()
        CL543()
        CL545()
        IsNullFinishSpindleSpeed(Me)
    End Sub

    Public Sub CL540()
        SetValue(541, Finish_Speed_SPMfromRPM(Me))
        CL539()
        CL543()
        CL545()
        IsNullFinishSpindleSpeed(Me)
    End Sub

    Public Sub CL538()
        SetValue(539, Finish_XYFeed_PTfromPM(Me))
        IsNullFinishXYFeedrate(Me)
    End Sub

    Public Sub CL539()
        If CDbl(GetValue(539)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(538, Finish_XYFeed_PMfromPT(Me))
        End If
        IsNullFinishXYFeedrate(Me)
    End Sub

    Public Sub CL542()
        SetValue(543, Finish_ZFeed_PTfromPM(Me))
        IsNullFinishZFeedrate(Me)
    End Sub

    Public Sub CL543()
        If CDbl(GetValue(543)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(542, Finish_ZFeed_PMfromPT(Me))
        End If
        IsNullFinishZFeedrate(Me)
    End Sub

    Public Sub CL544()
        SetValue(545, Finish_MaximumFeed_PTfromPM(Me))
        IsNullFinishMaxFeedRate(Me)
    End Sub

    Public Sub CL545()
        If CDbl(GetValue(545)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(544, Finish_MaximumFeed_PMfromPT(Me))
        End If
        IsNullFinishMaxFeedRate(Me)
    End Sub

    Public Sub CL1763()
        FinishUseFeedSpeedKB(Me)
    End Sub

    Public Sub CL1764()
    End Sub

    ''' <summary>
    ''' Tool 1707 copy of the same pattern: 1713 gives 1709 when nonzero, then the 1712/1708,
    ''' 1714/1710 and 1715/1711 pairs follow.
    ''' </summary>
    Public Sub CL1713()
        If CDbl(GetValue(1713)) <> 0 Then
            ' Рассчитывается новое значений скорости вращения
            SetValue(1709, FloorFinish_Speed_RPMfromSPM(Me))
        End If
        CL1712()
        CL1714()
        CL1715()
        IsNullFloorFinishSpindleSpeed(Me)
    End Sub
    Public Sub CL1709()
        SetValue(1713, FloorFinish_Speed_SPMfromRPM(Me))
        CL1712()
        CL1714()
        CL1715()
        IsNullFloorFinishSpindleSpeed(Me)
    End Sub

    Public Sub CL1708()
        SetValue(1712, FloorFinish_XYFeed_PTfromPM(Me))
        IsNullFloorFinishXYFeedrate(Me)
    End Sub

    Public Sub CL1712()
        If CDbl(GetValue(1712)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(1708, FloorFinish_XYFeed_PMfromPT(Me))
        End If
        IsNullFloorFinishXYFeedrate(Me)
    End Sub

    ''' <summary>
    ''' Unlike the other per-minute handlers, this one guards against zero and leaves 1714 unchanged
    ''' when 1710 is 0.
    ''' </summary>
    Public Sub CL1710()
        If CDbl(GetValue(1710)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(1714, FloorFinish_ZFeed_PTfromPM(Me))
        End If
        IsNullFloorFinishZFeedrate(Me)
    End Sub

    Public Sub CL1714()
        If CDbl(GetValue(1714)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(1710, FloorFinish_ZFeed_PMfromPT(Me))
        End If
        IsNullFloorFinishZFeedrate(Me)
    End Sub

    Public Sub CL1711()
        SetValue(1715, FloorFinish_MaximumFeed_PTfromPM(Me))
        IsNullFloorFinishMaxFeedRate(Me)
    End Sub

    Public Sub CL1715()
        If CDbl(GetValue(1715)) <> 0 Then
            ' Рассчитывается новое значений скорости подачи
            SetValue(1711, FloorFinish_MaximumFeed_PMfromPT(Me))
        End If
        IsNullFloorFinishMaxFeedRate(Me)
    End Sub

    Public Sub CL1766()
        FloorUseFeedSpeedKB(Me)
    End Sub

    Public Sub CL1767()
    End Sub

    ''' <summary>
    ''' Lead distances follow the NC compensation setting; CL227 and CL245 also rerun
    ''' LeadDistanceMoveWithNCComp.
    ''' </summary>
    Public Sub CL228()
        ' Lead in and lead out parameters

        ' Open or Closed walls
        SetPocketWallFinishLeadInOut(Me)
        LeadDistanceMoveWithNCComp(Me)

    End Sub
    ''' <summary>
    ''' 1094 and 1099 hold the same offset as a value and as a percentage relative to tool 498; each
    ''' handler writes only the other.
    ''' </summary>
    Public Sub CL1094()
        ' Set as a % of tool radius
        SetValue(1099, PercentageOfRadiusFromOpenEdgeOffset(GetValue(1094), 498, Me))

    End Sub
    Public Sub CL1099()
        SetValue(1094, OpenEdgeOffsetFromPercentageOfRadius(GetValue(1099), 498, Me))

    End Sub
    ''' <summary>
    ''' Stepover 217 and percentage 444 for tool 498; because CL498 reruns CL444, a tool change
    ''' keeps the percentage and rescales 217.
    ''' </summary>
    Public Sub CL217()
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), 498, Me))

    End Sub
    Public Sub CL444()
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), 498, Me))

    End Sub

    ''' <summary>
    ''' Same pair for tool 1707, using 1717 and 1718.
    ''' </summary>
    Public Sub CL1717()
        SetValue(1718, StepOverPercentFromStepOver(GetValue(1717), 1707, Me))

    End Sub

    Public Sub CL1718()
        SetValue(1717, StepOverFromStepOverPercent(GetValue(1718), 1707, Me))

    End Sub

    ''' <summary>
    ''' Clamps 239 to at least 1: 0 or -2 become 1, 3 stays 3.
    ''' </summary>
    Public Sub CL239()
        If CInt(GetValue(239)) < 1 Then
            SetValue(239, 1)

        End If

    End Sub

    ''' <summary>
    ''' The tab argument is True exactly when 3179 is zero, and the tab is set even while
    ''' IsDoDefault is set; the value changes below are not made then. Turning 3179 on makes 239 at
    ''' least 1 and puts a tool in 711 before CL711; turning it off resets a positive 239 to 0.
    ''' </summary>
    Public Sub CL3179()
        SetTabStatus(Not (CInt(GetValue(3179)) <> 0), "Wall Finish")
        If IsDoDefault Then Exit Sub
        CheckFinishPassesError(Me)
        If CInt(GetValue(3179)) <> 0 Then
            If CInt(GetValue(239)) < 1 Then SetValue(239, 1)
            If CStr(GetValue(711)) = "--??????--" Then SetValue(711, GetValue(498))
            Call CL711()
        ElseIf CInt(GetValue(239)) > 0 Then
            SetValue(239, 0)
        End If
        ' Runs after 239 and 711 are settled, so the copy logic sees their new values.
        SetPocketFinishTools()
    End Sub

    ''' <summary>
    ''' Unlike CL3179, tool copying runs here before 1707 is filled and CL1707 runs.
    ''' </summary>
    Public Sub CL1706()
        SetTabStatus(Not (CInt(GetValue(1706)) <> 0), "Floor Finish")
        If IsDoDefault Then Exit Sub
        CheckFloorFinishOutputPassesError(Me)
        SetPocketFinishTools()
        If CInt(GetValue(1706)) <> 0 Then
            If CStr(GetValue(1707)) = "--??????--" Then SetValue(1707, GetValue(498))
            Call CL1707()
        End If
    End Sub

    Public Sub CL1396()
        SetTabStatus(Not (CInt(GetValue(1396)) <> 0), "Rough")
        CheckOutputRoughPassesError(Me)
        ' GetValue(1396) is converted to Boolean implicitly; SetPocketFinishTools applies its own
        ' IsDoDefault exit, since this handler has none.
        If GetValue(1396) Then SetPocketFinishTools()
    End Sub

    Public Sub CL174()
        CheckForStartDepthError(Me)
    End Sub

    Public Sub CL176()
        CheckForTotalDepthError(Me)
    End Sub

    Public Sub CL175()
        SetRetractFromIdpethParameters(Me)
    End Sub

    ''' <summary>
    ''' A change to the exit mode revalidates the whole entry/exit set through CheckWrapEntryExit,
    ''' as do the other entry and exit handlers.
    ''' </summary>
    Public Sub CL246()
        SetPocketExitMode(Me)

        CheckWrapEntryExit(Me)
    End Sub

    Public Sub CL241()
        SetPocketEntryMode(Me)

        CheckWrapEntryExit(Me)
    End Sub

    Public Sub CL3348()
        SetFromPredefinedPoints(Me)
    End Sub

    Public Sub CL760()
        SetPocketToolMotionPattern(Me)
    End Sub

    Public Sub CL1700()
        SetPocketOptimalCuttingAngle(Me)
    End Sub

    ''' <summary>
    ''' NC compensation for tool 711 comes first, because the lead distances are computed from it.
    ''' </summary>
    Public Sub CL245()
        NCCompensation(Me, eToolStyle.Tool2_711)
        LeadDistanceMoveWithNCComp(Me)

    End Sub

    ''' <summary>
    ''' 1393 is hidden for modes 0 and 1 and shown for 2; any other value leaves its visibility as
    ''' it was.
    ''' </summary>
    Public Sub CL1381()
        ' Обработчик параметра Restart Roughing Mode
        Select Case CInt(GetValue(1381))
            Case 0 ' RestartRoughingMode_Smart (Пропустит маленькие области)
                SetHiddenStatus(1393, True)
            Case 1 ' RestartRoughingMode_Always
                SetHiddenStatus(1393, True)
            Case 2 ' RestartRoughingMode_DontUse
                SetHiddenStatus(1393, False)
        End Select
    End Sub

    Public Sub CL1724()
        SetPocketFloorFinishEntryMode(Me)

        CheckWrapEntryExit(Me)
    End Sub

    Public Sub CL1730()
        SetPocketFloorFinishExitMode(Me)

        CheckWrapEntryExit(Me)
    End Sub

    Public Sub CL1363()
        PocketFullEngageFeedPercent(Me)
    End Sub

    ''' <summary>
    ''' Empty handlers like this one: a change to these parameters updates nothing else here.
    ''' </summary>
    Public Sub CL226()
    End Sub

    Public Sub CL227()
        LeadDistanceMoveWithNCComp(Me)

    End Sub

    Public Sub CL3351()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL1361()
    End Sub

    Public Sub CL272()
    End Sub

    Public Sub CL1378()
    End Sub

    Public Sub CL1383()
    End Sub
    Public Sub CL1390()
    End Sub

    Public Sub CL1377()
    End Sub

    Public Sub CL1376()
    End Sub

    Public Sub CL1391()
    End Sub

    Public Sub CL1387()
    End Sub

    Public Sub CL1385()
    End Sub

    Public Sub CL295()
    End Sub

    Public Sub CL1389()
    End Sub

    Public Sub CL1393()
    End Sub

    Public Sub CL1392()
    End Sub

    Public Sub CL1394()
    End Sub

    Public Sub CL1395()
    End Sub

    Public Sub CL1420()
    End Sub

    Public Sub CL345()
    End Sub

    Public Sub CL1428()
    End Sub

    Public Sub CL613()
    End Sub
    Public Sub CL1722()
    End Sub

    Public Sub CL1723()
    End Sub

    Public Sub CL1727()
    End Sub

    Public Sub CL1720()
    End Sub

    Public Sub CL1725()

    End Sub

    Public Sub CL1726()
    End Sub

    Public Sub CL1721()
    End Sub

    Public Sub CL1716()
    End Sub

    Public Sub CL1733()
    End Sub

    Public Sub CL1731()
    End Sub

    Public Sub CL1729()
    End Sub

    Public Sub CL1728()
    End Sub

    Public Sub CL1732()
    End Sub

    Public Sub CL122()
    End Sub

    Public Sub CL935()
    End Sub

    Public Sub CL411()
    End Sub

    Public Sub CL409()
    End Sub

    Public Sub CL433()
    End Sub

    Public Sub CL172()
    End Sub

    Public Sub CL443()
    End Sub

    Public Sub CL1270()
    End Sub

    Public Sub CL722()
    End Sub

    Public Sub CL177()
    End Sub

    Public Sub CL1013()
    End Sub

    Public Sub CL216()
    End Sub

    Public Sub CL780()
        ' Any change to this parameter, inhibits compensation
        If Not CBool(GetValue(672)) Then Exit Sub
        ' Recomputes NC compensation for tool 498, but only while 672 is true.
        NCCompensation(Me, eToolStyle.Tool1_498)
    End Sub

    Public Sub CL225()
    End Sub

    Public Sub CL233()

    End Sub
    Public Sub CL1046()

    End Sub

    Public Sub CL3164()
    End Sub

    Public Sub CL3163()
    End Sub

    Public Sub CL3160()
    End Sub

    Public Sub CL639()
    End Sub

    Public Sub CL638()
    End Sub
    Public Sub CL637()
    End Sub
    Public Sub CL636()
    End Sub
    Public Sub CL635()
    End Sub
    Public Sub CL634()
    End Sub
    Public Sub CL633()
    End Sub

    Public Sub CL632()
    End Sub

    Public Sub CL631()
    End Sub

    Public Sub CL640()
    End Sub

    Public Sub CL274()
    End Sub
    Public Sub CL1738()
    End Sub
    ''' <summary>
    ''' Value 1 locks 672 at False and shows 1738. Value 2 unlocks 672, hides 1738 and, outside
    ''' IsDoDefault, sets 1738 to move type 2. Any other value changes nothing.
    ''' </summary>
    Public Sub CL1739()
        ' Обработчик параметра Body Finish Option
        Select Case CInt(GetValue(1739))
            Case 1
                SetLockedStatus(672, True) ' Body Side Finish
                SetValue(672, False) ' Body Side Finish
                SetHiddenStatus(1738, False) ' Body Side Finish Move Type

            Case 2
                SetLockedStatus(672, False) ' Body Side Finish
                SetHiddenStatus(1738, True)
                If IsDoDefault = False Then
                    SetValue(1738, CType(2, espMillWrapPocketMoveType)) 'Body Side Finish Move Type
                End If

        End Select
    End Sub
    ''' <summary>
    ''' When true, shows 245 and reruns its compensation. When false, hides 245 and either resets it
    ''' to offset side 0 and runs CL245, or, under IsDoDefault, keeps its value and also hides 122
    ''' and 225. Either way the entry/exit check follows.
    ''' </summary>
    Public Sub CL672()
        If GetValue(672) Then
            Call SetHiddenStatus(245, False) ' Body Side Finish Output Pass Side
            Call CL245()
        Else
            SetHiddenStatus(245, True) ' Body Side Finish Output Pass Side
            If IsDoDefault = False Then
                SetValue(245, CType(0, espOffsetSide)) ' Body Side Finish Output Pass Side
                Call CL245()
            Else
                SetHiddenStatus(122, True)
                SetHiddenStatus(225, True)
            End If
        End If
        CheckWrapEntryExit(Me)
    End Sub


    Public Sub CL193()

    End Sub

    Public Sub CL262()

    End Sub

    ''' <summary>
    ''' Turns feedback off on 672 only when entry 241 and exit 246 are valid and, if 1706 is set,
    ''' floor entry 1724 and exit 1730 are valid too; otherwise it changes nothing. Example: 1706
    ''' False with valid 241/246 clears it even if 1724 is invalid. Works on the passed instance;
    ''' every caller here passes Me.
    ''' </summary>
    Public Sub CheckWrapEntryExit(ByRef BaseTech As BaseTech)
        If IsWrapPocketEntryValid(BaseTech, 241) And IsWrapPocketExitValid(BaseTech, 246) And _
        (Not CBool(BaseTech.GetValue(1706)) Or (IsWrapPocketEntryValid(BaseTech, 1724) And IsWrapPocketExitValid(BaseTech, 1730))) Then
            ' Все в порядке. Отмечаем fb параметры флагом. Сбрасываем даже если он уже сброшен (например если пользователь сразу перепрыгнул на вторую страницу)
            BaseTech.SetFeedBackOff(672)
        End If
    End Sub

End Class
