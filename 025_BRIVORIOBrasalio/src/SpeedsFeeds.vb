' Holds the feed and speed logic for machining technology pages. It works only through a BaseTech
' object, whose values are addressed by integer CL codes. The constants name those codes per tool
' slot, and each quantity is stored in two forms, such as RPM/SPM for speed or PM/PT for feed. The
' Activating routines show or hide fields from a boolean code, and the IsNull routines raise or
' clear a warning on a field when both forms of a quantity are zero. The generic Convert functions
' compute one form from the other, using a value code, an RPM code and a tool style. The per-tool
' wrappers only pick which codes and tool slot to pass, and NCOutputUnitIsMetric picks the unit
' for the conversions.
Imports Esprit

''' <summary>
''' Every member is Shared and the class holds no fields. Each result therefore depends only on the
''' values currently stored in the BaseTech passed in.
''' </summary>
Public Class SpeedsFeeds


#Region "Esprit Constants"

#Region "Feeds and Speeds Chart (Common\SpeedsFeeds.vb)"

    ''' <summary>
    ''' Tool 1 spindle speed is held as an RPM code and an SPM code. ConvertSpeedSPMtoRPM and
    ''' ConvertSpeedRPMtoSPM turn one into the other through the tool diameter.
    ''' </summary>
    Public Const CLCODE_TOOL1_RPM = 194
    Public Const CLCODE_TOOL1_SPM = 418

    ''' <summary>
    ''' Each feed below is a PM/PT pair: ConvertFeedPTtoPM gives PM as PT times RPM times flute
    ''' count. The drill and lathe routines also keep their per-revolution feed under the PT code.
    ''' </summary>
    Public Const CLCODE_TOOL1_XYFEEDRATE_PM = 191
    Public Const CLCODE_TOOL1_XYFEEDRATE_PT = 416

    Public Const CLCODE_TOOL1_ZFEEDRATE_PM = 192
    Public Const CLCODE_TOOL1_ZFEEDRATE_PT = 417

    ''' <summary>
    ''' The IsNull maximum-feedrate routines check this pair only while code 189 reads true.
    ''' </summary>
    Public Const CLCODE_TOOL1_MAXIMUM_FEEDRATE_PM = 190
    Public Const CLCODE_TOOL1_MAXIMUM_FEEDRATE_PT = 419

    ''' <summary>
    ''' The trochoidal feed has no speed of its own; its conversions use CLCODE_TOOL1_RPM.
    ''' </summary>
    Public Const CLCODE_TOOL1_TROCHOIDFEEDRATE_PM = 1708
    Public Const CLCODE_TOOL1_TROCHOIDFEEDRATE_PT = 1712

    ''' <summary>
    ''' Slotting feeds are converted against the slotting RPM code at 29, not against
    ''' CLCODE_TOOL1_RPM, while flute count and diameter still come from the Tool1_498 tool.
    ''' </summary>
    Public Const CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PM = 6718
    Public Const CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PT = 6719

    Public Const CLCODE_TOOL1_SLOTTING_RPM = 6720
    Public Const CLCODE_TOOL1_SLOTTING_SPM = 6721

    ''' <summary>
    ''' The tool 2 codes serve the Tool2_711 wrappers and the finish lathe routines.
    ''' </summary>
    Public Const CLCODE_TOOL2_RPM = 540
    Public Const CLCODE_TOOL2_SPM = 541

    Public Const CLCODE_TOOL2_XYFEEDRATE_PM = 538
    Public Const CLCODE_TOOL2_XYFEEDRATE_PT = 539

    Public Const CLCODE_TOOL2_ZFEEDRATE_PM = 542
    Public Const CLCODE_TOOL2_ZFEEDRATE_PT = 543

    Public Const CLCODE_TOOL2_MAXIMUM_FEEDRATE_PM = 544
    Public Const CLCODE_TOOL2_MAXIMUM_FEEDRATE_PT = 545

    ''' <summary>
    ''' The tool 3 codes serve the Tool3_1707 wrappers and the floor-finish checks.
    ''' </summary>
    Public Const CLCODE_TOOL3_RPM = 1709
    Public Const CLCODE_TOOL3_SPM = 1713

    ''' <summary>
    ''' 1708 and 1712 are also the values of the tool 1 trochoidal PM and PT constants, so reads and
    ''' writes through either name reach the same stored value.
    ''' </summary>
    Public Const CLCODE_TOOL3_XYFEEDRATE_PM = 1708
    Public Const CLCODE_TOOL3_XYFEEDRATE_PT = 1712

    Public Const CLCODE_TOOL3_ZFEEDRATE_PM = 1710
    Public Const CLCODE_TOOL3_ZFEEDRATE_PT = 1714

    Public Const CLCODE_TOOL3_MAXIMUM_FEEDRATE_PM = 1711
    Public Const CLCODE_TOOL3_MAXIMUM_FEEDRATE_PT = 1715

    ''' <summary>
    ''' Each USE_FEED_SPEED_KB flag decides, through the Activating routines, whether its slot's
    ''' TYPE_OF_CUT field is shown. Only the tool 1 flag also governs CLCODE_REFERENCE_DEPTH_OF_CUT.
    ''' </summary>
    Public Const CLCODE_TOOL1_USE_FEED_SPEED_KB = 1762 'bool
    Public Const CLCODE_TOOL1_TYPE_OF_CUT = 432
    Public Const CLCODE_TOOL2_USE_FEED_SPEED_KB = 1763  'bool
    Public Const CLCODE_TOOL2_TYPE_OF_CUT = 1764
    Public Const CLCODE_TOOL3_USE_FEED_SPEED_KB = 1766
    Public Const CLCODE_TOOL3_TYPE_OF_CUT = 1767
    Public Const CLCODE_REFERENCE_DEPTH_OF_CUT = 1768

