' Keeps a drilling technology's speeds, feeds and chamfer-related controls consistent as values
' change. DoDefaults sets spindles, unlocks items, picks the drilling cycle type, applies the
' feed/speed knowledge base and sets up the chamfer controls, then ends with a null-feed check.
' Speed and feed handlers come in pairs that each derive one value from its partner, and every
' spindle-speed change flows on to recompute the feed. Several handlers test IsBeforeDoDefault or
' IsDoDefault so that recomputation waits until defaults have been applied.
Option Strict Off
Option Explicit On

Imports EspritConstants
Imports ValvaFen
Imports System.Windows.Forms

Imports EspritSolids
Imports EspritGeometry

Partial Public Class espTechMillDrill4x_18
    Inherits BaseTech

#Region " --- Esprit required(4) --- "
    ''' <summary>
    ''' Does nothing before defaults are applied, then checks the drill feedrate for a null value;
    ''' DoDefaults calls this as its last step.
    ''' </summary>
    Public Overrides Sub DoAfterSetSpeedFeeds()
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.IsNullDrillFeedrate(Me)
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()
        'Compute the chamfer depth only when chamfer depth is not from user input value
        If Technology("176").Source <> espTechItemSourceType.espUserDefined Then CL429()
    End Sub


    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        Lathe.SetLatheHeadsSpindles(Me)
        Utilities.UnLockAll(Me)
        CL211()
        CL1762()
        CL1734()
        DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' Skipped before defaults; otherwise refreshes the tap-tool feedrate, then re-derives 194,
    ''' 191, the knowledge-base values and the chamfer depth in that order, so the feed follows the
    ''' updated spindle speed.
    ''' </summary>
    Public Sub CL498()
        If IsBeforeDoDefault Then Exit Sub
        SpeedsFeeds.SetTapToolFeedrate(Me)
        CL418()
        CL416()
        CL1762()
        CL429()
    End Sub

    Public Sub CL418()
        ' A zero 418 is not converted, so 194 is not overwritten with a derived zero; 416 is
        ' pushed on to 191 either way.
        If CDbl(GetValue(418)) <> 0 Then SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        CL416()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    Public Sub CL194()
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
        SpeedsFeeds.IsNullSpindleSpeed(Me)
    End Sub

    Public Sub CL191()
        SetValue(416, SpeedsFeeds.DrillFeed_PRfromPM(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL416()
        ' The same zero guard applies: 191 is rewritten only from a non-zero 416.
        If CDbl(GetValue(416)) <> 0 Then SetValue(191, SpeedsFeeds.DrillFeed_PMfromPR(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

    Public Sub CL1762()
        SpeedsFeeds.UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
    End Sub

    Public Sub CL492()
        Dim PreviousTool As ValvaFen.Technology

        PreviousTool = Me.Tool(eToolStyle.Tool1_498)
        ' Only a tap tool keeps a percentage in 492; any other tool resets it to 0 and stops
        ' before the feed is touched.
        If PreviousTool.TechnologyType <> EspritConstants.espTechnologyType.espToolMillTap Then
            SetValue(492, 0)
            Exit Sub
        End If

        If CDbl(GetValue(492)) <> 0 Then
            SpeedsFeeds.SetTapToolFeedrate(Me)
            ' Scales 416 by 492 as a percentage, e.g. 492 = 50 and 416 = 0.2 gives 0.1, then
            ' pushes the result on to 191.
            SetValue(416, CDbl(GetValue(492)) * CDbl(GetValue(416)) / 100)
            CL416()
        End If
    End Sub

    Public Sub CL211()
        Milling.SetDrillingCycleType(Me)
    End Sub


#End Region

#Region " --- Wrappers to controls --- "

    Public Sub CL7()
    End Sub
    Public Sub CL613()
    End Sub

    Public Sub CL1734()
        ' When 1734 is on, 429 is shown, 176 is locked and 461 is hidden. Outside DoDefaults the
        ' chamfer depth is computed and 461 is set to True; during defaults DoBeforeRebuild
        ' computes the depth instead.
        If GetValue(1734) Then
            SetHiddenStatus(429, False)
            SetLockedStatus(176, True)
            SetHiddenStatus(461, True)
            If Not IsDoDefault Then CL429()
            If Not IsDoDefault Then SetValue(461, True)
        Else
            SetHiddenStatus(429, True)
            SetLockedStatus(176, False)
            SetHiddenStatus(461, False)
        End If
    End Sub
    Public Sub CL397()
    End Sub
    Public Sub CL429()
        Milling.ComputeChamferDepth(Me)
    End Sub
    Public Sub CL174()
    End Sub
    Public Sub CL443()
    End Sub
    Public Sub CL172()
    End Sub
    Public Sub CL176()
    End Sub
    Public Sub CL461()
    End Sub
    Public Sub CL177()
    End Sub
    Public Sub CL180()
    End Sub
    Public Sub CL183()
    End Sub
    Public Sub CL212()
    End Sub
    Public Sub CL229()
    End Sub
    Public Sub CL233()
    End Sub
    Public Sub CL507()
    End Sub
    Public Sub CL267()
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
    Public Sub CL262()
    End Sub

#End Region

End Class
