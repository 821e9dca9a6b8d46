''' <summary>
''' Reacts to field edits for a 4x pocket milling technology by keeping pairs of linked numeric
''' fields in step and by showing or hiding fields. Most CL handlers convert one member of a pair
''' into the other through BaseTech conversion helpers: 418/194, 416/191, 417/192, 419/190 and
''' 217/444. The rest hide fields based on a flag or choice field. DoDefaults runs a fixed set of
''' handlers after spindle setup and unlocking, and ends with DoAfterSetSpeedFeeds. CL418 and CL194
''' re-run the three feed handlers, so feeds follow a speed change.
''' </summary>
Public Class espTechMillPocket4x_272
    Inherits BRIVORIO.Brasalio.BaseTech
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' The feed null check is skipped whenever IsBeforeDoDefault returns true.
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
        ' Spindle setup and UnLockAll run before any handler. DoAfterSetSpeedFeeds comes last, so
        ' its check sees the values the handlers produced.
        SetLatheHeadsSpindles(Me)
        UnLockAll(Me)
        CL189()
        CL1762()
        CL175()
        CL262()
        CL401()
        CL245()
        DoAfterSetSpeedFeeds()
    End Sub
    Public Sub CL498()
        ' Returns at once while IsBeforeDoDefault is true. Otherwise CL418 already runs CL416,
        ' CL417 and CL419, and they run a second time here before the knowledge-base, step-over
        ' and compensation handlers.
        If IsBeforeDoDefault() Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1762()
        CL444()
        CL245()
    End Sub
    Public Sub CL418()
        ' A zero in 418 leaves 194 at its previous value instead of converting it. For example,
        ' 418 = 0.0 skips the write, and only the feed handlers and IsNullSpindleSpeed run.
        If CDbl(GetValue(418)) <> 0.0 Then
            SetValue(194, Speed_RPMfromSPM(Me))
        End If
        ' The feed handlers run after the speed pair is handled, so their conversions are redone
        ' with the current values.
        CL416()
        CL417()
        CL419()
        IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        ' Unlike CL418, this conversion runs even when 194 is zero.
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
        ' Same zero guard as CL418: 416 = 0.0 keeps 191 unchanged, and IsNullXYFeedrate still
        ' runs.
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
        ' Both 419 and 190 are hidden when 189 is false and shown when it is true.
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
    Public Sub CL217()
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL444()
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
    End Sub
    Public Sub CL175()
        SetRetractFromIdpethParameters(Me)
    End Sub
    Public Sub CL245()
        NCCompensation(Me, eToolStyle.Tool1_498)
    End Sub
    Public Sub CL780()
        NCCompensation(Me, eToolStyle.Tool1_498)
    End Sub
    Public Sub CL262()
        ' Value 2 shows 274 and value 1 hides it. Any other value, such as 0, leaves 274 as it
        ' was.
        Select Case CInt(GetValue(262))
            Case 2
                SetHiddenStatus(274, False)
            Case 1
                SetHiddenStatus(274, True)
        End Select
    End Sub
    Public Sub CL401()
        Dim FIDs638640() As Integer = {3163, 3164, 3165}
        Dim FIDs631633() As Integer = {3186, 3187, 3188}
        ' 241 and the six fields in the two arrays are all hidden when 401 is true and shown when
        ' it is false.
        If CBool(GetValue(401)) Then
            SetHiddenStatus(241, True)
        Else
            SetHiddenStatus(241, False)
        End If
        SetHiddenStatus(FIDs638640, CBool(GetValue(401)))
        SetHiddenStatus(FIDs631633, CBool(GetValue(401)))
    End Sub
    ''' <summary>
    ''' Handlers from here to the end of the class have empty bodies.
    ''' </summary>
    Public Sub CL274()

    End Sub
    Public Sub CL7()

    End Sub
    Public Sub CL295()

    End Sub
    Public Sub CL613()

    End Sub
    Public Sub CL122()

    End Sub
    Public Sub CL672()

    End Sub
    Public Sub CL409()

    End Sub
    Public Sub CL433()

    End Sub
    Public Sub CL443()

    End Sub
    Public Sub CL442()

    End Sub
    Public Sub CL172()

    End Sub
    Public Sub CL176()

    End Sub
    Public Sub CL177()

    End Sub
    Public Sub CL760()

    End Sub
    Public Sub CL216()

    End Sub
    Public Sub CL233()

    End Sub
    Public Sub CL229()

    End Sub
    Public Sub CL225()

    End Sub
    Public Sub CL228()

    End Sub
    Public Sub CL226()

    End Sub
    Public Sub CL227()

    End Sub
    Public Sub CL246()

    End Sub
    Public Sub CL532()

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
End Class
