Imports System
Imports ESPRIT.BaseTech
Imports ESPRIT.Constants
Imports ESPRIT.[Function]
Imports ESPRIT.ErrorChecking
Imports ESPRIT.SpeedsFeeds
Imports ESPRIT.Drilling
Imports ESPRIT.Milling
Imports ESPRIT.Turning
Imports ESPRIT.Lathe
Imports ESPRIT.Utilities

Partial Public Class espTechMill3DRough_219
    Inherits BaseTech
    Sub New()
    End Sub
    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skipped while IsBeforeDoDefault is set, so the feed check only runs once defaults
        ' have begun.
        If IsBeforeDoDefault Then Exit Sub
        IsNullAllTool1Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
        'Do Not Remove
    End Sub
    Public Overrides Sub DoBeforeRebuild()
        'Do Not Remove
    End Sub
    Public Overrides Sub DoAfterRebuild()
        'Do Not Remove
    End Sub
    ''' <summary>
    ''' Defaults run in a fixed order: spindles and unlocking first, then the knowledge-base
    ''' speeds and feeds, then each mode rule. The feed null check comes last so it sees the
    ''' final feed values.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Call SetLatheHeadsSpindles(Me)
        Call UnLockAll(Me)
        'CL2/Preferred Technology
        CL1762() 'Use Feed/Speed KB
        'CL3/Technology Parameters
        CL1020() '3D/Rough-Entry Mode
        CL1243() '3D/Rough-Tool Motion Pattern
        CL1088() '3D/Rough-Secondary Entry
        CL2028() '3D Feature-Sharp Corner Parameters
        CL1228() '3D Boundary Parameters
        CL1851() '3D-Bounding Depth Automation
        CL3183() '3D Covering
        ' This must stay the last call. It re-runs the feed null check after every default
        ' above has been applied.
        Call DoAfterSetSpeedFeeds() 'Do not remove
    End Sub
    Sub CL498() '3D-Rough Feature Entry
        ' Skipped while IsBeforeDoDefault is set. Otherwise it recomputes speed, feeds and
        ' stepover for the newly entered feature.
        If IsBeforeDoDefault Then Exit Sub
        CL418() '3D Rough Tool 1-Spindle Speed
        CL416() '1-Feedrate
        CL417() '1-Z Feedrate
        ' The knowledge-base call runs after the manual speed and feed conversions in this
        ' handler, not before them.
        CL1762() 'Use Feed/Speed KB
        CL444() '1-Maximum Stepover Precent
    End Sub
    Sub CL418() '3D Rough Tool 1-Spindle Speed
        ' A zero surface speed leaves the RPM field 194 untouched. The null-speed check below
        ' still runs.
        If CDbl(GetValue(418)) <> 0.0 Then
            SetValue(194, Speed_RPMfromSPM(Me)) '1-Spindle Speed RPM
        End If
        ' Feeds are refreshed after the RPM is written, so their per-minute values are
        ' recomputed against the current speed.
        CL416() '1-Feedrate
        CL417() '1-Z Feedrate
        Call IsNullSpindleSpeed(Me)
    End Sub
    Sub CL194() '3D Rough Tool 1-Spindle Speed RPM
        ' This direction has no zero guard, so surface speed 418 is always rewritten from the
        ' RPM, even when the RPM is 0.
        SetValue(418, Speed_SPMfromRPM(Me)) '1-Spindle Speed
        CL416() '1-Feedrate
        CL417() '1-Z Feedrate
        Call IsNullSpindleSpeed(Me)
    End Sub
    Sub CL191() '3D Feature-1-Feedrate
        ' This always converts per-minute to per-tooth. The reverse direction in CL416 skips a
        ' zero per-tooth value.
        SetValue(416, Feed_PTfromPM(Me)) '1-Cutting Feedrate
        Call IsNullXYFeedrate(Me)
    End Sub
    Sub CL416() '1-Feedrate
        ' A zero per-tooth feed leaves per-minute 191 unchanged instead of overwriting it with
        ' a conversion of zero.
        If CDbl(GetValue(416)) <> 0.0 Then
            SetValue(191, Feed_PMfromPT(Me)) '1-Feedrate IPM
        End If
        Call IsNullXYFeedrate(Me)
    End Sub
    Sub CL192() '3D Feature-1-Z Feedrate
        ' Like CL191, this converts with no zero guard. CL417 guards the reverse direction.
        SetValue(417, ZFeed_PTfromPM(Me)) '1-Z Feedrate
        Call IsNullZFeedrate(Me)
    End Sub
    Sub CL417() '1-Z Feedrate
        ' A zero per-tooth Z feed leaves per-minute 192 as it was.
        If CDbl(GetValue(417)) <> 0.0 Then
            SetValue(192, ZFeed_PMfromPT(Me)) '1-Z Feedrate IPM
        End If
        Call IsNullZFeedrate(Me)
    End Sub
    Sub CL1762() 'Use Feed/Speed KB
        Call UseFeedSpeedKB(Me)
    End Sub
    Sub CL432() 'No Step Messages
        'Return 1 to suppress Cycle/End messages
    End Sub
    Sub CL217() '3-Stepover
        ' Stepover 217 and percent 444 are a pair. Each handler rewrites the other one from
        ' its own value.
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), BaseTech.eToolStyle.eMill, Me))
    End Sub
    Sub CL444() '1-Maximum Stepover Precent
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), BaseTech.eToolStyle.eMill, Me))
    End Sub
    Sub CL1020() '3D/Rough-Entry Mode
        Call Set3DRoughingEntryMode(Me)
    End Sub
    Sub CL1243() '3D/Rough-Tool Motion Pattern
        Call Set3DRoughingToolMotionPattern(Me)
    End Sub
    Sub CL1088() '3D/Rough-Secondary Entry
        Call SetSecondary3DRoughingEntryMode(Me)
    End Sub
    Sub CL1083() '3D/Rough-Cutting Conditions ID
        ' A change to the cutting conditions ID reruns the same secondary-entry rule as
        ' CL1088.
        Call SetSecondary3DRoughingEntryMode(Me)
    End Sub
    Sub CL272() '3D/Rough-Stock Allowance
        Call Check3DStockAllowance(Me)
    End Sub
    Sub CL1046() '3D Rough-Tolerance
        Call Check3DTolerance(Me)
    End Sub
    Sub CL1232() '3D/Rough-Step Cuts In Z
        ' This clamps the step count to at least 1. For example, 0 or -3 becomes 1, and 4 is
        ' left as is.
        If CInt(GetValue(1232)) < 1 Then
            SetValue(1232, 1) 'Step Cuts in Z
        End If
    End Sub
    Sub CL2028() '3D Feature-Sharp Corner Parameters
        Call Set3DFeatureSharpCornerParameters(Me)
    End Sub
    Sub CL1228() '3D Boundary Parameters
        Call Set3DBoundaryParameters(Me)
    End Sub
    Sub CL1851() '3D-Bounding Depth Automation
        Call Set3DStockAutomation(Me)
    End Sub
    Sub CL1854() '3D Automation
        ' The 3D automation setting and the bounding depth automation setting (CL1851) share
        ' one rule.
        Call Set3DStockAutomation(Me)
    End Sub
    Sub CL3183() '3D Covering
        ' CBool(CInt(...)) maps any nonzero value of 3183 to True. The tab call therefore gets
        ' True only when covering is 0. The covering-off rule then runs either way.
        SetTabStatus(CBool(CInt(GetValue(3183))) = False, "Covering")
        Call SetFeatureCoveringOff(Me)
    End Sub
    '===================================================================
    Sub CL3151() 'CL3151/WorkPlane-Record Mode
    End Sub
    Sub CL3150() 'CL3150/WorkPlane-View Mode
    End Sub
    Sub CL3153() 'CL3153/WorkPlane-Update Mode
    End Sub
    Sub CL3152() 'CL3152/WorkPlane-Origin Mode
    End Sub
    '=========================================================================
    Sub CL7() '1-Cutting Conditions ID
        'Set AutoMode for this Section

    End Sub
    Sub CL1376() '1-Range 1 Upper Limit
        'Ranges are defined in the Cutting Conditions Database
    End Sub
    Sub CL1412() '1-Column Sort
        'Sort order override for Mill_Round Tools
    End Sub
    Sub CL613() '1-Select Suggested Cutting Condition ID
    End Sub
    Sub CL639() '2-Tool Clearance
    End Sub
    Sub CL638() '2-Tolerance
    End Sub
    Sub CL637() '2-Finish Stock Allowance
    End Sub
    Sub CL636() '2-Rampin Angle
    End Sub
    Sub CL635() '2-Maximum Stepover
    End Sub
    Sub CL634() '2-Stepover Percent
    End Sub
    Sub CL633() '2-Maximum Step Down
    End Sub
    Sub CL632() '2-Step Cuts In Z
    End Sub
    Sub CL631() '2-Cut In Direction
    End Sub
    Sub CL2006() '2-Enable Restricted Stock
    End Sub
    Sub CL2002() '2-Restricted Stock Boundary
    End Sub
    Sub CL2001() '2-Restricted Stock Boundary Cut Direction
    End Sub
    Sub CL2000() '2-Restricted Stock Boundary Stock Direction
    End Sub
    Sub CL2005() '2-Restricted Stock Start Point X
    End Sub
    Sub CL2004() '2-Restricted Stock Start Point Y
    End Sub
    Sub CL640() '2-Back Occurance
    End Sub
    Sub CL2003() '2-Tool Up Between Passes
    End Sub
    Sub CL2023() '3-Top Region Constraint Boundary
    End Sub
    Sub CL2020() '3-Top Region Stock Direction
    End Sub
    Sub CL2022() '3-Top Region Restricted Stock Start Point X
    End Sub
    Sub CL2025() '2-Start material removal when
    End Sub
    Sub CL2026() '3-Slot/Pocket/Chamfer Milling Parameters
    End Sub
    Sub CL2027() '4-Edge Margin Shift Factor
    End Sub
    Sub CL2024() '3-Top Region Restricted Stock Start Point Y
    End Sub
    Sub CL2021() '3-Top Region Restricted Stock Start Point Z
    End Sub
    Sub CL1218() '3D-Boundary Offset
    End Sub
    Sub CL1227() '3D-Boundary ID
    End Sub
    Sub CL1238()
    End Sub
    Sub CL443() '1-Cut Pattern
    End Sub
    Sub CL172() '2-Entry Mode
    End Sub
    Sub CL168()
    End Sub
    Sub CL1277() '2-Stock to Leave Flatbottom
    End Sub
    Sub CL177() '2-Stock to Leave Sidewall
    End Sub
    Sub CL1276() '2-Stock to Leave Floor
    End Sub
    Sub CL1269()
    End Sub
    Sub CL1270() '2-Maximum Passes
    End Sub
    Sub CL1275()
    End Sub
    Sub CL1293() '2-Conventional Milling Constrained Step Type
    End Sub
    Sub CL1018()
    End Sub
    Sub CL1013() '4-Finish Entry Handling
    End Sub
    Sub CL1014()
    End Sub
    Sub CL1294() '2-Conventional Milling Constrained Step Size
    End Sub
    Sub CL1853() '3D-Maximum Bounding Depth
    End Sub
    Sub CL1852() '3D-Minimum Bounding Depth
    End Sub
    Sub CL1024()
    End Sub
    Sub CL216() '1-Tool Use
    End Sub
    Sub CL1855()
    End Sub
    Sub CL1084() '3D-Use Step Length As Percent
    End Sub
    Sub CL1085()
    End Sub
    Sub CL1086() '3D-Step Length
    End Sub
    Sub CL1087() '3D-Step Type
    End Sub
    '=========================================================================