#End Region

#End Region

#Region "Activating"

    ' Rough Activating
    Public Shared Sub UseFeedSpeedKB(ByRef BaseTech As BaseTech)

        ' The field is hidden while the flag converts to False and shown once it converts to True,
        ' so re-running this after the flag changes keeps the page in step.
        BaseTech.SetHiddenStatus(CLCODE_TOOL1_TYPE_OF_CUT, Not CBool(BaseTech.GetValue(CLCODE_TOOL1_USE_FEED_SPEED_KB)))
        ' The reference depth of cut follows the same tool 1 flag, so both fields appear and
        ' disappear together.
        BaseTech.SetHiddenStatus(CLCODE_REFERENCE_DEPTH_OF_CUT, Not CBool(BaseTech.GetValue(CLCODE_TOOL1_USE_FEED_SPEED_KB)))

    End Sub

    'Finish Activating
    Public Shared Sub FinishUseFeedSpeedKB(ByRef BaseTech As BaseTech)

        ' Only the tool 2 type-of-cut field depends on the tool 2 flag; no depth field is touched
        ' here.
        BaseTech.SetHiddenStatus(CLCODE_TOOL2_TYPE_OF_CUT, Not CBool(BaseTech.GetValue(CLCODE_TOOL2_USE_FEED_SPEED_KB)))

    End Sub

    'Floor Finish Activating
    Public Shared Sub FloorUseFeedSpeedKB(ByRef BaseTech As BaseTech)

        ' Only the tool 3 type-of-cut field depends on the tool 3 flag.
        BaseTech.SetHiddenStatus(CLCODE_TOOL3_TYPE_OF_CUT, Not CBool(BaseTech.GetValue(CLCODE_TOOL3_USE_FEED_SPEED_KB)))

    End Sub

    ''' <summary>
    ''' Reads and hides the same tool 3 codes as FloorUseFeedSpeedKB, so both routines give the same
    ''' result.
    ''' </summary>
    Public Shared Sub ZLevelFloorUseFeedSpeedKB(ByRef BaseTech As BaseTech)
        BaseTech.SetHiddenStatus(CLCODE_TOOL3_TYPE_OF_CUT, Not CBool(BaseTech.GetValue(CLCODE_TOOL3_USE_FEED_SPEED_KB)))
    End Sub

#End Region

