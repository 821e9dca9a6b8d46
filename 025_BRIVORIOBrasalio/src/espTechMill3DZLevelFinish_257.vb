' Keeps the parameters of a 3D Z-level finishing operation consistent with each other. Each CL
' handler runs for the parameter with its number and either recomputes dependent values or changes
' the hidden status of related fields and tabs. Speed and feed values are kept as two-way pairs:
' 418/194 and 416/191 and 417/192 for the main passes, and 1713/1709, 1712/1708 and 1714/1710 for
' the floor finish. Parameter 1246 chooses whether floor-finish and step-over conversions use
' Tool2_711 or Tool1_498. DoDefaults runs many handlers in a fixed order, and the
' IsBeforeDoDefault and IsDoDefault guards cut some of their cascades short.
Imports ESPRIT.Utilities
Imports ESPRIT.Milling
Imports ESPRIT.SpeedsFeeds
Imports ESPRIT.ErrorChecking
Imports ESPRIT.Lathe

Public Class espTechMill3DZLevelFinish_257
  Inherits BaseTech

  Public Overrides Sub DoAfterSetSpeedFeeds()
    ' While IsBeforeDoDefault is set, the feedrate null checks are skipped entirely.
    If IsBeforeDoDefault Then Exit Sub
    With Me
      IsNullAllTool1Feedrate(Me)
      IsNullAllTool3Feedrate(Me)
    End With
  End Sub

  Public Overrides Sub DoBeforeProcessOperationRules()
  End Sub

  Public Overrides Sub DoBeforeRebuild()
  End Sub

  Public Overrides Sub DoAfterRebuild()
  End Sub

  Public Overrides Sub DoDefaults()
    With Me
      SetLatheHeadsSpindles(Me)
      UnLockAll(Me)
    End With
    ' The knowledge-base speed and feed handlers run first, so the visibility handlers that follow
    ' work on values that have already been filled in.
    CL1762()
    CL1766()
    CL1266()
    CL1265()
    CL1219()
    CL1297()
    CL1242()
    CL1730()
    CL1724()
    CL2028()
    CL1228()
    CL1851()
    CL168()
    CL2701()
    CL371()
    CL868()
    ' CL1247 can call CL1246, which stops after its visibility step when IsDoDefault is set, so no
    ' floor-finish recomputation happens from here in that case.
    CL1247()
    CL1243()
    CL3183()
    ' Runs last so the null checks see the final speeds and feeds.
    DoAfterSetSpeedFeeds()
  End Sub

  ''' <summary>
  ''' Runs when the main tool changes: it re-derives RPM and both feeds, reapplies the knowledge
  ''' base, then turns the step-over percent back into a distance for the new tool.
  ''' </summary>
  Sub CL498()
    If IsBeforeDoDefault Then Exit Sub
    CL418()
    CL416()
    CL417()
    CL1762()
    CL444()
  End Sub

  Sub CL711()
    If IsBeforeDoDefault Then Exit Sub
    CL1713()
    CL1712()
    CL1714()
    CL1766()
    CL444()
  End Sub

  Sub CL418()
    ' A zero SPM is taken as "not set" and leaves RPM 194 unchanged. With 418 = 0, only the feed
    ' handlers and the null check run.
    If CDbl(GetValue(418)) <> 0 Then SetValue(194, Speed_RPMfromSPM(Me))
    CL416()
    CL417()
    IsNullSpindleSpeed(Me)
  End Sub

  Sub CL194()
    ' Unlike CL418, this has no zero guard, so SPM is always rewritten from RPM. The feed handlers
    ' then refresh the per-minute feeds against the new spindle speed.
    SetValue(418, Speed_SPMfromRPM(Me))
    CL416()
    CL417()
    IsNullSpindleSpeed(Me)
  End Sub

  Sub CL191()
    SetValue(416, Feed_PTfromPM(Me))
    IsNullXYFeedrate(Me)
  End Sub

  Sub CL416()
    If CDbl(GetValue(416)) <> 0 Then SetValue(191, Feed_PMfromPT(Me))
    IsNullXYFeedrate(Me)
  End Sub

  Sub CL192()
    SetValue(417, ZFeed_PTfromPM(Me))
    IsNullZFeedrate(Me)
  End Sub

  Sub CL417()
    If CDbl(GetValue(417)) <> 0 Then SetValue(192, ZFeed_PMfromPT(Me))
    IsNullZFeedrate(Me)
  End Sub

  Sub CL1762()
    UseFeedSpeedKB(Me)
  End Sub

  Sub CL432()
  End Sub

  Sub CL1713()
    ' The 1246 flag picks the tool style for every floor-finish conversion. True selects Tool2_711
    ' and False selects Tool1_498.
    If GetValue(1246) Then
      SetValue(1709, ConvertSpeedSPMtoRPM(Me, 1713, 1709, eToolStyle.Tool2_711))
    Else
      SetValue(1709, ConvertSpeedSPMtoRPM(Me, 1713, 1709, eToolStyle.Tool1_498))
    End If
    CL1712()
    CL1714()
    IsNullFloorFinishSpindleSpeed(Me)
  End Sub

  Sub CL1709()
    If GetValue(1246) Then
      SetValue(1713, ConvertSpeedRPMtoSPM(Me, 1709, eToolStyle.Tool2_711))
    Else
      SetValue(1713, ConvertSpeedRPMtoSPM(Me, 1709, eToolStyle.Tool1_498))
    End If
    CL1712()
    CL1714()
    IsNullFloorFinishSpindleSpeed(Me)
  End Sub

  Sub CL1708()
    If GetValue(1246) Then
      ' Converts per minute into per tooth, using floor-finish spindle speed 1709 as the
      ' reference, so 1709 must be current before this runs.
      SetValue(1712, ConvertFeedPMtoPT(Me, 1708, 1709, eToolStyle.Tool2_711))
    Else
      SetValue(1712, ConvertFeedPMtoPT(Me, 1708, 1709, eToolStyle.Tool1_498))
    End If
    IsNullFloorFinishXYFeedrate(Me)
  End Sub

  Sub CL1712()
    If GetValue(1246) Then
      ' A zero per-tooth value leaves the per-minute feed 1708 untouched instead of overwriting it
      ' with zero.
      If CDbl(GetValue(1712)) <> 0 Then SetValue(1708, ConvertFeedPTtoPM(Me, 1712, 1708, eToolStyle.Tool2_711))
    Else
      If CDbl(GetValue(1712)) <> 0 Then SetValue(1708, ConvertFeedPTtoPM(Me, 1712, 1708, eToolStyle.Tool1_498))
    End If
    IsNullFloorFinishXYFeedrate(Me)
  End Sub

  Sub CL1710()
    If GetValue(1246) Then
      SetValue(1714, ConvertFeedPMtoPT(Me, 1710, 1709, eToolStyle.Tool2_711))
    Else
      SetValue(1714, ConvertFeedPMtoPT(Me, 1710, 1709, eToolStyle.Tool1_498))
    End If
    IsNullFloorFinishZFeedrate(Me)
  End Sub

  Sub CL1714()
    If GetValue(1246) Then
      If CDbl(GetValue(1714)) <> 0 Then SetValue(1710, ConvertFeedPTtoPM(Me, 1714, 1710, eToolStyle.Tool2_711))
    Else
      If CDbl(GetValue(1714)) <> 0 Then SetValue(1710, ConvertFeedPTtoPM(Me, 1714, 1710, eToolStyle.Tool1_498))
    End If
    IsNullFloorFinishZFeedrate(Me)
  End Sub

  Sub CL1766()
    ZLevelFloorUseFeedSpeedKB(Me)
  End Sub

  Sub CL1767()
  End Sub

  Sub CL1266()
    Set3DFinishingExitMode(Me)
  End Sub

  Sub CL1265()
    Set3DFinishingEntryMode(Me)
  End Sub

  Sub CL1730()
    Set3DFinishingFloorFinishExitMode(Me)
  End Sub

  Sub CL1724()
    Set3DFinishingFloorFinishEntryMode(Me)
  End Sub

  Sub CL1219()
    ' Fields 1220, 1221 and 1222 are shown only while 1219 is true.
    If CBool(GetValue(1219)) Then
      SetHiddenStatus(1222, False)
      SetHiddenStatus(1221, False)
      SetHiddenStatus(1220, False)
    Else
      SetHiddenStatus(1222, True)
      SetHiddenStatus(1221, True)
      SetHiddenStatus(1220, True)
    End If
  End Sub

  Sub CL1242()
    ' Value 0 (Never) hides the Floor Finish tab, and values 1 and 2 show it. Any other value
    ' changes nothing.
    Select Case CInt(GetValue(1242))
      Case 0 'Never
        SetTabStatus(True, "Floor Finish")
      Case 1 'To Direct Next Machining Level
        SetTabStatus(False, "Floor Finish")
      Case 2 'To Directly Following Feature Floor
        SetTabStatus(False, "Floor Finish")
        ' If 1246 is set, 1014, 2701 and 2702 are all hidden. Otherwise 1014 and 2701 are shown,
        ' and CL2701 decides whether 2702 is shown.
        If GetValue(1246) Then
          SetHiddenStatus(1014, True)
          SetHiddenStatus(2701, True)
          SetHiddenStatus(2702, True)
        Else
          SetHiddenStatus(1014, False)
          SetHiddenStatus(2701, False)
          CL2701()
        End If
    End Select
  End Sub

  Sub CL2701()
    If CBool(GetValue(2701)) Then
      SetHiddenStatus(2702, False)
    Else
      SetHiddenStatus(2702, True)
    End If
  End Sub

  Sub CL1297()
    If CBool(GetValue(1297)) Then
      SetHiddenStatus(3167, False)
      SetHiddenStatus(3168, False)
    Else
      SetHiddenStatus(3167, True)
      SetHiddenStatus(3168, True)
    End If
  End Sub

  Sub CL868()
    If CBool(GetValue(868)) Then
      SetHiddenStatus(2525, False)
    Else
      SetHiddenStatus(2525, True)
    End If
  End Sub

  Sub CL168()
    ' Fields 1236 and 1237 are shown only for Move Around Rapid (2). Values outside 0 to 2 leave
    ' them as they are.
    Select Case CInt(GetValue(168))
      Case 0, 1 'Use Entry/Exit Point, Direct Spiral Link
        SetHiddenStatus(1236, True)
        SetHiddenStatus(1237, True)
      Case 2 'Move Around Rapid
        SetHiddenStatus(1236, False)
        SetHiddenStatus(1237, False)
    End Select
  End Sub

  Sub CL1246()
    ' Field 711 is shown only while 1246 is true.
    If CBool(GetValue(1246)) Then
      SetHiddenStatus(711, False)
    Else
      SetHiddenStatus(711, True)
    End If
    ' Outside defaults, switching tool style re-derives the floor-finish speeds and feeds,
    ' reapplies the floor knowledge base and recomputes the step-over distance with the newly
    ' chosen tool.
    If IsDoDefault Then Exit Sub
    CL1713()
    CL1712()
    CL1714()
    CL1766()
    CL444()
  End Sub

  Sub CL1247()
    ' Yes (0) hides both 1246 and 711. No (1) shows 1246 and lets CL1246 decide whether 711 is
    ' shown.
    Select Case CInt(GetValue(1247))
      Case 0 'Yes
        SetHiddenStatus(1246, True)
        SetHiddenStatus(711, True)
      Case 1 'No
        SetHiddenStatus(1246, False)
        CL1246()
    End Select
  End Sub

  Sub CL1243()
    ' None (0) shows 216 and hides 371, 392, 722 and 409. Values 1 to 6 hide 216, show 371, 722
    ' and 409, and let CL371 decide 392. Fields 217 and 444 are shown in both cases.
    Select Case CInt(GetValue(1243))
      Case 0 'None
        SetHiddenStatus(216, False)
        SetHiddenStatus(217, False)
        SetHiddenStatus(444, False)
        SetHiddenStatus(371, True)
        SetHiddenStatus(392, True)
        SetHiddenStatus(722, True)
        SetHiddenStatus(409, True)
      Case 1, 2, 3, 4, 5, 6 'Percent Of Tool Diameter, Across Flats
        SetHiddenStatus(216, True)
        SetHiddenStatus(217, False)
        SetHiddenStatus(444, False)
        SetHiddenStatus(371, False)
        CL371()
        SetHiddenStatus(722, False)
        SetHiddenStatus(409, False)
    End Select
  End Sub

  Sub CL371()
    If CBool(GetValue(371)) Then
      SetHiddenStatus(392, False)
    Else
      SetHiddenStatus(392, True)
    End If
  End Sub

  Sub CL272()
    Check3DStockAllowance(Me)
  End Sub

  Sub CL1046()
    Check3DTolerance(Me)
  End Sub

  Sub CL2028()
    Set3DFeatureSharpCornerParameters(Me)
  End Sub

  Sub CL1228()
    Set3DBoundaryParameters(Me)
  End Sub

  Sub CL1851()
    Set3DStockAutomation(Me)
  End Sub

  Sub CL1854()
    Set3DStockAutomation(Me)
  End Sub

  Sub CL217()
    ' CL217 and CL444 are inverse pairs with no guards, so editing either value always overwrites
    ' the other, using the tool chosen by 1246.
    If CBool(GetValue(1246)) Then
      SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool2_711, Me))
    Else
      SetValue(444, StepOverPercentFromStepOver(GetValue(217), eToolStyle.Tool1_498, Me))
    End If
  End Sub

  Sub CL444()
    If CBool(GetValue(1246)) Then
      SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool2_711, Me))
    Else
      SetValue(217, StepOverFromStepOverPercent(GetValue(444), eToolStyle.Tool1_498, Me))
    End If
  End Sub

  Sub CL3183()
    ' The value is converted to Integer and then to Boolean. For example, 3183 = 0 gives False, so
    ' SetTabStatus receives True, while any nonzero value passes False.
    SetTabStatus(Not CBool(CInt(GetValue(3183))), "Covering")
    SetFeatureCoveringOff(Me)
  End Sub

