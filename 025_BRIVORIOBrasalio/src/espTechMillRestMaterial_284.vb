''' <summary>
''' Handles field changes for a rest-material milling technology. It keeps the speed, XY feed, Z
''' feed, maximum feed and step-over pairs converted into each other. Entry mode, exit mode, motion
''' pattern, full-engage feed and retract setup go to BaseTech helpers. DoDefaults sets up spindles,
''' unlocks fields, and runs the motion pattern, entry and 1705 visibility handlers before retract,
''' finishing with DoAfterSetSpeedFeeds. CL418 and CL194 re-run the feed handlers so feeds follow
''' the speed pair.
''' </summary>
Public Class espTechMillRestMaterial_284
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
    Public Overrides Sub DoDefaults()
        SetLatheHeadsSpindles(Me)
        UnLockAll(Me)
        CL189()
        CL1762()
        CL760()
        CL241()
        CL1705()
        CL175()
        DoAfterSetSpeedFeeds()
    End Sub
    Public Sub CL498()
        ' Skipped while IsBeforeDoDefault is true. It ends with CL1363, so the full-engage feed
        ' percent is applied after the feed and step-over values are refreshed.
        If IsBeforeDoDefault() Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1762()
        CL444()
        CL1363()
    End Sub
    Public Sub CL418()
        ' 418 = 0.0 leaves 194 at its earlier value, while the feed handlers still run.
        If CDbl(GetValue(418)) <> 0.0 Then
            SetValue(194, Speed_RPMfromSPM(Me))
        End If
        CL416()
        CL417()
        CL419()
        IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        ' There is no zero guard here: 194 is always converted into 418.
        SetValue(418, Speed_SPMfromRPM(Me))
        CL416()
        CL417()
        CL419()
        IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL191()
        SetValue(416, Feed_PTfromPM(Me))
        IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL416()
        ' A zero per-tooth value skips the conversion, and the null check runs either way.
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
        ' 419 and 190 are hidden when 189 is false.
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
    Public Sub CL1705()
        ' 1401 is shown only when 1705 is true and hidden otherwise.
        If CBool(GetValue(1705)) Then    '// With Pullout
            SetHiddenStatus(1401, False)
        Else
            SetHiddenStatus(1401, True)
        End If
    End Sub
    Public Sub CL1363()
        ' Uses the general pocket helper, where the trochoidal technology calls
        ' TrochoidalPocketFullEngageFeedPercent.
        PocketFullEngageFeedPercent(Me)
    End Sub
    Public Sub CL760()
        SetRestMachiningToolMotionPattern(Me)
    End Sub
    Public Sub CL246()
        SetPocketExitMode(Me)
    End Sub
    Public Sub CL241()
        ' Entry mode comes from the rest-machining helper, while exit in CL246 uses the pocket
        ' helper.
        SetRestMachiningEntryMode(Me)

    End Sub
    Public Sub CL217()
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL444()
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL175()
        SetRetractFromIdpethParameters(Me)
    End Sub
    ''' <summary>
    ''' Handlers from here to the end of the class have empty bodies.
    ''' </summary>
    Public Sub CL216()

    End Sub
    Public Sub CL226()

    End Sub
    Public Sub CL227()

    End Sub
    Public Sub CL1361()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL1385()

    End Sub
    Public Sub CL1389()

    End Sub
    Public Sub CL1376()

    End Sub
    Public Sub CL1377()

    End Sub
    Public Sub CL295()

    End Sub
    Public Sub CL1401()

    End Sub
    Public Sub CL1700()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL1428()

    End Sub
    Public Sub CL345()

    End Sub
    Public Sub CL935()

    End Sub
    Public Sub CL678()

    End Sub
    Public Sub CL411()

    End Sub
    Public Sub CL409()

    End Sub
    Public Sub CL433()

    End Sub
    Public Sub CL443()

    End Sub
    Public Sub CL172()

    End Sub
    Public Sub CL722()

    End Sub
    Public Sub CL177()

    End Sub
    Public Sub CL1270()

    End Sub
    Public Sub CL1013()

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
