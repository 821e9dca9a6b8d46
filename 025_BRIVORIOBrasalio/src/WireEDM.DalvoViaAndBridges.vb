' Shared helpers of the WireEDM partial class read parameter values by numeric id from a BaseTech
' object and then hide or show fields, set captions, force values or return a flag or code.
' Several handlers write the same ids, so the last call decides the result. Ids 5277/5278,
' 5280/5281, 5044, 5303 and 5122 are each written by more than one method. The lead-point
' predicates and GetFeatureType inspect the Esprit feature held by BaseTech.Technology, and the
' entry, exit and type handlers branch on what they return.
Imports System.Math

Partial Public Class WireEDM

    ''' <summary>
    ''' Maps the technology type to a control index of 0, 1 or 2 using three fixed lists of seven
    ''' type codes each. For example, type 597 gives 0 and type 594 gives 1.
    ''' </summary>
    Public Shared Function SetLorvalorControl(ByRef BaseTech As BaseTech) As Short
        ' Stays -1 when the technology type is in none of the three lists, so callers get -1 for
        ' any unlisted type.
        Dim ComputedControlIndex As Short = -1 'Lorvalor control
        Select Case BaseTech.Technology.TechnologyType
            Case 363, 365, 361, 597, 582, 610, 626
                ComputedControlIndex = 0

            Case 351, 353, 349, 594, 579, 607, 623
                ComputedControlIndex = 1 'SSI Light

            Case 337, 339, 335, 595, 580, 608, 624
                ComputedControlIndex = 2 'Lorvalor Events
        End Select
        Return ComputedControlIndex
    End Function

    ''' <summary>
    ''' Returns True only when the start offset (178), the depth (297) and the computed feature
    ''' height are all pairwise different.
    ''' </summary>
    Public Shared Function SetIsLandAndTaper(ByRef BaseTech As BaseTech) As Boolean
        Dim thisStartOffset As Double = Round(CDbl(BaseTech.GetValue(178)), 6)
        Dim thisDepthOfThrough As Double = Round(CDbl(BaseTech.GetValue(297)), 6)

        ' Height is the absolute value of id 179 plus the start offset, so a negative 179 counts
        ' the same as a positive one. Rounding to six decimals keeps tiny floating-point
        ' differences from making equal values look different.
        Dim thisFeatureHeight As Double = Round(Math.Abs(CDbl(BaseTech.GetValue(179))) + thisStartOffset, 6)

        ' Example: start offset 0, depth 10 and a 179 value of -10 give a height of 10, which
        ' equals the depth, so the result is False. If 179 is 0, the height equals the start
        ' offset and the result is also False.
        If Not (thisStartOffset = thisDepthOfThrough) And Not (thisFeatureHeight = thisDepthOfThrough) And Not (thisStartOffset = thisFeatureHeight) Then Return True Else Return False

    End Function


    ''' <summary>
    ''' Returns True when the count in 5011 is positive, or when it is zero and flag 5243 is False.
    ''' A count of 0 with 5243 True gives False, and a negative count always gives False.
    ''' </summary>
    Public Shared Function ThereArePrimaryCuts(ByRef BaseTech As BaseTech) As Boolean

        'THIRE MUST BE OTHER PRIMARY CUTS RETURN TRUE ELSE RETURN FALSE
        If (CInt(BaseTech.GetValue(5011)) > 0) Or (CInt(BaseTech.GetValue(5011)) = 0 And Not CBool(BaseTech.GetValue(5243))) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Uses the same rule as ThereArePrimaryCuts, but with count 5001 and flag 5242. For example,
    ''' 5001 = 0 with 5242 False gives True.
    ''' </summary>
    Public Shared Function ThereAreLandCuts(ByRef BaseTech As BaseTech) As Boolean

        'THIRE MUST BE OTHER LANDS CUTS RETURN TRUE ELSE RETURN FALSE
        If (CInt(BaseTech.GetValue(5001)) > 0) Or (CInt(BaseTech.GetValue(5001)) = 0 And Not CBool(BaseTech.GetValue(5242))) Then Return True Else Return False
    End Function

    ''' <summary>
    ''' Shows field 230 only when more than one pass is allowed and either 594 equals 2 or the
    ''' operation is a 2-axis or 4-axis pocket. A single pass always hides it, whatever the other
    ''' values are.
    ''' </summary>
    Public Shared Sub BurnToExitPoint(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        If Only1Pass = False And (CInt(BaseTech.GetValue(594)) = 2 Or OperationType = Pocket2Axis Or OperationType = Pocket4Axis) Then
            BaseTech.SetHiddenStatus(230, False)
        Else
            BaseTech.SetHiddenStatus(230, True)
        End If
    End Sub

    'TALVEVIO
#Region "DALVOVIA CAD/CAM"
    ''' <summary>
    ''' Flag 5164 drives both field 5170 and the AECI separator, so the two are always shown or
    ''' hidden together.
    ''' </summary>
    Public Shared Sub DalvoViaAECI(ByRef BaseTech As BaseTech)
        'If Enable AECI is checked then show inputbox containing AECI number
        If CBool(BaseTech.GetValue(5164)) Then
            BaseTech.SetHiddenStatus(5170, False)
            BaseTech.SetSeperatorStatus(False, "AECI Separator")
        Else
            BaseTech.SetHiddenStatus(5170, True)
            BaseTech.SetSeperatorStatus(True, "AECI Separator")
        End If
    End Sub

    ''' <summary>
    ''' Only the value 5 in 5165 reveals field 5171. Every other value, including out-of-range
    ''' values, hides it.
    ''' </summary>
    Public Shared Sub DalvoViaAEFA(ByRef BaseTech As BaseTech)
        'If option 6)from Num file is selected then show inputbox containing the line number from num file
        If CInt(BaseTech.GetValue(5165)) = 5 Then
            BaseTech.SetHiddenStatus(5171, False)
        Else
            BaseTech.SetHiddenStatus(5171, True)
        End If
    End Sub

    ''' <summary>
    ''' Fields 5172 to 5175 form one group that is revealed only when 5168 equals 2.
    ''' </summary>
    Public Shared Sub DalvoViaAERP(ByRef BaseTech As BaseTech)
        'If reset option 2) of AERP parameter is selected then show reset options for AEFA
        If CInt(BaseTech.GetValue(5168)) = 2 Then
            BaseTech.SetHiddenStatus(5172, False)
            BaseTech.SetHiddenStatus(5173, False)
            BaseTech.SetHiddenStatus(5174, False)
            BaseTech.SetHiddenStatus(5175, False)
        Else
            BaseTech.SetHiddenStatus(5172, True)
            BaseTech.SetHiddenStatus(5173, True)
            BaseTech.SetHiddenStatus(5174, True)
            BaseTech.SetHiddenStatus(5175, True)
        End If

    End Sub

    ''' <summary>
    ''' Values 0 and 3 hide both 5176 and 5177, values 1 and 4 show only 5176, and value 2 shows
    ''' both. Any other value leaves both fields as they were.
    ''' </summary>
    Public Shared Sub DalvoViaAESF(ByRef BaseTech As BaseTech)

        Select Case CInt(BaseTech.GetValue(5169))
            Case 0
                BaseTech.SetHiddenStatus(5176, True)
                BaseTech.SetHiddenStatus(5177, True)
            Case 1
                BaseTech.SetHiddenStatus(5176, False)
                BaseTech.SetHiddenStatus(5177, True)
            Case 2
                BaseTech.SetHiddenStatus(5176, False)
                BaseTech.SetHiddenStatus(5177, False)

            Case 3
                BaseTech.SetHiddenStatus(5176, True)
                BaseTech.SetHiddenStatus(5177, True)

            Case 4
                BaseTech.SetHiddenStatus(5176, False)
                BaseTech.SetHiddenStatus(5177, True)
        End Select
    End Sub

    ''' <summary>
    ''' Fields 5105 and 5106 and their separator follow flag 5104.
    ''' </summary>
    Public Shared Sub DalvoViaAEFAReset(ByRef BaseTech As BaseTech)
        'If ressetbit is activated then show reset options
        If CBool(BaseTech.GetValue(5104)) Then
            BaseTech.SetHiddenStatus(5105, False)
            BaseTech.SetHiddenStatus(5106, False)
            BaseTech.SetSeperatorStatus(False, "AEFA Reset Separator")
        Else
            BaseTech.SetHiddenStatus(5105, True)
            BaseTech.SetHiddenStatus(5106, True)
            BaseTech.SetSeperatorStatus(True, "AEFA Reset Separator")
        End If
    End Sub

    ''' <summary>
    ''' Fields 5108 and 5109 and their separator follow flag 5107.
    ''' </summary>
    Public Shared Sub DalvoViaAEFASetBit(ByRef BaseTech As BaseTech)
        'If setbit is activated then show setbit options
        If CBool(BaseTech.GetValue(5107)) Then
            BaseTech.SetHiddenStatus(5108, False)
            BaseTech.SetHiddenStatus(5109, False)
            BaseTech.SetSeperatorStatus(False, "AEFA Set Separator")
        Else
            BaseTech.SetHiddenStatus(5108, True)
            BaseTech.SetHiddenStatus(5109, True)
            BaseTech.SetSeperatorStatus(True, "AEFA Set Separator")
        End If

    End Sub

    ''' <summary>
    ''' Shows 5111 to 5113 when 5110 is set. Field 5113 is the flag that DalvoViaWaitBitTimeOut
    ''' later reads together with 5110.
    ''' </summary>
    Public Shared Sub DalvoViaAEFAWaitBit(ByRef BaseTech As BaseTech)

        'If waitbit is activated then show waitbit options
        If CBool(BaseTech.GetValue(5110)) Then
            BaseTech.SetHiddenStatus(5111, False)
            BaseTech.SetHiddenStatus(5112, False)
            BaseTech.SetHiddenStatus(5113, False)
            BaseTech.SetSeperatorStatus(False, "AEFA WaitBit Separator")
        Else
            BaseTech.SetHiddenStatus(5111, True)
            BaseTech.SetHiddenStatus(5112, True)
            BaseTech.SetHiddenStatus(5113, True)
            BaseTech.SetSeperatorStatus(True, "AEFA WaitBit Separator")
        End If
    End Sub

    ''' <summary>
    ''' Timeout field 5322 is shown only when both 5113 and 5110 are True. VB's And evaluates both
    ''' reads, so both ids are read every time.
    ''' </summary>
    Public Shared Sub DalvoViaWaitBitTimeOut(ByRef BaseTech As BaseTech)
        'activate or deactivate waitbit Timeout
        If CBool(BaseTech.GetValue(5113)) And CBool(BaseTech.GetValue(5110)) Then
            BaseTech.SetHiddenStatus(5322, False)
            BaseTech.SetSeperatorStatus(False, "AEFA WaitBit TimeOut Separator")
        Else
            BaseTech.SetHiddenStatus(5322, True)
            BaseTech.SetSeperatorStatus(True, "AEFA WaitBit TimeOut Separator")
        End If
    End Sub
    ''' <summary>
    ''' Field 5122 is also written by DalvoViaAEFAWaitPulse. Whichever of the two runs last decides
    ''' whether 5122 is visible.
    ''' </summary>
    Public Shared Sub DalvoViaWaitPortTimeOut(ByRef BaseTech As BaseTech)
        'activate or deactivate waitprot Timeout
        If CBool(BaseTech.GetValue(5121)) And CBool(BaseTech.GetValue(5118)) Then
            BaseTech.SetHiddenStatus(5122, False)
            BaseTech.SetSeperatorStatus(False, "AEFA WaitPort TimeOut Separator")
        Else
            BaseTech.SetHiddenStatus(5122, True)
            BaseTech.SetSeperatorStatus(True, "AEFA WaitPort TimeOut Separator")
        End If
    End Sub

    Public Shared Sub DalvoViaAEFASetPort(ByRef BaseTech As BaseTech)

        'If setport is activated then show setport options
        If CBool(BaseTech.GetValue(5115)) Then
            BaseTech.SetHiddenStatus(5116, False)
            BaseTech.SetHiddenStatus(5117, False)
            BaseTech.SetSeperatorStatus(False, "AEFA SetPort Separator")
        Else
            BaseTech.SetHiddenStatus(5116, True)
            BaseTech.SetHiddenStatus(5117, True)
            BaseTech.SetSeperatorStatus(True, "AEFA SetPort Separator")
        End If
    End Sub

    ''' <summary>
    ''' When 5118 is True this shows 5122 even if 5121 is False. Running DalvoViaWaitPortTimeOut
    ''' afterwards re-hides 5122 in that case.
    ''' </summary>
    Public Shared Sub DalvoViaAEFAWaitPulse(ByRef BaseTech As BaseTech)

        'If waitpulse is activated then show waitpulse options
        If CBool(BaseTech.GetValue(5118)) Then
            BaseTech.SetHiddenStatus(5119, False)
            BaseTech.SetHiddenStatus(5120, False)
            BaseTech.SetHiddenStatus(5121, False)
            BaseTech.SetHiddenStatus(5122, False)
            BaseTech.SetSeperatorStatus(False, "AEFA WaitPort Separator")
        Else
            BaseTech.SetHiddenStatus(5119, True)
            BaseTech.SetHiddenStatus(5120, True)
            BaseTech.SetHiddenStatus(5121, True)
            BaseTech.SetHiddenStatus(5122, True)
            BaseTech.SetSeperatorStatus(True, "AEFA WaitPort Separator")
        End If
    End Sub

    ''' <summary>
    ''' Field 5114 falls inside the 5111 to 5113 id range but is toggled here, by flag 5123,
    ''' together with 5124 and 5125.
    ''' </summary>
    Public Shared Sub DalvoViaAEFASetPulse(ByRef BaseTech As BaseTech)
        'If setpulse is activated then show setpulse options
        If CBool(BaseTech.GetValue(5123)) Then
            BaseTech.SetHiddenStatus(5124, False)
            BaseTech.SetHiddenStatus(5125, False)
            BaseTech.SetHiddenStatus(5114, False)
            BaseTech.SetSeperatorStatus(False, "AEFA SetPulse Separator")
        Else
            BaseTech.SetHiddenStatus(5124, True)
            BaseTech.SetHiddenStatus(5125, True)
            BaseTech.SetHiddenStatus(5114, True)
            BaseTech.SetSeperatorStatus(True, "AEFA SetPulse Separator")
        End If
    End Sub

    'Conceal and Rename ENtry and Exit Strategy Fields
    Public Shared Sub DalvoViaEntryStrategy(ByRef BaseTech As BaseTech)
        ' Strategy 0 hides 5318 and forces it to 1. Strategy 1 shows 5318 and captions 5044 as the
        ' entry/exit radius. Strategy 2 hides both. Values outside 0 to 2 change neither field.
        Select Case CInt(BaseTech.GetValue(5032))
            Case 0
                BaseTech.SetHiddenStatus(5318, True)
                BaseTech.SetValue(5318, 1)
                BaseTech.SetHiddenStatus(5044, False)
                ' In case 0, field 5044 is shown but its caption is changed to the
                ' simulation-length label.
                BaseTech.SetCaption(5044, My.Resources.IDS_SimulationLength)
                BaseTech.SetHiddenStatus(5277, True)
                BaseTech.SetHiddenStatus(5278, True)

            Case 1
                BaseTech.SetHiddenStatus(5318, False)
                BaseTech.SetHiddenStatus(5044, False)
                BaseTech.SetCaption(5044, My.Resources.IDS_EdmEntryExitRadius)
                BaseTech.SetHiddenStatus(5277, True)
                BaseTech.SetHiddenStatus(5278, True)

            ' Case 2 does not touch 5277/5278; the check after this Select Case decides them for
            ' every strategy.
            Case 2
                BaseTech.SetHiddenStatus(5318, True)
                BaseTech.SetCaption(5044, My.Resources.IDS_EdmEntryExitRadius)
                BaseTech.SetHiddenStatus(5044, True)

        End Select
        ' The hidden status of 5277/5278 set in cases 0 and 1 is always overwritten here, so these
        ' coordinates depend only on whether the feature has a lead-in point.
        If HideLeadInPointCoordinates(BaseTech) Then
            BaseTech.SetHiddenStatus(5277, True)
            BaseTech.SetHiddenStatus(5278, True)
        Else
            BaseTech.SetHiddenStatus(5277, False)
            BaseTech.SetHiddenStatus(5278, False)
        End If
    End Sub

    ''' <summary>
    ''' When 594 is 1 or 2, every exit field (5301 to 5303, 5280, 5281) and the separator are
    ''' hidden. Otherwise the exit strategy is shown and handled like the entry strategy, using
    ''' 5301, 5302 and 5303 in place of 5032, 5318 and 5044.
    ''' </summary>
    Public Shared Sub DalvoViaExitStrategy(ByRef BaseTech As BaseTech, ByVal OperationType As Short)

        If CInt(BaseTech.GetValue(594)) = 2 Or CInt(BaseTech.GetValue(594)) = 1 Then

            BaseTech.SetHiddenStatus(5301, True)
            BaseTech.SetHiddenStatus(5302, True)

            BaseTech.SetHiddenStatus(5303, True)
            BaseTech.SetHiddenStatus(5280, True)
            BaseTech.SetHiddenStatus(5281, True)

            BaseTech.SetSeperatorStatus(True, "EntryExitSeparator")


        Else
            BaseTech.SetSeperatorStatus(False, "EntryExitSeparator")

            BaseTech.SetHiddenStatus(5301, False)

            Select Case CInt(BaseTech.GetValue(5301))

                Case 0 ' SIMULATION LENGTH

                    BaseTech.SetHiddenStatus(5302, True)
                    ' Mirrors case 0 of the entry strategy: 5302 is hidden and forced to 1, so a
                    ' later DalvoViaExitType would pick the simulation-radius caption if 5301
                    ' became 1.
                    BaseTech.SetValue(5302, 1)
                    BaseTech.SetHiddenStatus(5303, False)
                    BaseTech.SetCaption(5303, My.Resources.IDS_SimulationLength)
                    BaseTech.SetHiddenStatus(5280, True)
                    BaseTech.SetHiddenStatus(5281, True)

                Case 1
                    'Activate to set the field active
                    BaseTech.SetHiddenStatus(5302, False)
                    BaseTech.SetHiddenStatus(5303, False)
                    BaseTech.SetCaption(5303, My.Resources.IDS_EdmEntryExitRadius)
                    BaseTech.SetHiddenStatus(5280, True)
                    BaseTech.SetHiddenStatus(5281, True)
                Case 2
                    'Conceal to set the field active
                    BaseTech.SetHiddenStatus(5302, True)
                    BaseTech.SetCaption(5303, My.Resources.IDS_EdmEntryExitRadius)
                    BaseTech.SetHiddenStatus(5303, True)
            End Select
            ' A 2-axis pocket always hides the lead-out coordinates, whatever the feature holds.
            ' This overrides the hiding done in cases 0 and 1.
            If (OperationType = Pocket2Axis) Or HideLeadOutPointCoordinates(BaseTech) Then
                BaseTech.SetHiddenStatus(5280, True)
                BaseTech.SetHiddenStatus(5281, True)
            Else
                BaseTech.SetHiddenStatus(5280, False)
                BaseTech.SetHiddenStatus(5281, False)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Passes a one-element enumeration holding only 2 to 5032 and hides 5032. The lead-in
    ''' coordinates are then decided by the feature alone.
    ''' </summary>
    Public Shared Sub DalvoViaTWBEntryStrategy(ByRef BaseTech As BaseTech)
        'If twb=true conceal entry strategy 
        Dim enumFeatures(0) As Integer : enumFeatures(0) = 2
        BaseTech.SetEnumeration(5032, enumFeatures)
        BaseTech.SetHiddenStatus(5032, True)
        If HideLeadInPointCoordinates(BaseTech) Then
            BaseTech.SetHiddenStatus(5277, True)
            BaseTech.SetHiddenStatus(5278, True)
            ' Both branches pass True for the separator status. Only the coordinate fields differ
            ' between them.
            BaseTech.SetSeperatorStatus(True, "EntryExitSeparator")
        Else
            BaseTech.SetHiddenStatus(5277, False)
            BaseTech.SetHiddenStatus(5278, False)
            BaseTech.SetSeperatorStatus(True, "EntryExitSeparator")
        End If
    End Sub

    ''' <summary>
    ''' Handles the exit strategy the same way as the entry version. The group status is changed
    ''' only when the lead-out point is hidden: True when the lead-in is hidden too, False when it
    ''' is not. When the lead-out is shown, the group status is left untouched.
    ''' </summary>
    Public Shared Sub DalvoViaTWBExitStrategy(ByRef BaseTech As BaseTech)
        'If twb=true conceal exit strategy
        Dim enumFeatures(0) As Integer : enumFeatures(0) = 2
        BaseTech.SetEnumeration(5301, enumFeatures)
        BaseTech.SetHiddenStatus(5301, True)
        If HideLeadOutPointCoordinates(BaseTech) Then
            If HideLeadInPointCoordinates(BaseTech) Then
                BaseTech.SetGroupStatus(True, "Entry and Exit Strategies")
            Else
                BaseTech.SetGroupStatus(False, "Entry and Exit Strategies")
                BaseTech.SetHiddenStatus(5280, True)
                BaseTech.SetHiddenStatus(5281, True)
            End If
        Else
            BaseTech.SetHiddenStatus(5280, False)
            BaseTech.SetHiddenStatus(5281, False)

        End If


    End Sub



    ''' <summary>
    ''' Does nothing unless 5032 is 1. It then shows 5044, and because it reads 5318, running it
    ''' after DalvoViaEntryStrategy replaces case 1's radius caption with the simulation-radius
    ''' caption whenever 5318 is 1.
    ''' </summary>
    Public Shared Sub DalvoViaEntryType(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(5032)) = 1 Then
            BaseTech.SetHiddenStatus(5044, False)
            'Set label
            If CInt(BaseTech.GetValue(5318)) = 1 Then
                BaseTech.SetCaption(5044, My.Resources.IDS_SimulationRadius)
            Else : BaseTech.SetCaption(5044, My.Resources.IDS_EdmEntryExitRadius)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Acts only when 594 is 3 or 4 and 5301 is 1. For example, 594 = 3, 5301 = 1 and 5302 = 1 show
    ''' 5303 with the simulation-radius caption. Any other combination leaves 5303 as it was.
    ''' </summary>
    Public Shared Sub DalvoViaExitType(ByRef BaseTech As BaseTech)
        If (CInt(BaseTech.GetValue(594)) = 3 Or CInt(BaseTech.GetValue(594)) = 4) And CInt(BaseTech.GetValue(5301)) = 1 Then
            BaseTech.SetHiddenStatus(5303, False)
            'Set label
            If CInt(BaseTech.GetValue(5302)) = 1 Then
                BaseTech.SetCaption(5303, My.Resources.IDS_SimulationRadius)
            Else : BaseTech.SetCaption(5303, My.Resources.IDS_EdmEntryExitRadius)
            End If
        End If

    End Sub

    ''' <summary>
    ''' Only option 2 of 5159 reveals 5160. Options 0 and 1 hide it, and other values change
    ''' nothing.
    ''' </summary>
    Public Shared Sub DalvoViaInternalCorner(ByRef BaseTech As BaseTech)
        'internal corner options handling
        Select Case CInt(BaseTech.GetValue(5159))
            Case 0
                BaseTech.SetHiddenStatus(5160, True)
            Case 1
                BaseTech.SetHiddenStatus(5160, True)
            Case 2
                BaseTech.SetHiddenStatus(5160, False)
        End Select
    End Sub

    ''' <summary>
    ''' Works like DalvoViaInternalCorner, with 5161 controlling 5162.
    ''' </summary>
    Public Shared Sub DalvoViaExternalCorner(ByRef BaseTech As BaseTech)
        'external corner options handling
        Select Case CInt(BaseTech.GetValue(5161))
            Case 0
                BaseTech.SetHiddenStatus(5162, True)
            Case 1
                BaseTech.SetHiddenStatus(5162, True)
            Case 2
                BaseTech.SetHiddenStatus(5162, False)
        End Select
    End Sub

    ''' <summary>
    ''' Field 5321 is visible exactly when flag 5320 is True.
    ''' </summary>
    Public Shared Sub DalvoViaThreadHole(ByRef BaseTech As BaseTech)
        If CBool(BaseTech.GetValue(5320)) Then
            BaseTech.SetHiddenStatus(5321, False)
        Else : BaseTech.SetHiddenStatus(5321, True)
        End If
    End Sub

    Public Shared Sub DalvoViaCutType(ByRef BaseTech As BaseTech)
        ' Only cut type 6 shows 5042 and 5043. It also forces 5244 to False and hides it, so
        ' DalvoViaDataFromFeature run afterwards shows 282. Values outside 1 to 6 change
        ' nothing.
        Select Case CInt(BaseTech.GetValue(5052))
            ' Cases 1 to 5 differ only in 5041, which is hidden for cut type 1 alone. All five
            ' show 5244 but keep its current value.
            Case 1
                BaseTech.SetHiddenStatus(5040, False)
                BaseTech.SetHiddenStatus(5041, True)    '' ACD
                BaseTech.SetHiddenStatus(5042, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5043, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5244, False)
            Case 2
                BaseTech.SetHiddenStatus(5040, False)
                BaseTech.SetHiddenStatus(5041, False)   '' ACD
                BaseTech.SetHiddenStatus(5042, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5043, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5244, False)

            Case 3
                BaseTech.SetHiddenStatus(5040, False)   '' New 8.0
                BaseTech.SetHiddenStatus(5041, False)   '' ACD
                BaseTech.SetHiddenStatus(5042, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5043, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5244, False)

            Case 4
                BaseTech.SetHiddenStatus(5040, False)
                BaseTech.SetHiddenStatus(5041, False)   '' ACD
                BaseTech.SetHiddenStatus(5042, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5043, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5244, False)

            Case 5
                BaseTech.SetHiddenStatus(5040, False)
                BaseTech.SetHiddenStatus(5041, False)   '' ACD
                BaseTech.SetHiddenStatus(5042, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5043, True)    '' New 8.0
                BaseTech.SetHiddenStatus(5244, False)

            Case 6
                BaseTech.SetHiddenStatus(5040, False)
                BaseTech.SetHiddenStatus(5041, False)   '' ACD
                BaseTech.SetHiddenStatus(5042, False)   '' New 8.0
                BaseTech.SetHiddenStatus(5043, False)   '' New 8.0
                ' The value is cleared before the field is hidden, so a True value cannot stay in
                ' effect while the user can no longer see or change it.
                BaseTech.SetValue(5244, False)
                BaseTech.SetHiddenStatus(5244, True)
        End Select
    End Sub

    ''' <summary>
    ''' Field 282 is hidden while 5244 is True. This is why cut type 6, which forces 5244 to False,
    ''' brings 282 back.
    ''' </summary>
    Public Shared Sub DalvoViaDataFromFeature(ByRef BaseTech As BaseTech)

        If CBool(BaseTech.GetValue(5244)) Then
            BaseTech.SetHiddenStatus(282, True)
        Else : BaseTech.SetHiddenStatus(282, False)
        End If
    End Sub

    ''' <summary>
    ''' Field 5323 is hidden only when 594 is 2. FilterType is then called for every value of 594,
    ''' so it always runs after 5323 has been set.
    ''' </summary>
    Public Shared Sub DalvoViaTypeOfMachining(ByRef BaseTech As BaseTech, ByVal OperationType As Short)

        If CInt(BaseTech.GetValue(594)) = 2 Then
            BaseTech.SetHiddenStatus(5323, True)
        Else
            BaseTech.SetHiddenStatus(5323, False)
        End If
        'Filter  Conditions
        FilterType(BaseTech, OperationType)
    End Sub
#End Region


    ''' <summary>
    ''' Returns True, meaning hide, when there is no feature or when the feature is neither a
    ''' FeatureChain nor a RuledFeature. It returns False only when the feature cannot supply a
    ''' lead-in point.
    ''' </summary>
    Public Shared Function HideLeadInPointCoordinates(ByRef BaseTech As BaseTech) As Boolean
        Dim EnHideLeadInPtCoordinates As Boolean = True
        If BaseTech.Technology.Feature Is Nothing Then Return True
        Dim objFeatureChain As Esprit.FeatureChain = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        If Not objFeatureChain Is Nothing Then
            Try
                ' For a chain, only an exception while reading LeadInPoint switches the result to
                ' False. A Nothing value still counts as hide.
                Dim PentryPoint As Esprit.Point = objFeatureChain.LeadInPoint
            Catch ex As Exception
                EnHideLeadInPtCoordinates = False
            End Try
            Return EnHideLeadInPtCoordinates

        Else

            Dim objRuledFeat As Esprit.RuledFeature = TryCast(BaseTech.Technology.Feature, Esprit.RuledFeature)


            If Not objRuledFeat Is Nothing Then
                Try
                    Dim leadInPoint As EspritGeometryBase.IComPoint = objRuledFeat.LeadInPoint
                    ' For a ruled feature, both a Nothing point and an exception mean the
                    ' coordinates are shown.
                    If leadInPoint Is Nothing Then EnHideLeadInPtCoordinates = False
                Catch ex As Exception
                    EnHideLeadInPtCoordinates = False
                End Try

            End If
            ' Reached for a ruled feature or for any other feature type. The other types keep the
            ' initial True.
            Return EnHideLeadInPtCoordinates


        End If
    End Function

    ''' <summary>
    ''' Uses the same rules as HideLeadInPointCoordinates, applied to LeadOutPoint.
    ''' </summary>
    Public Shared Function HideLeadOutPointCoordinates(ByRef BaseTech As BaseTech) As Boolean
        Dim EnHideLeadOutPtCoordinates As Boolean = True
        If BaseTech.Technology.Feature Is Nothing Then Return True
        Dim objFeatureChain As Esprit.FeatureChain = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
        If Not objFeatureChain Is Nothing Then
            Try
                Dim PLeadOutpoint As Esprit.Point = objFeatureChain.LeadOutPoint
            Catch ex As Exception
                EnHideLeadOutPtCoordinates = False
            End Try
            Return EnHideLeadOutPtCoordinates

        Else

            Dim objRuledFeat As Esprit.RuledFeature = TryCast(BaseTech.Technology.Feature, Esprit.RuledFeature)


            If Not objRuledFeat Is Nothing Then
                Try
                    Dim leadOutpoint As EspritGeometryBase.IComPoint = objRuledFeat.LeadOutPoint
                    If leadOutpoint Is Nothing Then EnHideLeadOutPtCoordinates = False
                Catch ex As Exception
                    EnHideLeadOutPtCoordinates = False
                End Try

            End If
            Return EnHideLeadOutPtCoordinates

        End If
    End Function

    ''' <summary>
    ''' Field 535 is shown only while flag 395 is True.
    ''' </summary>
    Public Shared Sub PowerZMitsubishi(ByRef BaseTech As BaseTech)
        'Activate Power Z at JumpCut Tab
        If CBool(BaseTech.GetValue(395)) Then
            BaseTech.SetHiddenStatus(535, False)
        Else : BaseTech.SetHiddenStatus(535, True)
        End If
    End Sub

    ''' <summary>
    ''' Folds the open/closed state of obj into the running code FeatureType and returns 1 (closed),
    ''' 2 (open) or 3 (both). The incoming code is returned unchanged when obj is none of the
    ''' handled types, or is an empty set.
    ''' </summary>
    Public Shared Function GetFeatureType(ByRef obj As Object, ByVal FeatureType As Short) As Short

        Dim myFeatureType As Short = FeatureType
        Dim myFea As Esprit.DraftConicFeature
        Dim myFeaSet As Esprit.FeatureSet = TryCast(obj, Esprit.FeatureSet)
        Dim myCh As Esprit.FeatureChain = TryCast(obj, Esprit.FeatureChain)
        myFea = TryCast(obj, Esprit.DraftConicFeature)
        Dim myRFea As Esprit.RuledFeature = TryCast(obj, Esprit.RuledFeature)

        ' The casts are tested in this order, so an object that matched several casts would be
        ' handled by the first match.
        If Not myFeaSet Is Nothing Then
            Dim i As Integer
            Dim myCount As Integer = myFeaSet.Count
            ' Items are read with indexes 1 to Count. Each item is folded into the code so far
            ' through a recursive call.
            For i = 1 To myCount
                Dim tmpobj As Object = myFeaSet.Item(i)
                myFeatureType = GetFeatureType(tmpobj, myFeatureType)
                ' Once both kinds have been seen, no later item can change the result, so the loop
                ' stops.
                If myFeatureType = 3 Then Exit For 'open and closed features
            Next
        ElseIf Not myCh Is Nothing Then
            If myCh.IsClosed Then
                myFeatureType = 1 'closed features
            Else
                myFeatureType = 2 'open features
            End If
        ElseIf Not myFea Is Nothing Then
            If myFea.IsClosed Then
                myFeatureType = 1
            Else
                myFeatureType = 2
            End If
        ElseIf Not myRFea Is Nothing Then
            If myRFea.IsClosed Then
                myFeatureType = 1
            Else
                myFeatureType = 2
            End If
        End If

        ' Merges the result with the incoming code. Example: a set holding a closed chain and then
        ' an open chain gives 1 for the first item; the second call, entered with 1, finds 2 and
        ' turns it into 3.
        If (myFeatureType = 1 And FeatureType = 2) Or (myFeatureType = 2 And FeatureType = 1) Then
            myFeatureType = 3
        End If

        Return myFeatureType
    End Function

#Region "Check for Bridges"
    ''' <summary>
    ''' Starts the fold from 0, so the result is 0 when there is no feature or when no item is a
    ''' set, chain, draft conic or ruled feature.
    ''' </summary>
    Public Shared Function DefineFeaturesType(ByRef BaseTech As BaseTech) As Short

        ' This function returns 
        '	(1)	If ALL of the features are closed.
        '	(2)	If ALL of the features are open.
        '	(3)	If features are mix of Open and Close. 

        Dim featureType As Short = 0
        If BaseTech.Technology.Feature Is Nothing Then Return featureType

        featureType = GetFeatureType(BaseTech.Technology.Feature, 0)
        Return featureType

    End Function

    ''' <summary>
    ''' Reads the bridge collection of the underlying ComFeature. The result stays 0, the default
    ''' Short value, when ComGraphicObject is not a ComFeature.
    ''' </summary>
    Public Shared Function CheckForDraftConicBridge(ByRef BaseTech As BaseTech, ByVal DCfea As Esprit.DraftConicFeature) As Short
        ' This function returns 
        '	(1)	No Bridges for the given feature.
        '	(2)	Bridges are available for the given feature.

        Dim ReturnValue As Short
        ' A Nothing collection and an empty collection both give 1. Only a non-zero count gives 2.
        Dim compFeat As EspritFeatures.ComFeature = TryCast((DCfea.ComGraphicObject), EspritFeatures.ComFeature)
        If Not compFeat Is Nothing Then
            If Not compFeat.Bridges Is Nothing Then
                If compFeat.Bridges.Count <> 0 Then
                    ReturnValue = 2
                Else
                    ReturnValue = 1
                End If
            Else
                ReturnValue = 1
            End If
        End If


        Return ReturnValue


    End Function

    ''' <summary>
    ''' Applies the same checks and return codes as CheckForDraftConicBridge to a RuledFeature,
    ''' including 0 when the cast to ComFeature fails.
    ''' </summary>
    Public Shared Function CheckForRuledBridge(ByRef BaseTech As BaseTech, ByVal Rfea As Esprit.RuledFeature) As Short
        ' This function returns 
        '	(1)	No Bridges for the given feature.
        '	(2)	Bridges are available for the given feature.

        Dim ReturnValue As Short
        Dim compFeat As EspritFeatures.ComFeature = TryCast((Rfea.ComGraphicObject), EspritFeatures.ComFeature)
        If Not compFeat Is Nothing Then
            If Not compFeat.Bridges Is Nothing Then
                If compFeat.Bridges.Count <> 0 Then
                    ReturnValue = 2
                Else
                    ReturnValue = 1
                End If
            Else
                ReturnValue = 1
            End If
        End If


        Return ReturnValue


    End Function

#End Region

End Class
