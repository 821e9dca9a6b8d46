' Keeps the dependent values of a lathe threading operation consistent: each CLnnn handler
' recomputes, locks, hides or relabels the values tied to value nnn when that value changes.
' DoDefaults sets up heads, spindles and tool defaults. For a new operation it seeds one
' rough-height diameter from the feature start diameter. It then runs the handlers in a fixed
' order so each value exists before a later handler reads it. Speed and feed pairs are derived
' from each other through SpeedsFeeds and checked with IsNullAllLathe. The diameter, depth and
' pitch handlers call one another, and several end with Lathe.SetThreadNumberOfRoughPasses so the
' rough-pass count follows the latest geometry.
Option Strict Off
Option Explicit On

Public Class espTechLatheThread1_180
    Inherits BRIVORIO.Brasalio.BaseTech
    Private Calculate As Boolean = False

    ''' <summary>
    ''' Does nothing while IsBeforeDoDefault is set; otherwise runs the SpeedsFeeds null check over
    ''' the lathe speed and feed values.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If (IsBeforeDoDefault) Then Exit Sub
        SpeedsFeeds.IsNullAllLathe(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Unlocks every value first, so the lock and value calls that follow start from a known state.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        UnLockAll(Me)

        SetHeads(Me, 797)

        '743, 498, 499 '(Active Spindle, Turning Tool Start-up Style, Drilling Tool Start-up Style)
        SetSpindles(Me, 793)

        TurningToolDoDefaults(BaseTech.eToolStyle.TILT_TOOL_STYLE, Me)


        '1762 '(Feed Reference)
        CL1762()

        '2502 '(Tool Orientation Angle)
        CL2502()

        ' Runs only for a new operation, so an edited one keeps its stored diameters. Value 261 =
        ' 1 seeds 894 and 261 = 2 seeds 893; any other 261 seeds nothing.
        If (IsEdit = False) Then
            Select Case CInt(GetValue(261))
                Case 1
                    SetValue(894, GetFeatureStartDiameter(Me))
                Case 2
                    SetValue(893, GetFeatureStartDiameter(Me))
            End Select
            CL891() '(Rough Heights)
        End If

        ' CL261 runs CL891 again for any 261 other than 3, which rederives the rough heights after
        ' the seed above; it must come after 261 and 892 hold their values, because CL891 reads
        ' both.
        CL261()               '(Post-Cutting Style)
        CL888()               '(Start Clearance Direction)
        CL887()               '(End Clearance Direction)

        ' CL355 is skipped when no Document is attached.
        If Document IsNot Nothing Then
            CL355()               '(Cut Style)
        End If
        CL694()               '(Exit Style)
        CL693()               '(Entry Style)
        CL735()               '(Number of Finishing Passes)
        CL264()               '(Thread Pitch Units)

        ' Runs last so the null check sees speeds and feeds after every handler above has set
        ' them.
        DoAfterSetSpeedFeeds()

    End Sub

    ''' <summary>
    ''' Derives 418 from 194, then lets CL416 derive 191 from 416 and run the null check; CL418 is
    ''' the mirror and derives 194 from 418.
    ''' </summary>
    Public Sub CL194()

        '194 '(RPM)
        SetValue(418, SpeedsFeeds.LatheSpeed_CSSfromRPM(Me))

        '418 '(CSS)
        CL416()

    End Sub

    Public Sub CL418()

        '418 '(CSS)
        SetValue(194, SpeedsFeeds.LatheSpeed_RPMfromCSS(Me))

        '194 '(RPM)
        CL416()

    End Sub


    ''' <summary>
    ''' Inverse of CL416: derives 416 from 191 rather than 191 from 416, so neither handler calls
    ''' back into the other.
    ''' </summary>
    Public Sub CL191()
        SetValue(416, SpeedsFeeds.LatheFeed_PRfromPM(Me))
        SpeedsFeeds.IsNullAllLathe(Me)
    End Sub

    Public Sub CL416()

        '416 '(Feed Per Tooth)
        SetValue(191, SpeedsFeeds.LatheFeed_PMfromPR(Me))

        '191 '(Feed)
        SpeedsFeeds.IsNullAllLathe(Me)
    End Sub


    ''' <summary>
    ''' Recomputes both 194 and 191 from their counterparts, without the null check that CL191 and
    ''' CL416 run.
    ''' </summary>
    Public Sub CL103()

        '194 '(RPM)
        SetValue(194, SpeedsFeeds.LatheSpeed_RPMfromCSS(Me))

        '191 '(Feed)
        SetValue(191, SpeedsFeeds.LatheFeed_PMfromPR(Me))

    End Sub


    ''' <summary>
    ''' Handlers with empty bodies, here and below, make no dependent changes when their value
    ''' changes.
    ''' </summary>
    Public Sub CL196()

    End Sub


    Public Sub CL193()

    End Sub


    Public Sub CL198()

    End Sub


    Public Sub CL197()

    End Sub


    Public Sub CL118()

    End Sub

    ''' <summary>
    ''' Hands the operation to SpeedsFeeds.UseFeedSpeedKB; DoDefaults runs this before the geometry
    ''' handlers.
    ''' </summary>
    Public Sub CL1762()

        SpeedsFeeds.UseFeedSpeedKB(Me)

    End Sub

    Public Sub CL432()

    End Sub

    ''' <summary>
    ''' Reapplies the tilt-style turning-tool rules when 498 changes, using the same style that
    ''' DoDefaults passes to TurningToolDoDefaults.
    ''' </summary>
    Public Sub CL498()

        Lathe.TurningToolOnChange(BaseTech.eToolStyle.TILT_TOOL_STYLE, Me)

    End Sub

    Public Sub CL2502()

        Lathe.HideShowToolOrientationAngle(BaseTech.eToolStyle.TILT_TOOL_STYLE, Me)

    End Sub

    Public Sub CL2503()

    End Sub

    Public Sub CL277()

    End Sub


    Public Sub CL7()

    End Sub

    ''' <summary>
    ''' Changing 351, 898 or 899 only refreshes the rough-pass count.
    ''' </summary>
    Public Sub CL351()

        Lathe.SetThreadNumberOfRoughPasses(Me)

    End Sub

    Public Sub CL890()

        '890 '(Start Clearance)

    End Sub

    Public Sub CL889()

        '889 '(End Clearance)

    End Sub

    ''' <summary>
    ''' With 891 = 1, one diameter is pinned to the feature start diameter and locked, and the other
    ''' is derived so that the two differ by twice 892. For example, a start diameter of 20 and 892
    ''' = 1.5 give 893 = 23 when 261 = 1, or 894 = 17 when 261 = 2. With 891 = 2, both diameters
    ''' stay editable and digitizing is off. Any other 891 value changes nothing.
    ''' </summary>
    Public Sub CL891()

        '891 '(Rough Heights)
        Select Case CInt(GetValue(891))
            Case 1
                SetDigitizeButtonStatus(True, 891)

                Select Case CInt(GetValue(261))
                    Case 1
                        '261 '(Post-Cutting Style)
                        SetValue(894, GetFeatureStartDiameter(Me))
                        SetLockedStatus(894, True)
                        SetLockedStatus(893, False)
                        SetValue(893, CDbl(GetValue(894)) + (2 * CDbl(GetValue(892))))
                    Case 2
                        SetValue(893, GetFeatureStartDiameter(Me))
                        SetLockedStatus(893, True)
                        SetLockedStatus(894, False)
                        SetValue(894, CDbl(GetValue(893)) - (2 * CDbl(GetValue(892))))
                End Select

            Case 2
                SetDigitizeButtonStatus(False, 891)
                Select Case CInt(GetValue(261))
                    Case 1 '(Post-Cutting Style)
                        SetLockedStatus(894, False)
                        SetLockedStatus(893, False)
                        SetValue(893, CDbl(GetValue(894)) + (2 * CDbl(GetValue(892))))
                    Case 2 '(Post-Cutting Style)
                        SetLockedStatus(894, False)
                        SetLockedStatus(893, False)
                        SetValue(894, CDbl(GetValue(893)) - (2 * CDbl(GetValue(892))))
                End Select
                ' Repeats the same derivation and also refreshes the rough-pass count, which the
                ' 891 = 1 branch does not do here.
                CL892()

        End Select

    End Sub

    Public Sub CL895()

    End Sub

    Public Sub CL613()

        '613 '(Feature POV)

    End Sub

    ''' <summary>
    ''' In mode 891 = 1, 892 stays fixed and 893 follows 894. In mode 2 the typed diameter is kept
    ''' and 892 becomes half the gap: 893 = 23 and 894 = 20 give 892 = 1.5, after which the
    ''' rough-pass count is refreshed.
    ''' </summary>
    Public Sub CL894()

        Select Case CInt(GetValue(891))
            Case 1
                SetValue(893, CDbl(GetValue(894)) + (2 * CDbl(GetValue(892))))
            Case 2
                SetValue(892, (CDbl(GetValue(893)) - CDbl(GetValue(894))) / 2)
                Lathe.SetThreadNumberOfRoughPasses(Me)
        End Select

    End Sub

    ''' <summary>
    ''' Mirror of CL894: mode 1 moves 894 so that 892 is kept, and mode 2 recomputes 892 from the
    ''' two diameters.
    ''' </summary>
    Public Sub CL893()

        Select Case CInt(GetValue(891))
            Case 1
                SetValue(894, CDbl(GetValue(893)) - (2 * CDbl(GetValue(892))))
            Case 2
                SetValue(892, (CDbl(GetValue(893)) - CDbl(GetValue(894))) / 2)
                Lathe.SetThreadNumberOfRoughPasses(Me)
        End Select

    End Sub
    ''' <summary>
    ''' Keeps 892 and moves whichever diameter 261 does not pin; when 261 is neither 1 nor 2, only
    ''' the rough-pass count is refreshed.
    ''' </summary>
    Public Sub CL892()
        Select Case CInt(GetValue(261))
            Case 1
                SetValue(893, CDbl(GetValue(894)) + (2 * CDbl(GetValue(892))))
            Case 2
                SetValue(894, CDbl(GetValue(893)) - (2 * CDbl(GetValue(892))))
        End Select
        Lathe.SetThreadNumberOfRoughPasses(Me)
    End Sub

    ''' <summary>
    ''' Value 3 hides both diameters and skips the rough-height logic; any other value shows them
    ''' and rederives them through CL891.
    ''' </summary>
    Public Sub CL261()

        '261 '(Post-Cutting Style)
        Select Case CInt(GetValue(261))
            Case 3
                SetHiddenStatus(894, True)
                SetHiddenStatus(893, True)
            Case Else
                SetHiddenStatus(894, False)
                SetHiddenStatus(893, False)
                CL891()
        End Select

    End Sub

    Public Sub CL886()
        '886  (Constant Engagement Angle)

    End Sub

    Public Sub CL354()

    End Sub

    ''' <summary>
    ''' 890 is visible only when 888 is 3; CL887 applies the same rule to 889 and 887.
    ''' </summary>
    Public Sub CL888()
        If (CInt(GetValue(888)) = 3) Then
            SetHiddenStatus(890, False)
        Else
            SetHiddenStatus(890, True)
        End If
    End Sub

    Public Sub CL887()
        If (CInt(GetValue(887)) = 3) Then
            SetHiddenStatus(889, False)
        Else
            SetHiddenStatus(889, True)
        End If
    End Sub

    Public Sub CL899()

        Lathe.SetThreadNumberOfRoughPasses(Me)
    End Sub

    Public Sub CL898()

        Lathe.SetThreadNumberOfRoughPasses(Me)
    End Sub

    ''' <summary>
    ''' Values 2 and 3 give 898 the single-depth caption and hide 899, while 1 and 4 use the
    ''' first-depth caption and show 899. Value 4 also turns digitizing off and, unlike the others,
    ''' does not recompute rough passes. Any other value changes nothing.
    ''' </summary>
    Public Sub CL355()

        Select Case CInt(GetValue(355))
            Case 2
                SetDigitizeButtonStatus(True, 355)
                SetCaption(898, My.Resources.IDS_DepthOfCut)
                SetHiddenStatus(899, True)
                Lathe.SetThreadNumberOfRoughPasses(Me)
            Case 3
                SetDigitizeButtonStatus(True, 355)
                SetCaption(898, My.Resources.IDS_DepthOfCut)
                SetHiddenStatus(899, True)
                Lathe.SetThreadNumberOfRoughPasses(Me)
            Case 1
                SetDigitizeButtonStatus(True, 355)
                SetCaption(898, My.Resources.IDS_FirstDepthOfCut)
                SetHiddenStatus(899, False)
                Lathe.SetThreadNumberOfRoughPasses(Me)
            Case 4
                SetDigitizeButtonStatus(False, 355)
                SetCaption(898, My.Resources.IDS_FirstDepthOfCut)
                SetHiddenStatus(899, False)
        End Select
    End Sub

    Public Sub CL941()
    End Sub
    Public Sub CL943()
    End Sub
    Public Sub CL942()

    End Sub

    Public Sub CL694()

        Lathe.ExitMode(Me)

    End Sub

    Public Sub CL693()

        Lathe.EntryMode(Me)

    End Sub

    ''' <summary>
    ''' 942 is shown only when more than one finishing pass is set; a value of 0 or 1 hides it.
    ''' </summary>
    Public Sub CL735()

        '735 '(Number of Finishing Passes)
        If (CDbl(GetValue(735)) > 1) Then
            SetHiddenStatus(942, False)
        Else
            SetHiddenStatus(942, True)
        End If

    End Sub

    ''' <summary>
    ''' When 264 changes, 896 and 897 keep their values and 2927 and 2928 are rescaled from them, so
    ''' no division happens on this path.
    ''' </summary>
    Public Sub CL264()


        CL896()
        CL897()

    End Sub


    Public Sub CL271()

    End Sub


    ''' <summary>
    ''' Inverse of CL896: 896 = 2927 / 264, so 2927 = 2 and 264 = 4 give 0.5. A zero 264 writes 0
    ''' instead of dividing.
    ''' </summary>
    Public Sub CL2927()

        Dim dValue_264 As Double = CDbl(GetValue(264))

        'avoid divide by zero
        If dValue_264 = 0 Then
            SetValue(896, 0)
            Exit Sub
        End If
        '264 '(Thread Pitch Units)
        SetValue(896, (CDbl(GetValue(2927)) / dValue_264))

        '896 '(TPI)

    End Sub

    ''' <summary>
    ''' Sets 2927 = 896 × 264; no zero guard is needed, since a zero 264 just makes 2927 zero.
    ''' </summary>
    Public Sub CL896()
        Dim dValue_264 As Double = CDbl(GetValue(264))

        SetValue(2927, CDbl(GetValue(896)) * dValue_264)

        '2927 '(Thread Pitch)

    End Sub


    ''' <summary>
    ''' Same pattern as CL2927, applied to the 2928 and 897 pair, with the same zero guard.
    ''' </summary>
    Public Sub CL2928()

        Dim dValue_264 As Double = CDbl(GetValue(264))

        'avoid divide by zero
        If dValue_264 = 0 Then
            SetValue(897, 0)
            Exit Sub
        End If

        '264 '(Thread Pitch Units)
        SetValue(897, (CDbl(GetValue(2928)) / dValue_264))

        '897 '(TPM)

    End Sub

    Public Sub CL897()
        Dim dValue_264 As Double = CDbl(GetValue(264))

        SetValue(2928, CDbl(GetValue(897)) * dValue_264)

        '2928 '(Thread Feed)

    End Sub


    Public Sub CL2921()

    End Sub


    Public Sub CL2922()

    End Sub


    Public Sub CL2919()


    End Sub


    Public Sub CL2920()

    End Sub

    Public Sub CL216()

    End Sub

    ''' <summary>
    ''' Hands the first-depth rule to Lathe.SetThreadFirstDepth.
    ''' </summary>
    Public Sub CL218()


        Lathe.SetThreadFirstDepth(Me)


    End Sub

    Public Sub CL2975()
    End Sub

    Public Sub CL527()

    End Sub

    Public Sub CL797()
    End Sub

    Public Sub CL792()
    End Sub


    Public Sub CL793()

    End Sub

    Public Sub CL2993()
    End Sub

    Public Sub CL2992()
    End Sub

    Public Sub CL2991()
    End Sub

    Public Sub CL2990()
    End Sub

    Public Sub CL2989()
    End Sub

    Public Sub CL2988()
    End Sub

    Public Sub CL2987()
    End Sub

    Public Sub CL2986()
    End Sub

    Public Sub CL2985()
    End Sub

    Public Sub CL2984()
    End Sub

    Public Sub CL2983()
    End Sub

    Public Sub CL2982()
    End Sub

    Public Sub CL2981()
    End Sub

    Public Sub CL2980()
    End Sub

    Public Sub CL2979()
    End Sub

    Public Sub CL2978()
    End Sub

    Public Sub CL2977()
    End Sub

    Public Sub CL2976()
    End Sub

    Public Sub CL640()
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


End Class
