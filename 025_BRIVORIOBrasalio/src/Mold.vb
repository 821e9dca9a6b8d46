' Holds three BaseTech rule classes for mold machining strategies 533, 709 and 539, and each
' public CLnnnn method reacts to the parameter with the same number. The parameter store is the
' state they share: each rule reads values with GetValue and writes dependent values with
' SetValue, or changes other parameters through SetHiddenStatus, SetLockedStatus and
' SetGroupStatus. Rules call one another so that a change spreads through the store, for example
' CL418 writing 194 and then running CL416 to write 191. DoDefaults unlocks everything, runs the
' common mold setup, then runs a class-specific list of rules so dependent states match current
' values, and ends with DoAfterSetSpeedFeeds.
Imports BRIVORIO.Brasalio.MoldErrorChecking

''' <summary>
''' Strategy 533 rules: speed and feed conversions, a few visibility switches, and several rules
''' with empty bodies.
''' </summary>
Public Class espTechMoldPencilTracing_533
    Inherits BaseTech

#Region "Strategy 533"

#Region " Rules "

#Region "CL1762 Feed Speed KB"
    Public Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub
#End Region

#Region "CL416 Milling feed rate to inch/rev"
    Public Sub CL416()
        ' A zero in 416 is skipped, so a cleared entry leaves 191 as it was instead of writing a
        ' converted zero. For example, 416 = 0 leaves 191 unchanged.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, Feed_PMfromPT(Me))
        End If
    End Sub
#End Region

#Region "CL418 Milling speed to RPM"
    Public Sub CL418()
        ' Same zero guard as CL416, so 194 is only written when 418 is non-zero. CL416 runs after
        ' either branch, so 191 is recomputed once the speed step is done.
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, Speed_RPMfromSPM(Me))
        End If
        CL416()
    End Sub
#End Region

#Region "CL432 Diameter offset side 1"
    Public Sub CL432()
    End Sub
#End Region

#Region "CL191 Milling feed rate to MM/Rev"
    Public Sub CL191()
        ' Writes 416 with no zero guard and does not call CL416, so the update does not chain back
        ' into 191.
        SetValue(416, Feed_PTfromPM(Me))
    End Sub
#End Region

#Region "CL194 Milling speed to SMM"
    Public Sub CL194()
        ' 418 is refreshed from the speed helper, and then CL416 rewrites 191 from the 416 now in
        ' the store.
        SetValue(418, Speed_SPMfromRPM(Me))
        CL416()
    End Sub
#End Region

#Region "CL3202 UseTaperAngle"
    Public Sub CL3202()
    End Sub
#End Region

#Region "CL3201 Taper Angle"
    Public Sub CL3201()
    End Sub
#End Region

#Region "CL7 Reference Point Position Z"
    Public Sub CL7()
    End Sub
#End Region

#Region "CL613 Use Expert Values"
    Public Sub CL613()
    End Sub
#End Region

#Region "CL172 Cutting Edge Angle"
    Public Sub CL172()
    End Sub
#End Region

#Region "CL443 Toolpath Topmostpass"
    Public Sub CL443()
    End Sub
#End Region

#Region "CL3203 Retract Optimization"
    Public Sub CL3203()
        ' All work is done by the shared RetractOptimization helper. DoDefaults also calls this
        ' rule.
        RetractOptimization(Me)
    End Sub
#End Region

#Region "CL1046 Junction Smoothing Factor"
    Public Sub CL1046()
        ' Passes its own parameter number, so the shared check runs against 1046.
        CheckForStrictlyPositiveValue(Me, 1046)
    End Sub
#End Region

#Region "CL498 Tool type"
    Public Sub CL498()
        ' CL418 already ends by calling CL416, so 191 is computed twice on a tool change, and the
        ' second time reads the state left after 194 was written.
        CL418()
        CL416()
        IsToolSupportedByMold(Me)
        ' Every caller in this class except CL6630 passes False here.
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL3365 Enable Collision Checking"
    Public Sub CL3365()
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL3321 Transition Distance"
    Public Sub CL3321()
        DistanceBetweenPoints(Me)
    End Sub
