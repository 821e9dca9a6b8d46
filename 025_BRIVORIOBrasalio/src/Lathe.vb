' Shared helpers that keep a lathe operation's technology fields in step with its tool, the
' machine setup and the current parameter values. The tool-event handlers run only when
' TechEditType is 0, and they call the orientation steps in a fixed order. First
' RefreshToolOrientations sets visibility. Then the tool's orientation is copied over. Last,
' SetLockStatusToolOrientation applies the lock, which depends on IsBaxis scanning the turret and
' spindle axis definitions. The remaining routines toggle hidden and locked flags from a selector
' value, build dynamic lists from the machine setup, or convert stepover and thread values through
' the same BaseTech getters and setters.
Imports ValvaFen
Imports EspritConstants
Imports BRIVORIO.Brasalio.BaseTech


''' <summary>
''' Only Shared members, so there is no state between calls. Every routine reads and writes
''' parameters by numeric code on the BaseTech it is given, and no routine reassigns that reference.
''' </summary>
Public Class Lathe

    ''' <summary>
    ''' Runs only when the document's MachiningMode is 1, and does nothing when there is no
    ''' document. It fills code 797 with heads and code 793 with spindles, both as 1-based index
    ''' strings. IsBaxis later reads 793 back as an index into Spindles.
    ''' </summary>
    Public Shared Sub SetLatheHeadsSpindles(ByRef BaseTech As BaseTech)

        If BaseTech.Document Is Nothing Then Exit Sub
        If BaseTech.Document.MachiningMode = 1 Then
            SetHeads(BaseTech, 797)
            SetSpindles(BaseTech, 793)
        End If

    End Sub

    ''' <summary>
    ''' TechEditType other than 0 makes this a no-op. Visibility is refreshed before the copy, and
    ''' the lock is applied after it. Unlike TurningToolDoDefaults, the copy from the tool is not
    ''' gated by IsBaxis.
    ''' </summary>
    Public Shared Sub TurningToolOnChange(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech)

        If BaseTech.TechEditType = 0 Then
            RefreshToolOrientations(ToolStyle, BaseTech)
            ' On a tool change with an orientation that is not the default, the new orientation would otherwise be incorrect
            OperationOrientationIsToolOrientation(ToolStyle, BaseTech)
            SetLockStatusToolOrientation(ToolStyle, BaseTech)
        End If

    End Sub

    ''' <summary>
    ''' Same steps as TurningToolOnChange, but the lock is set before the copy, and the copy is
    ''' gated.
    ''' </summary>
    Public Shared Sub TurningToolDoDefaults(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech)

        If BaseTech.TechEditType = 0 Then
            RefreshToolOrientations(ToolStyle, BaseTech)
            SetLockStatusToolOrientation(ToolStyle, BaseTech)
            ' When IsBaxis is True, the previous line leaves the orientation fields unlocked, so
            ' their current values are kept instead of being overwritten from the tool.
            If Not IsBaxis(ToolStyle, BaseTech) Then OperationOrientationIsToolOrientation(ToolStyle, BaseTech)
        End If

    End Sub

    ''' <summary>
    ''' Gives the code of the orientation selector for a tool style. A style not listed, such as
    ''' Tool3_1707, falls out of the Select and returns 0, the Integer default.
    ''' </summary>
    Public Shared Function ToolOrientationCLCode(ByVal ToolStyle As eToolStyle) As Integer

        Select Case ToolStyle
            Case eToolStyle.Tool1_498
                Return 2502
            Case eToolStyle.Tool2_711
                Return 2514
        End Select
    End Function

    ''' <summary>
    ''' Gives the code of the orientation angle for a tool style, with the same fallback to 0 for
    ''' unlisted styles.
    ''' </summary>
    Public Shared Function ToolOrientationAngleCLCode(ByVal ToolStyle As eToolStyle) As Integer

        Select Case ToolStyle
            Case eToolStyle.Tool1_498
                Return 2503
            Case eToolStyle.Tool2_711
                Return 2515
        End Select
    End Function

    ''' <summary>
    ''' Gives the code under which each style's tool is stored.
    ''' OperationOrientationIsToolOrientation turns it into a string key for BaseTech.Technology.
    ''' </summary>
    Public Shared Function ToolCLCode(ByVal ToolStyle As eToolStyle) As Integer

        Select Case ToolStyle
            Case eToolStyle.Tool1_498
                Return 498
            Case eToolStyle.Tool2_711
                Return 711
            Case eToolStyle.Tool3_1707
                Return 1707
        End Select
    End Function

    ''' <summary>
    ''' Limits the selector to a fixed list of ten values, then sets visibility. Both fields hide
    ''' when there is no tool or the tool lacks code 402. Otherwise only the selector shows, and the
    ''' angle waits for HideShowToolOrientationAngle.
    ''' </summary>
    Public Shared Sub RefreshToolOrientations(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech)

        Dim EnumValues() As Integer = {11, 12, 13, 14, 15, 16, 17, 18, 23, 24}
        Dim ClCodeToolOrientation As Integer = ToolOrientationCLCode(ToolStyle)
        Dim ClCodeToolOrientationAngle As Integer = ToolOrientationAngleCLCode(ToolStyle)

        BaseTech.SetEnumeration(ClCodeToolOrientation, EnumValues)

        If BaseTech(ToolStyle) Is Nothing Then
            BaseTech.SetHiddenStatus(ClCodeToolOrientation, True)
            BaseTech.SetHiddenStatus(ClCodeToolOrientationAngle, True)
        Else
            ' Code 402 is the tool value that OperationOrientationIsToolOrientation copies into
            ' the selector, so without it the selector has nothing to reflect.
            If BaseTech(ToolStyle).HasClCode(402) = False Then
                BaseTech.SetHiddenStatus(ClCodeToolOrientation, True)
                BaseTech.SetHiddenStatus(ClCodeToolOrientationAngle, True)
            Else
                BaseTech.SetHiddenStatus(ClCodeToolOrientation, False)
                ' The angle stays hidden even with a visible selector. Only selector values 23 or
                ' 24 reveal it, through HideShowToolOrientationAngle.
                BaseTech.SetHiddenStatus(ClCodeToolOrientationAngle, True)
            End If
        End If

    End Sub

    Public Shared Sub SetLockStatusToolOrientation(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech)

        ' With no document IsBaxis returns True, so the fields end up unlocked in that case.
        Dim B861MoreThan0 As Boolean = IsBaxis(ToolStyle, BaseTech)

        ' The lock is the inverse of the B-axis result: orientation is editable only when IsBaxis
        ' is True. Example: IsBaxis False locks both codes.
        BaseTech.SetLockedStatus(ToolOrientationCLCode(ToolStyle), Not B861MoreThan0)
        BaseTech.SetLockedStatus(ToolOrientationAngleCLCode(ToolStyle), Not B861MoreThan0)

    End Sub

    ''' <summary>
    ''' Returns True with no document. With a document it returns True only when option 32 or 61 is
    ''' licensed and a qualifying axis is found. A qualifying axis is either a turret axis of type 3
    ''' or 4, or a spindle axis of type 1, with a nonzero Ux or Uy. A missing tool, or a tool
    ''' without code 856, gives False.
    ''' </summary>
    Public Shared Function IsBaxis(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech) As Boolean

        If BaseTech.Document Is Nothing Then Return True

        Dim bIsBAxis As Boolean = False
        Dim TempTool As Technology
        Dim BMoreThan0 As Boolean
        Dim FreeAngleMoreThan0 As Boolean
        Dim BAxis As CustomMachineAxis
        Dim ToolFreeAngle As Integer
        Dim bTapping As Boolean
        Dim spnd As Spindle
        Dim tur As Turret
        Dim stn As Station
        Dim nStat As Integer

        FreeAngleMoreThan0 = False
        BMoreThan0 = False
        bTapping = False
        bIsBAxis = False


        ' The license check is computed up front and combined at the end, so no axis found below
        ' can make the result True without it.
        bTapping = BaseTech.Document.Application.OptionLicensed(32) Or BaseTech.Document.Application.OptionLicensed(61)
        ' Check the B-Axis.
        tur = Nothing
        stn = Nothing

        TempTool = BaseTech(ToolStyle)
        If TempTool IsNot Nothing Then

            If BaseTech(ToolStyle).HasClCode(856) = True Then
                ' The tool's 856 picks the turret and 857 the station within that turret, both
                ' used as 1-based indices.
                ToolFreeAngle = CInt(BaseTech(ToolStyle)("856").Value)
                nStat = CInt(BaseTech(ToolStyle)("857").Value)
                ' An 856 of 0 skips both scans, so both flags stay False and the result is False.
                If ToolFreeAngle <> 0 Then
                    tur = BaseTech.Document.LatheMachineSetup.Turrets(ToolFreeAngle)
                    ' The spindle comes from the operation's own 793 value, the list that
                    ' SetSpindles builds with 1-based indices.
                    spnd = BaseTech.Document.LatheMachineSetup.Spindles(CInt(BaseTech.GetValue(793)))
                    ' The station is left as Nothing when 857 is 0 or larger than the turret's
                    ' station count. The axis loop below then has no station axis to stop at and
                    ' scans every axis.
                    If nStat <> 0 And nStat <= tur.Stations.Count Then
                        stn = tur.Stations(nStat)
                    Else
                        stn = Nothing
                    End If

                    ' Determine whether the B-axis exists and is active (.. means that B-Axis doesn't need to be in an inactive section)
                    For IndexAxis As Integer = 1 To tur.CustomTurretDefinition.CustomMachineAxes.Count
                        ' Axes are scanned from index 1. The flag test runs before the station
                        ' comparison, so the station's own axis can still set BMoreThan0. Axes
                        ' after it are never examined.
                        BAxis = tur.CustomTurretDefinition.CustomMachineAxes(IndexAxis)
                        If BAxis IsNot Nothing Then
                            ' A purely Z-directed axis never qualifies. Example: Ux 0, Uy 1 and
                            ' Type 3 set the flag, while Ux 0, Uy 0 and Type 4 do not.
                            If (BAxis.Ux <> 0 Or BAxis.Uy <> 0) And (BAxis.Type = 3 Or BAxis.Type = 4) Then
                                ' The tool has to be attached to the correct ca
                                BMoreThan0 = True
                            End If
                            If stn IsNot Nothing Then
                                If stn.Axis IsNot Nothing Then
                                    If AreSameAxis(BAxis, stn.Axis) Then
                                        Exit For
                                    End If
                                End If
                            End If
                        End If
                    Next

                    ' Determine if Spindle rotary axis exists on tool holder
                    For IndexFreeAxis As Integer = 1 To spnd.CustomSpindleDefinition.CustomMachineAxes.Count
                        ' Unlike the turret scan, this loop has no early exit, so any Type 1
                        ' spindle axis with a nonzero Ux or Uy sets the flag.
                        BAxis = spnd.CustomSpindleDefinition.CustomMachineAxes(IndexFreeAxis)
                        If (BAxis.Ux <> 0 Or BAxis.Uy <> 0) And (BAxis.Type = 1) Then
                            ' The tool has to be attached to the correct ca
                            FreeAngleMoreThan0 = True
                        End If
                    Next

                End If
                ' Example: a Type 1 spindle axis with Uy 1 but neither option licensed gives
                ' False. The same axis with option 61 licensed gives True.
                bIsBAxis = bTapping And (FreeAngleMoreThan0 Or BMoreThan0)
            End If
        End If

        spnd = Nothing
        tur = Nothing
        stn = Nothing
        BAxis = Nothing
        Return bIsBAxis

    End Function

    ''' <summary>
    ''' Compares the axes property by property, by value rather than by reference. Returns True only
    ''' when all ten values match. Otherwise the If is skipped and the function returns the Boolean
    ''' default, False. And does not short-circuit, so every comparison is evaluated.
    ''' </summary>
    Public Shared Function AreSameAxis(ByVal Ax1 As CustomMachineAxis, ByVal Ax2 As CustomMachineAxis) As Boolean

        If Ax1.Label = Ax2.Label And _
           Ax1.LowerTravelLimit = Ax2.LowerTravelLimit And _
           Ax1.Type = Ax2.Type And _
           Ax1.UpperTravelLimit = Ax2.UpperTravelLimit And _
           Ax1.Ux = Ax2.Ux And _
           Ax1.Uy = Ax2.Uy And _
           Ax1.Uz = Ax2.Uz And _
           Ax1.X = Ax2.X And _
           Ax1.Y = Ax2.Y And _
           Ax1.Z = Ax2.Z Then
            Return True
        End If

    End Function

    ''' <summary>
    ''' Copies the tool's 402 into the orientation selector and its 2501 into the angle, then
    ''' refreshes the angle's visibility. Nothing happens when the tool technology's Source is 6.
    ''' </summary>
    Public Shared Sub OperationOrientationIsToolOrientation(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech)

        Dim ClCodeToolOrientation As Integer = ToolOrientationCLCode(ToolStyle)
        Dim ClCodeToolOrientationAngle As Integer = ToolOrientationAngleCLCode(ToolStyle)

        If BaseTech.Technology(CStr(ToolCLCode(ToolStyle))).Source <> 6 Then

            ' Any exception is swallowed, for example from a Nothing tool. If the first SetValue
            ' succeeds and a later step throws, only the selector keeps its new value and
            ' visibility is not refreshed.
            Try
                BaseTech.SetValue(ClCodeToolOrientation, BaseTech(ToolStyle)("402").Value)
                BaseTech.SetValue(ClCodeToolOrientationAngle, BaseTech(ToolStyle)("2501").Value)
                HideShowToolOrientationAngle(ToolStyle, BaseTech)
            Catch ex As Exception
            End Try

        End If

    End Sub

    Public Shared Sub HideShowToolOrientationAngle(ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech)

        Dim ClCodeToolOrientation As Integer = ToolOrientationCLCode(ToolStyle)
        Dim ClCodeToolOrientationAngle As Integer = ToolOrientationAngleCLCode(ToolStyle)

        ' The angle is visible only for 23 and 24, the last two entries in the list that
        ' RefreshToolOrientations sets. Any other value, including 0, hides it.
        Select Case CInt(BaseTech.GetValue(ClCodeToolOrientation))
            Case 23, 24
                BaseTech.SetHiddenStatus(ClCodeToolOrientationAngle, False)
            Case Else
                BaseTech.SetHiddenStatus(ClCodeToolOrientationAngle, True)
        End Select

    End Sub

    ''' <summary>
    ''' Drives fields 2919 and 2920 from selector 693. Values 1 and 2 show both fields unlocked.
    ''' Value 4 locks only 2919, and value 3 locks only 2920. Any value outside the listed cases
    ''' leaves both fields' flags as they were.
    ''' </summary>
    Public Shared Sub EntryMode(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(693))
            Case 0, 5, 6 '"No Rtcp, No pulloff lead-in", "Check Gouge and pulloff","Gouge Correction"
                BaseTech.SetHiddenStatus(2919, True)
                BaseTech.SetHiddenStatus(2920, True)
            Case 1, 2
                BaseTech.SetHiddenStatus(2919, False)
                BaseTech.SetHiddenStatus(2920, False)
                BaseTech.SetLockedStatus(2919, False)
                BaseTech.SetLockedStatus(2920, False)
            Case 4
                BaseTech.SetHiddenStatus(2919, False)
                BaseTech.SetHiddenStatus(2920, False)
                BaseTech.SetLockedStatus(2919, True)
                BaseTech.SetLockedStatus(2920, False)
            Case 3
                BaseTech.SetHiddenStatus(2919, False)
                BaseTech.SetHiddenStatus(2920, False)
                BaseTech.SetLockedStatus(2919, False)
                BaseTech.SetLockedStatus(2920, True)
        End Select

    End Sub

    ''' <summary>
    ''' Same pattern as EntryMode for 2921 and 2922, driven by 694. Here only 0 hides both fields,
    ''' so 5 and 6 fall through and change nothing.
    ''' </summary>
    Public Shared Sub ExitMode(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(694))
            Case 0
                BaseTech.SetHiddenStatus(2921, True)
                BaseTech.SetHiddenStatus(2922, True)
            Case 1, 2
                BaseTech.SetHiddenStatus(2921, False)
                BaseTech.SetHiddenStatus(2922, False)
                BaseTech.SetLockedStatus(2921, False)
                BaseTech.SetLockedStatus(2922, False)
            Case 4
                BaseTech.SetHiddenStatus(2921, False)
                BaseTech.SetHiddenStatus(2922, False)
                BaseTech.SetLockedStatus(2921, True)
                BaseTech.SetLockedStatus(2922, False)
            Case 3
                BaseTech.SetHiddenStatus(2921, False)
                BaseTech.SetHiddenStatus(2922, False)
                BaseTech.SetLockedStatus(2921, False)
                BaseTech.SetLockedStatus(2922, True)
        End Select

    End Sub

    ''' <summary>
    ''' Driven by 228. Each mode shows one field, except curve radius, which shows the pair 2907 and
    ''' 2909. Mode 0 hides all four fields. Unlisted values keep the previous flags.
    ''' </summary>
    Public Shared Sub RoughLeadIn(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(228))
            Case 0
                BaseTech.SetHiddenStatus(2907, True)
                BaseTech.SetHiddenStatus(2909, True)
                BaseTech.SetHiddenStatus(2903, True)
                BaseTech.SetHiddenStatus(2905, True)

            Case 2 'fixed_flat_angle
                BaseTech.SetHiddenStatus(2907, True)
                BaseTech.SetHiddenStatus(2909, True)
                BaseTech.SetHiddenStatus(2903, True)
                BaseTech.SetHiddenStatus(2905, False)

            Case 11 'fixed_curve_radius
                BaseTech.SetHiddenStatus(2907, False)
                BaseTech.SetHiddenStatus(2909, False)
                BaseTech.SetHiddenStatus(2903, True)
                BaseTech.SetHiddenStatus(2905, True)

            Case 5 'auto
                BaseTech.SetHiddenStatus(2907, True)
                BaseTech.SetHiddenStatus(2909, True)
                BaseTech.SetHiddenStatus(2903, False)
                BaseTech.SetHiddenStatus(2905, True)

        End Select

    End Sub

    ''' <summary>
    ''' Mirrors RoughLeadIn with selector 410 and lead-out codes that are each one above their
    ''' lead-in counterparts, for example 2908 for 2907.
    ''' </summary>
    Public Shared Sub RoughLeadOut(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(410))
            Case 0
                BaseTech.SetHiddenStatus(2908, True)
                BaseTech.SetHiddenStatus(2910, True)
                BaseTech.SetHiddenStatus(2904, True)
                BaseTech.SetHiddenStatus(2906, True)

            Case 2 'fixed_flat_angle
                BaseTech.SetHiddenStatus(2908, True)
                BaseTech.SetHiddenStatus(2910, True)
                BaseTech.SetHiddenStatus(2904, True)
                BaseTech.SetHiddenStatus(2906, False)

            Case 11 'fixed_curve_radius
                BaseTech.SetHiddenStatus(2908, False)
                BaseTech.SetHiddenStatus(2910, False)
                BaseTech.SetHiddenStatus(2904, True)
                BaseTech.SetHiddenStatus(2906, True)

            Case 5 'auto
                BaseTech.SetHiddenStatus(2908, True)
                BaseTech.SetHiddenStatus(2910, True)
                BaseTech.SetHiddenStatus(2904, False)
                BaseTech.SetHiddenStatus(2906, True)
        End Select

    End Sub

    ''' <summary>
    ''' Driven by 1781 across five fields. 2915 shows for modes 2, 6 and 4. 2913 shows for modes 6
    ''' and 5. 2911 shows only for mode 4, and 2923 with 2925 only for mode 11.
    ''' </summary>
    Public Shared Sub FinishLeadIn(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(1781))
            Case 0
                BaseTech.SetHiddenStatus(2923, True)
                BaseTech.SetHiddenStatus(2925, True)
                BaseTech.SetHiddenStatus(2913, True)
                BaseTech.SetHiddenStatus(2915, True)
                BaseTech.SetHiddenStatus(2911, True)

            Case 2 'fixed_flat_angle
                BaseTech.SetHiddenStatus(2923, True)
                BaseTech.SetHiddenStatus(2925, True)
                BaseTech.SetHiddenStatus(2913, True)
                BaseTech.SetHiddenStatus(2915, False)
                BaseTech.SetHiddenStatus(2911, True)

            Case 6 'fixed angle, no radius allowed
                BaseTech.SetHiddenStatus(2923, True)
                BaseTech.SetHiddenStatus(2925, True)
                BaseTech.SetHiddenStatus(2913, False)
                BaseTech.SetHiddenStatus(2915, False)
                BaseTech.SetHiddenStatus(2911, True)

            Case 4 'optimum angle
                BaseTech.SetHiddenStatus(2923, True)
                BaseTech.SetHiddenStatus(2925, True)
                BaseTech.SetHiddenStatus(2913, True)
                BaseTech.SetHiddenStatus(2915, False)
                BaseTech.SetHiddenStatus(2911, False)

            Case 5 'auto
                BaseTech.SetHiddenStatus(2923, True)
                BaseTech.SetHiddenStatus(2925, True)
                BaseTech.SetHiddenStatus(2913, False)
                BaseTech.SetHiddenStatus(2915, True)
                BaseTech.SetHiddenStatus(2911, True)

            Case 11 'fixed_curve_radius
                BaseTech.SetHiddenStatus(2923, False)
                BaseTech.SetHiddenStatus(2925, False)
                BaseTech.SetHiddenStatus(2913, True)
                BaseTech.SetHiddenStatus(2915, True)
                BaseTech.SetHiddenStatus(2911, True)

        End Select

    End Sub

    ''' <summary>
    ''' Same mapping as FinishLeadIn on the lead-out codes, plus 3454 to 3457, which only mode 18
    ''' shows. Mode 18 is offered only by the list that FilterFinishLeadOut sets when 261 is 2.
    ''' </summary>
    Public Shared Sub FinishLeadOut(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(1784))
            Case 0
                BaseTech.SetHiddenStatus(2924, True)
                BaseTech.SetHiddenStatus(2926, True)
                BaseTech.SetHiddenStatus(2914, True)
                BaseTech.SetHiddenStatus(2916, True)
                BaseTech.SetHiddenStatus(2912, True)
                BaseTech.SetHiddenStatus(3454, True)
                BaseTech.SetHiddenStatus(3455, True)
                BaseTech.SetHiddenStatus(3456, True)
                BaseTech.SetHiddenStatus(3457, True)

            Case 2 'fixed_flat_angle
                BaseTech.SetHiddenStatus(2924, True)
                BaseTech.SetHiddenStatus(2926, True)
                BaseTech.SetHiddenStatus(2914, True)
                BaseTech.SetHiddenStatus(2916, False)
                BaseTech.SetHiddenStatus(2912, True)
                BaseTech.SetHiddenStatus(3454, True)
                BaseTech.SetHiddenStatus(3455, True)
                BaseTech.SetHiddenStatus(3456, True)
                BaseTech.SetHiddenStatus(3457, True)

            Case 6 'fixed_angle_no_radius_allowed
                BaseTech.SetHiddenStatus(2924, True)
                BaseTech.SetHiddenStatus(2926, True)
                BaseTech.SetHiddenStatus(2914, False)
                BaseTech.SetHiddenStatus(2916, False)
                BaseTech.SetHiddenStatus(2912, True)
                BaseTech.SetHiddenStatus(3454, True)
                BaseTech.SetHiddenStatus(3455, True)
                BaseTech.SetHiddenStatus(3456, True)
                BaseTech.SetHiddenStatus(3457, True)

            Case 4 'optimum_angle
                BaseTech.SetHiddenStatus(2924, True)
                BaseTech.SetHiddenStatus(2926, True)
                BaseTech.SetHiddenStatus(2914, True)
                BaseTech.SetHiddenStatus(2916, False)
                BaseTech.SetHiddenStatus(2912, False)
                BaseTech.SetHiddenStatus(3454, True)
                BaseTech.SetHiddenStatus(3455, True)
                BaseTech.SetHiddenStatus(3456, True)
                BaseTech.SetHiddenStatus(3457, True)

            Case 5 'auto
                BaseTech.SetHiddenStatus(2924, True)
                BaseTech.SetHiddenStatus(2926, True)
                BaseTech.SetHiddenStatus(2914, False)
                BaseTech.SetHiddenStatus(2916, True)
                BaseTech.SetHiddenStatus(2912, True)
                BaseTech.SetHiddenStatus(3454, True)
                BaseTech.SetHiddenStatus(3455, True)
                BaseTech.SetHiddenStatus(3456, True)
                BaseTech.SetHiddenStatus(3457, True)

            Case 11 'fixed_curve_radius
                BaseTech.SetHiddenStatus(2924, False)
                BaseTech.SetHiddenStatus(2926, False)
                BaseTech.SetHiddenStatus(2914, True)
                BaseTech.SetHiddenStatus(2916, True)
                BaseTech.SetHiddenStatus(2912, True)
                BaseTech.SetHiddenStatus(3454, True)
                BaseTech.SetHiddenStatus(3455, True)
                BaseTech.SetHiddenStatus(3456, True)
                BaseTech.SetHiddenStatus(3457, True)

            Case 18 'tangent_arc_radius
                BaseTech.SetHiddenStatus(2924, True)
                BaseTech.SetHiddenStatus(2926, True)
                BaseTech.SetHiddenStatus(2914, True)
                BaseTech.SetHiddenStatus(2916, True)
                BaseTech.SetHiddenStatus(2912, True)
                BaseTech.SetHiddenStatus(3454, False)
                BaseTech.SetHiddenStatus(3455, False)
                BaseTech.SetHiddenStatus(3456, False)
                BaseTech.SetHiddenStatus(3457, False)

        End Select

    End Sub

    ''' <summary>
    ''' Turns a percentage of tool width into a length: a width of 4.0 at 25 percent gives 1.0. The
    ''' width is always read for Tool1_498 in the document's system unit. With no document the
    ''' result is 0.
    ''' </summary>
    Public Shared Function GrooveStepOverFromStepOverPercent(ByVal StepOverPercent As Double, ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech) As Double

        GrooveStepOverFromStepOverPercent = 0.0
        If BaseTech.Document Is Nothing Then Exit Function
        Dim ToolWidth As Double = Tooling.LatheToolWidth(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498, BaseTech, BaseTech.Document.SystemUnit)
        GrooveStepOverFromStepOverPercent = ToolWidth * StepOverPercent / 100.0

    End Function

    ''' <summary>
    ''' The inverse conversion: a width of 4.0 and a step of 1.0 give 25. A zero width leaves the
    ''' result at 0 instead of dividing.
    ''' </summary>
    Public Shared Function GrooveStepOverPercentFromStepOver(ByVal StepOver As Double, ByVal ToolStyle As eToolStyle, ByRef BaseTech As BaseTech) As Double

        GrooveStepOverPercentFromStepOver = 0.0
        If BaseTech.Document Is Nothing Then Exit Function
        Dim ToolWidth As Double = Tooling.LatheToolWidth(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498, BaseTech, BaseTech.Document.SystemUnit)
        If ToolWidth <> 0 Then GrooveStepOverPercentFromStepOver = StepOver * 100.0 / ToolWidth

    End Function

    ''' <summary>
    ''' Doubles the absolute Y of the chain's extremity 0, treating Y as a radius, so a Y of -12.5
    ''' gives 25. A feature that is not a FeatureChain gives 0.
    ''' </summary>
    Public Shared Function GetFeatureStartDiameter(ByVal BaseTech As BaseTech) As Double

        GetFeatureStartDiameter = 0.0
        Dim FeatChn As Esprit.FeatureChain = Nothing
        FeatChn = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        If FeatChn IsNot Nothing Then
            GetFeatureStartDiameter = Math.Abs(2.0 * FeatChn.Extremity(CType(0, espExtremityType)).Y)
        End If

    End Function

    ''' <summary>
    ''' Heads are labelled with resource text, a dash and the 1-based index, so the second head is
    ''' shown as "&lt;text&gt;-2". The value stored is the index as a string.
    ''' </summary>
    Public Shared Sub SetHeads(ByRef BaseTech As BaseTech, ByVal ClCode As Integer)

        If BaseTech.Document Is Nothing Then Exit Sub
        Dim EnumVals As New List(Of NameValuePair)

        For iHead As Integer = 1 To BaseTech.Document.LatheMachineSetup.Heads.Count
            Dim head As Esprit.Head = BaseTech.Document.LatheMachineSetup.Heads(iHead)
            Dim namevalue As New NameValuePair
            namevalue.Name = My.Resources.IDS_Head & "-" & iHead
            namevalue.Value = iHead.ToString
            EnumVals.Add(namevalue)
        Next

        BaseTech.SetDynamicEnumeration(ClCode, EnumVals.ToArray)
    End Sub


    ''' <summary>
    ''' Unlike heads, turrets are labelled by their own Name. Values are 1-based index strings,
    ''' matching the collection's indexing.
    ''' </summary>
    Public Shared Sub SetTurrets(ByRef BaseTech As BaseTech, ByVal ClCode As Integer)

        If BaseTech.Document Is Nothing Then Exit Sub
        Dim EnumVals As New List(Of NameValuePair)

        For iTurret As Integer = 1 To BaseTech.Document.LatheMachineSetup.Turrets.Count

            Dim turret As Esprit.Turret = BaseTech.Document.LatheMachineSetup.Turrets(iTurret)
            Dim namevalue As New NameValuePair
            namevalue.Name = turret.Name
            namevalue.Value = iTurret.ToString
            EnumVals.Add(namevalue)
        Next

        BaseTech.SetDynamicEnumeration(ClCode, EnumVals.ToArray)

    End Sub

    ''' <summary>
    ''' Same scheme as SetTurrets, applied to steady rests.
    ''' </summary>
    Public Shared Sub SetSteadyRests(ByRef BaseTech As BaseTech, ByVal ClCode As Integer)

        If BaseTech.Document Is Nothing Then Exit Sub
        Dim EnumVals As New List(Of NameValuePair)

        For iRest As Integer = 1 To BaseTech.Document.LatheMachineSetup.SteadyRests.Count

            Dim rest As Esprit.SteadyRest = BaseTech.Document.LatheMachineSetup.SteadyRests(iRest)
            Dim namevalue As New NameValuePair
            namevalue.Name = rest.Name
            namevalue.Value = iRest.ToString
            EnumVals.Add(namevalue)
        Next

        BaseTech.SetDynamicEnumeration(ClCode, EnumVals.ToArray)

    End Sub

    ''' <summary>
    ''' Same scheme as SetTurrets, applied to spindles. Its values are the ones IsBaxis reads from
    ''' 793.
    ''' </summary>
    Public Shared Sub SetSpindles(ByRef BaseTech As BaseTech, ByVal ClCode As Integer)

        If BaseTech.Document Is Nothing Then Exit Sub
        Dim EnumVals As New List(Of NameValuePair)

        For iSpindle As Integer = 1 To BaseTech.Document.LatheMachineSetup.Spindles.Count

            Dim spndl As Esprit.Spindle = BaseTech.Document.LatheMachineSetup.Spindles(iSpindle)
            Dim namevalue As New NameValuePair
            namevalue.Name = spndl.Name
            namevalue.Value = iSpindle.ToString
            EnumVals.Add(namevalue)
        Next

        BaseTech.SetDynamicEnumeration(ClCode, EnumVals.ToArray)

    End Sub

    ''' <summary>
    ''' Skipped when 355 is 4. Otherwise it passes 355, the difference 892 minus 351, 899 and the
    ''' start depth 898 to the utility. The computed pass count goes into 218 only if it is
    ''' positive, so a zero or negative result leaves 218 unchanged.
    ''' </summary>
    Public Shared Sub SetThreadNumberOfRoughPasses(ByRef BaseTech As BaseTech)
        Dim nnRetNumPasses As Integer
        Dim TechUtil As TechnologyUtility = New TechnologyUtilityClass

        If CInt(BaseTech.GetValue(355)) <> 4 Then
            nnRetNumPasses = TechUtil.ComputeThreadPassNumberFromStartDepth(CInt(BaseTech.GetValue(355)), _
                                                                CDbl(BaseTech.GetValue(892)) - CDbl(BaseTech.GetValue(351)), _
                                                                CDbl(BaseTech.GetValue(899)), _
                                                                CDbl(BaseTech.GetValue(898)))
            TechUtil = Nothing
            If nnRetNumPasses > 0 Then BaseTech.SetValue(218, nnRetNumPasses)
        End If

    End Sub
    ''' <summary>
    ''' Counterpart of SetThreadNumberOfRoughPasses: it uses the same inputs but takes the pass
    ''' count 218 and writes the start depth to 898. It has no positive-value check, so 898 receives
    ''' whatever the utility returns.
    ''' </summary>
    Public Shared Sub SetThreadFirstDepth(ByRef BaseTech As BaseTech)
        Dim startDepth As Double = 0.0
        Dim TechUtil As TechnologyUtility = New TechnologyUtilityClass
        If CInt(BaseTech.GetValue(355)) <> 4 Then
            startDepth = TechUtil.ComputeThreadStartDepthFromPassNumber(CInt(BaseTech.GetValue(355)), _
                                                             CDbl(BaseTech.GetValue(892)) - CDbl(BaseTech.GetValue(351)), _
                                                             CDbl(BaseTech.GetValue(899)), _
                                                             CInt(BaseTech.GetValue(218)))
            TechUtil = Nothing
            BaseTech.SetValue(898, startDepth)
        End If
    End Sub

    Public Shared Sub RefreshStockTypes(ByRef BaseTech As BaseTech)

        Dim EnumValues1() As Integer = {1, 2, 3, 4} ' espLatheStockAll, espLatheStockOuter, espLatheStockInner,  espLatheStockSideX
        Dim EnumValues2() As Integer = {1, 3, 4}
        Dim EnumValues3() As Integer = {1, 4}

        ' Narrows selector 2931 by technology type: 394 and 395 allow all four values, 388 drops
        ' 2, and 398 keeps only 1 and 4. Any other type leaves the list unchanged.
        Select Case BaseTech.Technology.TechnologyType
            Case 394, 395
                BaseTech.SetEnumeration(2931, EnumValues1)
            Case 388
                BaseTech.SetEnumeration(2931, EnumValues2)
            Case 398
                BaseTech.SetEnumeration(2931, EnumValues3)
        End Select

    End Sub

    ''' <summary>
    ''' Value 18 is offered in 1784 only when 261 is 2. Otherwise the list stops at 11, so
    ''' FinishLeadOut's mode 18 branch cannot be selected.
    ''' </summary>
    Public Shared Sub FilterFinishLeadOut(ByRef BaseTech As BaseTech)

        Dim EnumValues1() As Integer = {0, 2, 4, 5, 6, 11}
        Dim EnumValues2() As Integer = {0, 2, 4, 5, 6, 11, 18}

        If CInt(BaseTech.GetValue(261)) = 2 Then
            BaseTech.SetEnumeration(1784, EnumValues2)
        Else
            BaseTech.SetEnumeration(1784, EnumValues1)
        End If

    End Sub

End Class