#Region "IsNull"

    'Max Feedrate
    Public Shared Sub IsNullMaxFeedRate(ByRef BaseTech As BaseTech)

        ' The check applies only while code 189 reads true. When it is false, any earlier warning
        ' on the maximum PM field is cleared, so switching 189 off leaves no stale warning.
        If BaseTech.GetValue(189) Then
            ' The warning needs both forms to be zero: PM 0 with PT 0.02 clears it, because a
            ' value in either form is enough. The warning is always attached to the PM field, even
            ' when the PT value is the one being edited.
            If CDbl(BaseTech.GetValue(CLCODE_TOOL1_MAXIMUM_FEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_MAXIMUM_FEEDRATE_PT)) = 0 Then
                BaseTech.SetFeedBackOn(CLCODE_TOOL1_MAXIMUM_FEEDRATE_PM, My.Resources.IDS_NullMaximumFeedrate, False, Provider.FeedbackIconType.stWarning)
            Else
                BaseTech.SetFeedBackOff(CLCODE_TOOL1_MAXIMUM_FEEDRATE_PM)
            End If
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_MAXIMUM_FEEDRATE_PM)
        End If

    End Sub

    'Finish Max Feedrate
    Public Shared Sub IsNullFinishMaxFeedRate(ByRef BaseTech As BaseTech)

        ' Same rule as IsNullMaxFeedRate, applied to the tool 2 pair and gated by the same code
        ' 189.
        If BaseTech.GetValue(189) Then
            If CDbl(BaseTech.GetValue(CLCODE_TOOL2_MAXIMUM_FEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL2_MAXIMUM_FEEDRATE_PT)) = 0 Then
                BaseTech.SetFeedBackOn(CLCODE_TOOL2_MAXIMUM_FEEDRATE_PM, My.Resources.IDS_NullMaximumFeedrate, False, Provider.FeedbackIconType.stWarning)
            Else
                BaseTech.SetFeedBackOff(CLCODE_TOOL2_MAXIMUM_FEEDRATE_PM)
            End If
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL2_MAXIMUM_FEEDRATE_PM)
        End If

    End Sub

    'Floor Finish Max Feedrate
    Public Shared Sub IsNullFloorFinishMaxFeedRate(ByRef BaseTech As BaseTech)

        ' Same rule again for the tool 3 pair, still gated by code 189.
        If BaseTech.GetValue(189) Then
            If CDbl(BaseTech.GetValue(CLCODE_TOOL3_MAXIMUM_FEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL3_MAXIMUM_FEEDRATE_PT)) = 0 Then
                BaseTech.SetFeedBackOn(CLCODE_TOOL3_MAXIMUM_FEEDRATE_PM, My.Resources.IDS_NullMaximumFeedrate, False, Provider.FeedbackIconType.stWarning)
            Else
                BaseTech.SetFeedBackOff(CLCODE_TOOL3_MAXIMUM_FEEDRATE_PM)
            End If
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL3_MAXIMUM_FEEDRATE_PM)
        End If

    End Sub

    'Spindle Speed
    Public Shared Sub IsNullSpindleSpeed(ByRef BaseTech As BaseTech)

        ' Warns on the RPM field when both RPM and SPM are zero. Each value passes through CDbl,
        ' so a stored non-numeric string raises a conversion error rather than counting as zero.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_RPM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_SPM)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL1_RPM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_RPM)
        End If

    End Sub

    'Finish Spindle Speed
    Public Shared Sub IsNullFinishSpindleSpeed(ByRef BaseTech As BaseTech)

        ' Tool 2 version of the spindle check; the warning sits on CLCODE_TOOL2_RPM.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL2_RPM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL2_SPM)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL2_RPM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL2_RPM)
        End If

    End Sub

    'Floor Finish Spindle Speed
    Public Shared Sub IsNullFloorFinishSpindleSpeed(ByRef BaseTech As BaseTech)

        ' Tool 3 version of the spindle check; the warning sits on CLCODE_TOOL3_RPM.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL3_RPM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL3_SPM)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL3_RPM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL3_RPM)
        End If

    End Sub

    ' Rough XY Feedrate
    Public Shared Sub IsNullXYFeedrate(ByRef BaseTech As BaseTech)

        ' Warns on the XY PM field only when both the PM and PT values are zero; either form alone
        ' being non-zero clears it.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_XYFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_XYFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL1_XYFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_XYFEEDRATE_PM)
        End If

    End Sub

    'Finish XY Feedrate
    Public Shared Sub IsNullFinishXYFeedrate(ByRef BaseTech As BaseTech)

        ' Tool 2 version of the XY feed check.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL2_XYFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL2_XYFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL2_XYFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL2_XYFEEDRATE_PM)
        End If

    End Sub

    'Floor Finish XY Feedrate
    Public Shared Sub IsNullFloorFinishXYFeedrate(ByRef BaseTech As BaseTech)

        ' Tool 3 version of the XY feed check.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL3_XYFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL3_XYFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL3_XYFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL3_XYFEEDRATE_PM)
        End If

    End Sub

    'Z Feedrate
    Public Shared Sub IsNullZFeedrate(ByRef BaseTech As BaseTech)

        ' Same both-zero rule for the tool 1 Z feed pair, with the warning on the PM field.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_ZFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_ZFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL1_ZFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_ZFEEDRATE_PM)
        End If

    End Sub

    'Finish Z Feedrate
    Public Shared Sub IsNullFinishZFeedrate(ByRef BaseTech As BaseTech)

        ' Tool 2 version of the Z feed check.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL2_ZFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL2_ZFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL2_ZFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL2_ZFEEDRATE_PM)
        End If

    End Sub

    'Floor Finish Z Feedrate
    Public Shared Sub IsNullFloorFinishZFeedrate(ByRef BaseTech As BaseTech)

        ' Tool 3 version of the Z feed check.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL3_ZFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL3_ZFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL3_ZFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL3_ZFEEDRATE_PM)
        End If

    End Sub

    ''' <summary>
    ''' Drilling checks only tool 1 spindle speed and XY feed. Warnings already set on the Z or
    ''' maximum feed fields are neither raised nor cleared here.
    ''' </summary>
    Public Shared Sub IsNullDrillFeedrate(ByRef BaseTech As BaseTech)

        IsNullSpindleSpeed(BaseTech)
        IsNullXYFeedrate(BaseTech)

    End Sub

    ''' <summary>
    ''' Runs the four tool 1 checks in turn. Each check sets or clears only its own field, so the
    ''' order does not change the outcome.
    ''' </summary>
    Public Shared Sub IsNullAllTool1Feedrate(ByRef BaseTech As BaseTech)

        IsNullSpindleSpeed(BaseTech)
        IsNullXYFeedrate(BaseTech)
        IsNullZFeedrate(BaseTech)
        IsNullMaxFeedRate(BaseTech)

    End Sub

    ''' <summary>
    ''' Same four checks for tool 2, with the maximum feed still depending on code 189.
    ''' </summary>
    Public Shared Sub IsNullAllTool2Feedrate(ByRef BaseTech As BaseTech)

        IsNullFinishSpindleSpeed(BaseTech)
        IsNullFinishXYFeedrate(BaseTech)
        IsNullFinishZFeedrate(BaseTech)
        IsNullFinishMaxFeedRate(BaseTech)

    End Sub

    ''' <summary>
    ''' Same four checks for tool 3.
    ''' </summary>
    Public Shared Sub IsNullAllTool3Feedrate(ByRef BaseTech As BaseTech)

        IsNullFloorFinishSpindleSpeed(BaseTech)
        IsNullFloorFinishXYFeedrate(BaseTech)
        IsNullFloorFinishZFeedrate(BaseTech)
        IsNullFloorFinishMaxFeedRate(BaseTech)

    End Sub

    ''' <summary>
    ''' The warning lands on the trochoidal PM field, code 1708, which CLCODE_TOOL3_XYFEEDRATE_PM
    ''' also names.
    ''' </summary>
    Public Shared Sub IsNullTrochoidalFeedrate(ByRef BaseTech As BaseTech)

        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_TROCHOIDFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_TROCHOIDFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL1_TROCHOIDFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_TROCHOIDFEEDRATE_PM)
        End If

    End Sub

    ''' <summary>
    ''' Uses the slotting speed pair, so an empty tool 1 RPM does not affect this warning.
    ''' </summary>
    Public Shared Sub IsNullSlottingSpindleSpeed(ByRef BaseTech As BaseTech)

        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_SLOTTING_RPM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_SLOTTING_SPM)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL1_SLOTTING_RPM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_SLOTTING_RPM)
        End If

    End Sub

    ''' <summary>
    ''' Checks the slotting XY pair on its own, independent of the normal tool 1 XY feed.
    ''' </summary>
    Public Shared Sub IsNullSlottingFeedrate(ByRef BaseTech As BaseTech)

        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PM)) = 0 And CDbl(BaseTech.GetValue(CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PT)) = 0 Then
            BaseTech.SetFeedBackOn(CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PM, My.Resources.IDS_NullFeedSpeed, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PM)
        End If

    End Sub

    ''' <summary>
    ''' Lathe roughing uses the same two checks as drilling: tool 1 spindle speed and XY feed.
    ''' </summary>
    Public Shared Sub IsNullAllLathe(ByRef BaseTech As BaseTech)

        IsNullSpindleSpeed(BaseTech)
        IsNullXYFeedrate(BaseTech)

    End Sub

    ''' <summary>
    ''' Finish lathe checks tool 2 spindle speed and XY feed only.
    ''' </summary>
    Public Shared Sub IsNullAllLatheFinish(ByRef BaseTech As BaseTech)

        IsNullFinishSpindleSpeed(BaseTech)
        IsNullFinishXYFeedrate(BaseTech)

    End Sub

