' Turning technology classes that react to parameter changes on an operation form. They read and
' write numbered parameters through GetValue and SetValue, and they hide, lock or enable fields,
' tabs and groups. espTechLatheGroove1_388 holds most of the logic: its DoDefaults unlocks the
' form, sets heads, spindles and tool defaults, then runs a fixed sequence of handlers so
' visibility matches the stored values. Its speed and feed handlers come in linked pairs: rough
' 194/418 and 191/416, finish 540/541 and 538/539. Editing one side recomputes the other, and
' every speed edit ends by refreshing the per-minute feed. espTechLatheInsert_146 and
' espTechLatheManual_148 repeat the rough pairs, while the Old classes and espTechLatheGroove_149
' are almost entirely empty.
Imports BRIVORIO.Brasalio.Utilities
Imports BRIVORIO.Brasalio.SpeedsFeeds
Imports BRIVORIO.Brasalio.Lathe

Public Class espTechLatheGroove1_388
    Inherits BaseTech


#Region "espTechLatheGroove1 Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">

    Public Overrides Sub DoAfterSetSpeedFeeds()
        ' Skips both null checks while IsBeforeDoDefault is set, so the closing call from
        ' DoDefaults does nothing in that state. Otherwise the rough set is checked before the
        ' finish set.
        If Me.IsBeforeDoDefault Then Exit Sub
        IsNullAllLathe(Me)
        IsNullAllLatheFinish(Me)
    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()

        ' Unlocking, heads from 797, spindles from 793 and the defaults for tool parameter 498 all
        ' run before any handler. Handlers such as CL180 and CL2502 therefore read the values
        ' these calls leave.
        UnLockAll(Me)
        SetHeads(Me, 797)
        SetSpindles(Me, 793)
        TurningToolDoDefaults(498, Me)

        ' CL1425 runs here and again after CL180, because CL180 shows 1426 whenever tool type 180
        ' is nonzero. For example, with 180 = 1 and 1425 = 1, CL180 shows 1426 and the repeat call
        ' hides it again.
        CL1425() 'GroovePeckOrder
        CL2502()         'ToolOrientation
        CL1763()         'FinishUseFeedSpeedKB
        CL410()          'RoughLeadOut
        CL1762()         'UseFeedSpeedKB
        CL694()          'ExitMode
        CL693()          'EntryMode
        ' CL2931 settles stock-allowance visibility, CL270 settles pass-order fields, and CL238
        ' then CL239 settle the rough and finish tabs. Either of the last two may force the other
        ' flag on.
        CL2931()
        CL228()          'RoughLeadIn
        CL245()          'FinishStockAllowance
        CL270()
        CL238()
        CL239()
        CL180()          'ToolType
        CL505()
        CL1425()        'GroovePeckOrder
        ' Tool diameter 172 is shown unconditionally, as the last visibility step.
        SetHiddenStatus(172, False) 'ToolDiameter
        ' Runs the rough and finish null checks, subject to the IsBeforeDoDefault guard.
        DoAfterSetSpeedFeeds()
    End Sub

#End Region

