' Keeps the parameters of a contour milling operation, one with 4th- and 5th-axis output settings,
' consistent with each other. Each CL method reads parameters by numeric ID and derives partner
' values or hidden status through the inherited GetValue, SetValue and SetHiddenStatus. DoDefaults
' runs a fixed subset of the rules, calls DoAfterSetSpeedFeeds, and then snapshots three lead-in
' values that CL226, CL227 and CL228 compare against on later changes. Speed and feed pairs are
' converted through SpeedsFeeds, and CL498 reruns the speed, feed and compensation chain; most of
' the remaining handlers have empty bodies.
Imports Utilities = BRIVORIO.Brasalio.Utilities
Imports SpeedsFeeds = BRIVORIO.Brasalio.SpeedsFeeds
Imports ErrorChecking = BRIVORIO.Brasalio.ErrorChecking
Imports Lathe = BRIVORIO.Brasalio.Lathe
Imports Milling = BRIVORIO.Brasalio.Milling

''' <summary>
''' Methods named CL followed by a number are rules over the parameter IDs passed to GetValue and
''' SetValue.
''' </summary>
Public Class espTechMillContour4x_19
    Inherits BaseTech
    ''' <summary>
    ''' Snapshots of 228, 227 and 226, taken in DoDefaults and refreshed by CL228, CL227 and CL226,
    ''' which compare them with a partner value before replacing them.
    ''' </summary>
    Private PreviousLeadInType As Integer
    Private PreviousLeadInDistance As Double
    Private PreviousLeadInRadius As Double

#Region "Do After Set Speeds And Feeds"
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skips the check until defaults are applied; only the Tool1 feedrate set is checked.
        If (Me.IsBeforeDoDefault = True) Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub
#End Region

#Region "Do Before Process Operation Rules"
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
#End Region

#Region "Do Before Rebuild"
    Public Overrides Sub DoBeforeRebuild()
    End Sub
#End Region

#Region "Do After Rebuild"
    Public Overrides Sub DoAfterRebuild()
    End Sub
#End Region

#Region "Do Defaults"
    Public Overrides Sub DoDefaults()
        Lathe.SetLatheHeadsSpindles(Me)
        ' Everything is unlocked before the rules below run.
        Utilities.UnLockAll(Me)
        CL189() 'Maximum Feedrate
        CL1762() 'Use Feedrate/Speed KB
        CL175() 'Set Retract From IDepth
        CL674() 'Set 4th Axis Output
        CL675() 'Set 5th Axis Output
        CL228() 'Set LeadIn Type
        CL410()   'Set LeadOut Type
        CL245() 'Set NC  Compensation
        CL780() 'Set Nc Compensation 2

        ' Must be called before rebuild (Set Speed and Feeds use world unit as input)
        DoAfterSetSpeedFeeds()

        'must be called after rebuild 
        PreviousLeadInType = GetValue(228)
        ' These assignments, with the one above, seed the snapshots; without them the first
        ' lead-in change would compare against the default of 0.
        PreviousLeadInDistance = GetValue(227)
        PreviousLeadInRadius = GetValue(226)

    End Sub
#End Region

#Region "KB Changed"
    Public Sub CL498() ' Use_Feedrate_Speed_KB
        ' Has no effect until defaults are applied; then it refreshes the speed and feed pairs,
        ' the KB rule and compensation, in that order.
        If (Me.IsBeforeDoDefault) Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1762()
        CL245()
    End Sub
#End Region

#Region "Speed Fanuc"
    'changed Spindle Speed RPM
    Public Sub CL418()
        ' A zero 418 leaves 194 unchanged; the three feed rules below run either way.
        If CDbl(GetValue(418)) <> 0 Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        CL416()
        CL417()
        CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    'Changed Spindle Speed SPM
    Public Sub CL194()
        ' There is no zero guard here, so 194 = 0 is converted into 418 as well.
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
        CL417()
        CL419()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub
#End Region

#Region "Feed Fanuc"
    'Changed XY Feedrate when PM selected
    Public Sub CL191()
        ' CL191, CL192 and CL190 always overwrite their partner value, while CL416, CL417 and
        ' CL419 skip the write when their own value is 0.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    'Changed XY Feedrate 
    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0 Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    ' Z Feedrate when PM selected
    Public Sub CL192()
        SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    'Changed Z Feedrate
    Public Sub CL417()
        If CDbl(GetValue(417)) <> 0 Then
            SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub
#End Region