#Region "Unused"
  Sub CL7()
  End Sub

  Sub CL1416()
  End Sub

  Sub CL1415()
  End Sub

  Sub CL1412()
  End Sub

  Sub CL1414()
  End Sub

  Sub CL1413()
  End Sub

  Sub CL2525()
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

  Sub CL2002()
  End Sub

  Sub CL2001()
  End Sub

  Sub CL2006()
  End Sub

  Sub CL2000()
  End Sub

  Sub CL2005()
  End Sub

  Sub CL2004()
  End Sub

  Sub CL640()
  End Sub

  Sub CL2003()
  End Sub

  Sub CL2023()
  End Sub

  Sub CL2020()
  End Sub

  Sub CL2022()
  End Sub

  Sub CL2025()
  End Sub

  Sub CL2026()
  End Sub

  Sub CL392()
  End Sub

  Sub CL2027()
  End Sub

  Sub CL1748()
  End Sub

  Sub CL1747()
  End Sub

  Sub CL1746()
  End Sub

  Sub CL1745()
  End Sub

  Sub CL2024()
  End Sub

  Sub CL2021()
  End Sub

  Sub CL409()
  End Sub

  Sub CL1773()
  End Sub

  Sub CL1231()
  End Sub

  Sub CL1220()
  End Sub

  Sub CL1218()
  End Sub

  Sub CL1222()
  End Sub

  Sub CL1221()
  End Sub

  Sub CL1232()
  End Sub

  Sub CL1235()
  End Sub

  Sub CL1241()
  End Sub

  Sub CL1236()
  End Sub

  Sub CL1238()
  End Sub

  Sub CL1237()
  End Sub

  Sub CL1240()
  End Sub

  Sub CL443()
  End Sub

  Sub CL172()
  End Sub

  Sub CL1257()
  End Sub

  Sub CL722()
  End Sub

  Sub CL1277()
  End Sub

  Sub CL177()
  End Sub

  Sub CL1276()
  End Sub

  Sub CL1545()
  End Sub

  Sub CL1268()
  End Sub

  Sub CL1267()
  End Sub

  Sub CL1293()
  End Sub

  Sub CL1018()
  End Sub

  Sub CL1287()
  End Sub

  Sub CL1014()
  End Sub

  Sub CL1295()
  End Sub

  Sub CL1294()
  End Sub

  Sub CL1853()
  End Sub

  Sub CL1852()
  End Sub

  Sub CL1024()
  End Sub

  Sub CL1298()
  End Sub

  Sub CL1296()
  End Sub

  Sub CL216()
  End Sub

  Sub CL1855()
  End Sub

  Sub CL2702()
  End Sub

#End Region

End Class