#Region "espTechLatheGroove1 Operation Parameter"
    ''' <summary>
    ''' Writes 418 from the RPM-to-CSS conversion, then calls CL416 so the per-minute feed in 191
    ''' follows the new speed. CL418 below is the mirror image and writes 194 instead.
    ''' </summary>
    Public Sub CL194()  ' Calculate RPM
        SetValue(418, LatheSpeed_CSSfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL418()    'Calculate CSS
        SetValue(194, LatheSpeed_RPMfromCSS(Me))
        CL416()
    End Sub
    ''' <summary>
    ''' Derives 416 from the per-minute value in 191, the reverse of CL416. Neither feed handler
    ''' calls a speed handler, so a feed edit never changes 194 or 418.
    ''' </summary>
    Public Sub CL191()  'Calculate IPR
        SetValue(416, LatheFeed_PRfromPM(Me))
        IsNullAllLathe(Me)
    End Sub

    Public Sub CL416()   'Calculate IPM = CL418(CSS) * CL191(IPR)
        SetValue(191, LatheFeed_PMfromPR(Me))
        IsNullAllLathe(Me)
    End Sub

    ''' <summary>
    ''' Recomputes rough RPM and per-minute feed, plus their finish counterparts, in one pass. It
    ''' writes directly rather than going through CL416 and CL539, so IsNullAllLathe and
    ''' IsNullAllLatheFinish are not run here.
    ''' </summary>
    Public Sub CL103()   ' FiberMax Diameter
        SetValue(194, LatheSpeed_RPMfromCSS(Me))
        SetValue(191, LatheFeed_PMfromPR(Me))
        SetValue(540, FinishLatheSpeed_RPMfromCSS(Me))
        SetValue(538, FinishLatheFeed_PMfromPR(Me))
    End Sub

    Public Sub CL196()
    End Sub

    Public Sub CL193()  'Contents 
    End Sub

    Public Sub CL198()  'Autofeed 
    End Sub

    Public Sub CL197()  'Heat
    End Sub

    'Mist 
    Public Sub CL118()
    End Sub
    Public Sub CL1762() 'UseFeedSpeedKB New function to set all fees spd values
        UseFeedSpeedKB(Me)
    End Sub

    Public Sub CL432()
    End Sub

#Region "Finish Speeds and Feeds"
    ''' <summary>
    ''' The finish pairs mirror the rough ones. CL540 writes 541 and CL541 writes 540, and each then
    ''' calls CL539 so that 538 is refreshed from 539. CL538 and CL539 finish with
    ''' IsNullAllLatheFinish.
    ''' </summary>
    Public Sub CL540() ' Calculate Finish CSS
        SetValue(541, FinishLatheSpeed_CSSfromRPM(Me))
        CL539()
    End Sub
    Public Sub CL541()   ' Calculate Finish RPM
        SetValue(540, FinishLatheSpeed_RPMfromCSS(Me))
        CL539()
    End Sub
    Public Sub CL538()  'FinishIPR
        SetValue(539, FinishLatheFeed_PRfromPM(Me))
        IsNullAllLatheFinish(Me)
    End Sub
    Public Sub CL539()  'FinishIPM
        SetValue(538, FinishLatheFeed_PMfromPR(Me))
        IsNullAllLatheFinish(Me)
    End Sub

    Public Sub CL1763() 'FinishUseFeedSpeedKB 
        FinishUseFeedSpeedKB(Me)
    End Sub
#End Region

#End Region


#Region "Ops Form Operation Parameters"
    ''' <summary>
    ''' After the tool-change handling for 498, CL444 converts the stepover percentage again,
    ''' because the amount in 217 is computed against that tool.
    ''' </summary>
    Public Sub CL498()  'TurningTool
        TurningToolOnChange(498, Me)
        CL444()
    End Sub
    Public Sub CL2502()  'HideShowToolOrientationAngle
        HideShowToolOrientationAngle(498, Me)
    End Sub

    Public Sub CL2503() 'ToolOrientationChanged
    End Sub

    Public Sub CL7()    ' Calculator
    End Sub


    Public Sub CL1422() ' Groove Finishing Method
    End Sub
    Public Sub CL1423() ' Groove Finishing and Fine Finishing extra passes
    End Sub
    Public Sub CL1426() ' Fine Finishing extra passes
    End Sub
    Public Sub CL1424() ' Finishing pass order
    End Sub
    ''' <summary>
    ''' Reads 1425 as the groove peck-order enum. Only value 2 shows 1426; any other value hides it.
    ''' CL180 can undo this, which is why DoDefaults calls CL1425 a second time.
    ''' </summary>
    Public Sub CL1425() 'GroovePeckOrder 
        Dim grvPckOrder As EspritConstants.espGroovePeckOrder = CInt(GetValue(1425))
        If grvPckOrder = 2 Then
            SetHiddenStatus(1426, False)
        Else
            SetHiddenStatus(1426, True)
        End If
    End Sub
    Public Sub CL613() ' Useless since group is self-explanatory
    End Sub
    Public Sub CL1427()
    End Sub
#Region "Pecking Parms"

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

#End Region

#Region "Cycle Leads"
    Public Sub CL397()  'ModifyDefaultLeads
    End Sub
#End Region
#Region "Speeds and feeds"
    Public Sub CL410()    ' Roughing Lead Out
        RoughLeadOut(Me)
    End Sub
    Public Sub CL1764() 'Finish Lead_Out
    End Sub
    Public Sub CL421()  'Radial_Depth_Of_Cut
    End Sub
    Public Sub CL422()
    End Sub

    Public Sub CL698() 'Entry Location
    End Sub
    Public Sub CL694()
        ExitMode(Me)
    End Sub
    Public Sub CL693()    'EntryMode
        EntryMode(Me)
    End Sub
    Public Sub CL699()
    End Sub


    Public Sub CL434() ' Power
    End Sub

    ''' <summary>
    ''' CL444 and CL217 convert in opposite directions against tool 498. A percent edit writes the
    ''' amount into 217, and an amount edit writes the percent into 444.
    ''' </summary>
    Public Sub CL444()
        'stepover % to amount
        SetValue(217, GrooveStepOverFromStepOverPercent(GetValue(444), 498, Me))
    End Sub
#End Region

#Region "diameter and stock"
    Public Sub CL172() 'Direction/Approach
    End Sub

    Public Sub CL2906() 'New Group added 'Cutting Edge
    End Sub
    Public Sub CL2910()
    End Sub
    Public Sub CL2908()
    End Sub
    Public Sub CL2904()
    End Sub
    Public Sub CL2905()
    End Sub
    Public Sub CL2909()
    End Sub
    Public Sub CL2907()
    End Sub
    Public Sub CL2903()
    End Sub
    Public Sub CL2902()
    End Sub
    Public Sub CL2901() 'New Group Added 'Inserts
    End Sub
    ''' <summary>
    ''' Tool type 0 hides 1425, 397 and 1426. Any other value shows all three, including 1426 even
    ''' when CL1425 would hide it.
    ''' </summary>
    Public Sub CL180() 'tooltype
        If CDbl(GetValue(180)) = 0 Then  ' if no tool loaded, then hide all groove params
            SetHiddenStatus(1425, True) ' GroovePeckOrder
            SetHiddenStatus(397, True) ' RoughLeadIn
            SetHiddenStatus(1426, True) ' FinePeckOrder
        Else
            SetHiddenStatus(1425, False)
            SetHiddenStatus(397, False)
            SetHiddenStatus(1426, False)
        End If
    End Sub
    Public Sub CL2921()
    End Sub
    Public Sub CL2922()
    End Sub
    Public Sub CL2919()
    End Sub
    Public Sub CL2920()
    End Sub
    ''' <summary>
    ''' RefreshStockTypes runs before 2931 is read. Any value other than 1, 3 or 4, such as 2,
    ''' changes no visibility after the refresh.
    ''' </summary>
    Public Sub CL2931() 'New Group Added 'StockType
        RefreshStockTypes(Me)
        Select Case CInt(GetValue(2931))
            Case 1
                ' single axis
                ' single axial stock allowance
                If CInt(GetValue(261)) = 3 ' profile type
                    ' In single-axis mode exactly one of 2901 and 434 is visible: profile type 3
                    ' shows 2901 and hides 434, and any other profile type does the reverse.
                    SetHiddenStatus(2901, False)
                    SetHiddenStatus(434, True)
                Else
                    SetHiddenStatus(2901, True)
                    SetHiddenStatus(434, False)
                End If
                SetHiddenStatus(504, True)
                SetHiddenStatus(503, True)
                SetHiddenStatus(2902, True)

            ' Case 3 leaves 2902 as the only visible one of the five fields this handler controls.
            Case 3 ' 2 axis - negative/positive or left/right
                ' dual faying surface stocks, with 1 axial stock allowance each
                SetHiddenStatus(2901, True)
                SetHiddenStatus(434, True)
                SetHiddenStatus(504, True)
                SetHiddenStatus(503, True)
                SetHiddenStatus(2902, False)

            ' Case 4 hides all five fields, 2901, 434, 504, 503 and 2902.
            Case 4
                SetHiddenStatus(2901, True)
                SetHiddenStatus(434, True)
                SetHiddenStatus(504, True)
                SetHiddenStatus(503, True)
                SetHiddenStatus(2902, True)
        End Select
    End Sub
#End Region
#Region "Part Head"
    Public Sub CL500()
    End Sub
#End Region
#Region "Limits"
    Public Sub CL236()
    End Sub
#End Region

#Region "Rough Finish Parameters"
    ''' <summary>
    ''' Keeps rough flag 238 and finish flag 239 from both ending false. Clearing 238 while 239 is
    ''' false sets 239 to True and gives the Finish tab False, so 238=False, 239=False ends as
    ''' 239=True. The tab status passed is always the inverse of its flag. EnableCannedCycle and
    ''' FinishStockAllowance run last because both read 238.
    ''' </summary>
    Public Sub CL238()
        If CBool(GetValue(238)) = True Then
            SetTabStatus(False, "Rough")
        Else
            SetTabStatus(True, "Rough")
            If CBool(GetValue(239)) = False Then
                SetValue(239, True)
                SetTabStatus(False, "Finish")
            End If
        End If
        EnableCannedCycle()
        FinishStockAllowance()
    End Sub
#End Region

#Region "Advanced Lead"
    Public Sub CL228()
        RoughLeadIn(Me)
    End Sub
    Public Sub CL227()
    End Sub
#End Region


    ''' <summary>
    ''' Mirror of CL238 with the roles swapped. Clearing 239 while 238 is false turns 238 back on,
    ''' so the two helpers below then see rough as on.
    ''' </summary>
    Public Sub CL239()
        If CBool(GetValue(239)) = True Then
            SetTabStatus(False, "Finish")
        Else
            SetTabStatus(True, "Finish")
            If CBool(GetValue(238)) = False Then
                SetValue(238, True)
                SetTabStatus(False, "Rough")
            End If
        End If
        EnableCannedCycle()
        FinishStockAllowance()
    End Sub
#Region "Approach Location of Leads"
    ''' <summary>
    ''' Only approach value 2 shows 699 and 6701; every other value hides both.
    ''' </summary>
    Public Sub CL505()
        Select Case CInt(GetValue(505))
            Case 2  ' shape
                SetHiddenStatus(699, False)
                SetHiddenStatus(6701, False)

            Case Else
                SetHiddenStatus(699, True)
                SetHiddenStatus(6701, True)

        End Select
    End Sub


#End Region

#Region "Head"
    Public Sub CL792()
    End Sub
    Public Sub CL793()
    End Sub
    Public Sub CL527()
    End Sub
    Public Sub CL797()
    End Sub
#End Region
    Public Sub CL245()
    End Sub
    Public Sub CL268()
    End Sub
    Public Sub CL269()
    End Sub
    ''' <summary>
    ''' Profile type 261 decides the single-axis branch of CL2931, so a change reruns that handler.
    ''' </summary>
    Public Sub CL261()  'Profile Type
        CL2931()
    End Sub
    Public Sub CL217() 'stepover value
        SetValue(444, GrooveStepOverPercentFromStepOver(GetValue(217), 498, Me))
    End Sub
    Public Sub CL212()
    End Sub
    Public Sub CL504()  ' Eptype
    End Sub
    Public Sub CL503() 'new group added
    End Sub
    ''' <summary>
    ''' Case 1 hides the stepover, finishing and rough-strategy fields and disables Pecking. Case 4
    ''' shows the stepover and 6706 only, and any other value shows the stepover and finishing
    ''' fields 1422 to 1424. RoughPreFinish always runs last because it reads 270.
    ''' </summary>
    Public Sub CL270()  'Pass Order
        Select Case CInt(GetValue(270))

            Case 1
                SetHiddenStatus(217, True)
                SetHiddenStatus(444, True)
                SetHiddenStatus(1422, True)
                SetHiddenStatus(1423, True)
                SetHiddenStatus(1424, True)
                SetHiddenStatus(6702, True)
                SetHiddenStatus(6704, True)
                SetHiddenStatus(3201, True)
                SetHiddenStatus(6703, True)
                SetHiddenStatus(6706, True)
                SetGroupStatus(False, "Pecking")
            Case 3
                SetHiddenStatus(217, False)
                SetHiddenStatus(444, False)
                SetHiddenStatus(1422, True)
                SetHiddenStatus(1423, True)
                SetHiddenStatus(1424, True)
                SetHiddenStatus(6702, False)
                ' This branch does not set 6703 and 6704 directly; CL6702 decides them from the
                ' rough-strategy flag.
                CL6702()
                SetHiddenStatus(3201, False)
                SetHiddenStatus(6706, True)
                SetGroupStatus(True, "Pecking")
            Case 4
                SetHiddenStatus(217, False)
                SetHiddenStatus(444, False)
                SetHiddenStatus(1422, True)
                SetHiddenStatus(1423, True)
                SetHiddenStatus(1424, True)
                SetHiddenStatus(6702, True)
                SetHiddenStatus(6704, True)
                SetHiddenStatus(3201, True)
                SetHiddenStatus(6703, True)
                SetHiddenStatus(6706, False)
                SetGroupStatus(True, "Pecking")
            Case Else
                SetHiddenStatus(217, False)
                SetHiddenStatus(444, False)
                SetHiddenStatus(1422, False)
                SetHiddenStatus(1423, False)
                SetHiddenStatus(1424, False)
                SetHiddenStatus(6702, True)
                SetHiddenStatus(6704, True)
                SetHiddenStatus(3201, True)
                SetHiddenStatus(6703, True)
                SetHiddenStatus(6706, True)
                SetGroupStatus(False, "Pecking")
        End Select
        RoughPreFinish()
    End Sub

    ''' <summary>
    ''' 6704 drives RoughPreFinish in pass order 3, and 6706 drives it in pass order 4, so a change
    ''' to either reruns it.
    ''' </summary>
    Public Sub CL6704()
        RoughPreFinish()
    End Sub
    Public Sub CL6706()
        RoughPreFinish()
    End Sub
    Public Sub CL528()
    End Sub

    Public Sub CL267()
    End Sub

    ''' <summary>
    ''' Shows or hides 6703 and 6704 together, following 6702. It does not rerun RoughPreFinish,
    ''' even though 6704 feeds it.
    ''' </summary>
    Public Sub CL6702()
        If CBool(GetValue(6702)) = True Then '6702=roughstrategy
            SetHiddenStatus(6703, False)
            SetHiddenStatus(6704, False)
        Else
            SetHiddenStatus(6703, True)
            SetHiddenStatus(6704, True)
        End If
    End Sub
#End Region

#Region "Private Sub Routines"
    ''' <summary>
    ''' Canned cycles 267 stay editable only while rough 238 is on. Otherwise 267 is first set False
    ''' and then locked, so a locked field is never left holding True.
    ''' </summary>
    Private Sub EnableCannedCycle()
        If CBool(GetValue(238)) = True Then  ' rough
            ' Canned Cycles section
            SetLockedStatus(267, False)
        Else
            SetValue(267, False)
            SetLockedStatus(267, True)
        End If
    End Sub
    ''' <summary>
    ''' The two group names differ only in trailing spaces, one versus two, and name separate
    ''' groups, so they must keep those spaces exactly. Rough on gives the one-space group False and
    ''' the two-space group True; rough off does the reverse, so exactly one of them is True.
    ''' </summary>
    Private Sub FinishStockAllowance()
        If CBool(GetValue(238)) = True Then ' rough
            SetGroupStatus(False, "Stock Allowance ")
            SetGroupStatus(True, "Stock Allowance  ")
        Else
            SetGroupStatus(True, "Stock Allowance ")
            SetGroupStatus(False, "Stock Allowance  ")
        End If
    End Sub
    ''' <summary>
    ''' RPB ends True only for pass order 3 with 6704 true, or pass order 4 with 6706 equal to 2. It
    ''' is passed as the hidden flag, so 1394 is hidden in those two cases and shown otherwise; for
    ''' example, 270=4 with 6706=1 shows it.
    ''' </summary>
    Private Sub RoughPreFinish()

        Dim RPB As Boolean = False
        Select Case CInt(GetValue(270))
            Case 3
                If CBool(GetValue(6704)) = True Then
                    RPB = True
                End If

            Case 4
                If CInt(GetValue(6706)) = 2 Then
                    RPB = True
                End If

        End Select
        SetHiddenStatus(1394, RPB)
    End Sub
#End Region
End Class
''' <summary>
''' Every override is empty and does not call MyBase, so BaseTech's own versions of these hooks are
''' bypassed for this class.
''' </summary>
Public Class espTechLatheGroove4Old_197
    Inherits BaseTech

#Region "espTechLatheGroove4Old_197 Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub
#End Region

End Class
''' <summary>
''' All members are empty except CL1762, CL1763 and CL239, which only call the UseFeedSpeedKB
''' routines. Unlike espTechLatheGroove1_388, this class has no linked speed pairs and DoDefaults
''' sets nothing.
''' </summary>
Public Class espTechLatheGroove_149
    Inherits BaseTech


#Region "espTechLatheGroove Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub


#End Region

#Region "Ops Form Operation Parameters"


    Public Sub CL7()  ' Calculator
    End Sub
    Public Sub CL2503()   '    / ToolOrientationChanged
    End Sub
    Public Sub CL2502()   '    / HideShowToolOrientationAngle
    End Sub
    Public Sub CL613()  ' Machine Drill Cycles
    End Sub

    Public Sub CL356() ' Groove Finishing and Fine Finishing extra passes
    End Sub
    Public Sub CL357() ' Fine Finishing extra passes
    End Sub
#Region "Pecking Parms"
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
    Public Sub CL103()
    End Sub
    Public Sub CL640()
    End Sub
#End Region
    Public Sub CL118()
    End Sub
#Region "Cycle Leads"
    Public Sub CL397()   ' Cycle leads
    End Sub
#End Region

    Public Sub CL1762() ' Rough_UseFeedSpeedKB
        UseFeedSpeedKB(Me)
    End Sub
    Public Sub CL410()
    End Sub
    Public Sub CL411()
    End Sub
#Region "Speeds and feeds"
#Region "Speeds and Feeds-Finish"
    Public Sub CL1763() ' Finish_UseFeedSpeedKB
        FinishUseFeedSpeedKB(Me)
    End Sub
    Public Sub CL1764() 'Finish Lead_Out
    End Sub

    Public Sub CL421()  'RadialDepthOfCut
    End Sub
    Public Sub CL422()  'RadialDepthOfCutPercent
    End Sub

#End Region

    Public Sub CL418()
    End Sub
    Public Sub CL698() ' Penetrate Entering Shape
    End Sub
    Public Sub CL695() ' EntryMode... Firt Move
    End Sub
    Public Sub CL416()
    End Sub
    Public Sub CL694() 'EndMode... Final Move
    End Sub
    Public Sub CL693() 'EntryMode... First Move
    End Sub
    Public Sub CL700() ' Rapid To Rough Depth
    End Sub
    Public Sub CL699()
    End Sub
    Public Sub CL432() ' Power
    End Sub
    Public Sub CL434()
    End Sub
    Public Sub CL444()
    End Sub
#End Region

#Region "Tool Dimensions"
    Public Sub CL172() ' Stock Location 
    End Sub
    Public Sub CL180()  ' Tool Type
    End Sub
    Public Sub CL191()  'IPR
    End Sub
    Public Sub CL194()
    End Sub
    Public Sub CL197()
    End Sub
    Public Sub CL196()
    End Sub
    Public Sub CL198()
    End Sub
    Public Sub CL193()
    End Sub

#End Region
#Region "Heads"
    Public Sub CL217()
    End Sub
    Public Sub CL212()
    End Sub
#End Region


#Region "Approach Location of Leads"
    Public Sub CL498()  'Contents
    End Sub


#End Region

#Region "Rough Finish Parameters"
    Public Sub CL236()
    End Sub
    Public Sub CL238()
    End Sub
    Public Sub CL235()
    End Sub

#End Region
#Region "Advanced Lead"
    Public Sub CL228()
    End Sub
#End Region

#Region "Advanced Lead"
    Public Sub CL500()
    End Sub
#End Region
    ''' <summary>
    ''' Here a change to 239 only reruns FinishUseFeedSpeedKB. It neither toggles tabs nor forces
    ''' 238, as CL239 in espTechLatheGroove1_388 does.
    ''' </summary>
    Public Sub CL239()
        FinishUseFeedSpeedKB(Me)
    End Sub
    Public Sub CL505() ' StockType
    End Sub
#Region "Edge Point"
    Public Sub CL792()  'Contents
    End Sub
    Public Sub CL793()
    End Sub
#End Region
    Public Sub CL527()
    End Sub
#Region "Head"
    Public Sub CL797()
    End Sub
#End Region


#End Region


#Region "Special Operation"

    Public Sub CL268()  'Priorities
    End Sub
#Region "Pass Order"
    Public Sub CL269()
    End Sub
    Public Sub CL261()  'Profile ,Groove
    End Sub
    Public Sub CL270()  'Pass Order
    End Sub
#End Region

#End Region

#Region "Finish SpeedsFeeds"
    Public Sub CL541() 'CSSFinal
    End Sub
    Public Sub CL540() 'RPMFinal
    End Sub
    Public Sub CL539()
    End Sub
    Public Sub CL538()
    End Sub
#End Region

    Public Sub CL267()  ' Pass Boundaries
    End Sub
End Class
'88888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888
' 88888888        Old 194 (Obsolete)            88888888888888888888888888888888888888888888888888888888888888888888888888
'88888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888888
Public Class espTechLatheInsert4Old_194
    Inherits BaseTech

#Region "espTechLatheInsert4 Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub
#End Region

End Class
''' <summary>
''' DoDefaults is empty, so nothing is prepared when the operation is created. Its rough speed and
''' feed pairs match espTechLatheGroove1_388, except that CL191 and CL416 skip IsNullAllLathe.
''' </summary>
Public Class espTechLatheInsert_146
    Inherits BaseTech

#Region "espTechLatheInsert Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
    End Sub
#End Region

#Region "Ops Form Operation Parameters"
    ''' <summary>
    ''' RPM is recomputed, then per-minute feed is refreshed through CL416.
    ''' </summary>
    Public Sub CL418()   ' Calculate CSS
        SetValue(194, LatheSpeed_RPMfromCSS(Me))
        CL416()
    End Sub
    ''' <summary>
    ''' Both speed handlers call this. CL191 below is the reverse conversion, and neither feed
    ''' handler touches 194 or 418.
    ''' </summary>
    Public Sub CL416()   'Calculate IPM = CL418(CSS) * CL191(IPR)
        SetValue(191, LatheFeed_PMfromPR(Me))
    End Sub

    Public Sub CL191()  'Calculate IPR
        SetValue(416, LatheFeed_PRfromPM(Me))
    End Sub


    Public Sub CL194()  ' Calculate RPM
        SetValue(418, LatheSpeed_CSSfromRPM(Me))
        CL416()
    End Sub
    Public Sub CL196()
    End Sub
    Public Sub CL198()  'Contents
    End Sub
    Public Sub CL193()
    End Sub


    ''' <summary>
    ''' Refreshes rough RPM and per-minute feed directly without going through CL416, so only 194
    ''' and 191 change.
    ''' </summary>
    Public Sub CL103()  ' FiberMax Diameter
        SetValue(194, LatheSpeed_RPMfromCSS(Me))
        SetValue(191, LatheFeed_PMfromPR(Me))
    End Sub

    Public Sub CL278()
    End Sub
    Public Sub CL7()    ' Calculator
    End Sub
    Public Sub CL613() ' Machine Dril Cycles
    End Sub

#Region "Pecking Params"
    ' <editor-fold defaultstate="collapsed" desc="Pecking">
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
    '   </editor-fold>
#End Region

    Public Sub CL118()
    End Sub
    Public Sub CL122()  'Units_Direction
    End Sub
    Public Sub CL121()
    End Sub
    Public Sub CL700()
    End Sub
    Public Sub CL195()
    End Sub
    Public Sub CL213()
    End Sub
    'limit
    Public Sub CL212()
    End Sub
    'part head
    Public Sub CL214()
    End Sub
#Region "Approach Location of Leads"
    Public Sub CL527()
    End Sub
#End Region
#End Region

End Class
''' <summary>
''' Every override is empty and does not call MyBase, so BaseTech's versions of these hooks are
''' bypassed.
''' </summary>
Public Class espTechLatheManual4Old_196
    Inherits BaseTech

#Region "espTechLatheManual4 Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub
#End Region

End Class
Public Class espTechLatheManual_148
    Inherits BaseTech

#Region "espTechLatheManual Defaults"

    ' <editor-fold defaultstate="collapsed" desc="Defaults">
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Runs the same first four steps as espTechLatheGroove1_388, plus the orientation handler. It
    ''' runs none of the groove handlers and no null checks afterwards.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        UnLockAll(Me)
        SetHeads(Me, 797)
        SetSpindles(Me, 793)
        TurningToolDoDefaults(498, Me)

        CL2502()         'ToolOrientation
    End Sub

#End Region

#Region "espTechLatheManual Operation Parameter"
    ''' <summary>
    ''' The same rough speed and feed pairs as espTechLatheInsert_146: each speed edit writes its
    ''' partner and then refreshes 191 through CL416, with no IsNullAllLathe call.
    ''' </summary>
    Public Sub CL194()  ' Calculate RPM
        SetValue(418, LatheSpeed_CSSfromRPM(Me))
        CL416()
    End Sub

    Public Sub CL418()    'Calculate CSS
        SetValue(194, LatheSpeed_RPMfromCSS(Me))
        CL416()
    End Sub
    Public Sub CL191()  'Calculate IPR
        SetValue(416, LatheFeed_PRfromPM(Me))
    End Sub

    Public Sub CL416()   'Calculate IPM = CL418(CSS) * CL191(IPR)
        SetValue(191, LatheFeed_PMfromPR(Me))
    End Sub

    Public Sub CL103()   ' FiberMax Diameter
        SetValue(194, LatheSpeed_RPMfromCSS(Me))
        SetValue(191, LatheFeed_PMfromPR(Me))
    End Sub
    Public Sub CL196()
    End Sub
    Public Sub CL193()  'Contents 
    End Sub
    Public Sub CL198()  'Autofeed 
    End Sub

    Public Sub CL197()  'Heat
    End Sub
    'Mist 
    Public Sub CL118()
    End Sub
    Public Sub CL1762() 'UseFeedSpeedKB New function to set all fees spd values
        UseFeedSpeedKB(Me)
    End Sub
    Public Sub CL432()
    End Sub
    ''' <summary>
    ''' Unlike espTechLatheGroove1_388, a tool change here recomputes no stepover, since this class
    ''' has no CL444 or CL217 conversion.
    ''' </summary>
    Public Sub CL498()  'TurningTool
        TurningToolOnChange(498, Me)
    End Sub
    Public Sub CL2502()  'HideShowToolOrientationAngle
        HideShowToolOrientationAngle(498, Me)
    End Sub

    Public Sub CL2503() 'ToolOrientationChanged
    End Sub

    Public Sub CL7()    ' Calculator
    End Sub

    Public Sub CL613() ' Useless since group is self-explanatory
    End Sub
#Region "Pecking Parms"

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

#End Region

#Region "Head"
    Public Sub CL792()
    End Sub
    Public Sub CL793()
    End Sub
    Public Sub CL797()
    End Sub
#End Region

#End Region

End Class