#Region "Maximum Feedrate"
    Public Sub CL189()
        ' 189 = 0 sets hidden status True for 419 and 190; any nonzero value sets False.
        SetHiddenStatus(419, Not CBool(GetValue(189)))
        SetHiddenStatus(190, Not CBool(GetValue(189)))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    ' Maximum feedrate when PM selected
    Public Sub CL190()
        SetValue(419, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    ' Changed Maximum Feedrate 
    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then
            SetValue(190, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        End If
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub
#End Region

#Region "Use Feedrate/Speed KB"
    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub
#End Region

#Region "Tip Angle"
    Public Sub CL432()
    End Sub
#End Region

#Region "Set Retract From Idepth"
    Public Sub CL175()
        Milling.SetRetractFromIdpethParameters(Me)
    End Sub
#End Region

#Region "Axis 4 Orizz"
    Public Sub CL262()
        ' 2 shows 274 and 1 hides it; any other value leaves it unchanged.
        Select Case CInt(GetValue(262))
            Case 2 : SetHiddenStatus(274, False)
            Case 1 : SetHiddenStatus(274, True)
        End Select
    End Sub
#End Region

#Region "Set NC  Compensation"
    Public Sub CL245()
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)

    End Sub
#End Region

#Region "Set Contouring Lead Out"
    Public Sub CL410()
        Milling.SetContouringLeadOutType(Me)
    End Sub
#End Region

#Region "LeadIn Arc Radius"
    Public Sub CL226()
        ' Copies the new 226 into 673 only while 673 still equals the previous 226. With previous
        ' 1.5, 673 = 1.5 and new 226 = 2.0, 673 becomes 2.0; the snapshot then becomes 2.0.
        If Me.PreviousLeadInRadius = CDbl(Me.GetValue(673)) Then SetValue(673, GetValue(226))
        Me.PreviousLeadInRadius = Me.GetValue(226)
    End Sub
#End Region

#Region " LeadIn Arc Distance Move"
    Public Sub CL227()
        ' Applies the same follow rule for 227 into 411.
        If Me.PreviousLeadInDistance = CDbl(Me.GetValue(411)) Then SetValue(411, GetValue(227))
        Me.PreviousLeadInDistance = Me.GetValue(227)
    End Sub
#End Region

#Region "Set Contouring Lead-In Type"
    Public Sub CL228()
        ' Passes True only when the previous 228 equals the current 410; the snapshot is updated
        ' only after the call.
        If Me.PreviousLeadInType = CInt(GetValue(410)) Then
            Milling.SetContouringLeadInType(Me, True)
        Else
            Milling.SetContouringLeadInType(Me, False)
        End If
        Me.PreviousLeadInType = Me.GetValue(228)
    End Sub
#End Region

    Public Sub CL674()
        ' 0 hides 3181, and 1 or 2 shows it; any other value leaves it unchanged.
        Select Case CInt(GetValue(674))
            Case 0 : SetHiddenStatus(3181, True) 'Set 4th Axis Output
            Case 1 To 2 : SetHiddenStatus(3181, False) 'Set 4th Axis Output
        End Select
    End Sub

    Public Sub CL675()
        ' Applies the same rule for 675 and 3182.
        Select Case CInt(GetValue(675))
            Case 0 : SetHiddenStatus(3182, True) 'Set 5th Axis Output
            Case 1 To 2 : SetHiddenStatus(3182, False) 'Set 5th Axis Output
        End Select
    End Sub

#Region "Tool2 Data Name"
    ''' <summary>
    ''' CL262 sets whether 274 is shown; no rule runs here.
    ''' </summary>
    Public Sub CL274()
    End Sub
#End Region

#Region "Number of Sides"
    Public Sub CL7()
    End Sub
#End Region

#Region "Comment"
    Public Sub CL295()
    End Sub
#End Region

    Public Sub CL613()
    End Sub

    Public Sub CL122()
    End Sub

    Public Sub CL672()
    End Sub

    ''' <summary>
    ''' CL226 and CL227 may rewrite 673 and 411; a direct change to either runs nothing.
    ''' </summary>
    Public Sub CL673()
    End Sub

    Public Sub CL411()
    End Sub

    Public Sub CL433()
    End Sub

    Public Sub CL443()
    End Sub

    Public Sub CL172()
    End Sub

    Public Sub CL176()
    End Sub

    Public Sub CL177()
    End Sub

    Public Sub CL236()
    End Sub

    Public Sub CL233()
    End Sub

    Public Sub CL229()
    End Sub

#Region "Set NC  Compensation 2"
    Public Sub CL780()
        ' Makes the same compensation call as CL245 and nothing else.
        Milling.NCCompensation(Me, eToolStyle.Tool1_498)
    End Sub
#End Region

    Public Sub CL234()
    End Sub

    Public Sub CL225()
    End Sub

    Public Sub CL235()
    End Sub

    Public Sub CL246()
    End Sub

    Public Sub CL241()
    End Sub

    Public Sub CL247()
    End Sub

    Public Sub CL248()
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
