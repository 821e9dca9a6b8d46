Imports ValvaFen
Imports BRIVORIO.Brasalio.Utilities
Imports BRIVORIO.Brasalio.ErrorChecking
Imports BRIVORIO.Brasalio.Milling
Imports BRIVORIO.Brasalio.Lathe
Imports BRIVORIO.Brasalio.SpeedsFeeds
''' <summary>
''' Rule handler for the 3D projection operation. The speed and feed handlers match the finishing
''' class, but there is no stepover rule.
''' </summary>
Public Class espTechMill3DProject_220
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
    ''' <summary>
    ''' The default chain is shorter than for finishing: it has no slope, machining type, tool
    ''' motion, boundary or stock automation steps.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        SetLatheHeadsSpindles(Me)

        UnLockAll(Me)

        ' Knowledge-base data is set first so the closing feedrate check sees it.
        CL1762()                        'use feed and speed knowledgebase data to set Feed and Speed
        CL1266()                        'set feature exit motion
        CL1265()                        'set feature entry motion (CL_FEATUREENTRYMOTION)
        CL1219()                        'entry (CL_FEATUREENTRYMOTIONCON)
        CL1225()                        'set tool axis and direction (CL_SET3DFINISH5AXDIR)
        CL2028()                        'sharp corner parameters (cl_Set3DFeatureSharpCornerParams)
        CL1045()                        'tolerance (cl_tolerance_2700)
        CL3183()                        'covering
        ' This acts only once IsBeforeDoDefault is false.
        DoAfterSetSpeedFeeds()

    End Sub
    Sub CL498()
        'when value changes runs this. never runs by itself.
        If (IsBeforeDoDefault) Then Return
        CL418()                     's/m to r/m
        CL416()                     'ipt to ipm
        CL417()                     'ipt to ipm

        ' No CL444 follows here, because this operation has no stepover percent rule.
        CL1762()                        'use speed and feed kb to run sfr 1
    End Sub
    Sub CL418()     'trigger speed m/min
        ' A zero surface speed keeps rpm 194; the per-minute feeds are then derived again from it.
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

        ' Only the XY pair is updated; the Z feeds stay as they are.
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
    Sub CL1762() 'use feed speed kb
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
        ' 1220, 1221 and 1222 are shown only while 1219 is set.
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
    Sub CL1225()    'set direction and toolaxis
        ' This uses the projection helper, not the finishing one used by CL1225 in the finishing
        ' class.
        Set3DProjectDirectionToolAxis(Me)
    End Sub
    Sub CL1272()  'set 3d project tool movement type
        ' This is not part of DoDefaults, so the movement type is set only when this handler runs.
        Set3DProjectToolMovementType(Me)
    End Sub
    Sub CL1045()    'set tolerance form
        ' Values other than 0 and 1 leave 1021 and 1023 as they were.
        Select Case CInt(GetValue(1045))
            Case 0
                SetHiddenStatus(1021, False)
                SetHiddenStatus(1023, True)
            Case 1
                SetHiddenStatus(1021, True)
                SetHiddenStatus(1023, False)
        End Select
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
    ''' <summary>
    ''' This handler is empty here, so boundary parameters get no rule in this operation, unlike
    ''' finishing and remachining.
    ''' </summary>
    Sub CL1228()    'set 3d feature boundary parameters

    End Sub
    Sub CL3183()
        ' The Covering tab gets True only when 3183 is 0; covering is then turned off for any
        ' value.
        SetTabStatus(CInt(GetValue(3183)) = 0, "Covering")
        SetFeatureCoveringOff(Me)
    End Sub
        ''' <summary>
        ''' Stock automation values 1851 and 1854 have no rule in this operation.
        ''' </summary>
        Sub CL1851()    'set stock automation
    End Sub
    Sub CL1854()    'set stock automation2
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
    Sub CL1774() ' set machining block parameters
    End Sub
    Sub CL1231() ' set 3d project points tool motion parameters
    End Sub
    Sub CL1220() 'set 3D gouge checking parameters
    End Sub
    Sub CL1768() 'update AgainCutTool
    End Sub
    Sub CL1218() 'check plunge angle
    End Sub
    Sub CL1222() ' y corner extension4
    End Sub
    Sub CL1221() ' x corner extension
    End Sub
    Sub CL1775() ' set finishing block parameters
    End Sub
    Sub CL1226() ' set 3D rf collapse tool motion parameters
    End Sub
    Sub CL1235() ' set 3d rf optimization parameters
    End Sub
    ''' <summary>
    ''' Here 1239 hides nothing, unlike in the finishing operation.
    ''' </summary>
    Sub CL1239() ' RF3DOPTMOT
    End Sub
    Sub CL1241() ' set edc conslope default parameters
    End Sub
    Sub CL1263() ' set tool rapid clearance planes
    End Sub
    Sub CL443() 'set rest roughing parameters
    End Sub
    Sub CL1261() 'set tool axis rotation MULTDIR
    End Sub
    Sub CL172() 'set tool axis rotation RFNODEFWARNINGS
    End Sub
    Sub CL1262() 'tool axis interpolation for tool movement RF3DTOOLAXISINTER
    End Sub
    Sub CL1273() 'set follow contour
    End Sub
    Sub CL1274() 'set project with normals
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
    Sub CL1021() 'rust between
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
    Sub CL1855() 'coveringrest
    End Sub
    Sub CL1359() 'check existing REFS
    End Sub
    Sub CL1358() 'determine references
    End Sub
    Sub CL1357() 'add new feature
    End Sub
End Class
