' Keeps a thread milling operation's parameters consistent as they are edited. It converts speed
' and feed pairs and shows or hides dependent parameters according to tool-path mode, lead-in
' type, toolpath length and the extended start angle switch. DoDefaults runs the visibility
' handlers once, then Milling.SetSingleTreadParameters, then the tool 1 null-feed check. CL498
' repeats the speed and feed chain and also calls SetSingleTreadParameters before reapplying
' compensation. No state is held in fields; every decision reads the current parameter values.
Imports BRIVORIO.Brasalio.Const.Milling
Imports ESPRIT.Const.Feature
Imports ESPRIT.Const
Imports BRIVORIO.Brasalio.Provider

Public Class espTechMillThread_276
    Inherits BaseTech

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Exits while IsBeforeDoDefault reports true; otherwise null-checks all tool 1 feeds.
        If IsBeforeDoDefault() Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' The visibility handlers run before SetSingleTreadParameters, and the feed null-check runs
    ''' last.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Lathe.SetLatheHeadsSpindles(Me)
        Utilities.UnLockAll(Me)
        Me.CL189()
        Me.CL1762()
        Me.CL1370()
        Me.CL245()
        Me.CL228()
        Me.CL218()
        Me.CL2547()
        Milling.SetSingleTreadParameters(Me)
        Me.DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' CL444 is empty in this class. SetSingleTreadParameters runs before CL245, so compensation
    ''' and the lead check see the updated thread values.
    ''' </summary>
    Public Sub CL498()
        If IsBeforeDoDefault() Then Exit Sub
        Me.CL418()
        Me.CL416()
        Me.CL417()
        Me.CL419()
        Me.CL1762()
        Me.CL444()
        Milling.SetSingleTreadParameters(Me)
        Me.CL245()
    End Sub

    Public Sub CL418()
        ' A zero SPM keeps the existing RPM. The feeds are recomputed after either outcome.
        If CDbl(Me.GetValue(ePrvSpeedSPM)) <> 0.0 Then
            Me.SetValue(ePrvSpeedRPM, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        Me.CL416()
        Me.CL417()
        Me.CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
    Public Sub CL194()
        Me.SetValue(ePrvSpeedSPM, SpeedsFeeds.Speed_SPMfromRPM(Me))
        Me.CL416()
        Me.CL417()
        Me.CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    Public Sub CL191()
        Me.SetValue(ePrvFeedXY, SpeedsFeeds.Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub
    Public Sub CL416()
        ' Only a non-zero ePrvFeedXY replaces eFeedXY; CL417 and CL419 use the same guard.
        If CDbl(Me.GetValue(ePrvFeedXY)) <> 0.0 Then
            Me.SetValue(eFeedXY, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL192()
        Me.SetValue(ePrvFeedZ, SpeedsFeeds.ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
    Public Sub CL417()
        If CDbl(Me.GetValue(ePrvFeedZ)) <> 0.0 Then
            Me.SetValue(eFeedZ, SpeedsFeeds.ZFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    Public Sub CL189()
        ' Both maximum-feed fields are hidden together while eUseDifFeedrates is off.
        Me.SetHiddenStatus(ePrvMaxFeedSPM, Not CBool(Me.GetValue(eUseDifFeedrates)))
        Me.SetHiddenStatus(ePrvMaxFeedJog, Not CBool(Me.GetValue(eUseDifFeedrates)))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL190()
        Me.SetValue(ePrvMaxFeedSPM, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
    Public Sub CL419()
        If CDbl(Me.GetValue(ePrvMaxFeedSPM)) <> 0.0 Then
            Me.SetValue(ePrvMaxFeedJog, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
    End Sub

    Public Sub CL245()
        ' Compensation is followed by the lead-distance check, which CL780 below skips.
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub
    Public Sub CL1370()
        ' Parameter 2547 is shown for modes 0 and 2 and hidden for 1 and 3. Any other mode leaves
        ' its status as it was.
        Select Case CInt(Me.GetValue(eToolPathMode))
            Case 0
                Me.SetHiddenStatus(2547, False)
            Case 1
                Me.SetHiddenStatus(2547, True)
            Case 2
                Me.SetHiddenStatus(2547, False)
            Case 3
                Me.SetHiddenStatus(2547, True)
        End Select

    End Sub
    Public Sub CL228()
        ' eLeadInAngle is shown only for type 0, and types 1 and 2 hide it. Other values change
        ' nothing, but the lead check always runs.
        Select Case CInt(Me.GetValue(eLeadInType))
            Case 0
                Me.SetHiddenStatus(eLeadInAngle, False)
            Case 1
                Me.SetHiddenStatus(eLeadInAngle, True)
            Case 2
                Me.SetHiddenStatus(eLeadInAngle, True)
        End Select
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
    End Sub


    Public Sub CL2547()
        ' Parameter 227 is hidden while eUseExtendedStartAngle is on and shown when it is off.
        If CBool(Me.GetValue(eUseExtendedStartAngle)) Then
            Me.SetHiddenStatus(227, True)
        Else
            Me.SetHiddenStatus(227, False)
        End If
    End Sub

    Public Sub CL218()
        ' Each higher value reveals one more field, in the order percent (2), Y (3), X (4) and Z
        ' (5), while 1 hides all four. For example, 4 leaves only Z hidden. Values outside 1 to 5
        ' leave visibility unchanged.
        Select Case CInt(Me.GetValue(eToolPathLength))
            Case 1
                Me.SetHiddenStatus(eStepOverPercent, True)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsY, True)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsX, True)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsZ, True)
            Case 2
                Me.SetHiddenStatus(eStepOverPercent, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsY, True)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsX, True)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsZ, True)
            Case 3
                Me.SetHiddenStatus(eStepOverPercent, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsY, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsX, True)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsZ, True)
            Case 4
                Me.SetHiddenStatus(eStepOverPercent, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsY, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsX, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsZ, True)
            Case 5
                Me.SetHiddenStatus(eStepOverPercent, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsY, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsX, False)
                Me.SetHiddenStatus(eMaxDistanceBetweenThreadsZ, False)
        End Select
    End Sub

    Public Sub CL1375()

    End Sub
    Public Sub CL1361()

    End Sub

    Public Sub CL1362()

    End Sub

    Public Sub CL1372()

    End Sub

    Public Sub CL7()

    End Sub
    Public Sub CL307()

    End Sub

    Public Sub CL613()

    End Sub


    Public Sub CL345()

    End Sub

    Public Sub CL361()

    End Sub

    Public Sub CL360()

    End Sub

    Public Sub CL359()

    End Sub


    Public Sub CL122()

    End Sub
    Public Sub CL444()

    End Sub
    Public Sub CL443()

    End Sub
    Public Sub CL172()

    End Sub

    Public Sub CL176()

    End Sub
    Public Sub CL177()

    End Sub

    Public Sub CL1269()

    End Sub
    Public Sub CL735()

    End Sub
    Public Sub CL1288()

    End Sub
    Public Sub CL216()

    End Sub
    Public Sub CL1046()

    End Sub
    Public Sub CL233()

    End Sub
    Public Sub CL780()
        ' Sets compensation only, without the lead-distance check that CL245 adds.
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
    End Sub
    Public Sub CL225()

    End Sub
    Public Sub CL227()
        ' Only revalidates lead distance against compensation.
        ErrorChecking.LeadDistanceMoveWithNCComp(Me)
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