#End Region

#Region "Conversions"

    ''' <summary>
    ''' Turns a surface speed into spindle RPM as speed × unit factor / π / diameter. The diameter
    ''' is taken from the tool in the given style slot, in the NC output unit.
    ''' </summary>
    Public Shared Function ConvertSpeedSPMtoRPM(ByRef BaseTech As BaseTech,
                       ByVal SPMClCode As Integer,
                       ByVal RPMClCode As Integer,
                       ByVal ToolStyle As BRIVORIO.Brasalio.BaseTech.eToolStyle) As Double
        Dim Diameter As Double
        Dim RPM As Double = 0
        Dim SPM As Double
        ' This loads the value already stored under RPMClCode into SPM; it is the fallback
        ' returned at the end.
        SPM = BaseTech.GetValue(RPMClCode)

        If NCOutputUnitIsMetric(BaseTech) Then
            ' Metric: the factor 1000 matches a per-minute surface speed in metres with a diameter
            ' in millimetres, e.g. 100 × 1000 / π / 10 ≈ 3183.1 RPM.
            Diameter = BRIVORIO.Brasalio.Tooling.MillToolDiameter(ToolStyle, BaseTech, EspritConstants.espUnitType.espUNIT_MILLIMETER)
            ' A zero diameter skips the division, which avoids an infinite result, and leaves RPM
            ' at 0.
            If Diameter <> 0 Then
                RPM = CDbl(BaseTech.GetValue(SPMClCode)) * 1000 / Math.PI / Diameter
            End If
        Else
            Diameter = BRIVORIO.Brasalio.Tooling.MillToolDiameter(ToolStyle, BaseTech, EspritConstants.espUnitType.espUNIT_INCH)
            If Diameter <> 0 Then
                ' Inch: the factor 12 matches a per-minute surface speed in feet with a diameter
                ' in inches, e.g. 300 × 12 / π / 0.5 ≈ 2291.8 RPM.
                RPM = CDbl(BaseTech.GetValue(SPMClCode)) * 12 / Math.PI / Diameter
            End If
        End If

        ' When the diameter is zero or the SPM is zero, the computed RPM is 0 and the stored RPM
        ' is returned unchanged. A missing tool diameter therefore never wipes out an existing
        ' speed.
        If RPM = 0 Then
            RPM = SPM
        End If

        Return RPM

    End Function


    ''' <summary>
    ''' Inverse of ConvertSpeedSPMtoRPM: RPM / factor × π × diameter, e.g. 3183.1 / 1000 × π × 10 ≈
    ''' 100. There is no zero guard, because a zero diameter or zero RPM simply yields 0.
    ''' </summary>
    Public Shared Function ConvertSpeedRPMtoSPM(ByRef BaseTech As BaseTech,
                   ByVal RPMClCode As Integer,
                   ByVal ToolStyle As BRIVORIO.Brasalio.BaseTech.eToolStyle) As Double
        Dim Diameter As Double
        Dim SPM As Double = 0

        If NCOutputUnitIsMetric(BaseTech) Then
            Diameter = BRIVORIO.Brasalio.Tooling.MillToolDiameter(ToolStyle, BaseTech, EspritConstants.espUnitType.espUNIT_MILLIMETER)
            SPM = CDbl(BaseTech.GetValue(RPMClCode)) / 1000 * Math.PI * Diameter
        Else
            Diameter = BRIVORIO.Brasalio.Tooling.MillToolDiameter(ToolStyle, BaseTech, EspritConstants.espUnitType.espUNIT_INCH)
            SPM = CDbl(BaseTech.GetValue(RPMClCode)) / 12 * Math.PI * Diameter
        End If

        Return SPM

    End Function


    ''' <summary>
    ''' PM = PT × RPM × flutes, e.g. 0.05 × 3000 × 4 = 600. The flute count comes from the tool in
    ''' the style slot, and the RPM is whatever is currently stored under RPMClCode.
    ''' </summary>
    Public Shared Function ConvertFeedPTtoPM(ByRef BaseTech As BaseTech,
                           ByVal PTClCode As Integer,
                           ByVal RPMClCode As Integer,
                           ByVal ToolStyle As BRIVORIO.Brasalio.BaseTech.eToolStyle) As Double
        Dim Flutes As Double
        Dim PM As Double = 0

        Flutes = BRIVORIO.Brasalio.Tooling.MillToolFlutesNumber(ToolStyle, BaseTech)
        PM = CDbl(BaseTech.GetValue(PTClCode)) * CDbl(BaseTech.GetValue(RPMClCode)) * Flutes

        Return PM

    End Function


    Public Shared Function ConvertFeedPMtoPT(ByRef BaseTech As BaseTech,
                           ByVal PMClCode As Integer,
                           ByVal RPMClCode As Integer,
                           ByVal ToolStyle As BRIVORIO.Brasalio.BaseTech.eToolStyle) As Double
        Dim Flutes As Double
        Dim PT As Double = 0
        Dim RPM As Double = 0

        Flutes = 0
        RPM = 0

        Flutes = BRIVORIO.Brasalio.Tooling.MillToolFlutesNumber(ToolStyle, BaseTech)
        RPM = CDbl(BaseTech.GetValue(RPMClCode))

        ' Both the flute count and the RPM must be non-zero, otherwise PT stays 0. Example: 600 /
        ' 3000 / 4 = 0.05.
        If Flutes <> 0 And RPM <> 0 Then
            PT = CDbl(BaseTech.GetValue(PMClCode)) / RPM / Flutes
        End If

        Return PT

    End Function

    ''' <summary>
    ''' Per-revolution feed is PM / RPM, e.g. 300 / 1500 = 0.2. A zero RPM returns 0 instead of
    ''' dividing.
    ''' </summary>
    Public Shared Function ConvertFeedPMtoPR(ByRef BaseTech As BaseTech,
                           ByVal PMClCode As Integer,
                           ByVal RPMClCode As Integer,
                           ByVal ToolStyle As BRIVORIO.Brasalio.BaseTech.eToolStyle) As Double
        Dim PR As Double = 0
        Dim RPM As Double = 0

        RPM = CDbl(BaseTech.GetValue(RPMClCode))

        If RPM <> 0 Then
            PR = CDbl(BaseTech.GetValue(PMClCode)) / RPM
        End If

        Return PR

    End Function

    ''' <summary>
    ''' PM = PR × RPM; multiplication needs no zero guard, and a zero RPM just gives 0.
    ''' </summary>
    Public Shared Function ConvertFeedPRtoPM(ByRef BaseTech As BaseTech,
                                                  ByVal PRClCode As Integer,
                                                  ByVal RPMClCode As Integer,
                                                  ByVal ToolStyle As BRIVORIO.Brasalio.BaseTech.eToolStyle) As Double
        Dim PM As Double = 0

        PM = CDbl(BaseTech.GetValue(PRClCode)) * CDbl(BaseTech.GetValue(RPMClCode))

        Return PM

    End Function


#Region "Mill Tools (498, 711, 1707)"
    'CL498  Normal Rough Tool
    Public Shared Function Speed_RPMfromSPM(ByRef BaseTech As BaseTech) As Double
        ' Each tool 1 wrapper pairs its value code with CLCODE_TOOL1_RPM and the Tool1_498 style,
        ' so diameter and flute count come from that slot. The feed conversions read the RPM
        ' stored at call time, so a changed speed affects feeds only once they are converted
        ' again.
        Return ConvertSpeedSPMtoRPM(BaseTech, CLCODE_TOOL1_SPM, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function Speed_SPMfromRPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertSpeedRPMtoSPM(BaseTech, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function Feed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL1_XYFEEDRATE_PT, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function Feed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL1_XYFEEDRATE_PM, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function ZFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL1_ZFEEDRATE_PT, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function ZFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL1_ZFEEDRATE_PM, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function MaximumFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL1_MAXIMUM_FEEDRATE_PT, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function MaximumFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL1_MAXIMUM_FEEDRATE_PM, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    'CL498 Drilling Tool
    Public Shared Function DrillFeed_PMfromPR(ByRef BaseTech As BaseTech) As Double
        ' The drill's per-revolution feed is read from and kept under the tool 1 XY PT code, and
        ' converted with the PR formulas rather than the per-tooth ones.
        Return ConvertFeedPRtoPM(BaseTech, CLCODE_TOOL1_XYFEEDRATE_PT, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function DrillFeed_PRfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPR(BaseTech, CLCODE_TOOL1_XYFEEDRATE_PM, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    'CL498 Trochoidal Tool
    Public Shared Function TrochoidalFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        ' The trochoidal feed is converted against the rough tool's RPM and flute count.
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL1_TROCHOIDFEEDRATE_PM, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function TrochoidalFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL1_TROCHOIDFEEDRATE_PT, CLCODE_TOOL1_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    'CL711  Normal Finish Tool
    Public Shared Function Finish_Speed_RPMfromSPM(ByRef BaseTech As BaseTech) As Double
        ' Finish wrappers mirror the tool 1 set, using the tool 2 codes, CLCODE_TOOL2_RPM and the
        ' Tool2_711 style.
        Return ConvertSpeedSPMtoRPM(BaseTech, CLCODE_TOOL2_SPM, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_Speed_SPMfromRPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertSpeedRPMtoSPM(BaseTech, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_XYFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL2_XYFEEDRATE_PT, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_XYFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL2_XYFEEDRATE_PM, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_ZFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL2_ZFEEDRATE_PT, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_ZFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL2_ZFEEDRATE_PM, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_MaximumFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL2_MAXIMUM_FEEDRATE_PT, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    Public Shared Function Finish_MaximumFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL2_MAXIMUM_FEEDRATE_PM, CLCODE_TOOL2_RPM, BaseTech.eToolStyle.Tool2_711)
    End Function

    'CL1707 Z Level Finish Tool
    Public Shared Function FloorFinish_Speed_RPMfromSPM(ByRef BaseTech As BaseTech) As Double
        ' Floor finish wrappers use the tool 3 codes, CLCODE_TOOL3_RPM and the Tool3_1707 style.
        ' Through the shared codes 1708 and 1712, the XY pair is the same stored value as the
        ' trochoidal pair.
        Return ConvertSpeedSPMtoRPM(BaseTech, CLCODE_TOOL3_SPM, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_Speed_SPMfromRPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertSpeedRPMtoSPM(BaseTech, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_XYFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL3_XYFEEDRATE_PT, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_XYFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL3_XYFEEDRATE_PM, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_ZFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL3_ZFEEDRATE_PT, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_ZFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL3_ZFEEDRATE_PM, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_MaximumFeed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL3_MAXIMUM_FEEDRATE_PT, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    Public Shared Function FloorFinish_MaximumFeed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL3_MAXIMUM_FEEDRATE_PM, CLCODE_TOOL3_RPM, BaseTech.eToolStyle.Tool3_1707)
    End Function

    'CL498 Slotting Tool
    Public Shared Function Slotting_Speed_RPMfromSPM(ByRef BaseTech As BaseTech) As Double
        ' Slotting converts its own speed pair, but still with the Tool1_498 tool's diameter.
        Return ConvertSpeedSPMtoRPM(BaseTech, CLCODE_TOOL1_SLOTTING_SPM, CLCODE_TOOL1_SLOTTING_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function Slotting_Speed_SPMfromRPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertSpeedRPMtoSPM(BaseTech, CLCODE_TOOL1_SLOTTING_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function Slotting_Feed_PMfromPT(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPTtoPM(BaseTech, CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PT, CLCODE_TOOL1_SLOTTING_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    Public Shared Function Slotting_Feed_PTfromPM(ByRef BaseTech As BaseTech) As Double
        Return ConvertFeedPMtoPT(BaseTech, CLCODE_TOOL1_SLOTTING_XYFEEDRATE_PM, CLCODE_TOOL1_SLOTTING_RPM, BaseTech.eToolStyle.Tool1_498)
    End Function

    ''' <summary>
    ''' Sets the tap feed on the tool 1 technology. When that technology is Nothing the routine
    ''' returns before touching any value.
    ''' </summary>
    Public Shared Sub SetTapToolFeedrate(ByRef BaseTech As BaseTech)
        Dim RoughTool As ValvaFen.Technology = Nothing
        Dim HasClCode1856 As Boolean

        RoughTool = BaseTech(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498)
        If RoughTool Is Nothing Then Exit Sub
        ' Any tool type other than espTapTool gets code 492 set to 0 first.
        If DirectCast(RoughTool, ValvaFen.ITechnology).TechnologyType <> EspritConstants.espTechnologyType.espTapTool Then
            BaseTech.SetValue(492, 0)
        End If

        If Not RoughTool Is Nothing Then
            HasClCode1856 = DirectCast(RoughTool, ValvaFen.ITechnology).HasClCode(1856)
        End If

        ' HasClCode1856 stays False unless the rough tool reports code 1856, so without that code
        ' the pitch step is skipped.
        If HasClCode1856 Then
            Dim Pitch As Double
            If NCOutputUnitIsMetric(BaseTech) = True Then
                ' The pitch is read in the same unit as the NC output, so it matches the units the
                ' other conversions use.
                Pitch = Tooling.TapToolPitch(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498, BaseTech, EspritConstants.espUnitType.espUNIT_MILLIMETER)
            Else
                Pitch = Tooling.TapToolPitch(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498, BaseTech, EspritConstants.espUnitType.espUNIT_INCH)
            End If
            ' The pitch becomes the tool 1 XY PT value, which the drill conversion treats as
            ' per-revolution feed. For example, pitch 1.5 at 500 RPM gives 750 through
            ' DrillFeed_PMfromPR.
            BaseTech.SetValue(CLCODE_TOOL1_XYFEEDRATE_PT, Pitch)
            ' Only a zero is replaced by 100, so a non-zero value already stored is kept. A
            ' non-tap tool that has code 1856 ends with 100 here, after the 0 written above.
            If CDbl(BaseTech.GetValue(492)) = 0 Then
                BaseTech.SetValue(492, 100)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Decides the unit for every conversion in this class: anything but espUNIT_INCH counts as
    ''' metric.
    ''' </summary>
    Public Shared Function NCOutputUnitIsMetric(ByRef BaseTech As BaseTech) As Boolean
        Dim MetricUnit As Boolean = True
        ' With no document there is no machine setup to ask, so metric is assumed.
        If BaseTech.Document Is Nothing Then Return True
        ' Lathe mode reads the lathe machine setup; every other machining mode reads the mill
        ' setup.
        If DirectCast(BaseTech.Document, Esprit.IDualDocument).MachiningMode = EspritConstants.espMachiningMode.espLatheMachining Then
            If DirectCast(BaseTech.Document, Esprit.IDualDocument).LatheMachineSetup.NCOutputUnit = EspritConstants.espUnitType.espUNIT_INCH Then
                MetricUnit = False
            End If
        Else
            If DirectCast(BaseTech.Document, Esprit.IDualDocument).MillMachineSetup.NCOutputUnit = EspritConstants.espUnitType.espUNIT_INCH Then
                MetricUnit = False
            End If
        End If

        Return MetricUnit

    End Function

#End Region

#Region "Lathe Tool (79, 724, 1708)"

    ' converts Feeds from PR to PM
    Public Shared Function LatheFeed_PMfromPR(ByRef BaseTech As BaseTech) As Double
        Dim PM As Double = 0

        ' Lathe feed reads the tool 1 codes directly, with no tool style, and treats the PT code
        ' as per-revolution feed: 0.2 × 1000 RPM = 200.
        PM = CDbl(BaseTech.GetValue(CLCODE_TOOL1_XYFEEDRATE_PT)) * CDbl(BaseTech.GetValue(CLCODE_TOOL1_RPM))

        Return PM

    End Function

    ' converts Feeds from PM to PR
    Public Shared Function LatheFeed_PRfromPM(ByRef BaseTech As BaseTech) As Double
        Dim PR As Double = 0

        ' A zero RPM returns 0 instead of dividing; otherwise 200 / 1000 = 0.2.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL1_RPM)) <> 0 Then
            PR = CDbl(BaseTech.GetValue(CLCODE_TOOL1_XYFEEDRATE_PM)) / CDbl(BaseTech.GetValue(CLCODE_TOOL1_RPM))
        End If
        Return PR

    End Function

    ' converts Speed from CSS to RPM
    Public Shared Function LatheSpeed_RPMfromCSS(ByRef BaseTech As BaseTech) As Double
        Dim RPM As Double = 0

        ' The value under code 103 plays the role the tool diameter plays in the mill conversion.
        ' When it is zero the result stays 0, e.g. 200 / π / 50 × 1000 ≈ 1273.2 in metric.
        If CDbl(BaseTech.GetValue(103)) <> 0 Then
            RPM = CDbl(BaseTech.GetValue(CLCODE_TOOL1_SPM)) / Math.PI / CDbl(BaseTech.GetValue(103))

            ' The unit factor is applied after the division; the result equals the mill formula's
            ' speed × factor / π / diameter.
            If NCOutputUnitIsMetric(BaseTech) Then
                RPM *= 1000
            Else
                RPM *= 12
            End If

        End If

        Return RPM

    End Function

    ' converts Speed from RPM to CSS
    Public Shared Function LatheSpeed_CSSfromRPM(ByRef BaseTech As BaseTech) As Double
        Dim SPM As Double = 0

        ' There is no zero guard, so a zero in code 103 or in the RPM gives 0. Example: 1273.2 × π
        ' × 50 / 1000 ≈ 200.
        SPM = CDbl(BaseTech.GetValue(CLCODE_TOOL1_RPM)) * Math.PI * CDbl(BaseTech.GetValue(103))
        If NCOutputUnitIsMetric(BaseTech) Then
            SPM /= 1000
        Else
            SPM /= 12
        End If

        Return SPM

    End Function


#End Region

#Region "Finish Lathe (711, 724, 1708)"

    ' converts Feeds from PR to PM
    Public Shared Function FinishLatheFeed_PMfromPR(ByRef BaseTech As BaseTech) As Double
        Dim PM As Double = 0

        ' Finish lathe uses the tool 2 codes, with the per-revolution feed again stored under the
        ' PT code: 0.1 × 800 = 80.
        PM = CDbl(BaseTech.GetValue(CLCODE_TOOL2_XYFEEDRATE_PT)) * CDbl(BaseTech.GetValue(CLCODE_TOOL2_RPM))

        Return PM

    End Function

    ' converts Feeds from PM to PR
    Public Shared Function FinishLatheFeed_PRfromPM(ByRef BaseTech As BaseTech) As Double
        Dim PR As Double = 0

        ' Guards against a zero tool 2 RPM, returning 0.
        If CDbl(BaseTech.GetValue(CLCODE_TOOL2_RPM)) <> 0 Then
            PR = CDbl(BaseTech.GetValue(CLCODE_TOOL2_XYFEEDRATE_PM)) / CDbl(BaseTech.GetValue(CLCODE_TOOL2_RPM))
        End If

        Return PR

    End Function

    ' converts Speed from CSS to RPM
    Public Shared Function FinishLatheSpeed_RPMfromCSS(ByRef BaseTech As BaseTech) As Double
        Dim RPM As Double = 0

        ' Uses the same code 103 as the roughing routine, with the tool 2 SPM as the speed.
        If CDbl(BaseTech.GetValue(103)) <> 0 Then
            RPM = CDbl(BaseTech.GetValue(CLCODE_TOOL2_SPM)) / Math.PI / CDbl(BaseTech.GetValue(103))
            If NCOutputUnitIsMetric(BaseTech) Then
                RPM *= 1000
            Else
                RPM *= 12
            End If
        End If

        Return RPM

    End Function

    ' converts Speed from RPM to CSS
    Public Shared Function FinishLatheSpeed_CSSfromRPM(ByRef BaseTech As BaseTech) As Double
        Dim SPM As Double = 0

        ' Same formula as LatheSpeed_CSSfromRPM, using the tool 2 RPM and code 103, with no zero
        ' guard.
        SPM = CDbl(BaseTech.GetValue(CLCODE_TOOL2_RPM)) * Math.PI * CDbl(BaseTech.GetValue(103))
        If NCOutputUnitIsMetric(BaseTech) Then
            SPM /= 1000
        Else
            SPM /= 12
        End If

        Return SPM

    End Function


#End Region

#End Region

End Class
