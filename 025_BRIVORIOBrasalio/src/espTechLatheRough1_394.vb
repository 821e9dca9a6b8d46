Imports BRIVORIO.Brasalio.Lathe

''' <summary>
''' Rough turning with grooving-style tool defaults. It keeps each speed pair and feed pair in
''' step, and shows or hides fields by stock type, depth variation and lead options. Rough
''' fields are RPM 194, CSS 418, feed per minute 191 and feed per revolution 416. Finish fields
''' are RPM 540, CSS 541, per minute 538 and per revolution 539.
''' </summary>
Public Class espTechLatheRough1_394
    Inherits BaseTech

    ''' <summary>
    ''' Skipped until DoDefaults has run on this operation. After that, every speed or feed
    ''' update ends with the rough and finish null checks.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        'Do not run this code unless the tech has already had DoDeault() ran on it.

        If IsBeforeDoDefault Then
            Exit Sub
        End If

        IsNullAllLathe(Me)
        IsNullAllLatheFinish(Me)

    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Order matters. CL2931 sets stock-type visibility before CL261 runs it again with field
    ''' 261 in play. The edge-break and positive-value checks run last, on the final default
    ''' values.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        UnLockAll(Me)
        Lathe.SetHeads(Me, 797)
        Lathe.SetSpindles(Me, 793)
        TurningToolDoDefaults(eToolStyle.Grooving, Me)
        CL2502()
        CL1763()
        CL410()
        CL1762()
        CL1784()
        CL1781()
        CL694()
        CL693()
        CL2931()
        CL235()
        CL228()
        CL783()
        CL245()
        CL270()
        CL239()
        CL261()

        CL3454()
        CL3455()
        CL3456()
        CL3457()

        ' Runs the rough and finish null checks directly. The IsBeforeDoDefault guard still
        ' applies.
        DoAfterSetSpeedFeeds()


    End Sub

    ''' <summary>
    ''' RPM (194) changed, so CSS is derived from it. CL416 then recomputes the per-minute feed
    ''' from the unchanged per-revolution feed. Per-minute feed is per-revolution feed times
    ''' RPM, for example 0.2 per rev at 1000 RPM gives 200 per minute.
    ''' </summary>
    Public Sub CL194()
        '8 <=> Feed Per Minute
        SetValue(418, LatheSpeed_CSSfromRPM(Me))          'Set CSS to value of RPM
        CL416()
    End Sub

    ''' <summary>
    ''' CSS (418) changed, so RPM is derived from it. The per-minute feed is then refreshed for
    ''' the new RPM.
    ''' </summary>
    Public Sub CL418()
        '38 <=> LS to Rough
        SetValue(194, LatheSpeed_RPMfromCSS(Me))          'Set RPM value to value of CSS
        CL416()
    End Sub


    ''' <summary>
    ''' Per-minute feed (191) changed, so the per-revolution feed (416) is derived from it.
    ''' Speeds are left untouched.
    ''' </summary>
    Public Sub CL191()
        '10 <=> Feed Per Revolution
        SetValue(416, LatheFeed_PRfromPM(Me))
        IsNullAllLathe(Me)
    End Sub

    ''' <summary>
    ''' Runs when the per-revolution feed (416) changes, and from CL194 and CL418 after a speed
    ''' change. It derives the per-minute feed (191).
    ''' </summary>
    Public Sub CL416()
        '36 <=> LS to Finish
        SetValue(191, LatheFeed_PMfromPR(Me))
        IsNullAllLathe(Me)
    End Sub

    ''' <summary>
    ''' Recomputes rough and finish RPM from CSS, and per-minute feeds from per-revolution
    ''' feeds. Each RPM is set before its feed, matching the order in CL194 and CL418.
    ''' </summary>
    Public Sub CL103()
        '13 <=> Cut Only Ramp Geometery

        SetValue(194, LatheSpeed_RPMfromCSS(Me))          'Set RPM value to value of CSS
        SetValue(191, LatheFeed_PMfromPR(Me))

        SetValue(540, FinishLatheSpeed_RPMfromCSS(Me))
        SetValue(538, FinishLatheFeed_PMfromPR(Me))

    End Sub

    Public Sub CL196()
        '24 <=> Transition From Lathe To Cutter Comp
    End Sub

    Public Sub CL193()
        '15 <=> OD Inside Tool Orientation
    End Sub

    Public Sub CL198()
        '28 <=> No Engagement Limit
    End Sub

    Public Sub CL197()
        '26 <=> Length Offsets
    End Sub

    Public Sub CL118()
        '4. <=> Depth of Roughing Cut
    End Sub

    Public Sub CL1762()
        '5 <=> Use Feeds & Speeds from Technology Database
        UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
        '2 <=> Use Thrust Load Monitoring
        'Safe Start
    End Sub


    ''' <summary>
    ''' Finish RPM (540) changed, so finish CSS (541) is derived from it. CL539 then refreshes
    ''' the finish per-minute feed.
    ''' </summary>
    Public Sub CL540()
        '48 <=> Finish Cut Part Lead Out Type
        SetValue(541, FinishLatheSpeed_CSSfromRPM(Me))
        CL539()
        IsNullAllLatheFinish(Me)
    End Sub

    ''' <summary>
    ''' Finish CSS (541) changed, so finish RPM is derived from it. The finish per-minute feed
    ''' is then refreshed.
    ''' </summary>
    Public Sub CL541()
        '46 <=> Finish Cut Part Lead In Type
        SetValue(540, FinishLatheSpeed_RPMfromCSS(Me))
        CL539()
        IsNullAllLatheFinish(Me)
    End Sub

    ''' <summary>
    ''' Finish per-minute feed (538) changed, so the finish per-revolution feed (539) is derived
    ''' from it.
    ''' </summary>
    Public Sub CL538()
        '42. <=> Finish Feed Per Revolution
        SetValue(539, FinishLatheFeed_PRfromPM(Me))
        IsNullAllLatheFinish(Me)
    End Sub

    ''' <summary>
    ''' Finish per-revolution feed (539) changed, so the finish per-minute feed (538) is derived
    ''' from it. CL540 and CL541 also reach this after a speed change.
    ''' </summary>
    Public Sub CL539()
        '40. <=> Finish Feed Per Minute
        SetValue(538, FinishLatheFeed_PMfromPR(Me))
        IsNullAllLatheFinish(Me)
    End Sub

    Public Sub CL1763()
        'Finish Feeds and Speeds On
        FinishUseFeedSpeedKB(Me)

    End Sub

    ''' <summary>
    ''' A tool search change reapplies the grooving tool rules.
    ''' </summary>
    Public Sub CL498()
        '56. - Tool Search
        TurningToolOnChange(eToolStyle.Grooving, Me)
    End Sub

    Public Sub CL2502()
        '105 - Tool Tip Angle - Other
        HideShowToolOrientationAngle(eToolStyle.Grooving, Me)
    End Sub

    Public Sub CL2503()
        '122 - Tool Lock Checkbox

    End Sub

    ''' <summary>
    ''' The empty handlers from here on hold a place for fields that have no rules in this
    ''' operation.
    ''' </summary>
    Public Sub CL7()

    End Sub

    ''' <summary>
    ''' Field 2932 is hidden for values 1 and 2 and shown for 3. Any other value leaves it as it
    ''' is.
    ''' </summary>
    Public Sub CL1422()
        Select Case CInt(GetValue(1422))
            Case 1, 2
                SetHiddenStatus(2932, True)
            Case 3
                SetHiddenStatus(2932, False)
        End Select
    End Sub

    Public Sub CL613()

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

    Public Sub CL397()
        '180 <=> Ramping Method

    End Sub

    Public Sub CL122()
        '11 <=> Retract Beyond Rough
    End Sub
    Public Sub CL410()

        RoughLeadOut(Me)

    End Sub
    Public Sub CL407()

    End Sub

    Public Sub CL1784()
        'Finish Lead Out
        FinishLeadOut(Me)
    End Sub

    Public Sub CL1781()
        'Finish Lead In
        FinishLeadIn(Me)
    End Sub


    Public Sub CL421()
    End Sub

    Public Sub CL422()
    End Sub

    Public Sub CL430()
    End Sub


    Public Sub CL694()
        ExitMode(Me)
    End Sub


    Public Sub CL693()
        EntryMode(Me)
    End Sub

    Public Sub CL172()

    End Sub

    Public Sub CL434()

    End Sub

    Public Sub CL2906()


    End Sub

    Public Sub CL2910()


    End Sub

    Public Sub CL2908()


    End Sub

    Public Sub CL2904()


    End Sub

    Public Sub CL2905()


    End Sub

    Public Sub CL2909()


    End Sub

    Public Sub CL2907()


    End Sub

    Public Sub CL2903()


    End Sub

    Public Sub CL2911()


    End Sub

    Public Sub CL180()
        '180 - Ramping Method


    End Sub

    Public Sub CL2902()


    End Sub

    Public Sub CL2901()


    End Sub

    Public Sub CL2917()


    End Sub

    Public Sub CL2915()


    End Sub

    Public Sub CL2925()


    End Sub

    Public Sub CL2923()


    End Sub

    Public Sub CL2913()


    End Sub

    Public Sub CL2912()


    End Sub

    Public Sub CL2918()


    End Sub

    Public Sub CL2916()


    End Sub

    Public Sub CL2926()


    End Sub

    Public Sub CL2924()


    End Sub

    Public Sub CL2914()


    End Sub

    Public Sub CL736()
        '11. <=> Transition from Cutter Comp to Position
    End Sub

    Public Sub CL2927()


    End Sub

    Public Sub CL2921()


    End Sub

    Public Sub CL2922()


    End Sub

    Public Sub CL2919()


    End Sub

    Public Sub CL2920()


    End Sub

    Public Sub CL2929()


    End Sub

    Public Sub CL2932()


    End Sub

    Public Sub CL217()

    End Sub

    Public Sub CL216()


    End Sub

    Public Sub CL2928()


    End Sub

    Public Sub CL2930()


    End Sub

    ''' <summary>
    ''' Stock types are refreshed before field 2931 is read. Each value shows at most one of
    ''' 2901, 434, 2902, or the pair 504/503. Value 4 hides all of them, and unlisted values
    ''' change nothing.
    ''' </summary>
    Public Sub CL2931()

        RefreshStockTypes(Me)

        Select Case CInt(GetValue(2931))
            Case 1
                ' When field 261 is 3, field 2901 takes the place of 434. CL261 calls this
                ' method, so the swap follows changes to 261.
                If CInt(GetValue(261)) = 3 Then
                    SetHiddenStatus(2901, False)
                    SetHiddenStatus(434, True)
                Else
                    SetHiddenStatus(2901, True)
                    SetHiddenStatus(434, False)
                End If
                SetHiddenStatus(504, True)
                SetHiddenStatus(503, True)
                SetHiddenStatus(2902, True)


            Case 3
                SetHiddenStatus(2901, True)
                SetHiddenStatus(434, True)
                SetHiddenStatus(504, True)
                SetHiddenStatus(503, True)
                SetHiddenStatus(2902, False)

            Case 2
                SetHiddenStatus(2901, True)
                SetHiddenStatus(434, True)
                SetHiddenStatus(504, False)
                SetHiddenStatus(503, False)
                SetHiddenStatus(2902, True)
            Case 4
                SetHiddenStatus(2901, True)
                SetHiddenStatus(434, True)
                SetHiddenStatus(504, True)
                SetHiddenStatus(503, True)
                SetHiddenStatus(2902, True)
        End Select

    End Sub

    Public Sub CL236()

    End Sub

    ''' <summary>
    ''' Ramping fields 397 and 180 are shown only while field 235 is true.
    ''' </summary>
    Public Sub CL235()
        '7 <=> Form Lead Out
        SetHiddenStatus(397, Not CBool(GetValue(235))) 'Ramping Method
        SetHiddenStatus(180, Not CBool(GetValue(235))) 'Ramping Method
    End Sub

    Public Sub CL239()
        ' The Finish tab status follows field 239, passed inverted.
        SetTabStatus(Not CBool(GetValue(239)), "Finish")
    End Sub

    Public Sub CL228()
        '22 <=> Form Lead In
        RoughLeadIn(Me)
    End Sub

    ''' <summary>
    ''' Field 430 is visible only for engage values 2 and 3.
    ''' </summary>
    Public Sub CL783()
        '48 <=> Engage Methodology
        Select Case CInt(GetValue(783))
            Case 2, 3
                SetHiddenStatus(430, False)   'Maximum Groove Plunge Distance

            Case Else
                SetHiddenStatus(430, True)   'Maximum Groove Plunge Distance

        End Select


    End Sub

    Public Sub CL504()


    End Sub

    Public Sub CL503()

    End Sub

    Public Sub CL527()
        '18. - Use Programmed Orientation
    End Sub

    ''' <summary>
    ''' Field 122 is visible only while field 245 is true.
    ''' </summary>
    Public Sub CL245()
        SetHiddenStatus(122, Not CBool(GetValue(245)))   'Retract Beyond Rough
    End Sub
    Public Sub CL797()
        'Head
    End Sub
    Public Sub CL792()
        'Turret
    End Sub
    Public Sub CL793()
        'Spindle
    End Sub
    Public Sub CL267()
        '43 <=> Pocket Depth Multiple of DOC for Arc Height
        '180 <=> Ramping Method
    End Sub
    Public Sub CL269()
        '14 <=> Maximum Plunge with Offset Angle
    End Sub
    Public Sub CL268()
        '49 <=> Use Ramping
        '180 <=> Ramping Method
    End Sub
    ''' <summary>
    ''' Values 3 and 1 differ only in whether 216 is shown. Both unlock 1422 and reapply CL1422
    ''' for 2932. Other values change nothing.
    ''' </summary>
    Public Sub CL270()
        '50. - Depth Variation
        Select Case CInt(GetValue(270))
            Case 3
                'Out to In - normal
                SetHiddenStatus(216, False)   '447. <=> Cutting Depth of Cut
                SetCaption(217, My.Resources.IDS_MaximumDepthOfCut)
                SetCaption(2932, My.Resources.IDS_MinimumDepthOfCut)
                SetLockedStatus(1422, False)
                CL1422()
            Case 2
                'Constant Z Depth

                SetHiddenStatus(216, True)   '447. <=> Cutting Depth of Cut
                SetCaption(217, My.Resources.IDS_XDepthOfCut)
                SetCaption(2932, My.Resources.IDS_ZDepthOfCut)
                ' Constant Z depth locks depth variation at 1.
                SetLockedStatus(1422, True)
                SetValue(1422, CType(1, EspritConstants.espDepthVariation))
                ' Must stay after the SetValue. CL1422 hides 2932 for value 1, but this mode
                ' shows 2932 as the Z depth of cut.
                SetHiddenStatus(2932, False)
            Case 1
                'In to Out - reversed
                SetHiddenStatus(216, True)   '447. <=> Cutting Depth of Cut
                SetCaption(217, My.Resources.IDS_MaximumDepthOfCut)
                SetCaption(2932, My.Resources.IDS_MinimumDepthOfCut)
                SetLockedStatus(1422, False)
                CL1422()



        End Select

    End Sub



    ''' <summary>
    ''' Stock-type visibility is set first, then short segments are filtered. The finish
    ''' lead-out rules run after the filtering.
    ''' </summary>
    Public Sub CL261()
        '12. <=> Minimize Cut Part Lead Out Surface Roughness
        CL2931()                'Stock Type
        FilterFinishLeadOut(Me)   'Remove short segments
        CL1784()                'Finish Lead Out Type and length limit
    End Sub


    ''' <summary>
    ''' Fields 3454 and 3455 run the same lead-out angle check, so an edit to either one is
    ''' checked the same way.
    ''' </summary>
    Public Sub CL3454()
        LatheErrorChecking.CheckEdgeBreakLeadOutAngles(Me)
    End Sub

    Public Sub CL3455()
        LatheErrorChecking.CheckEdgeBreakLeadOutAngles(Me)
    End Sub

    ''' <summary>
    ''' Fields 3456 and 3457 are each checked for a positive value on their own.
    ''' </summary>
    Public Sub CL3456()
        LatheErrorChecking.CheckForPositiveValue(Me, 3456)
    End Sub

    Public Sub CL3457()
        LatheErrorChecking.CheckForPositiveValue(Me, 3457)
    End Sub


End Class
