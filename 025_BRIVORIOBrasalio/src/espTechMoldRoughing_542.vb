''' <summary>
''' Keeps this technology's numbered values consistent. Each CL handler reacts to one value: it
''' either derives partner values through SpeedsFeeds or Milling helpers, or hides, shows or locks
''' dependent values. Speed and feed pairs (194/418, 191/416, and the slotting pairs 6720/6721 and
''' 6718/6719) convert in both directions. Values 217, 444 and 1769 form a three-way set, so editing
''' any one rewrites the other two. DoDefaults unlocks everything, runs a fixed sequence of handlers
''' so visibility matches the current values, and ends with DoAfterSetSpeedFeeds. Handlers call one
''' another, so the order of calls inside each one decides which value ends up written.
''' </summary>
Public Class espTechMoldRoughing_542
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' While IsBeforeDoDefault is True the feedrate check is skipped; DoDefaults calls this
        ' method as its last step.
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
        'esptechdefaults
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        Mold.MoldOperations(Me)
        ' CL1361 runs before CL3327 and CL3326, and its case 1 already resets 3326 and runs
        ' CL3326; the later calls then set 3328's visibility and 3327's lock from the final
        ' values.
        CL1762()
        CL1361()
        CL3327()
        CL3326()
        CL1422()
        CL3329()
        CL1022()
        CL3203()
        CL3321()
        CL6646()
        Mold.CollisionDetectionParametersVisibility(Me, False)
        DoAfterSetSpeedFeeds()

    End Sub

    'CL1762
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub
    'CL416
    Public Sub CL416()

        ' A zero 416 leaves 191 as it is; e.g. 416 = 0 writes nothing, while any other value
        ' rewrites 191 from Feed_PMfromPT.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub
    'CL418
    Public Sub CL418()

        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM((Me)))
        End If
        ' 191 is re-derived after 194 may have been rewritten, so both pairs are refreshed in one
        ' pass.
        CL416()
    End Sub
    'CL432
    Public Sub CL432()

    End Sub
    'CL191
    Public Sub CL191()
        ' Unlike CL416 there is no zero guard: 416 is rewritten from 191 every time.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub
    'CL194
    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        ' 418 changes here but CL418 is not called, so 194 is not rewritten back; only 191 is
        ' re-derived through CL416.
        CL416()
    End Sub
    'CL3202
    Public Sub CL3202()

    End Sub
    'CL3201
    Public Sub CL3201()

    End Sub
    'CL7
    Public Sub CL7()

    End Sub
    'CL613
    Public Sub CL613()

    End Sub
    'CL172
    Public Sub CL172()

    End Sub
    'CL443
    Public Sub CL443()

    End Sub
    'CL3203
    Public Sub CL3203()
        Mold.RetractOptimization(Me)
    End Sub
    'CL1046
    Public Sub CL1046()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 1046)
    End Sub
    'CL498
    Public Sub CL498()
        ' Order matters: CL444 updates 217 and 1769 from 444, and CL418 derives 194 and runs
        ' CL416. The explicit CL416 after it repeats that step before the tool check and the
        ' visibility reset.
        CL444()
        CL418()
        CL416()
        Mold.IsToolSupportedByMold(Me)
        Mold.CollisionDetectionParametersVisibility(Me, False)

    End Sub
    'CL3365
    Public Sub CL3365()
        Mold.CollisionDetectionParametersVisibility(Me, False)
    End Sub

    'CL3321
    Public Sub CL3321()
        Mold.DistanceBetweenPoints(Me)
    End Sub

    'CL6630
    Public Sub CL6630()
        Mold.CollisionDetectionParametersVisibility(Me, True)
    End Sub

    'CL6721
    Public Sub CL6721()
        If CDbl(GetValue(6721)) <> 0 Then
            SetValue(6720, SpeedsFeeds.Slotting_Speed_RPMfromSPM(Me))
        End If
        CL6719()
        SpeedsFeeds.IsNullSlottingSpindleSpeed(Me)
    End Sub
    'CL6720
    Public Sub CL6720()
        ' Unlike CL6721 there is no zero guard; after 6721 is rewritten, CL6719 re-derives 6718
        ' and the null check runs last.
        SetValue(6721, SpeedsFeeds.Slotting_Speed_SPMfromRPM(Me))
        CL6719()
        SpeedsFeeds.IsNullSlottingSpindleSpeed(Me)
    End Sub

    'CL6718
    Public Sub CL6718()
        SetValue(6719, SpeedsFeeds.Slotting_Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullSlottingFeedrate(Me)
    End Sub

    'CL6719
    Public Sub CL6719()
        If CDbl(GetValue(6719)) <> 0 Then
            SetValue(6718, SpeedsFeeds.Slotting_Feed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullSlottingFeedrate(Me)
    End Sub

    'CL272
    Public Sub CL272()

    End Sub
    'CL3275
    Public Sub CL3275()

    End Sub
    'CL3274
    Public Sub CL3274()

    End Sub
    'CL3271
    Public Sub CL3271()

    End Sub
    'CL1361
    Public Sub CL1361()
        Dim blnHideGroups As Boolean = True
        Dim blnHide As Boolean = False

        ' Case 1 forces 3326 to False and runs CL3326 so 3327 is unlocked before 3326 is hidden.
        ' Case 4 hides 3326 and 3329 and passes False to both groups. Any value outside 1 to 4
        ' leaves 3326's hidden status unchanged.
        Select Case CInt(GetValue(1361))
            Case 1
                SetValue(3326, False)
                CL3326()
                SetHiddenStatus(3326, True)
            Case 2, 3
                SetHiddenStatus(3326, False)
            Case 4
                SetHiddenStatus(3326, True)
                blnHideGroups = False
                blnHide = True
        End Select
        SetGroupStatus(blnHideGroups, "High Speed Offset")
        SetGroupStatus(blnHideGroups, "Slotting Strategy")
        SetHiddenStatus(3329, blnHide)
    End Sub

    'CL1387
    Public Sub CL1387()

    End Sub

    'CL1394
    Public Sub CL1394()

    End Sub

    'CL3327
    Public Sub CL3327()
        ' 3328 is shown only while 3327 is True; e.g. 3327 = False hides 3328.
        SetHiddenStatus(3328, Not CBool(GetValue(3327)))
    End Sub

    'CL3326
    Public Sub CL3326()
        ' When True, 3327 is forced True, CL3327 then shows 3328, and 3327 is locked; when False,
        ' 3327 is only unlocked and keeps its value.
        If CBool(GetValue(3326)) Then
            SetValue(3327, True)
            CL3327()
            SetLockedStatus(3327, True)
        Else
            SetLockedStatus(3327, False)
        End If

    End Sub
    'CL3325
    Public Sub CL3325()

    End Sub
    'CL1422
    Public Sub CL1422()
        ' Each case shows exactly one of 175, 3325 or the pair 392/3380, and 1 and 2 share a
        ' layout; values outside 1 to 4 change nothing.
        Select Case CInt(GetValue(1422))
            Case 1, 2
                SetHiddenStatus(175, False)
                SetHiddenStatus(3325, True)
                SetHiddenStatus(392, True)
                SetHiddenStatus(3380, True)
            Case 3
                SetHiddenStatus(175, True)
                SetHiddenStatus(3325, False)
                SetHiddenStatus(392, True)
                SetHiddenStatus(3380, True)
            Case 4
                SetHiddenStatus(175, True)
                SetHiddenStatus(3325, True)
                SetHiddenStatus(392, False)
                SetHiddenStatus(3380, False)
        End Select
    End Sub

    'CL3331
    Public Sub CL3331()

    End Sub

    'CL3330
    Public Sub CL3330()

    End Sub
    'CL3329
    Public Sub CL3329()
        ' 0 hides both 3331 and 3330, 1 shows only 3331, and 2 shows only 3330; other values leave
        ' both unchanged.
        Select Case CInt(GetValue(3329))
            Case 0
                SetHiddenStatus(3331, True)
                SetHiddenStatus(3330, True)
            Case 1
                SetHiddenStatus(3331, False)
                SetHiddenStatus(3330, True)
            Case 2
                SetHiddenStatus(3331, True)
                SetHiddenStatus(3330, False)
        End Select
    End Sub
    'CL3328
    Public Sub CL3328()

    End Sub

    'CL392
    Public Sub CL392()

    End Sub
    'CL3380
    Public Sub CL3380()

    End Sub

    'CL175
    Public Sub CL175()

    End Sub

    'CL1022
    Public Sub CL1022()
        ' 3271 is shown only for 3 or 5; every other value hides it.
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False)
            Case Else
                SetHiddenStatus(3271, True)
        End Select
    End Sub

    'CL6646
    Public Sub CL6646()
        Mold.ZLimitsVisibility(Me)
    End Sub
    'CL1294
    Public Sub CL1294()
        MoldErrorChecking.CheckTopZisSuperiorOrEqualToBottomZ(Me, 1294)
    End Sub
    'CL1293
    Public Sub CL1293()
        MoldErrorChecking.CheckTopZisSuperiorOrEqualToBottomZ(Me, 1293)
    End Sub
    'CL3214
    Public Sub CL3214()

    End Sub
    'CL3210
    Public Sub CL3210()

    End Sub
    'CL233
    Public Sub CL233()

    End Sub

    'CL217
    Public Sub CL217()
        ' Both derived values come from the same reading of 217, so 444 and 1769 agree with the
        ' edited 217.
        Me.SetValue(444, Milling.StepOverPercentFromStepOver(CDbl(GetValue(217)), BaseTech.eToolStyle.espTechMill, Me))
        Me.SetValue(1769, Milling.StepOverToEngagementAngle(CDbl(GetValue(217)), BaseTech.eToolStyle.espTechMill, Me))
    End Sub

    'CL444
    Public Sub CL444()
        ' 1769 is computed from 217 read back after it is written, so it reflects the value just
        ' derived from 444.
        Me.SetValue(217, Milling.StepOverFromStepOverPercent(CDbl(GetValue(444)), BaseTech.eToolStyle.espTechMill, Me))
        Me.SetValue(1769, Milling.StepOverToEngagementAngle(CDbl(GetValue(217)), BaseTech.eToolStyle.espTechMill, Me))
    End Sub

    'CL1769
    Public Sub CL1769()
        ' Mirror of CL444: 217 is derived from 1769 first, then 444 from that new 217.
        Me.SetValue(217, Milling.EngagementAngleToStepOver(CDbl(GetValue(1769)), BaseTech.eToolStyle.espTechMill, Me))
        Me.SetValue(444, Milling.StepOverPercentFromStepOver(CDbl(GetValue(217)), BaseTech.eToolStyle.espTechMill, Me))
    End Sub

End Class