#End Region

#Region "CL6630 Use synchronization"
    Public Sub CL6630()
        ' This is the only rule in this class that passes True to the collision visibility helper.
        CollisionDetectionParametersVisibility(Me, True)
    End Sub
#End Region

#Region "CL6631 Plunge Leveling Type"
    Public Sub CL6631()
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL272 Spindle Speed"
    Public Sub CL272()
    End Sub
#End Region

#Region "CL3275 Tool Extension Length"
    Public Sub CL3275()
    End Sub
#End Region

#Region "CL3274 Tool Spindle Angle"
    Public Sub CL3274()
    End Sub
#End Region

#Region "CL3271  Pocket Approach Point Z"
    Public Sub CL3271()
    End Sub
#End Region

#Region "CL3337 Offset Side 2"
    Public Sub CL3337()
    End Sub
#End Region

#Region "CL3336 Offset Side 1"
    Public Sub CL3336()
    End Sub
#End Region

#Region "CL3353 UseTolerance"
    Public Sub CL3353()
    End Sub
#End Region

#Region "CL3352 UseTolOrSideOffsets"
    Public Sub CL3352()
        ' The value is used straight in the If as a Boolean. A true value passes False to
        ' SetHiddenStatus for both side offsets, and anything else passes True for both.
        If GetValue(3352) Then
            SetHiddenStatus(3336, False) 'OffsetSide1
            SetHiddenStatus(3337, False) 'OffsetSide2
        Else
            SetHiddenStatus(3336, True) 'OffsetSide1
            SetHiddenStatus(3337, True) 'OffsetSide2
        End If
    End Sub
#End Region

#Region "CL1022 Mold Depth Reference"
    Public Sub CL1022()
        ' Only 3 and 5 pass False for 3271. Any other value, including 0 or an undefined choice
        ' such as 4, passes True.
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False) 'BoreEndMinusDepth
            Case Else
                SetHiddenStatus(3271, True) 'BoreEndMinusDepth
        End Select
    End Sub
#End Region

#Region "CL1285  User Defined Crossings"
    Public Sub CL1285()
        ' Only 4 and 5 pass False for 3353. Every other value, such as 1, passes True.
        Select Case CInt(GetValue(1285))
            Case 4, 5
                SetHiddenStatus(3353, False) 'UseTolerance
            Case Else
                SetHiddenStatus(3353, True) 'UseTolerance
        End Select
    End Sub
#End Region

#Region "CL6646 Toolpath top minus bottom flat stock z"
    Public Sub CL6646()
        ZLimitsVisibility(Me)
    End Sub
#End Region

#Region "CL1294 Toolpath top minus bottom flat stock z"
    Public Sub CL1294()
        ' CL1294 and CL1293 share one check and differ only in the number they pass, so the check
        ' knows which of the two values just changed.
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)
    End Sub
#End Region

#Region "CL1293 Toolpath top plus top flat stock z"
    Public Sub CL1293()
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)
    End Sub
#End Region

#Region "CL1281 Toolpath Leveling Off"
    Public Sub CL1281()
    End Sub
#End Region

#Region "CL3210 Advanced Cut"
    Public Sub CL3210()
    End Sub
#End Region

#Region "DoAfterSetSpeedFeeds"
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Returns early while IsBeforeDoDefault is set. DoDefaults calls this method as its last
        ' step, when the full check can run.
        If IsBeforeDoDefault Then Return

        IsNullAllTool1Feedrate(Me)
    End Sub
#End Region

#Region "DoBeforeRebuild"
    Public Overrides Sub DoBeforeRebuild()

    End Sub
#End Region

#Region "DoBeforeProcessOperationRules"
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
#End Region

#Region "DoAfterRebuild"
    Public Overrides Sub DoAfterRebuild()

    End Sub
