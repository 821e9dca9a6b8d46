''' <summary>
''' Keeps the speed and feed pairs 194/418 and 191/416 in step through SpeedsFeeds, and shows or
''' hides dependent values as their controlling values change. Here 217 and 444 convert only to each
''' other. CL3272 places the tool with Mold.PositionOnCheckSurfaces and then checks the result.
''' DoDefaults unlocks all values, runs the visibility and option handlers in a fixed order, and
''' ends with DoAfterSetSpeedFeeds.
''' </summary>
Public Class espTechMoldSpiral_532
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
        CL3348()
        CL1213()
        CL1762()
        CL1022()
        CL3203()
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

        ' A zero 416 leaves 191 untouched; any other value rewrites it.
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
    End Sub
    'CL418
    Public Sub CL418()

        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM((Me)))
        End If
        ' 191 is refreshed after 194 may have changed.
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
        ' No zero guard here; CL418 is not called back, so only 191 is re-derived.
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
        ' After re-deriving 217, speed and feed, this handler re-runs CL3272 so tool positioning
        ' and its check follow the new tool.
        CL444()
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
        ' Positioning runs before the check so the check sees the updated position; CL3273 runs
        ' only the check.
        Mold.PositionOnCheckSurfaces(Me)
        MoldErrorChecking.CheckToolPositionOnCheckSurfaces(Me)
    End Sub
    'CL3271
    Public Sub CL3271()

    End Sub
    'CL1361
    Public Sub CL1361()

    End Sub
    'CL3347
    Public Sub CL3347()

    End Sub
    'CL3346
    Public Sub CL3346()

    End Sub
    'CL3351
    Public Sub CL3351()

    End Sub
    'CL3350
    Public Sub CL3350()

    End Sub

    'CL3349
    Public Sub CL3349()

    End Sub

    'CL3348
    Public Sub CL3348()
        ' 3348 switches between two layouts: True shows only 3351, and False shows 3349 and 3350
        ' while hiding 3351.
        If (CBool(GetValue(3348))) Then
            SetHiddenStatus(3349, True)
            SetHiddenStatus(3350, True)
            SetHiddenStatus(3351, False)
        Else
            SetHiddenStatus(3349, False)
            SetHiddenStatus(3350, False)
            SetHiddenStatus(3351, True)
        End If
    End Sub

    'CL1213
    Public Sub CL1213()
        ' 175 is hidden whenever 1213 is False.
        SetHiddenStatus(175, Not CBool(GetValue(1213)))
    End Sub

    'CL175
    Public Sub CL175()

    End Sub
    'CL444
    Public Sub CL444()
        ' Only 217 is derived here; no third value is updated in this class.
        Me.SetValue(217, Milling.StepOverFromStepOverPercent(CDbl(GetValue(444)), BaseTech.eToolStyle.espTechMill, Me))
    End Sub
    'CL1022
    Public Sub CL1022()
        ' 3271 is shown only for 3 or 5 and hidden for any other value.
        Select Case CInt(GetValue(1022))
            Case 3, 5
                SetHiddenStatus(3271, False)
            Case Else
                SetHiddenStatus(3271, True)
        End Select
    End Sub
    'CL1285
    Public Sub CL1285()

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
    'CL3210
    Public Sub CL3210()

    End Sub

    'CL217
    Public Sub CL217()
        ' Inverse of CL444; 444 is the only value rewritten.
        Me.SetValue(444, Milling.StepOverPercentFromStepOver(CDbl(GetValue(217)), BaseTech.eToolStyle.espTechMill, Me))
    End Sub

    'CL233
    Public Sub CL233()

    End Sub

End Class
