' Lathe contour technology built on BaseTech, where each CLnnn handler works on the parameter with
' that number, as CL2007 reads value 2007. DoDefaults unlocks everything, enables heads and
' spindles, and sets tool 498 defaults. It then runs a fixed chain of handlers so that visibility,
' lead-in/out and entry/exit modes match the defaults, and ends with the speed and feed null
' check. Speeds 194/418 and feeds 191/416 are paired, so changing one side rederives the other,
' and most handlers are empty.
Imports ValvaFen
Imports EspritGeometry
Imports EspritConstants
Imports System.Math
Imports EspritSolids
Imports EspritTools
Imports EspritFeatures
Imports BRIVORIO.Brasalio.Provider

Public Class espTechLatheContour1_396
  Inherits BaseTech


  Public Overrides Sub DoAfterSetSpeedFeeds()

    ' While IsBeforeDoDefault is set the null checks are skipped; DoDefaults calls this method as
    ' its last step.
    If IsBeforeDoDefault Then Exit Sub
    SpeedsFeeds.IsNullAllLathe(Me)
  End Sub


  Public Overrides Sub DoBeforeProcessOperationRules()

  End Sub

  Public Overrides Sub DoBeforeRebuild()

  End Sub

  Public Overrides Sub DoAfterRebuild()


  End Sub

  Public Overrides Sub DoDefaults()

    ' Order matters: tool 498 defaults come before CL2502, which reads that tool, and CL245 runs
    ' before CL2007, which may reset 245 and rerun CL245.
    UnLockAll(Me)
    SetHeads(Me, 797) 'Enabled
    SetSpindles(Me, 793) 'Enabled
    TurningToolDoDefaults(498, Me)
    CL2502()
    CL1762()
    CL1784()
    CL1781()
    CL694()
    CL693()
    CL235()
    CL245()
    CL2007()
    CL261()
    CL3454()
    CL3455()
    CL3456()
    CL3457()
    DoAfterSetSpeedFeeds() 'special call
  End Sub

  Sub CL194()
    ' Changing RPM 194 rederives surface speed 418, then CL416 recomputes per-minute feed 191 so
    ' it follows the new speed.
    SetValue(418, SpeedsFeeds.LatheSpeed_CSSfromRPM(Me)) 'SFM
    CL416() 'Feederived

  End Sub
  Sub CL418()
    SetValue(194, SpeedsFeeds.LatheSpeed_RPMfromCSS(Me)) 'RPM
    CL416() 'Feederived
  End Sub
  Sub CL191()
    SetValue(416, SpeedsFeeds.LatheFeed_PRfromPM(Me))
    SpeedsFeeds.IsNullAllLathe(Me)
  End Sub

  Sub CL416()
    SetValue(191, SpeedsFeeds.LatheFeed_PMfromPR(Me))
    SpeedsFeeds.IsNullAllLathe(Me)
  End Sub

  ''' <summary>
  ''' Rederives RPM 194 and per-minute feed 191 together from the surface-speed and per-revolution
  ''' inputs.
  ''' </summary>
  Sub CL103()
    SetValue(194, SpeedsFeeds.LatheSpeed_RPMfromCSS(Me))
    SetValue(191, SpeedsFeeds.LatheFeed_PMfromPR(Me))
    SpeedsFeeds.IsNullAllLathe(Me)
  End Sub

  Sub CL196()

  End Sub
  Sub CL193()


  End Sub
  Sub CL198()

  End Sub
  Sub CL197()

  End Sub
  Sub CL118()

  End Sub
  Sub CL1762()
    SpeedsFeeds.UseFeedSpeedKB(Me)

  End Sub

  Sub CL432()
  End Sub
  Sub CL498()
    TurningToolOnChange(498, Me) 'Event
  End Sub

  Sub CL2502()
    HideShowToolOrientationAngle(498, Me)
  End Sub
  Sub CL2503()
  End Sub

  Sub CL7()

  End Sub

  Sub CL885()

  End Sub

  Sub CL613()

  End Sub

  Sub CL1427()


  End Sub

  Sub CL639()

  End Sub


  Sub CL638()

  End Sub

  Sub CL637()

  End Sub


  Sub CL636()

  End Sub

  Sub CL635()


  End Sub

  Sub CL634()

  End Sub

  Sub CL633()

  End Sub

  Sub CL632()

  End Sub

  Sub CL631()

  End Sub


  Sub CL640()

  End Sub

  Sub CL2007()
    ' Example: value 1 hides 885 and 172 and shows 245; any other value, such as 0, shows 885 and
    ' 172, forces 245 to False, reruns CL245 so 122 is hidden, then hides 245.
    If CInt(GetValue(2007)) = 1 Then
      SetHiddenStatus(885, True)
      SetHiddenStatus(172, True)
      SetHiddenStatus(245, False)

    Else
      SetHiddenStatus(885, False)
      SetHiddenStatus(172, False)
      SetValue(245, False)
      CL245()
      SetHiddenStatus(245, True)

    End If
  End Sub
  Sub CL397()

  End Sub


  Sub CL122()

  End Sub

  Sub CL1784()

    FinishLeadOut(Me)

  End Sub


  Sub CL1781()
    FinishLeadIn(Me)

  End Sub


  Sub CL694()

    ExitMode(Me)

  End Sub

  Sub CL693()

    EntryMode(Me)

  End Sub


  Sub CL172()

  End Sub
  Sub CL2911()

  End Sub

  Sub CL180()

  End Sub

  Sub CL2917()

  End Sub


  Sub CL2915()

  End Sub


  Sub CL2925()

  End Sub

  Sub CL2923()

  End Sub

  Sub CL2913()


  End Sub

  Sub CL2912()

  End Sub


  Sub CL2918()

  End Sub

  Sub CL2916()

  End Sub


  Sub CL2926()

  End Sub


  Sub CL2924()

  End Sub

  Sub CL2914()

  End Sub

  Sub CL2927()


  End Sub
  Sub CL2921()


  End Sub

  Sub CL2922()

  End Sub


  Sub CL2919()

  End Sub


  Sub CL2920()

  End Sub


  Sub CL2929()

  End Sub


  Sub CL2928()

  End Sub


  Sub CL2930()

  End Sub


  Sub CL236()

  End Sub

  Sub CL235()
    ' 397 and 180 are shown only while 235 is True.
    SetHiddenStatus(397, CBool(GetValue(235)) = False)
    SetHiddenStatus(180, CBool(GetValue(235)) = False)
  End Sub

  Sub CL527()

  End Sub


  Sub CL245()

    SetHiddenStatus(122, CBool(GetValue(245)) = False)

  End Sub


  Sub CL797()

  End Sub


  Sub CL792()

  End Sub

  Sub CL793()


  End Sub

  Sub CL269()

  End Sub
  Sub CL268()

  End Sub

  Sub CL261()
    ' The filter runs first so the lead-out rebuilt by CL1784 uses the filtered options.
    FilterFinishLeadOut(Me)
    CL1784() 'Reset Link Finish Leadout
  End Sub

  Sub CL3454()


    ' Handlers 3454 and 3455 both run this same lead-out angle check.
    CheckEdgeBreakLeadOutAngles(Me)

  End Sub


  Sub CL3455()

    CheckEdgeBreakLeadOutAngles(Me)
  End Sub


  Sub CL3456()

    CheckForPositiveValue(Me, 3456)
  End Sub

  Sub CL3457()

    CheckForPositiveValue(Me, 3457)
  End Sub


End Class
