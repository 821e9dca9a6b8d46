' Drives an engraving technology's controls: it picks which text source is visible, keeps text
' size, height and scaling ratio consistent, switches the spacing fields between absolute and
' ratio layouts, and filters entry and stepover options. Speed and feed handlers convert between
' paired values, and spindle-speed changes push on to the XY and Z feeds. DoDefaults runs the mode
' handler before the sizing, layout and entry handlers, so each one reads the visibility and
' locked state left by the earlier ones. Handlers guarded by IsBeforeDoDefault wait until defaults
' have run.
Option Strict Off
Option Explicit On

Imports Esprit
Imports System.Windows.Forms
Imports EspritConstants
Imports ValvaFen

Imports EspritSolids
Imports EspritGeometry

Partial Public Class espTechMillEngraving_705
    Inherits BaseTech

#Region " --- Esprit required(4) --- "
    ''' <summary>
    ''' Skipped before defaults are applied; otherwise checks all tool-1 feedrates for null values,
    ''' as the last step of DoDefaults.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.IsNullAllTool1Feedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Unlocking comes before the status changes, and 6250 is configured before the sizing, layout
    ''' and entry handlers. Because CL6250 already runs CL6236 and CL6233, those two run again here.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Utilities.UnLockAll(Me)
        Lathe.SetLatheHeadsSpindles(Me)
        CL1762()
        CL6250()
        CL6236()
        CL6238()
        CL6251()
        CL6254()
        CL241()
        CL444()
        CL3664()
        CL6233()
        DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' Skipped before defaults; otherwise rederives spindle speed and then the XY, Z and maximum
    ''' feeds, and reapplies the knowledge base.
    ''' </summary>
    Public Sub CL498()
        If IsBeforeDoDefault Then Exit Sub
        CL418()
        CL416()
        CL417()
        CL419()
        CL1762()
    End Sub

    Public Sub CL418()
        ' A zero 418 leaves 194 alone; 416 and 417 are rederived either way, so both feeds follow
        ' the current spindle speed.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        CL416()
        CL417()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
        CL417()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    Public Sub CL191()
        ' Each pair (191/416, 192/417, 190/419) converts in one direction only, and neither
        ' handler in a pair calls the other.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL416()
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL192()
        SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    Public Sub CL417()
        If CDbl(GetValue(417)) <> 0 Then SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullZFeedrate(Me)
    End Sub

    Public Sub CL190()
        SetValue(419, SpeedsFeeds.MaximumFeed_PTfromPM(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL419()
        If CDbl(GetValue(419)) <> 0 Then SetValue(190, SpeedsFeeds.MaximumFeed_PMfromPT(Me))
        SpeedsFeeds.IsNullMaxFeedRate(Me)
    End Sub

    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
    End Sub


#End Region

#Region " --- Wrappers to controls --- "

    Public Sub CL6235()
        ' Offers entry options 1 to 3 for 6254. In user single-path mode with open features,
        ' option 2 is removed, and if it was selected 6254 is first reset to 1 so the current
        ' value stays within the new list.
        Dim allowedActions As Integer() = {1, 2, 3}
        If CInt(GetValue(6250)) = 3 Then 'espMillEngraveUserSinglePath
            If Not Geometry.AreFeaturesClosed(6235, Me) Then
                allowedActions = {1, 3}
                If CInt(GetValue(6254)) = 2 Then SetValue(6254, 1)
            End If
        End If
        SetEnumeration(6254, allowedActions)
    End Sub

    Public Sub CL6250()
        ' Each known mode shows exactly one of 6233, 6234 and 6235, and unknown modes show none.
        ' The text groups are enabled only in user mode or for unknown values, and layer mode also
        ' forces 6254 to 1 and locks it.
        Select Case CInt(GetValue(6250))
            'cp-2012060210000124: be able to use the existing layers stored in the model ==> no need engrave according to font, we change the option to engraving with user mode 
            'engraving according to font
            Case 1 'espMillEngraveUseFont 
                SetHiddenStatus(6233, False)
                SetHiddenStatus(6234, True)
                SetHiddenStatus(6235, True)
                SetGroupStatus(False, "Text Size")
                SetGroupStatus(False, "Text To Engrave")
                SetGroupStatus(False, "Text Layout")
                SetLockedStatus(6254, False)

                'engraving according to model layers
            Case 2 'espMillEngraveUseLayers 
                SetHiddenStatus(6233, True)
                SetHiddenStatus(6234, False)
                SetHiddenStatus(6235, True)
                SetGroupStatus(False, "Text Size")
                SetGroupStatus(False, "Text To Engrave")
                SetGroupStatus(False, "Text Layout")
                SetValue(6254, 1)
                SetLockedStatus(6254, True)
                'engraving according to user mode
            Case 3 'espMillEngraveUserSinglePath 
                SetHiddenStatus(6233, True)
                SetHiddenStatus(6234, True)
                SetHiddenStatus(6235, False)
                SetGroupStatus(True, "Text Size")
                SetGroupStatus(True, "Text To Engrave")
                SetGroupStatus(True, "Text Layout")
                SetLockedStatus(6254, False)
            Case Else
                SetHiddenStatus(6233, True)
                SetHiddenStatus(6234, True)
                SetHiddenStatus(6235, True)
                SetGroupStatus(True, "Text Size")
                SetGroupStatus(True, "Text To Engrave")
                SetGroupStatus(True, "Text Layout")
                SetLockedStatus(6254, False)
        End Select
        ' Re-run after the switch so the text height and the font warning reflect the new mode.
        CL6236()
        CL6233()
    End Sub

    'cp-2012030210000147
    Public Sub CL6233()
        ' The earlier warning is cleared first, so the warning stays only while font mode is
        ' selected and 6233 is empty.
        SetFeedBackOff(6233)
        If CInt(GetValue(6250)) = espMillEngraveTextPattern.espUseFont And CStr(GetValue(6233)) = "" Then
            SetFeedBackOn(6233, My.Resources.IDS_NoFontSelectedError, False, Provider.FeedbackIconType.stWarning)
        End If
    End Sub

    'cp-2012022410000126(add a checking, when user specified text size the value of 6236/height must be bigger than 0): 
    'scaling ratio must be bigger than 0%  
    Public Sub CL6236()
        ' Rederives 6237 from the current size and ratio before checking that 6236 is strictly
        ' positive.
        CL6238()
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 6236)
    End Sub

    'cp-2012022510000127(avoid helical call cl6238 to null value when input an extremely small value): 
    'if user enter other value, need compute again the scaling ration 6238 
    Public Sub CL6237()
        Dim dTextSizeValue As Double = GetValue(6236)
        Dim dTextHeightValue As Double = GetValue(6237)
        ' Ratio from height and size: height 2.5 and size 5 give 50. A zero size skips the update
        ' to avoid dividing by zero, leaving 6238 unchanged.
        If dTextSizeValue <> 0 Then SetValue(6238, dTextHeightValue / dTextSizeValue * 100)
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 6237)
    End Sub

    'cp-2012022510000127(avoid get null value when input an extremely small value): 
    'text height can not be equal 0, when change scaling ratio, then compute the text height again 
    Public Sub CL6238()
        Dim dTextSizeValue As Double = GetValue(6236)
        Dim dTextRatioValue As Double = GetValue(6238)
        ' Height from ratio and size: ratio 50 and size 5 give 2.5. No zero guard is needed here
        ' because the formula only multiplies.
        SetValue(6237, dTextRatioValue * dTextSizeValue / 100)
        MoldErrorChecking.CheckForStrictlyPositiveValue(Me, 6238)
    End Sub

    Public Sub CL6251()
        Dim EngravingType As EspritConstants.espMillEngraveTextPattern = CInt(GetValue(6251))
        ' Text mode uses the absolute spacing and start-point items; any other pattern uses the
        ' ratio spacing and the letter-spacing mode number instead.
        If EngravingType = espMillEngraveTextPattern.espUseText Then
            SetHiddenStatus(6239, True) ' HeightRatio
            SetHiddenStatus(6240, True) ' LineSpaceRatio
            SetHiddenStatus(6241, True) ' WordSpaceRatio
            SetHiddenStatus(6242, False) ' LineSpace
            SetHiddenStatus(6243, False) ' WordSpace
            SetHiddenStatus(6244, False) ' LetterSpace
            SetHiddenStatus(6621, True) ' Direction='true' LetterSpacingMode
            SetHiddenStatus(6245, False) ' StartPointX
            SetHiddenStatus(6246, False) ' StartPointY
            SetHiddenStatus(3691, False) ' StartPointZ
            SetHiddenStatus(6247, True) ' LetterSpacingModeNumber
        Else
            SetHiddenStatus(6239, False) ' HeightRatio
            SetHiddenStatus(6240, False) ' LineSpaceRatio
            SetHiddenStatus(6241, False) ' WordSpaceRatio
            SetHiddenStatus(6242, True) ' LineSpace
            SetHiddenStatus(6243, True) ' WordSpace
            SetHiddenStatus(6244, True) ' LetterSpace
            SetHiddenStatus(6621, False) ' Direction='true' LetterSpacingMode
            SetHiddenStatus(6245, True) ' StartPointX
            SetHiddenStatus(6246, True) ' StartPointY
            SetHiddenStatus(3691, True) ' StartPointZ
            SetHiddenStatus(6247, False) ' LetterSpacingModeNumber
        End If

    End Sub

    Public Sub CL6254()
        ' Narrows the choices for 241 before adjusting visibility. Options 1 and 2 hide 1361, 217
        ' and 444, option 3 shows them, and any other value leaves them as they are.
        FilterEntryMode()
        Select Case CInt(GetValue(6254))
            Case 1
                SetHiddenStatus(1361, True)
                SetHiddenStatus(217, True)
                SetHiddenStatus(444, True)
            Case 3
                SetHiddenStatus(1361, False)
                SetHiddenStatus(217, False)
                SetHiddenStatus(444, False)
            Case 2
                SetHiddenStatus(1361, True)
                SetHiddenStatus(217, True)
                SetHiddenStatus(444, True)
        End Select
    End Sub

    Public Sub CL241()
        Milling.SetPocketEntryMode(Me)
    End Sub

    Public Sub CL217()
        ' 217 and 444 hold the same stepover in two forms. Each handler writes the other one and
        ' recomputes 1769 from 217.
        SetValue(444, Milling.StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
        SetValue(1769, Milling.StepOverToEngagementAngle(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub

    Public Sub CL444()
        SetValue(217, Milling.StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
        ' Reads 217 again after writing it, so 1769 is based on the newly converted stepover.
        SetValue(1769, Milling.StepOverToEngagementAngle(GetValue(217), eToolStyle.Tool1_498, Me))
    End Sub

    Public Sub CL3664()
        ' Shows the five related items when 3664 is on and hides them when it is off.
        If GetValue(3664) Then
            SetHiddenStatus(6255, False)
            SetHiddenStatus(672, False)
            SetHiddenStatus(3665, False)
            SetHiddenStatus(262, False)
            SetHiddenStatus(274, False)
        Else
            SetHiddenStatus(6255, True)
            SetHiddenStatus(672, True)
            SetHiddenStatus(3665, True)
            SetHiddenStatus(262, True)
            SetHiddenStatus(274, True)
        End If
    End Sub

    Private Sub FilterEntryMode()
        ' Options 1 and 2 allow the two helical entry modes, and option 3 adds the two
        ' helical-ramp modes. Any other value leaves the list for 241 unchanged.
        ' SetPocketEntryMode then runs against whatever list is in place.
        Dim allowedActionsRamp As Integer() = {espPocketEntryModeType.espPocketEntryModeHelicalCircular, espPocketEntryModeType.espPocketEntryModeHelicalOblong}
        Dim allowedActionsHelicalCirc As Integer() = {espPocketEntryModeType.espPocketEntryModeHelicalCircular, espPocketEntryModeType.espPocketEntryModeHelicalOblong, espPocketEntryModeType.espPocketEntryModeHelicalRampCircular, espPocketEntryModeType.espPocketEntryModeHelicalRampOblong}
        Select Case CInt(GetValue(6254))
            Case 1, 2
                SetEnumeration(241, allowedActionsRamp)
            Case 3
                SetEnumeration(241, allowedActionsHelicalCirc)
        End Select
        Milling.SetPocketEntryMode(Me)
    End Sub
#End Region

End Class
