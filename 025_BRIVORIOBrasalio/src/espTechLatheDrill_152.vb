' Lathe drilling technology on BaseTech, with CLnnn handlers that work on the parameter of that
' number. DoDefaults unlocks, enables heads and spindles, and loads knowledge-base speeds and
' feeds. It then sets the cycle type and chamfer visibility, and ends with the drill feed null
' check. Spindle speed pair 194/418 and feed pair 191/416 rederive each other, and a tool change
' reruns both.
Imports ValvaFen
Imports EspritGeometry
Imports System
Imports EspritConstants
Imports System.Math
Imports EspritSolids
Imports EspritTools
Imports EspritFeatures
Imports BRIVORIO.Brasalio.Provider

Public Class espTechLatheDrill_152
  Inherits BaseTech

  Public Overrides Sub DoAfterSetSpeedFeeds()

    If IsBeforeDoDefault Then Exit Sub
    SpeedsFeeds.IsNullDrillFeedrate(Me)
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
    CL1762()
    CL211()
    CL461()
    DoAfterSetSpeedFeeds() 'special call
  End Sub


  Sub CL1762()
    SpeedsFeeds.UseFeedSpeedKB(Me)

  End Sub
  Sub CL432()

  End Sub

  Sub CL418()
    ' RPM is rederived only when surface speed 418 is nonzero, so a zero keeps the current 194;
    ' the feed is recomputed either way.
    If Not CDbl(GetValue(418)) = 0 Then
      SetValue(194, Speed_RPMfromSPM(Me))
    End If
    CL416()
    SpeedsFeeds.IsNullSpindleSpeed(Me)
  End Sub
  Sub CL416()
    SetValue(191, DrillFeed_PMfromPR(Me))
    SpeedsFeeds.IsNullXYFeedrate(Me)
  End Sub

  Sub CL191()
    SetValue(416, DrillFeed_PRfromPM(Me))
    SpeedsFeeds.IsNullXYFeedrate(Me)
  End Sub
  Sub CL194()

    ' Reverse of CL418: RPM 194 drives surface speed 418, then per-minute feed 191.
    SetValue(418, Speed_SPMfromRPM(Me))
    CL416() 'Feed
    SpeedsFeeds.IsNullSpindleSpeed(Me)
  End Sub

  Sub CL197()


  End Sub

  Sub CL196()


  End Sub

  Sub CL198()


  End Sub

  Sub CL193()


  End Sub

  Sub CL7()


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


  Sub CL118()

  End Sub

  Sub CL397()

  End Sub


  Sub CL429()
    ' Returns without a change when no tool is in slot Tool1_498.
    If Me(BaseTech.eToolStyle.Tool1_498) Is Nothing = True Then Exit Sub
    Dim d As Double
    Dim o As New TechnologyUtility
    With o 'object
      d = .GetDrillChamferDepth(Me(BaseTech.eToolStyle.Tool1_498), GetValue(429))
    End With
    ' Only a positive depth is written to 176; zero or negative leaves 176 unchanged and posts a
    ' warning on it.
    If d > 0 Then
      SetValue(176, d)
    Else
      SetFeedBackOn(176, My.Resources.Resources.IDS_ChamferDepthCannotBeCalculated, False, (FeedbackIconType.stWarning))
    End If
    o = Nothing

  End Sub
  Sub CL174()
    CheckForStartDepthError(Me)

  End Sub


  Sub CL172()

  End Sub
  Sub CL176()
    CheckForTotalDepthError(Me)
  End Sub

  Sub CL461()


    ' 429 is shown only while 461 is True.
    SetHiddenStatus(429, CBool(GetValue(461)) = False)
  End Sub


  Sub CL177()


  End Sub
  Sub CL180()


  End Sub
  Sub CL183()


  End Sub
  Sub CL212()


  End Sub
  Sub CL211()

    SetDrillingCycleType(Me)
  End Sub

  Sub CL498()


    ' A new tool reruns speed then feed; CL418 already ends with CL416, so the feed is derived
    ' twice.
    CL418() 'Speed
    CL416() 'Feed

  End Sub


  Sub CL233()

  End Sub


  Sub CL792()

  End Sub

  Sub CL793()


  End Sub

  Sub CL527()
  End Sub
  Sub CL797()

  End Sub

  Sub CL267()

  End Sub

End Class
