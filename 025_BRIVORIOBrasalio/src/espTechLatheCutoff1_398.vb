' Lathe cutoff technology on BaseTech, where each CLnnn handler works on the parameter of that
' number. It has a rough and a finish pass, each with speed and feed pairs that rederive one
' another. DoDefaults unlocks, enables heads and spindles, sets tool 498 defaults and loads
' knowledge-base values for both passes. It then sets lead-in/out, entry/exit and tab visibility,
' and ends with the null checks for both passes. CL238 and CL239 together keep at least one pass
' enabled.
Imports ValvaFen
Imports EspritGeometry
Imports EspritConstants
Imports System.Math
Imports EspritSolids
Imports EspritTools
Imports EspritFeatures
Imports BRIVORIO.Brasalio.Provider

Public Class espTechLatheCutoff1_398
  Inherits BaseTech

  Public Overrides Sub DoAfterSetSpeedFeeds()

    ' With the defaults done, the rough and finish speed and feed sets are both null-checked.
    If IsBeforeDoDefault Then Exit Sub
    SpeedsFeeds.IsNullAllLathe(Me)
    SpeedsFeeds.IsNullAllLatheFinish(Me)
  End Sub

  Public Overrides Sub DoBeforeProcessOperationRules()

  End Sub

  Public Overrides Sub DoBeforeRebuild()

  End Sub

  Public Overrides Sub DoAfterRebuild()


  End Sub

  Public Overrides Sub DoDefaults()

    UnLockAll(Me)
    SetHeads(Me, 797) 'Enabled
    SetSpindles(Me, 793) 'Enabled
    TurningToolDoDefaults(498, Me)
    CL2502()
    CL1762()
    CL1763()
    CL1784()
    CL1781()
    CL694()
    CL693()
    CL2931()
    ' CL238 runs before CL239, so a rough-off default turns finish on before CL239 sets the Finish
    ' tab.
    CL238()
    CL239()
    CL180()
    DoAfterSetSpeedFeeds() 'special call

  End Sub

  Sub CL194()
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

  Sub CL103()
    ' Updates both passes: rough RPM 194 and per-minute feed 191, then finish RPM 540 and finish
    ' per-minute feed 538, each from its surface-speed and per-revolution inputs.
    SetValue(194, SpeedsFeeds.LatheSpeed_RPMfromCSS(Me))
    SetValue(191, SpeedsFeeds.LatheFeed_PMfromPR(Me))
    SetValue(540, SpeedsFeeds.FinishLatheSpeed_RPMfromCSS(Me))
    SetValue(538, SpeedsFeeds.FinishLatheFeed_PMfromPR(Me))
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


  Sub CL540()
    ' Finish chain mirrors the rough one: finish RPM 540 rederives finish surface speed 541, then
    ' CL539 recomputes finish per-minute feed 538.
    SetValue(541, SpeedsFeeds.FinishLatheSpeed_CSSfromRPM(Me))
    CL539()
  End Sub

  Sub CL541()
    SetValue(540, SpeedsFeeds.FinishLatheSpeed_RPMfromCSS(Me))
    CL539()
  End Sub

  Sub CL538()
    SetValue(539, SpeedsFeeds.FinishLatheFeed_PRfromPM(Me))
    SpeedsFeeds.IsNullAllLatheFinish(Me)
  End Sub

  Sub CL539()
    SetValue(538, SpeedsFeeds.FinishLatheFeed_PMfromPR(Me))
    SpeedsFeeds.IsNullAllLatheFinish(Me)
  End Sub

  Sub CL1763()

    SpeedsFeeds.FinishUseFeedSpeedKB(me)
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
  Sub CL307()

  End Sub
  Sub CL613()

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
  Sub CL397()

  End Sub

  Sub CL1768()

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
  Sub CL434()

  End Sub

  Sub CL172()

  End Sub
  Sub CL180()
    ' 172 and 397 are hidden only when 180 is exactly 0.0; any other value, e.g. 0.5, shows them.
    If CDbl(GetValue(180)) = 0.0 Then
      SetHiddenStatus(172, True)
      SetHiddenStatus(397, True)
    Else
      SetHiddenStatus(172, False)
      SetHiddenStatus(397, False)
    End If

  End Sub

  Sub CL2911()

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


  Sub CL2916()

  End Sub
  Sub CL2926()

  End Sub
  Sub CL2924()

  End Sub
  Sub CL2914()

  End Sub

  Sub CL2921()


  End Sub

  Sub CL2922()

  End Sub
  Sub CL2919()

  End Sub


  Sub CL2920()

  End Sub
  Sub CL2931()
    ' Value 1 shows 434 and value 4 hides it; any other value leaves its visibility as it was.
    Select Case CInt(GetValue(2931))
      Case 1
        SetHiddenStatus(434, False)
      Case 4
        SetHiddenStatus(434, True)
    End Select
  End Sub
  Sub CL212()

  End Sub
  Sub CL236()

  End Sub
  Sub CL500()

  End Sub


  Sub CL238()
    ' The tab is passed False while its checkbox is on. Example: rough 238 off with finish 239 off
    ' sets 239 True and enables the Finish tab, so one pass always stays active.
    If CBool(GetValue(238)) Then 'Enable
      SetTabStatus(False, "Rough")
    Else
      SetTabStatus(True, "Rough")
      If Not CBool(GetValue(239)) Then 'Enable
        SetValue(239, True)
        SetTabStatus(False, "Finish")
      End If
    End If
  End Sub

  Sub CL499()

  End Sub
  Sub CL233()

  End Sub
  Sub CL232()

  End Sub
  Sub CL239()
    If CBool(GetValue(239)) Then  'Enable
      SetTabStatus(False, "Finish")
    Else
      SetTabStatus(True, "Finish")
      ' Mirror of CL238: turning finish off while rough is off forces rough back on.
      If Not CBool(GetValue(238)) Then  'Enable
        SetValue(238, True)
        SetTabStatus(False, "Rough")
      End If
    End If

  End Sub

  Sub CL792()
  End Sub
  Sub CL793()
  End Sub
  Sub CL2971()

  End Sub
  Sub CL527()

  End Sub
  Sub CL797()
  End Sub
  Sub CL2972()

  End Sub
  Sub CL267()

  End Sub

End Class
