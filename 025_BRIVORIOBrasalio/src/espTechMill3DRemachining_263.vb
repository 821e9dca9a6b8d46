Imports ValvaFen
Imports BRIVORIO.Brasalio.Utilities
Imports BRIVORIO.Brasalio.ErrorChecking
Imports BRIVORIO.Brasalio.Milling
Imports BRIVORIO.Brasalio.Lathe
Imports BRIVORIO.Brasalio.SpeedsFeeds
''' <summary>
''' Rule handler for the 3D remachining operation. Stepover and percent convert in both directions,
''' with no tool-motion branch and no clamp.
''' </summary>
Public Class espTechMill3DRemachining_263
    Inherits BRIVORIO.Brasalio.BaseTech
    Public Overrides Sub DoAfterSetSpeedFeeds()

        If (IsBeforeDoDefault) Then Return
        IsNullAllTool1Feedrate(Me)

    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        SetLatheHeadsSpindles(Me)

        UnLockAll(Me)

        CL1762()                        'use feed and speed knowledgebase data
        CL1266()                        'set feature exit motion
        CL1265()                        'set feature entry motion
        ' Sets the remachining tool motion pattern. This chain has no entry-parameter step and no
        ' tolerance-form step.
        CL1278()                        'CL_SET3DRMMACHMOT          set 3d rm tool motion
        CL2028()                        'CL_Set3DFeatureSharpCornerParams set 3d feature sharpcorner parameters
        CL1228()                        'cl_Set3DFeatureBoundaryParams     set 3d feature boundry parameters
        CL1851()                        'cl_SetStockAutomation
        CL3183()                        'cl_SetFeatureCoveringOff
        ' This acts only once IsBeforeDoDefault is false.
        DoAfterSetSpeedFeeds()

    End Sub
    Sub CL498()
        'when value changes runs this. never runs by itself.
        If (IsBeforeDoDefault) Then Return
        CL418()                     's/m to r/m
        CL416()                     'ipt to ipm
        CL417()                     'ipt to ipm

        CL1762()                        'use speed and feed kb to run sfr 1
        ' Runs last, so stepover 217 follows percent 444 after the knowledge-base step.
        CL444()                         'sfr 2
    End Sub
    Sub CL418()     'trigger speed m/min
        ' A zero surface speed keeps rpm 194 as it was.
        If (CDbl(GetValue(418)) <> 0) Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        CL416()
        CL417()

        IsNullSpindleSpeed(Me)
    End Sub
    Sub CL194()     'trigger speed rpm
        ' There is no zero guard, so 0 rpm is converted too.
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
        CL417()

        IsNullSpindleSpeed(Me)
    End Sub
    Sub CL191()     'trigger feedrate ipm

        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))

        IsNullXYFeedrate(Me)
    End Sub
    Sub CL416()     'trigger feedrate ipt

        ' A zero per-tooth feed keeps the per-minute feed 191.
        If (CDbl(GetValue(416)) <> 0) Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If

        IsNullXYFeedrate(Me)
    End Sub
    Sub CL192()     'trigger z feedrate mm
        SetValue(417, SpeedsFeeds.ZFeed_PTfromPM(Me))
        IsNullZFeedrate(Me)
    End Sub
    Sub CL417()     'trigger z feedrate in

        ' A zero per-tooth Z feed keeps the per-minute Z feed 192.
        If (CDbl(GetValue(417)) <> 0) Then
            SetValue(192, SpeedsFeeds.ZFeed_PMfromPT(Me))
        End If
        IsNullZFeedrate(Me)
    End Sub
    Sub CL1762() ' use speed and feed kb
        UseFeedSpeedKB(Me)
    End Sub
    Sub CL432()        'previously sets rough stepover and sf1

    End Sub
    Sub CL217()    'Stepover Percent
        ' Always converts for a round or ball tool, with no range check on 217.
        SetValue(444, _
                   StepOverPercentFromStepOver(GetValue(217), _
                                    eToolStyle.eRoundOrBall, _
                                    Me))
    End Sub

    Sub CL444() 'Stepover
        ' Uses the same round or ball tool style as CL217, so both directions work on one basis.
        Dim OptStepOver As Double = StepOverFromStepOverPercent(GetValue(444), eToolStyle.eRoundOrBall, Me)
        SetValue(217, OptStepOver)
    End Sub

    Sub CL1266()        'set 3d feature exit mode
        Set3DFinishingExitMode(Me)
    End Sub
    Sub CL1265()        'set 3d feature entry mode
        Set3DFinishingEntryMode(Me)
    End Sub
    Sub CL1278() ' 3d rm tool motion
        Set3DRemachiningToolMotionPattern(Me)
    End Sub
    Sub CL168() 'set 3d feature birectional
        ' Here 168 drives Set3DBirectional, not the visibility of 1236 and 1237 as in finishing.
        Set3DBirectional(Me)
    End Sub
    Sub CL1283() 'set 3d feature rm Corner machining
        ' This is not in DoDefaults, so corner machining is set only when this handler runs.
        Set3DRemachiningCornerMachining(Me)
    End Sub
    Sub CL272()
        Check3DStockAllowance(Me)
    End Sub
    Sub CL1046()
        Check3DTolerance(Me)
    End Sub
    Sub CL2028()    'set 3d feature sharp corner parameters
        Set3DFeatureSharpCornerParameters(Me)
    End Sub
    Sub CL1228()    'set 3d feature boundary parameters
        ' Boundary and stock automation both run in DoDefaults here, unlike in projection.
        Set3DBoundaryParameters(Me)
    End Sub
    Sub CL1851()    'set stock automation
        Set3DStockAutomation(Me)
    End Sub
    Sub CL1854()    'set stock automation2
        ' Both 1851 and 1854 run the whole stock automation rule again.
        Set3DStockAutomation(Me)
    End Sub
    Sub CL3183()
        ' The Covering tab gets True only when 3183 is 0; covering is then turned off for any
        ' value.
        SetTabStatus(CInt(GetValue(3183)) = 0, "Covering")
        SetFeatureCoveringOff(Me)
    End Sub
    Sub CL7()
    End Sub
    Sub CL1412() ' set number to max holders
    End Sub
    Sub CL1414() ' set tool break point y variable
    End Sub
    Sub CL1413() ' set tool break point x variable
    End Sub
    Sub CL613() ' calculate tool length
    End Sub
    Sub CL639() ' relieved shank
    End Sub
    Sub CL638() ' coolant thru spindle
    End Sub
    Sub CL637() ' stub diameter
    End Sub
    Sub CL636() ' stub length
    End Sub
    Sub CL635() ' shank to flute
    End Sub
    Sub CL634() ' flute length
    End Sub
    Sub CL633() ' number of teeth
    End Sub
    Sub CL632() ' body diameter
    End Sub
    Sub CL631() ' body length
    End Sub
    Sub CL2002() ' simultaneous
    End Sub
    Sub CL2001() ' 3d rd rough facing direction
    End Sub
    Sub CL2006() ' setup 3d roughing roughing type
    End Sub
    Sub CL2000() ' setup 3d roughing tool motion pattern
    End Sub
    Sub CL2005() ' set bilevelmachining parameters
    End Sub
    Sub CL2004() ' set z corner rest parameters
    End Sub
    Sub CL640() ' blade dia
    End Sub
    Sub CL2003() ' set feature covering off
    End Sub
    Sub CL2023() ' sharp corner disabled
    End Sub
    Sub CL2020() ' plunge disabled
    End Sub
    Sub CL2022() ' open operation editor
    End Sub
    Sub CL2025() ' update operation graphics
    End Sub
    Sub CL2026() ' update operation graphics
    End Sub
    Sub CL2027() ' open operation editor
    End Sub
    Sub CL2024() ' update operation graphics
    End Sub
    Sub CL2021() ' update operation graphics
    End Sub
    Sub CL1773() ' set 3d machining block parameters
    End Sub
    Sub CL1218() 'check plunge angle
    End Sub
    Sub CL1232() ' maintain approach end
    End Sub
    Sub CL1241() ' set edc conslope default parameters
    End Sub
    Sub CL1236() ' adv. approach parameters (RESTOREZINLEAD)
    End Sub
    Sub CL1238() 'rf3dmltfinend
    End Sub
    Sub CL1237() 'rf3dextension
    End Sub
    Sub CL443() 'set rest roughing parameters
    End Sub
    Sub CL172() 'set tool axis rotation RFNODEFWARNINGS
    End Sub
    Sub CL1277() 'set 3D SLOPE ONLY
    End Sub
    Sub CL177() 'SLOPE ONLY
    End Sub
    Sub CL1276() 'set 3D slope only direction
    End Sub
    Sub CL1545() 'set break for thin features
    End Sub
    Sub CL1268() 'set horizontal Z offset
    End Sub
    Sub CL1267() 'set vertical Z offset
    End Sub
    Sub CL1279() ' rm type
    End Sub
    Sub CL1292() ' rm cut percent
    End Sub
    Sub CL1293() 'enable slope only out
    End Sub
    Sub CL1282() 'pass through
    End Sub
    Sub CL1281() 'scallop height
    End Sub
    Sub CL1280() ' remach cuts
    End Sub
    Sub CL1014() ' sharp corner
    End Sub
    Sub CL1295() 'set rust angle
    End Sub
    Sub CL1291() ' ks toolselectionoverride
    End Sub
    Sub CL1290() ' ks coarserfinerflag
    End Sub
    Sub CL1294() 'set rust steps
    End Sub
    Sub CL1853() 'set stock allowance 2
    End Sub
    Sub CL1852() 'set diameter 2
    End Sub
    Sub CL1024() 'set tolerance 2
    End Sub
    Sub CL1296() 'set tolerance 2
    End Sub
    Sub CL1855() 'coveringrest
    End Sub

End Class
