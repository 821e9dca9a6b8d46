''' <summary>
''' Handles field changes for a trochoidal pocket milling technology. It converts paired fields
''' (speed, XY feed, Z feed, maximum feed, trochoidal feed, open edge offset and two step-over
''' pairs) and hands entry, exit, motion pattern, taper and depth checks to BaseTech helpers.
''' DoDefaults first enables or disables the Island Features and Open Pocketing groups from the
''' operation's feature. It then unlocks fields, runs a chosen set of handlers, and ends with
''' DoAfterSetSpeedFeeds and the retract setup. CL418 and CL194 re-run every feed handler, including
''' the trochoidal one, after the speed pair changes.
''' </summary>
Public Class espTechMillPocketTrochoid_391
    Inherits BRIVORIO.Brasalio.BaseTech
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault() Then Exit Sub
        IsNullAllTool1Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
    Public Overrides Sub DoBeforeRebuild()

    End Sub
    Public Overrides Sub DoAfterRebuild()

    End Sub
    Private Sub InputFeatures()
        ' With no feature, the Island Features group status is left untouched. Otherwise the group
        ' is enabled only when the feature is a FeatureSet.
        If Technology.Feature Is Nothing Then Exit Sub
        Dim FS As Esprit.FeatureSet = Nothing
        FS = TryCast(Technology.Feature, Esprit.FeatureSet)
        If Not FS Is Nothing Then
            Me.SetGroupStatus(True, "Island Features")
        Else
            Me.SetGroupStatus(False, "Island Features")
        End If
    End Sub
    Private Sub DefineOpenParameters()
        Dim retval As Boolean = False
        ' The group state is the inverse of the result: opened features disable the Open Pocketing
        ' group, and any other result enables it.
        retval = Milling.IsFeaturesOpened(Me)
        If retval = True Then
            SetGroupStatus(False, "Open Pocketing")
        Else
            SetGroupStatus(True, "Open Pocketing")
        End If
    End Sub
    Public Overrides Sub DoDefaults()
        ' Group states are set from the feature before UnLockAll and the handlers run. CL175 runs
        ' after DoAfterSetSpeedFeeds, so retract values are set after the feed null check.
        SetLatheHeadsSpindles(Me)
        InputFeatures()
        DefineOpenParameters()
        UnLockAll(Me)
        CL1762()
        CL189()
        CL241()
        CL246()
        CL760()
        CL2548()
        CL1363()
        DoAfterSetSpeedFeeds()
        CL175()
    End Sub
    Public Sub CL498() 'Sizes
        ' Skipped while IsBeforeDoDefault is true. Otherwise it refreshes every feed pair, the
        ' open edge offset and both step-over pairs from their per-tooth or percentage side.
        If IsBeforeDoDefault() Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1712()
        CL1762()
        CL1099()
        CL444()
        CL1744()
    End Sub
    Public Sub CL418()
        ' 418 = 0.0 keeps 194 unchanged, but the dependent feed handlers, including CL1712, still
        ' run.
        If CDbl(GetValue(418)) <> 0.0 Then
            SetValue(194, Speed_RPMfromSPM(Me))
        End If
        CL416()
        CL417()
        CL419()
        CL1712()
        IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        ' This runs without a zero guard, so a zero in 194 is still converted into 418.
        SetValue(418, Speed_SPMfromRPM(Me))
        CL416()
        CL417()
        CL419()
        CL1712()
        IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL191()
        SetValue(416, Feed_PTfromPM(Me))
        IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0.0 Then
            SetValue(191, Feed_PMfromPT(Me))
        End If
        IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL192()
        SetValue(417, ZFeed_PTfromPM(Me))
        IsNullZFeedrate(Me)
    End Sub
    Public Sub CL417()
        If CDbl(GetValue(417)) <> 0.0 Then
            SetValue(192, ZFeed_PMfromPT(Me))
        End If
        IsNullZFeedrate(Me)
    End Sub
    Public Sub CL189()
        SetHiddenStatus(419, Not CBool(GetValue(189)))
        SetHiddenStatus(190, Not CBool(GetValue(189)))
        IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL190()
        SetValue(419, MaximumFeed_PTfromPM(Me))
        IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0.0 Then
            SetValue(190, MaximumFeed_PMfromPT(Me))
        End If
        IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL1762()
        UseFeedSpeedKB(Me)
    End Sub
    Public Sub CL432()
    End Sub
    Public Sub CL1094()
        ' Offset and percentage form a pair. This handler derives 1099 from 1094, and CL1099
        ' derives 1094 from 1099, both for the Tool1_498 tool style.
        SetValue(1099, PercentageOfRadiusFromOpenEdgeOffset(GetValue(1094), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL1099()
        SetValue(1094, OpenEdgeOffsetFromPercentageOfRadius(GetValue(1099), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL217()
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL444()
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL1743()
        ' The second step-over pair uses the same helpers and tool style as 217/444.
        SetValue(1744, StepOverPercentFromStepOver(GetValue(1743), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL1744()
        SetValue(1743, StepOverFromStepOverPercent(GetValue(1744), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL174()
        ' Start depth and total depth edits each trigger their own error check.
        CheckForStartDepthError(Me)
    End Sub
    Public Sub CL176()
        CheckForTotalDepthError(Me)
    End Sub
    Public Sub CL175()
        SetRetractFromIdpethParameters(Me)
    End Sub
    Public Sub CL1708()
        SetValue(1712, TrochoidalFeed_PTfromPM(Me))
        IsNullTrochoidalFeedrate(Me)
    End Sub
    Public Sub CL1712()
        ' Same zero guard as the other per-tooth fields: 1712 = 0.0 leaves 1708 as it is before
        ' IsNullTrochoidalFeedrate runs.
        If CDbl(GetValue(1712)) <> 0.0 Then
            SetValue(1708, TrochoidalFeed_PMfromPT(Me))
        End If
        IsNullTrochoidalFeedrate(Me)
    End Sub
    Public Sub CL246() 'Tech Exit Page
        SetPocketExitMode(Me)
    End Sub
    Public Sub CL241()
        SetPocketEntryMode(Me)
    End Sub
    Public Sub CL3348()
        SetFromPredefinedPoints(Me)
    End Sub
    Public Sub CL760()
        ' Both trochoidal helpers are passed True as their second argument.
        SetTrochoidalPocketToolMotionPattern(Me, True)
    End Sub
    Public Sub CL1700()
        SetTrochoidalPocketOptimalCuttingAngle(Me, True)
    End Sub
    Public Sub CL1363()
        TrochoidalPocketFullEngageFeedPercent(Me)
    End Sub
    Public Sub CL1750()
        SetTrochoidalGroup(Me)
    End Sub
    Public Sub CL2548()
        SetTaperControls(Me)
    End Sub
    ''' <summary>
    ''' The handlers from here to the end of the class have empty bodies, except CL3160.
    ''' </summary>
    Public Sub CL1096()

    End Sub
    Public Sub CL1095()

    End Sub
    Public Sub CL3351()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL1361()

    End Sub
    Public Sub CL272()

    End Sub
    Public Sub CL1375()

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
    Public Sub CL1384()

    End Sub
    Public Sub CL295()

    End Sub
    Public Sub CL1389()

    End Sub
    Public Sub CL1392()

    End Sub
    Public Sub CL1394()

    End Sub
    Public Sub CL1395()

    End Sub
    Public Sub CL1420()

    End Sub
    Public Sub CL1705()

    End Sub
    Public Sub CL345()

    End Sub
    Public Sub CL1428()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL1725()

    End Sub
    Public Sub CL1726()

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
    Public Sub CL233()

    End Sub
    Public Sub CL1046()

    End Sub
    Public Sub CL3164()

    End Sub
    Public Sub CL3163()

    End Sub
    Public Sub CL3160()
        ' Editing 3160 checks again whether features are opened and updates the Open Pocketing
        ' group.
        DefineOpenParameters()
    End Sub
    Public Sub CL1769()

    End Sub
    Public Sub CL492()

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
End Class
