' Manages speeds, feeds and chamfer controls for an insert drilling technology. DoDefaults sets
' spindles, unlocks items, copies the drilling cycle type from the operation's own stored
' technology and configures the chamfer controls. It then ends with a check of all tool-1
' feedrates. The spindle-speed handlers pass their result on to the feed handler, so a speed
' change also recomputes 191 from 416.
Option Strict Off
Option Explicit On

Imports Esprit
Imports System.Windows.Forms
Imports EspritConstants
Imports ValvaFen

Imports EspritSolids
Imports EspritGeometry

Partial Public Class espTechMillDrillInsert_7
    Inherits BaseTech

#Region " --- Esprit required(4) --- "
    ''' <summary>
    ''' Skipped before defaults are applied; otherwise checks every tool-1 feedrate for null values.
    ''' DoDefaults calls this last.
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

    Public Overrides Sub DoDefaults()
        Lathe.SetLatheHeadsSpindles(Me)
        Utilities.UnLockAll(Me)
        SetCannedCycleParameters()
        CL1734()
        DoAfterSetSpeedFeeds()
    End Sub

    ''' <summary>
    ''' Looks up this operation in the active document by OpNumber and acts only for the two insert
    ''' drilling technology types, passing their stored 211 value as an integer to the cycle-type
    ''' setup. A missing document, a missing operation or any exception ends the method without
    ''' changes, and the Finally block drops both references.
    ''' </summary>
    Private Sub SetCannedCycleParameters()
        Dim llOp As Esprit.Operation

        Dim llTech As Technology

        Try
            If Document Is Nothing Then Exit Sub
            llOp = Document.Operations.Item(OpNumber)
            If llOp Is Nothing Then GoTo exitpoint
            llTech = CType(llOp.Technology, Technology)

            If Not (llTech.TechnologyType = EspritConstants.espTechnologyType.espTechMillDrillInsert) And _
                Not (llTech.TechnologyType = EspritConstants.espTechnologyType.espTechLatheMillDrillInsert) Then
                Exit Sub
            End If

            If llTech.HasClCode(211) Then
                Milling.SetDrillingInsertTechCycleType(Me, CInt(llTech("211").Value))
            End If


        Catch connectException As System.Exception
            GoTo exitpoint
        Finally
            llTech = Nothing
            llOp = Nothing
        End Try
exitpoint:
        Exit Sub
    End Sub

    Public Sub CL418()
        ' A zero 418 is not converted into 194; the feed is rederived from 416 either way.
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

    ''' <summary>
    ''' Unlike CL418, this has no zero guard, so 191 is rewritten even when 416 is 0.
    ''' </summary>
    Public Sub CL416()
        SetValue(191, SpeedsFeeds.DrillFeed_PMfromPR(Me))
        SpeedsFeeds.IsNullXYFeedrate(Me)
    End Sub

#End Region

#Region " --- Wrappers to controls --- "

    Public Sub CL492()
    End Sub

    Public Sub CL1734()
        ' Turning 1734 on shows 429, locks 176 and hides 461, and outside DoDefaults it also
        ' computes the chamfer depth and sets 461 to True. Turning it off reverses the three
        ' status changes but leaves the value of 461 as it was.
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
    Public Sub CL429()
        Milling.ComputeChamferDepth(Me)
    End Sub
    Public Sub CL7()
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
    Public Sub CL213()
    End Sub
    Public Sub CL212()
    End Sub
    Public Sub CL214()
    End Sub
    Public Sub CL233()
    End Sub
#End Region

End Class