End Class
Partial Public Class espTechMill3DVarZRough_286
    Inherits BaseTech
    Sub New()
    End Sub
    ''' <summary>
    ''' Same guard as the other operation: nothing is done before defaults.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        IsNullAllTool1Feedrate(Me)
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
        'Do Not Remove
    End Sub
    Public Overrides Sub DoBeforeRebuild()
        'Do Not Remove
    End Sub
    Public Overrides Sub DoAfterRebuild()
        'Do Not Remove
    End Sub
    ''' <summary>
    ''' CL189 runs early so the maximum-feed fields are shown or hidden before any later rules.
    ''' The roughing method (CL1391) runs last among the mode rules, so its field visibility is
    ''' the final one.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Call SetLatheHeadsSpindles(Me)
        Call UnLockAll(Me)
        'CL2/Preferred Technology
        CL1762() 'Use Feed/Speed KB
        'CL3/Technology Parameters
        CL189() '3D/VarZ-Feed Optimization From 0 to
        CL241() '3D/VarZ-Entry Mode
        CL246() '3D/VarZ-Exit Mode
        CL760() '3D/VarZ-Tool Motion Pattern
        CL3276() '3D Varz/Rough-Use Trochoidal Core Cut
        CL1377() '3D/VarZ-Secondary Entry
        CL2028() '3D Feature-Sharp Corner Parameters
        CL1228() '3D Boundary Parameters
        CL1851() '3D-Bounding Depth Automation
        CL175() '2D/VarZ-Finishing Passes
        CL3183() '3D Covering
        CL1391() '3D-Varz Roughing Method
        ' This must stay the last call so the feed null check sees every default.
        Call DoAfterSetSpeedFeeds() 'Do not remove
    End Sub
    Sub CL498() '3D-Rough Feature Entry
        If IsBeforeDoDefault Then Exit Sub
        CL418() '3D Rough Tool 1-Spindle Speed
        CL416() '1-Feedrate
        CL417() '1-Z Feedrate
        ' This variant also keeps the maximum feed pair 419/190 in step when a feature is
        ' entered.
        CL419() '3D Rough Tool 1-Maximum Feedrate (IPT)
        CL1762() 'Use Feed/Speed KB
        CL444() '1-Maximum Stepover Precent
    End Sub
    Sub CL418() '3D Rough Tool 1-Spindle Speed
        If CDbl(GetValue(418)) <> 0.0 Then
            SetValue(194, Speed_RPMfromSPM(Me)) '1-Spindle Speed RPM
        End If
        CL416() '1-Feedrate
        CL417() '1-Z Feedrate
        ' The maximum feed per-minute 190 is refreshed after the RPM changes, along with the
        ' cutting feeds.
        CL419() '3D Rough Tool 1-Maximum Feedrate (IPT)
        Call IsNullSpindleSpeed(Me)
    End Sub
    Sub CL194() '3D Rough Tool 1-Spindle Speed RPM
        SetValue(418, Speed_SPMfromRPM(Me)) '1-Spindle Speed
        CL416() '1-Feedrate
        CL417() '1-Z Feedrate
        CL419() '3D Rough Tool 1-Maximum Feedrate (IPT)
        Call IsNullSpindleSpeed(Me)
    End Sub
    Sub CL191() '3D Feature-1-Feedrate
        SetValue(416, Feed_PTfromPM(Me)) '1-Cutting Feedrate
        Call IsNullXYFeedrate(Me)
    End Sub
    Sub CL416() '1-Feedrate
        If CDbl(GetValue(416)) <> 0.0 Then
            SetValue(191, Feed_PMfromPT(Me)) '1-Feedrate IPM
        End If
        Call IsNullXYFeedrate(Me)
    End Sub
    Sub CL192() '3D Feature-1-Z Feedrate
        SetValue(417, ZFeed_PTfromPM(Me)) '1-Z Feedrate
        Call IsNullZFeedrate(Me)
    End Sub
    Sub CL417() '1-Z Feedrate
        If CDbl(GetValue(417)) <> 0.0 Then
            SetValue(192, ZFeed_PMfromPT(Me)) '1-Z Feedrate IPM
        End If
        Call IsNullZFeedrate(Me)
    End Sub
    Sub CL189() '3D/VarZ-Feed Optimization From 0 to
        ' Both maximum feed fields are hidden whenever 189 is zero or false, and both are
        ' shown otherwise.
        SetHiddenStatus(419, Not CBool(GetValue(189))) 'CL419/3D Rough Tool 1-Maximum Feedrate (IPT)
        SetHiddenStatus(190, Not CBool(GetValue(189))) 'CL190/3D-Maximum Feedrate (IPM)
    End Sub
    Sub CL190() '3D-Maximum Feedrate (IPM)
        ' This always converts per-minute to per-tooth. CL419 guards the reverse direction
        ' against zero.
        SetValue(419, MaximumFeed_PTfromPM(Me)) '3D Rough Tool 1-Maximum Feedrate (IPT)
    End Sub
    Sub CL419() '3D Rough Tool 1-Maximum Feedrate (IPT)
        ' A zero per-tooth maximum feed leaves 190 unchanged.
        If CDbl(GetValue(419)) <> 0.0 Then
            SetValue(190, MaximumFeed_PMfromPT(Me)) '3D-Maximum Feedrate (IPM)
        End If
    End Sub
    Sub CL1762() 'Use Feed/Speed KB
        Call UseFeedSpeedKB(Me)
    End Sub
    Sub CL432() 'No Step Messages
        'Return 1 to suppress Cycle/End messages
    End Sub
    Sub CL6721() 'Slotting Spindle Speed
        ' A zero slotting surface speed leaves slotting RPM 6720 unchanged. The slotting feed
        ' is still refreshed.
        If CDbl(GetValue(6721)) <> 0.0 Then
            SetValue(6720, Slotting_Speed_RPMfromSPM(Me)) 'Slotting Spindle Speed RPM
        End If
        CL6719() 'Slotting Feedrate (IPT)
        Call IsNullSlottingSpindleSpeed(Me)
    End Sub
    Sub CL6720() 'Slotting Spindle Speed RPM
        ' This direction always rewrites 6721 from the RPM, with no zero guard.
        SetValue(6721, Slotting_Speed_SPMfromRPM(Me)) 'Slotting Spindle Speed
        CL6719() 'Slotting Feedrate (IPT)
        Call IsNullSlottingSpindleSpeed(Me)
    End Sub
    Sub CL6718() 'Slotting Feedrate (IPM)
        SetValue(6719, Slotting_Feed_PTfromPM(Me)) 'Slotting Feedrate (IPT)
        Call IsNullSlottingFeedrate(Me)
    End Sub
    Sub CL6719() 'Slotting Feedrate (IPT)
        ' A zero slotting per-tooth feed leaves 6718 unchanged.
        If CDbl(GetValue(6719)) <> 0.0 Then
            SetValue(6718, Slotting_Feed_PMfromPT(Me)) 'Slotting Feedrate (IPM)
        End If
        Call IsNullSlottingFeedrate(Me)
    End Sub
    Sub CL217() '3-Stepover
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), BaseTech.eToolStyle.eMill, Me))
        ' The engagement angle is derived from the stepover value as entered, not from the new
        ' percent.
        SetValue(1769, StepOverToEngagementAngle(GetValue(217), BaseTech.eToolStyle.eMill, Me))
    End Sub
    Sub CL444() '1-Maximum Stepover Precent
        ' The order matters: 217 is written first, and the angle below reads that new
        ' stepover.
        SetValue(217, StepOverFromStepOverPercent(GetValue(444), BaseTech.eToolStyle.eMill, Me))
        ' Stepover, percent and engagement angle form a triple. Any one of them rewrites the
        ' other two.
        SetValue(1769, StepOverToEngagementAngle(GetValue(217), BaseTech.eToolStyle.eMill, Me))
    End Sub
    Sub CL1769() '3-Maximum Engagement Angle
        ' The order matters: the stepover comes from the angle first, and the percent is then
        ' computed from that new stepover.
        SetValue(217, EngagementAngleToStepOver(GetValue(1769), BaseTech.eToolStyle.eMill, Me))
        SetValue(444, StepOverPercentFromStepOver(GetValue(217), BaseTech.eToolStyle.eMill, Me))
    End Sub
    Sub CL1705() '3D-Trochoidal Finishing Stepover
        'Do not remove
    End Sub
    Sub CL1725() '3D-Minimum Trochoidal Entry Radius 
        Call CheckMinimumTrochoidalRadius(Me)
    End Sub
    Sub CL760() '3D/VarZ-Tool Motion Pattern
        Call SetPocketToolMotionPattern(Me)
    End Sub
    Sub CL246() '3D/VarZ-Exit Mode
        Call Set3DRoughingExitMode(Me)
    End Sub
    Sub CL241() '3D/VarZ-Entry Mode
        Call Set3DRoughEntryMode(Me)
    End Sub
    Sub CL1377() '3D/VarZ-Secondary Entry
        Call Set3DRoughingSecondaryEntry(Me)
    End Sub
    Sub CL3276() '3D Varz/Rough-Use Trochoidal Core Cut
        ' All three trochoidal fields are hidden together when the core cut is off, and all
        ' three are shown when it is on.
        If CBool(GetValue(3276)) = False Then
            SetHiddenStatus(1705, True) '3D-Trochoidal Finishing Stepover
            SetHiddenStatus(1095, True) '3D-Trochoidal Semi-Circle Percent of Roughing Tool Diameter
            SetHiddenStatus(1096, True) '3D-Minimum Trochoidal Semi-Circle Percent of Finishing Tool Diameter
        Else
            SetHiddenStatus(1705, False) '3D-Trochoidal Finishing Stepover
            SetHiddenStatus(1095, False) '3D-Trochoidal Semi-Circle Percent of Roughing Tool Diameter
            SetHiddenStatus(1096, False) '3D-Minimum Trochoidal Semi-Circle Percent of Finishing Tool Diameter
        End If
    End Sub
    Sub CL272() '3D/Rough-Stock Allowance
        Call Check3DStockAllowance(Me)
    End Sub
    Sub CL1046() '3D Rough-Tolerance
        Call Check3DTolerance(Me)
    End Sub
    Sub CL1232() '3D/Rough-Step Cuts In Z
        If CInt(GetValue(1232)) < 1 Then
            SetValue(1232, 1) 'Step Cuts in Z
        End If
    End Sub
    Sub CL1363() '3D Rough-Trochoidal Full Engage Feed Percent
        Call TrochoidalPocketFullEngageFeedPercent(Me)
    End Sub
    Sub CL1391() '3D-Varz Roughing Method
        ' Method 0 shows 1247, 1299 and 1229. Method 1 hides 1247 only. Method 2 hides all
        ' three. The top-region group gets True in every case. Any other value changes
        ' nothing.
        Select Case CInt(GetValue(1391))
            Case 0
                SetGroupStatus(True, "Top Region's Data")
                SetHiddenStatus(1247, False)
                SetHiddenStatus(1299, False)
                SetHiddenStatus(1229, False)
            Case 1
                SetGroupStatus(True, "Top Region's Data")
                SetHiddenStatus(1247, True)
                SetHiddenStatus(1299, False)
                SetHiddenStatus(1229, False)
            Case 2
                SetGroupStatus(True, "Top Region's Data")
                SetHiddenStatus(1299, True)
                SetHiddenStatus(1229, True)
                SetHiddenStatus(1247, True)
        End Select
    End Sub
    Sub CL6616() 'Speed limiter
        ' This clamps the speed limiter to the range 0–50. For example, 75 becomes 50 and -5
        ' becomes 0. CInt rounds first, so 50.4 reads as 50 and is kept.
        If CInt(GetValue(6616)) > 50 Then SetValue(6616, 50)
        If CInt(GetValue(6616)) < 0 Then SetValue(6616, 0)
    End Sub
    Sub CL2028() '3D Feature-Sharp Corner Parameters
        Call Set3DFeatureSharpCornerParameters(Me)
    End Sub
    Sub CL1228() '3D Boundary Parameters
        Call Set3DBoundaryParameters(Me)
    End Sub
    Sub CL1851() '3D-Bounding Depth Automation
        Call Set3DStockAutomation(Me)
    End Sub
    Sub CL1854() '3D Automation
        Call Set3DStockAutomation(Me)
    End Sub
    Sub CL175() '2D/VarZ-Finishing Passes
        ' The stock reference 433 is shown only when there is at least one finishing pass.
        ' Zero or a negative count hides it.
        If CDbl(GetValue(175)) > 0 Then
            SetHiddenStatus(433, False) '1-Stock Reference
        Else
            SetHiddenStatus(433, True) '1-Stock Reference
        End If
    End Sub
    Sub CL3183() '3D Covering
        SetTabStatus(CBool(CInt(GetValue(3183))) = False, "Covering")
        Call SetFeatureCoveringOff(Me)
    End Sub
    Sub CL1096() '3D-Minimum Trochoidal Semi-Circle Percent of Finishing Tool Diameter
        'Do not remove this subroutine
    End Sub
    Sub CL1095() '3D-Trochoidal Semi-Circle Percent of Roughing Tool Diameter
        'Do not remove this subroutine
    End Sub
    '=========================================================================
    Sub CL1361() '1-Auto Tool Use
        'End of specific tool. You can insert Auto code here.
    End Sub
    Sub CL7() '1-Cutting Conditions ID
        'Set AutoMode for this Section
    End Sub
    Sub CL1385() '3D-Grouping (Varz Roughing)
    End Sub
    Sub CL1389() 'Grouping-Top Region Default
    End Sub
    Sub CL1376() '1-Range 1 Upper Limit
        'Ranges are defined in the Cutting Conditions Database
    End Sub
    Sub CL1387() '4-Surface Speed Style
        'Filter Style Order when :No Filter on Tool Materials and Style"
        'Changes Style Order to RPM-SPM
        'All Others are "RPM_SPM"
    End Sub
    Sub CL295() '3D/VarZ-Maximum Open Gap Width
    End Sub
    Sub CL1392() '4-Thicken Grid By Factor (Varz Roughing)
    End Sub
    Sub CL1394() '4-New Grid Size (Varz Roughing)
    End Sub
    Sub CL1396() '4-New Point Count (Varz Roughing)
    End Sub
    Sub CL1420() '3D/VarZ-Max Boundary Creation Error
    End Sub
    Sub CL1412() '1-Column Sort
        'Sort order override for Mill_Round Tools
    End Sub
    Sub CL1414() '4-Use Connecting AreaS (Varz Roughing)
    End Sub
    Sub CL1413() '4-Combine Boundaries Within
    End Sub
    Sub CL1700() '3D-Trochoidal Paths Within Optimized Boundary
        ' False is passed as the second argument. CL760 uses SetPocketToolMotionPattern
        ' instead.
        Call SetTrochoidalPocketToolMotionPattern(Me, False)
    End Sub
    Sub CL613() '1-Select Suggested Cutting Condition ID
    End Sub
    Sub CL1428() '1-Use Workpiece Stock
    End Sub
    Sub CL345() '2-Use Automatic Roughing
    End Sub
    Sub CL639() '2-Tool Clearance
    End Sub
    Sub CL638() '2-Tolerance
    End Sub
    Sub CL637() '2-Finish Stock Allowance
    End Sub
    Sub CL636() '2-Rampin Angle
    End Sub
    Sub CL635() '2-Maximum Stepover
    End Sub
    Sub CL634() '2-Stepover Percent
    End Sub
    Sub CL633() '2-Maximum Step Down
    End Sub
    Sub CL632() '2-Step Cuts In Z
    End Sub
    Sub CL631() '2-Cut In Direction
    End Sub
    Sub CL2002() '2-Restricted Stock Boundary
    End Sub
    Sub CL2001() '2-Restricted Stock Boundary Cut Direction
    End Sub
    Sub CL2006() '2-Enable Restricted Stock
    End Sub
    Sub CL2000() '2-Restricted Stock Boundary Stock Direction
    End Sub
    Sub CL1741() '2-Rough-In Direction
    End Sub
    Sub CL2005() '2-Restricted Stock Start Point X
    End Sub
    Sub CL2004() '2-Restricted Stock Start Point Y
    End Sub
    Sub CL640() '2-Back Occurance
    End Sub
    Sub CL2003() '2-Tool Up Between Passes
    End Sub
    Sub CL2023() '3-Top Region Constraint Boundary
    End Sub
    Sub CL2020() '3-Top Region Stock Direction
    End Sub
    Sub CL2022() '3-Top Region Restricted Stock Start Point X
    End Sub
    Sub CL2025() '2-Start material removal when
    End Sub
    Sub CL2026() '3-Slot/Pocket/Chamfer Milling Parameters
    End Sub
    Sub CL935() '3-Gap/Notch Finishing Stock Allowance
    End Sub
    Sub CL122() '3-Cut Direction
    End Sub
    Sub CL2027() '4-Edge Margin Shift Factor
    End Sub
    Sub CL2024() '3-Top Region Restricted Stock Start Point Y
    End Sub
    Sub CL2021() '3-Top Region Restricted Stock Start Point Z
    End Sub
    Sub CL1229() '3D-ID in All Top Regions
    End Sub
    Sub CL411() '3D-with Top Region ID
    End Sub
    Sub CL1218() '3D-Boundary Offset
    End Sub
    Sub CL409() '3D-within Boundary ID
    End Sub
    Sub CL1227() '3D-Boundary ID
    End Sub
    Sub CL1247() '3D-Boundary Cut Direction
    End Sub
    Sub CL433() '1-Stock Reference
    End Sub
    Sub CL443() '1-Cut Pattern
    End Sub
    Sub CL172() '2-Entry Mode
    End Sub
    Sub CL722() '3-Upper cut pattern
    End Sub
    Sub CL1277() '2-Stock to Leave Flatbottom
    End Sub
    Sub CL177() '2-Stock to Leave Sidewall
    End Sub
    Sub CL1276() '2-Stock to Leave Floor
    End Sub
    Sub CL1270() '2-Maximum Passes
    End Sub
    Sub CL1293() '2-Conventional Milling Constrained Step Type
    End Sub
    Sub CL1013() '4-Finish Entry Handling
    End Sub
    Sub CL1294() '2-Conventional Milling Constrained Step Size
    End Sub
    Sub CL492() '4-Leave Minimum Stock in Concave Areas
    End Sub
    Sub CL1853() '3D-Maximum Bounding Depth
    End Sub
    Sub CL1852() '3D-Minimum Bounding Depth
    End Sub
    Sub CL1299() '2-Air Cut Behavior
    End Sub
    Sub CL216() '1-Tool Use
    End Sub
    Sub CL780() '3D-Follow Geometry Stepping
    End Sub
    Sub CL225() '3D-Based on Edge ID
    End Sub
    Sub CL245() '3D-Edge Pattern
    End Sub
    Sub CL1086() '3D-Step Length
    End Sub
    Sub CL1087() '3D-Step Type
    End Sub
    Sub CL1084() '3D-Use Step Length As Percent
    End Sub
    '===================================================================
    Sub CL3151() 'CL3151/WorkPlane-Record Mode
    End Sub
    Sub CL3150() 'CL3150/WorkPlane-View Mode
    End Sub
    Sub CL3153() 'CL3153/WorkPlane-Update Mode
    End Sub
    Sub CL3152() 'CL3152/WorkPlane-Origin Mode
    End Sub
End Class
