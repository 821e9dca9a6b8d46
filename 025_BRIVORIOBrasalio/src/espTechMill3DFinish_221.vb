Imports ValvaFen
Imports BRIVORIO.Brasalio.Utilities
Imports BRIVORIO.Brasalio.ErrorChecking
Imports BRIVORIO.Brasalio.Milling
Imports BRIVORIO.Brasalio.Lathe
Imports BRIVORIO.Brasalio.SpeedsFeeds
''' <summary>
''' Rule handler for the 3D finishing operation. Each CLnnn sub works on parameter nnn through
''' GetValue and SetValue; an empty sub gives that parameter no rule here.
''' </summary>
Public Class espTechMill3DFinish_221
    Inherits BRIVORIO.Brasalio.BaseTech
    ''' <summary>
    ''' The feedrate check is skipped while IsBeforeDoDefault is set, so it never runs on values
    ''' that the defaults have not filled in.
    ''' </summary>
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

        ' Heads, spindles and unlocking come first so the rules below can write values and change
        ' visibility.
        SetLatheHeadsSpindles(Me)

        UnLockAll(Me)

        ' Knowledge-base speeds and feeds are set first; the rules that follow and the closing
        ' feedrate check work on them.
        CL1762()                        'use feed and speed knowledgebase data to set Feed and Speed
        CL1266()                        'set feature exit motion
        CL1265()                        'set feature entry motion
        CL1219()                        'feature entry
        CL1288()                        'set slope machining parameters
        CL1285()                        '3D direction parameters
        CL2007()                        'machining type parameters
        CL1206()                        'tool motion
        CL1045()                        'tolerance
        CL1239()                        'optimization
        CL168()                         '(old) horizontal/vertical stepover
        CL1225()                        'tool axis
        CL2028()                        'sharp corner parameters
        ' Runs after CL1206, which also calls Set3DBoundaryParameters, so the boundary state set
        ' here is the one that stays.
        CL1228()                        'boundary
        CL1851()                        'stock automation (see cl for operations used by)
        CL3183()                        'covering (see user guide pg 188)


        DoAfterSetSpeedFeeds()

    End Sub
    Sub CL498()
        'when value changes runs this. never runs by itself.
        If (IsBeforeDoDefault) Then Return
        CL418()                     's/m to r/m
        CL416()                     'ipt to ipm
        CL417()                     'ipt to ipm

        CL1762()                        'use speed and feed kb to run sfr 1
        ' Runs last, so stepover 217 follows whatever percent 444 holds after the knowledge-base
        ' step.
        CL444()                         'sfr 2
    End Sub
    Sub CL418()     'trigger speed m/min
        ' A zero surface speed leaves rpm 194 as it was instead of converting it to zero.
        If (CDbl(GetValue(418)) <> 0) Then
            SetValue(194, SpeedsFeeds.Speed_RPMfromSPM(Me))
        End If
        ' Per-minute feeds depend on spindle speed, so both feeds are derived again after rpm
        ' changes.
        CL416()
        CL417()

        IsNullSpindleSpeed(Me)
    End Sub
    Sub CL194()     'trigger speed rpm
        ' There is no zero guard here, so an rpm of 0 is converted into 418 as well.
        SetValue(418, SpeedsFeeds.Speed_SPMfromRPM(Me))
        CL416()
        CL417()

        IsNullSpindleSpeed(Me)
    End Sub
    Sub CL191()     'trigger feedrate ipm

        ' Only the XY pair is derived again; Z feeds 417 and 192 stay as they are.
        SetValue(416, SpeedsFeeds.Feed_PTfromPM(Me))

        IsNullXYFeedrate(Me)
    End Sub
    Sub CL416()     'trigger feedrate ipt

        ' A zero per-tooth feed keeps the per-minute feed 191 that is already entered.
        If (CDbl(GetValue(416)) <> 0) Then
            SetValue(191, SpeedsFeeds.Feed_PMfromPT(Me))
        End If

        IsNullXYFeedrate(Me)
    End Sub
    Sub CL192()     'trigger z feedrate mm
        ' This is the Z counterpart of CL191 and also has no zero guard.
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
    Sub CL1762()       'Use feed and speed from Feed and speed knowledge base
        UseFeedSpeedKB(Me)
    End Sub
    Sub CL432()        'previously sets rough stepover and sf1

    End Sub
    Sub CL1266()        'set 3d feature exit mode
        Set3DFinishingExitMode(Me)
    End Sub
    Sub CL1265()        'set 3d feature entry mode
        Set3DFinishingEntryMode(Me)
    End Sub
    Sub CL1219()       '3D feature entry parameters con
        ' 1220, 1221 and 1222 are shown only while 1219 is set, and they are always switched
        ' together.
        If (CBool(GetValue(1219))) Then
            SetHiddenStatus(1222, False)
            SetHiddenStatus(1221, False)
            SetHiddenStatus(1220, False)
        Else
            SetHiddenStatus(1222, True)
            SetHiddenStatus(1221, True)
            SetHiddenStatus(1220, True)
        End If

    End Sub
    Sub CL1288()       'set parameters for slope machining
        Set3DFinishingSlopeMachiningParameters(Me)
    End Sub
    Sub CL1285()        'set parameters for 3D direction param
        Set3DFinishingMachiningDirectionParameters(Me)
    End Sub
    Sub CL2007()
        Set3DFinishingMachiningTypeParameters(Me)
    End Sub
    Sub CL1206()       'set 3d finishing tool motion
        Set3DFinishingToolMotionPattern(Me)
        Set3DBoundaryParameters(Me)
    End Sub
    Sub CL371()     ' set varystepbyscallop status
        Set3DFinishingVaryStepByScallop(Me)
    End Sub
    Sub CL1208()        '3d finishing connection rule

    End Sub
    Sub CL1022()        'terminal screening 3d finishing
        Set3DFinishingTerminalType(Me)
    End Sub
    Sub CL1213()        ' gouge checking parameters con
        ' 175, 1214 and 1215 are shown only while 1213 is set.
        If (CBool(GetValue(1213))) Then
            SetHiddenStatus(175, False)
            SetHiddenStatus(1215, False)
            SetHiddenStatus(1214, False)
        Else
            SetHiddenStatus(175, True)
            SetHiddenStatus(1215, True)
            SetHiddenStatus(1214, True)
        End If
    End Sub
    Sub CL1210()        'Gouge checkeing parameters
        Set3DFinishingGougeCheckingParameters(Me)
    End Sub
    Sub CL1045()    'set tolerance form
        ' Only 0 and 1 switch between 1021 and 1023; any other value leaves both as they were.
        Select Case CInt(GetValue(1045))
            Case 0
                SetHiddenStatus(1021, False)
                SetHiddenStatus(1023, True)
            Case 1
                SetHiddenStatus(1021, True)
                SetHiddenStatus(1023, False)
        End Select
    End Sub
    Sub CL1239()    'con2700
        ' When 1239 is set, 1211, 1213 and the fields under 1213 are all hidden.
        If (CBool(GetValue(1239))) Then
            SetHiddenStatus(1211, True)
            SetHiddenStatus(1213, True)
            SetHiddenStatus(175, True)
            SetHiddenStatus(1215, True)
            SetHiddenStatus(1214, True)
        Else
            SetHiddenStatus(1211, False)
            SetHiddenStatus(1213, False)

            ' When 1239 is clear, CL1213 decides 175, 1214 and 1215 from the value of 1213,
            ' instead of showing them all.
            CL1213()
        End If
    End Sub
    Sub CL168()             '(OLD) horizontal/vertical step over min helix radius
        'do not use, keeping for reference
        Select Case CInt(GetValue(168))
            ' Values other than 0, 1 and 2 leave 1236 and 1237 unchanged.
            Case 0, 1
                SetHiddenStatus(1236, True)
                SetHiddenStatus(1237, True)
            Case 2
                SetHiddenStatus(1236, False)
                SetHiddenStatus(1237, False)
        End Select
    End Sub
    Sub CL1225()            'Set 3d finishing 5 axis Direction and ToolAxis
        Set3DFinishing5AxisDirectionToolAxis(Me)
    End Sub
    Sub CL3157()            'check 3157
        CheckInsideOutsideProfile(Me, 3157)
    End Sub
    Sub CL3158()            'check 3158
        CheckInsideOutsideProfile(Me, 3158)
    End Sub
    Sub CL444()             '3d rd finishing step over percent (RFSTOVERPCT)

        ' Tool motion values 5, 6, 15 and 16 work from a pass ratio, so for them 444 does not set
        ' 217.
        Select Case CInt(GetValue(1206))
            Case 5, 6, 15, 16

            Set3DFinishingRatioFromPasses(Me)

        Case Else

            ' The other patterns convert percent 444 into stepover 217, always for a round or ball
            ' tool.
            SetValue(217, _
                     StepOverFromStepOverPercent(GetValue(444), _
                                     eToolStyle.eRoundOrBall, _
                                     Me))
        End Select
    End Sub
    Sub CL217()             '3d rd finishing stepover (RFSTOVER)
        Select Case CInt(GetValue(1206))
            Case 5, 6, 15, 16


            Set3DFinishingPassesFromRatio(Me)
            ' For these patterns 217 is kept in (0, 1]: 0 or -0.2 becomes 1, and 1.5 becomes 1.
            If CDbl(GetValue(217)) <= 0 Then SetValue(217, 1)
            If CDbl(GetValue(217)) > 1 Then SetValue(217, 1)
            Case Else

                ' The other patterns keep percent 444 in step with stepover 217.
                SetValue(444, _
             StepOverPercentFromStepOver(GetValue(217), _
                                                    eToolStyle.eRoundOrBall, _
                                                    Me))

        End Select
    End Sub
    Sub CL1234()    'Passes if multifin
        ' The number of passes may not exceed ratio 1209. With 1209 = 0.5, a value of 3 is reset
        ' to 0.
        If (CDbl(GetValue(1234)) > CDbl(GetValue(1209))) Then
            SetValue(1234, 0)    ' put 0 to recalc
        End If
        If (CDbl(GetValue(1234)) < 0) Then SetValue(1234, 0)    ' put 0 to recalc
        ' Stepover and percent are derived again after the passes change.
        CL217()
    End Sub
    Sub CL1209()    'ratio if multifin
        Select Case CInt(GetValue(1206))
            Case 5, 6, 15, 16

            ' The ratio is clamped only for the pass-ratio patterns: 1.4 becomes 1 and -0.3
            ' becomes 0.
            If CDbl(GetValue(1209)) > 1 Then SetValue(1209, 1)
                If CDbl(GetValue(1209)) < 0 Then SetValue(1209, 0)    ' put 0 to recalc
                ' This runs after the clamp, so the passes are compared with the clamped ratio.
                If CDbl(GetValue(1234)) > CDbl(GetValue(1209)) Then SetValue(1234, 0)    ' put 0 to recalc
        End Select
        ' CL217 runs for every tool motion value, not only the pass-ratio ones.
        CL217()
    End Sub
    Sub CL272()
        Check3DStockAllowance(Me)
    End Sub
    Sub CL1046()
        Check3DTolerance(Me)
    End Sub
    Sub CL2008()
        ' A change to 2008 makes 1232 at least 1. CInt rounds, so 0.4 becomes 0 and is then raised
        ' to 1.
        If CInt(GetValue(1232)) < 1 Then SetValue(1232, 1)
    End Sub
    Sub CL2028()    'set 3d feature sharp corner parameters
        Set3DFeatureSharpCornerParameters(Me)
    End Sub
    Sub CL1228()    'set 3d feature boundary parameters
        Set3DBoundaryParameters(Me)
    End Sub
    ''' <summary>
    ''' CL1851 and CL1854 both run the whole stock automation rule again.
    ''' </summary>
    Sub CL1851()    'set stock automation
        Set3DStockAutomation(Me)
    End Sub
    Sub CL1854()    'set stock automation2
        Set3DStockAutomation(Me)
    End Sub
    Sub CL3183()
        ' The Covering tab gets True only when 3183 is 0; SetFeatureCoveringOff then runs for
        ' every value.
        SetTabStatus(CInt(GetValue(3183)) = 0, "Covering")
        SetFeatureCoveringOff(Me)
    End Sub
    ''' <summary>
    ''' The empty handlers from here on give these parameters no rule in this operation.
    ''' </summary>
    Sub CL1360()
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
    Sub CL2009()
    End Sub
    Sub CL1741()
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
    Sub CL1212() ' update operation graphics
    End Sub
    Sub CL2022() ' open operation editor
    End Sub
    Sub CL2025() ' update operation graphics
    End Sub
    Sub CL1207() ' update operation graphics
    End Sub

    Sub CL1211() ' degravity checking parameters con
    End Sub
    Sub CL2026() ' update operation graphics
    End Sub
    Sub CL392() ' 3d rd machining block parameters
    End Sub

    Sub CL2027() ' open operation editor
    End Sub
    Sub CL1214() ' 3d elbow y variable
    End Sub
    Sub CL1215() ' 3d elbow x variable
    End Sub
    Sub CL2024() ' update operation graphics
    End Sub
    Sub CL2021() ' update operation graphics
    End Sub
    Sub CL409() ' RF3DMULTSTOOV
    End Sub
    Sub CL1773() ' set 3d machining block parameters
    End Sub
    Sub CL1230() ' set 3d finishing tool motion pattern
    End Sub

    Sub CL1774() ' set machining block parameters
    End Sub
    Sub CL1223() ' update operation graphics
    End Sub
    Sub CL1220() 'set 3D gouge checking parameters
    End Sub
    Sub CL1229() 'TrigAdvancedApproach
    End Sub
    Sub CL1768() 'update AgainCutTool
    End Sub
    Sub CL1218() 'check plunge angle
    End Sub
    Sub CL1775() ' set finishing block parameters
    End Sub
    Sub CL1226() ' set 3D rf collapse tool motion parameters
    End Sub
    Sub CL1235() ' set 3d rf optimization parameters
    End Sub
    Sub CL1241() ' set edc conslope default parameters
    End Sub

    Sub CL1236() ' adv. approach parameters (RESTOREZINLEAD)
    End Sub
    Sub CL1233() ' 3d rf multi passes offset
    End Sub
    Sub CL1237() ' 3d rf extension (RF3DEXTENSION)
    End Sub
    Sub CL1263() ' set tool rapid clearance planes
    End Sub

    Sub CL175() 'set rest roughing parameters
    End Sub
    Sub CL443() 'set rest roughing parameters
    End Sub
    Sub CL1261() 'set tool axis rotation MULTDIR
    End Sub
    Sub CL172() 'set tool axis rotation RFNODEFWARNINGS
    End Sub
    Sub CL1262() 'tool axis interpolation for tool movement RF3DTOOLAXISINTER
    End Sub
    Sub CL722() ' set master spindle
    End Sub
    Sub CL1277() 'set 3D SLOPE ONLY
    End Sub
    Sub CL177() 'SLOPE ONLY
    End Sub
    Sub CL1276() 'set 3D slope only direction
    End Sub
    Sub CL1271() 'set collapse corner
    End Sub
    Sub CL1545() 'set break for thin features
    End Sub
    Sub CL1268() 'set horizontal Z offset
    End Sub
    Sub CL1267() 'set vertical Z offset
    End Sub
    Sub CL1293() 'enable slope only out
    End Sub
    Sub CL1284() 'rust before
    End Sub
    Sub CL1021() 'rust between
    End Sub
    Sub CL1289() 'set rust before
    End Sub
    Sub CL1287() 'set rust between
    End Sub
    Sub CL1295() 'set rust angle
    End Sub
    Sub CL1023() 'set rust angle
    End Sub
    Sub CL1294() 'set rust steps
    End Sub

    Sub CL3200() 'set optimized finishing type
    End Sub
    Sub CL1853() 'set stock allowance 2
    End Sub
    Sub CL1852() 'set diameter 2
    End Sub
    Sub CL1024() 'set tolerance 2
    End Sub
    Sub CL1296() 'set tolerance 2
    End Sub

    Sub CL222() 'set cut direction
    End Sub
    Sub CL216() 'set direction
    End Sub
    Sub CL1855() 'coveringrest
    End Sub

    Sub CL1359() 'check existing REFS
    End Sub
    Sub CL1358() 'determine references
    End Sub
    Sub CL1357() 'add new feature
    End Sub


End Class