#End Region

#Region "DoDefaults"
    Public Overrides Sub DoDefaults()
        ' The order matters here: unlocking and the head, spindle and mold setup come first, so
        ' the rules below act on a fully prepared operation.
        UnLockAll(Me)
        SetLatheHeadsSpindles(Me)
        MoldOperations(Me)

        ' These rules are run to make visibility match the current values of 3352, 1022 and 1285.
        ' Users do not need to change them first.
        CL3352()
        CL1762()
        CL1022()
        CL1285()

        CL3203()
        CL3321()

        CL6646()

        ' Passes the same False flag used by most rules, so collision-related parameters end in
        ' their default state.
        CollisionDetectionParametersVisibility(Me, False)
        Me.DoAfterSetSpeedFeeds()
    End Sub
#End Region

#End Region

#End Region

End Class

''' <summary>
''' Strategy 709 rules: the same speed and feed conversions, plus a second pair of slotting speed
''' and feed conversions, a three-way stepover link, and cut-direction and high-speed visibility
''' logic.
''' </summary>
Public Class espTechMoldRoughing5_709
    Inherits BaseTech

#Region "Strategy 709"

#Region " Rules "

#Region "CL1762 Feed Speed KB"
    Public Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub
#End Region

#Region "CL416 Milling feed rate to inch/rev"
    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, Feed_PMfromPT(Me))
        End If
    End Sub
#End Region

#Region "CL418 Milling speed to RPM"
    Public Sub CL418()
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, Speed_RPMfromSPM(Me))
        End If
        CL416()
    End Sub
#End Region

#Region "CL432 Diameter offset side 1"
    Public Sub CL432()
    End Sub
#End Region

#Region "CL191 Milling feed rate to MM/Rev"
    Public Sub CL191()
        SetValue(416, Feed_PTfromPM(Me))
    End Sub
#End Region

#Region "CL194 Milling speed to SMM"
    Public Sub CL194()
        SetValue(418, Speed_SPMfromRPM(Me))
        CL416()
    End Sub
#End Region

#Region "CL3202 UseTaperAngle"
    Public Sub CL3202()
    End Sub
#End Region

#Region "CL3201 Taper Angle"
    Public Sub CL3201()
    End Sub
#End Region

#Region "CL7 Reference Point Position Z"
    Public Sub CL7()
    End Sub
#End Region

#Region "CL613 Use Expert Values"
    Public Sub CL613()
    End Sub
#End Region

#Region "CL172 Cutting Edge Angle"
    Public Sub CL172()
    End Sub
#End Region

#Region "CL443 Toolpath Topmostpass"
    Public Sub CL443()
    End Sub
#End Region

#Region "CL3203 Retract Optimization"
    Public Sub CL3203()
        RetractOptimization(Me)
    End Sub
#End Region

#Region "CL1046 Junction Smoothing Factor"
    Public Sub CL1046()
        CheckForStrictlyPositiveValue(Me, 1046)
    End Sub
#End Region

#Region "CL498 Tool type"
    Public Sub CL498()
        ' CL444 runs first, so 217 and 1769 are recomputed from the current 444 before the speed
        ' and feed conversions.
        CL444()
        CL418()
        CL416()
        IsToolSupportedByMold(Me)
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL3365 Enable Collision Checking"
    Public Sub CL3365()
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL3321 Transition Distance"
    Public Sub CL3321()
        DistanceBetweenPoints(Me)
    End Sub
#End Region

#Region "CL6630 Use synchronization"
    Public Sub CL6630()
        CollisionDetectionParametersVisibility(Me, True)
    End Sub
#End Region

#Region "CL6721 High Speed Offset Feed angular rate to SPM"
    Public Sub CL6721()
        ' The zero guard keeps 6720 unchanged when 6721 is cleared. CL6719 then rewrites 6718 from
        ' the current 6719, and the null check runs last against the updated values.
        If CDbl(GetValue(6721)) <> 0 Then
            SetValue(6720, Slotting_Speed_RPMfromSPM(Me))
        End If

        CL6719()
        IsNullSlottingSpindleSpeed(Me)
    End Sub
#End Region

#Region "CL6720 High Speed Offset Feed RPM from SPM"
    Public Sub CL6720()
        ' Mirrors CL194 for the slotting values: 6721 is written without a guard, and the
        ' 6719-to-6718 conversion and the null check are then run again.
        SetValue(6721, Slotting_Speed_SPMfromRPM(Me))
        CL6719()
        IsNullSlottingSpindleSpeed(Me)
    End Sub
#End Region

#Region "CL6718 High Speed Offset feed rate to MM/Min"
    Public Sub CL6718()
        ' Writes 6719 with no zero guard and runs only the feedrate null check. It does not call
        ' CL6719, so 6718 is not rewritten.
        SetValue(6719, Slotting_Feed_PTfromPM(Me))
        IsNullSlottingFeedrate(Me)
    End Sub
#End Region

#Region "CL6719 High Speed Offset Feed rate to inch/min"
    Public Sub CL6719()
        ' If 6719 is zero, 6718 is not overwritten, but the null feedrate check still runs.
        If CDbl(GetValue(6719)) <> 0 Then
            SetValue(6718, Slotting_Feed_PMfromPT(Me))
        End If
        IsNullSlottingFeedrate(Me)
    End Sub
#End Region

#Region "CL272 Spindle Speed"
    Public Sub CL272()
    End Sub
#End Region

#Region "CL3275 Tool Extension Length"
    Public Sub CL3275()
    End Sub
#End Region

#Region "CL3274 Tool Spindle Angle"
    Public Sub CL3274()
    End Sub
#End Region

#Region "CL3271  Pocket Approach Point Z"
    Public Sub CL3271()
    End Sub
#End Region

#Region "CL1361 Depth of Cut Direction"
    Public Sub CL1361()
        ' The defaults mean that any value not listed below passes True to both SetGroupStatus
        ' calls and False for 3329, and leaves 3326 untouched.
        Dim hideHighSpeedStrategy As Boolean = True
        Dim hideCutClimb As Boolean = False
        Select Case CInt(GetValue(1361))
            Case 1 '  Direct
                ' Setting 3326 to False and running CL3326 before hiding it unlocks 3327. A
                ' direct-cut choice therefore never leaves 3327 locked behind a hidden switch.
                SetValue(3326, False) ' 3326 HighSpeedRoughing
                CL3326()
                SetHiddenStatus(3326, True)
            Case 2, 3 'Zig Zag, One Way
                SetHiddenStatus(3326, False)
            ' Choice 4 is the only one that clears hideHighSpeedStrategy, so both named groups get
            ' False from SetGroupStatus, while 3326 and 3329 get True.
            Case 4 'Tiled 
                SetHiddenStatus(3326, True)
                hideHighSpeedStrategy = False
                hideCutClimb = True
        End Select

        ' Both groups get the same flag. For example, 2 (Zig Zag) leaves the flag at True, and
        ' 3326 gets False.
        SetGroupStatus(hideHighSpeedStrategy, "High Speed Offset")
        SetGroupStatus(hideHighSpeedStrategy, "Slotting Strategy")
        SetHiddenStatus(3329, hideCutClimb) ' 3329 CutClimb
    End Sub
#End Region

#Region "CL1387 Stepover rate source"
    Public Sub CL1387()
    End Sub
#End Region

#Region "CL1394 Optimize Order of Pockets"
    Public Sub CL1394()
    End Sub
#End Region

#Region "CL3327 HighSpeedWithStepover"
    Public Sub CL3327()
        ' A false 3327 passes True for 3328, and a true 3327 passes False. For example, 3327 =
        ' False hides 3328.
        SetHiddenStatus(3328, Not CBool(GetValue(3327))) ' 3328 Stepover
    End Sub
#End Region

#Region "CL3326 HighSpeedRoughing"
    Public Sub CL3326()
        ' When high-speed roughing is on, 3327 is forced to True and CL3327 updates 3328 before
        ' 3327 is locked, so the locked value and the 3328 state agree.
        If GetValue(3326) Then
            SetValue(3327, True)
            CL3327()
            SetLockedStatus(3327, True)
        Else
            ' Turning it off only unlocks 3327. The True written earlier stays until it is
            ' changed.
            SetLockedStatus(3327, False)
        End If
    End Sub
#End Region

#Region "CL3325 HighSpeedStepoverDist"
    Public Sub CL3325()
    End Sub
#End Region

#Region "CL1422 Step Over Option"
    Public Sub CL1422()
        ' Each listed choice passes False for its own group and True for the rest: 1 or 2 for 175,
        ' 3 for 3325, and 4 for both 392 and 3380. Any other value changes nothing.
        Select Case CInt(GetValue(1422))
            Case 1, 2 '  StepoverPercent, Stepover
                SetHiddenStatus(175, False) 'Overlap
                SetHiddenStatus(3325, True) 'StepoverPercent
                SetHiddenStatus(392, True) '   StepoverApprox
                SetHiddenStatus(3380, True) 'StepoverOverwrite
            Case 3 'Overlap
                SetHiddenStatus(175, True) 'Overlap
                SetHiddenStatus(3325, False) 'StepoverPercent
                SetHiddenStatus(392, True) '   StepoverApprox
                SetHiddenStatus(3380, True) 'StepoverOverwrite
            Case 4 'StepoverApprox
                SetHiddenStatus(175, True) 'Overlap
                SetHiddenStatus(3325, True) 'StepoverPercent
                SetHiddenStatus(392, False) '   StepoverApprox
                SetHiddenStatus(3380, False) 'StepoverOverwrite
        End Select
    End Sub
#End Region

#Region "CL3331 Number of Cuts  OBSOLETE"
    Public Sub CL3331()
    End Sub
#End Region

#Region "CL3330 Depth of Final Cuts  OBSOLETE"
    Public Sub CL3330()
    End Sub
#End Region

#Region "CL3329 Pocket Evacuation Strategy"
    Public Sub CL3329()
        ' 0 passes True for both 3331 and 3330, 1 passes False only for 3331, and 2 passes False
        ' only for 3330. Other values leave both as they are.
        Select Case CInt(GetValue(3329))
            Case 0 'AllAroundFinishing
                SetHiddenStatus(3331, True)
                SetHiddenStatus(3330, True)
            Case 1 'RepeatedCuts
                SetHiddenStatus(3331, False)
                SetHiddenStatus(3330, True)
            Case 2 'CutoffSolid
                SetHiddenStatus(3331, True)
                SetHiddenStatus(3330, False)
        End Select

    End Sub
#End Region

#Region "CL3328 Stepover"
    Public Sub CL3328()
    End Sub
#End Region

#Region "CL392 StepoverApprox"
    Public Sub CL392()
    End Sub
#End Region

#Region "CL3380 Set first cut stepover"
    Public Sub CL3380()
    End Sub
#End Region

#Region "CL175 Overlap"
    Public Sub CL175()
    End Sub
#End Region

#Region "CL1022 Mold Depth Reference"
    Public Sub CL1022()
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False) 'BoreEndMinusDepth
            Case Else
                SetHiddenStatus(3271, True) 'BoreEndMinusDepth
        End Select
    End Sub
#End Region

#Region "CL6646 Toolpath top minus bottom flat stock z"
    Public Sub CL6646()
        ZLimitsVisibility(Me)
    End Sub
#End Region

#Region "CL1294 Toolpath top minus bottom flat stock z"
    Public Sub CL1294()
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)
    End Sub
#End Region

#Region "CL1293 Toolpath top plus top flat stock z"
    Public Sub CL1293()
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)
    End Sub
#End Region

#Region "CL3214 Top offset"
    Public Sub CL3214()
    End Sub
#End Region

#Region "CL3210 Advanced Cut"
    Public Sub CL3210()
    End Sub
#End Region

#Region "CL233 Cutting Mode"
    Public Sub CL233()

    End Sub
#End Region

#Region "CL6511"
    Public Sub CL6511()
        ' 6512 gets True when 6511 is false. For example, 6511 = True passes False for 6512.
        SetHiddenStatus(6512, Not CBool(GetValue(6511)))
    End Sub
#End Region

#Region "CL6680"
    Public Sub CL6680()
        ' isType1 is true only when 6680 equals 1. Then 6678 and 6679 get True and 6664 to 6666
        ' get False. Any other value, for example 2, reverses all five.
        Dim isType1 As Boolean = CInt(GetValue(6680)) = 1
        SetHiddenStatus(6678, isType1)
        SetHiddenStatus(6679, isType1)
        SetHiddenStatus(6664, Not isType1)
        SetHiddenStatus(6665, Not isType1)
        SetHiddenStatus(6666, Not isType1)
    End Sub
#End Region

#Region "CL217 Stepover"
    Public Sub CL217()
        ' 217 is the pivot of the stepover link: 444 and 1769 are each derived from 217, and this
        ' rule refreshes both.
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.AdvancedMill, Me))
        SetValue(1769, StepOverToEngagementAngle(GetValue(217), eToolStyle.AdvancedMill, Me))
    End Sub
#End Region

#Region "CL444 Overlap %"
    Public Sub CL444()
        ' The second call reads the 217 written by the first line, so the engagement angle follows
        ' the new percentage. Swapping the two lines would use the old stepover.
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.AdvancedMill, Me))
        SetValue(1769, StepOverToEngagementAngle(GetValue(217), eToolStyle.AdvancedMill, Me))
    End Sub
#End Region

#Region "CL1769 Engagement Angle"
    Public Sub CL1769()
        ' Again 217 is written first and 444 is derived from that new value, so all three of 217,
        ' 444 and 1769 agree after one call.
        SetValue(217, EngagementAngleToStepOver(GetValue(1769), eToolStyle.AdvancedMill, Me))
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.AdvancedMill, Me))
    End Sub
#End Region

#Region "DoAfterSetSpeedFeeds"
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Return

        IsNullAllTool1Feedrate(Me)
    End Sub
#End Region

#Region "DoBeforeRebuild"
    Public Overrides Sub DoBeforeRebuild()

    End Sub
#End Region

#Region "DoBeforeProcessOperationRules"
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
#End Region

#Region "DoAfterRebuild"
    Public Overrides Sub DoAfterRebuild()

    End Sub
#End Region

#Region "DoDefaults"
    Public Overrides Sub DoDefaults()
        ' Same order as strategy 533: unlock and setup come first, then the rules that set
        ' visibility and locks.
        UnLockAll(Me)
        SetLatheHeadsSpindles(Me)
        MoldOperations(Me)

        CL1762()
        ' CL1361 can set 3326 to False and run CL3326. CL3327 then updates 3328 from whatever 3327
        ' holds, and CL3326 runs again to lock or unlock 3327 for the final 3326.
        CL1361()
        CL3327()
        CL3326()
        ' CL1422, CL3329, CL6511 and CL6680 are plain visibility rules, so their order among
        ' themselves does not change the result.
        CL1422()
        CL3329()
        CL1022()

        CL3203()
        CL3321()

        CL6646()
        CL6511()
        CL6680()

        CollisionDetectionParametersVisibility(Me, False)
        Me.DoAfterSetSpeedFeeds()
    End Sub
#End Region

#End Region

#End Region

End Class

''' <summary>
''' Strategy 539 rules: the shared speed and feed conversions, check-surface positioning, and a
''' two-way link between stepover and overlap percentage.
''' </summary>
Public Class espTechMoldRadial_539
    Inherits BaseTech

#Region "Strategy 539"

#Region " Rules "

#Region "CL1762 Feed Speed KB"
    Public Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub
#End Region

#Region "CL416 Milling feed rate to inch/rev"
    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, Feed_PMfromPT(Me))
        End If
    End Sub
#End Region

#Region "CL418 Milling speed to RPM"
    Public Sub CL418()
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, Speed_RPMfromSPM(Me))
        End If
        CL416()
    End Sub
#End Region

#Region "CL432 Diameter offset side 1"
    Public Sub CL432()
    End Sub
#End Region

#Region "CL191 Milling feed rate to MM/Rev"
    Public Sub CL191()
        SetValue(416, Feed_PTfromPM(Me))
    End Sub
#End Region

#Region "CL194 Milling speed to SMM"
    Public Sub CL194()
        SetValue(418, Speed_SPMfromRPM(Me))
        CL416()
    End Sub
#End Region

#Region "CL3202 UseTaperAngle"
    Public Sub CL3202()
    End Sub
#End Region

#Region "CL3201 Taper Angle"
    Public Sub CL3201()
    End Sub
#End Region

#Region "CL7 Reference Point Position Z"
    Public Sub CL7()
    End Sub
#End Region

#Region "CL613 Use Expert Values"
    Public Sub CL613()
    End Sub
#End Region

#Region "CL172 Cutting Edge Angle"
    Public Sub CL172()
    End Sub
#End Region

#Region "CL443 Toolpath Topmostpass"
    Public Sub CL443()
    End Sub
#End Region

#Region "CL3203 Retract Optimization"
    Public Sub CL3203()
        RetractOptimization(Me)
    End Sub
#End Region

#Region "CL1046 Junction Smoothing Factor"
    Public Sub CL1046()
        CheckForStrictlyPositiveValue(Me, 1046)
    End Sub
#End Region

#Region "CL498 Tool type"
    Public Sub CL498()
        ' Unlike strategy 709, CL444 here updates only 217, so no engagement angle is kept in
        ' sync. CL3272 runs last so check-surface positioning follows the new tool.
        CL444()
        CL418()
        CL416()
        IsToolSupportedByMold(Me)
        CollisionDetectionParametersVisibility(Me, False)
        CL3272()
    End Sub
#End Region

#Region "CL3365 Enable Collision Checking"
    Public Sub CL3365()
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL3321 Transition Distance"
    Public Sub CL3321()
        DistanceBetweenPoints(Me)
    End Sub
#End Region

#Region "CL6630 Use synchronization"
    Public Sub CL6630()
        CollisionDetectionParametersVisibility(Me, True)
    End Sub
#End Region

#Region "CL6631 Plunge Leveling Type"
    Public Sub CL6631()
        CollisionDetectionParametersVisibility(Me, False)
    End Sub
#End Region

#Region "CL272 Spindle Speed"
    Public Sub CL272()
    End Sub
#End Region

#Region "CL3275 Tool Extension Length"
    Public Sub CL3275()
    End Sub
#End Region

#Region "CL3274 Tool Spindle Angle"
    Public Sub CL3274()
    End Sub
#End Region

#Region "CL3273  Avoid Vertical Wall Collision"
    Public Sub CL3273()
        ' Runs only the position check. CL3272 runs the positioning step and then the same check.
        CheckToolPositionOnCheckSurfaces(Me)
    End Sub
#End Region

#Region "CL3272 CL3272 Position on check surfaces"
    Public Sub CL3272()
        ' Positioning comes before the check, so the check sees the newly set tool position.
        PositionOnCheckSurfaces(Me)
        CheckToolPositionOnCheckSurfaces(Me)
    End Sub
#End Region

#Region "CL3271  Pocket Approach Point Z"
    Public Sub CL3271()
    End Sub
#End Region

#Region "CL1361 Depth of Cut Direction"
    Public Sub CL1361()
    End Sub
#End Region

#Region "CL3335 Dep StockOnFloor3d"
    Public Sub CL3335()
    End Sub
#End Region

#Region "CL3334 Dep StockOnWall3d"
    Public Sub CL3334()
    End Sub
#End Region

#Region "CL3333 LeaveStockOnFloor3d"
    Public Sub CL3333()
    End Sub
#End Region

#Region "CL3332 LeaveStockOnWall3d"
    Public Sub CL3332()
    End Sub
#End Region

#Region "CL3347 Use Rough Offset"
    Public Sub CL3347()
    End Sub
#End Region

#Region "CL3346 Use Ruled Surface"
    Public Sub CL3346()
    End Sub
#End Region

#Region "CL3345 Use Finish Offset"
    Public Sub CL3345()
    End Sub
#End Region

#Region "CL3344 Use Smooth Transitions"
    Public Sub CL3344()
    End Sub
#End Region

#Region "CL1213 Vary Stepover 3D Option"
    Public Sub CL1213()
        ' 175 gets True when 1213 is false. For example, 1213 = True passes False for 175.
        SetHiddenStatus(175, Not CBool(GetValue(1213))) 'Overlap
    End Sub
#End Region

#Region "CL175 Overlap"
    Public Sub CL175()
    End Sub
#End Region

#Region "CL444 Overlap %"
    Public Sub CL444()
        ' Converts the percentage into 217 only. CL217 does the reverse, so 217 and 444 each drive
        ' the other.
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.AdvancedMill, Me))
    End Sub
#End Region

#Region "CL1022 Mold Depth Reference"
    Public Sub CL1022()
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False) 'BoreEndMinusDepth
            Case Else
                SetHiddenStatus(3271, True) 'BoreEndMinusDepth
        End Select
    End Sub
#End Region

#Region "CL6646 Toolpath top minus bottom flat stock z"
    Public Sub CL6646()
        ZLimitsVisibility(Me)
    End Sub
#End Region

#Region "CL1294 Toolpath top minus bottom flat stock z"
    Public Sub CL1294()
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)
    End Sub
#End Region

#Region "CL1293 Toolpath top plus top flat stock z"
    Public Sub CL1293()
        CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)
    End Sub
#End Region

#Region "CL3214 Traverse Collisions "
    Public Sub CL3214()
    End Sub
#End Region

#Region "CL3210 Advanced Cut"
    Public Sub CL3210()
    End Sub
#End Region

#Region "CL217 Stepover"
    Public Sub CL217()
        ' Mirror of CL444. Neither rule calls the other, so an update stops after one step.
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.AdvancedMill, Me))
    End Sub
#End Region

#Region "CL233 Cutting Mode"
    Public Sub CL233()

    End Sub
#End Region

#Region "DoAfterSetSpeedFeeds"
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Return

        IsNullAllTool1Feedrate(Me)
    End Sub
#End Region

#Region "DoBeforeRebuild"
    Public Overrides Sub DoBeforeRebuild()

    End Sub
#End Region

#Region "DoBeforeProcessOperationRules"
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
#End Region

#Region "DoAfterRebuild"
    Public Overrides Sub DoAfterRebuild()

    End Sub
#End Region

#Region "DoDefaults"
    Public Overrides Sub DoDefaults()
        ' The setup order is the same as in the other strategies. CL1213 runs first among the
        ' rules so the overlap state is set before the feed-speed rule and the rest.
        UnLockAll(Me)
        SetLatheHeadsSpindles(Me)
        MoldOperations(Me)

        CL1213()
        CL1762()

        CL1022()

        CL3203()
        ' CL3272 runs before CL3321 and CL6646, so check-surface positioning is in place before
        ' the transition-distance and Z-limit rules.
        CL3272()
        CL3321()

        CL6646()

        CollisionDetectionParametersVisibility(Me, False)
        Me.DoAfterSetSpeedFeeds()
    End Sub
#End Region

#End Region

#End Region

End Class
