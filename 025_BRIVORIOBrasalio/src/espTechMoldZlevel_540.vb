''' <summary>
''' Keeps the speed and feed pairs 194/418 and 191/416 in step through SpeedsFeeds, and shows or
''' hides dependent values as their controlling values change. 1399 acts as a switch over 3329,
''' 3330, 3342 and 3343, and 1387 can force 1399 off and hide it. DoDefaults unlocks everything and
''' runs CL3342 and CL3329 before CL1399 and CL1387, so the later handlers decide those values'
''' final visibility. DoDefaults ends with DoAfterSetSpeedFeeds.
''' </summary>
Public Class espTechMoldZlevel_540
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' While IsBeforeDoDefault is True the feedrate check is skipped; DoDefaults calls this
        ' method last.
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
        CL1422()
        CL3342()
        CL3329()
        CL1762()
        CL1022()
        CL3203()
        CL1399()
        CL1387()
        CL3272()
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

        ' A zero 416 leaves 191 unchanged.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub
    'CL418
    Public Sub CL418()

        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM((Me)))
        End If
        ' 191 is re-derived after 194 may have changed.
        CL416()
    End Sub
    'CL432
    Public Sub CL432()

    End Sub
    'CL191
    Public Sub CL191()
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
    End Sub
    'CL194
    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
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
        ' Only speed and feed are re-derived here. The chain ends with CL3272 so positioning and
        ' its check follow the new tool.
        CL418()
        CL416()
        Mold.IsToolSupportedByMold(Me)
        Mold.CollisionDetectionParametersVisibility(Me, False)
        CL3272()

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

    'CL6631
    Public Sub CL6631()
        Mold.CollisionDetectionParametersVisibility(Me, False)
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
    'CL3273
    Public Sub CL3273()
        MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub
    'CL3272
    Public Sub CL3272()
        ' Positioning runs first so the check sees the updated position.
        Mold.PositionOnCheckSurfaces(Me)
        MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub
    'CL3271
    Public Sub CL3271()

    End Sub

    'CL3269
    Public Sub CL3269()

    End Sub

    'CL1361
    Public Sub CL1361()

    End Sub

    'CL1387
    Public Sub CL1387()
        ' When 1387 is 1, 1399 is forced False and CL1399 re-shows 3329 and 3342 before 1399
        ' itself is hidden. Any other value only shows 1399 and keeps its current value.
        If CInt(GetValue(1387)) = 1 Then
            SetValue(1399, False)
            CL1399()
            SetHiddenStatus(1399, True)
        Else
            SetHiddenStatus(1399, False)
        End If
    End Sub

    'CL3325
    Public Sub CL3325()

    End Sub
    'CL1422
    Public Sub CL1422()
        ' Each case shows exactly one of 175, 3325 or the pair 392/3380; values outside 1 to 4
        ' change nothing.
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

    'CL3336
    Public Sub CL3336()

    End Sub

    'CL3343
    Public Sub CL3343()

    End Sub
    'CL3342
    Public Sub CL3342()
        ' 3343 is shown only while 3342 is True.
        SetHiddenStatus(3343, Not CBool(GetValue(3342)))
    End Sub
    'CL3330
    Public Sub CL3330()

    End Sub
    'CL3329
    Public Sub CL3329()
        ' In this class 3329 is treated as a Boolean: 3330 is shown only while it is True.
        SetHiddenStatus(3330, Not CBool(GetValue(3329)))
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
        ' 3271 is shown only for 3 or 5.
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

    'CL1399
    Public Sub CL1399()
        'Ply individualy
        If CBool(GetValue(1399)) Then
            ' True hides all four values regardless of what 3329 and 3342 hold.
            SetHiddenStatus(3329, True)
            SetHiddenStatus(3330, True)
            SetHiddenStatus(3342, True)
            SetHiddenStatus(3343, True)
        Else
            SetHiddenStatus(3329, False)
            ' Showing 3329 and 3342 is not enough on its own. Their handlers run so 3330 and 3343
            ' follow their controllers again instead of staying hidden from the True branch.
            CL3329()
            SetHiddenStatus(3342, False)
            CL3342()
        End If

    End Sub

End Class
