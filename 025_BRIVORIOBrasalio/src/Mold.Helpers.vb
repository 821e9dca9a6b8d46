' Shared helpers that shape a mold technology's parameter page through the BaseTech passed in.
' They choose which enumeration values each parameter offers, hide or show parameters and named
' groups, and set or clear tool warnings on parameter 498, keyed on Technology.TechnologyType and
' on current parameter values. MoldOperations runs the list builders in a fixed order and ends
' with InitCollisionDetection, which hands off to CollisionDetectionParametersVisibility. The
' other visibility helpers read one or two parameter values at call time and set visibility from
' them. Is5Axis, IsAutotiltAvailable and the two ...InToolpathParameters predicates are queries
' that the visibility logic combines.
Imports System
Imports System.Windows.Forms
Imports System.Math
Imports Microsoft.VisualBasic.CompilerServices

''' <summary>
''' Every member is Shared and there are no fields, so all state lives in the BaseTech argument.
''' </summary>
Public Class Mold

    'All mold technologies share the same tool
    Public Shared Sub MoldOperations(ByRef BaseTech As BaseTech)

        'Position on model
        PositionOnModelLimit(BaseTech)
        'Prioritized lists
        PrioritizedList(BaseTech)
        'Retract optimization list
        RetractOptimizationList(BaseTech)
        'Is mold tool supported
        IsToolSupportedByMold(BaseTech)
        'Roughing cutting strategies the licence allows
        InitRoughingCuttingStrategyCombo(BaseTech)
        'Init Collision detection enum depending on 5Axis machine or no
        InitCollisionDetection(BaseTech)
    End Sub

    ''' <summary>
    ''' Five-axis types get values 0–2 for parameter 6630 with 6633 hidden, and other types get 0–3
    ''' with 6633 shown. The call at the end sets the 6630 enumeration and the 6633 hidden status
    ''' again, so what it sets last is what stays.
    ''' </summary>
    Public Shared Sub InitCollisionDetection(ByRef BaseTech As BaseTech)
        Dim Enum3Values() As Integer = {0, 1, 2, 3}
        Dim Enum2values() As Integer = {0, 1, 2}
        If Is5Axis(BaseTech) = True Then
            BaseTech.SetEnumeration(6630, Enum2values)
            BaseTech.SetHiddenStatus(6633, True)
        Else
            BaseTech.SetEnumeration(6630, Enum3Values)
            BaseTech.SetHiddenStatus(6633, False)
        End If
        ' Passing False means a visible autotilt does not force parameter 3200 to True, though a
        ' hidden autotilt still resets it to False.
        CollisionDetectionParametersVisibility(BaseTech, False)
    End Sub

    ''' <summary>
    ''' Sets the choices for parameter 1022 by technology type. Types not listed, such as 502–509
    ''' and 701–710, leave 1022's enumeration as it was.
    ''' </summary>
    Public Shared Sub PositionOnModelLimit(ByRef BaseTech As BaseTech)

        ' Set B lacks value 2, set C lacks 4, and set D lacks both 4 and 6.
        Dim EnumChoiceB() As Integer = {1, 3, 4, 5, 6}
        Dim EnumChoiceC() As Integer = {1, 2, 3, 5, 6}
        Dim EnumChoiceD() As Integer = {1, 2, 3, 5}

        Dim Tech As ValvaFen.ITechnology = BaseTech.Technology
        Select Case Tech.TechnologyType
            Case 542, 553
                BaseTech.SetEnumeration(1022, EnumChoiceB)
            Case 532, 533, 538, 539, 540, 541, 543, 544, 549, 550, 551, 552
                BaseTech.SetEnumeration(1022, EnumChoiceC)
            Case 534, 536, 545, 547
                BaseTech.SetEnumeration(1022, EnumChoiceD)
        End Select
    End Sub


    ''' <summary>
    ''' Five-axis types also get value 1 for parameter 3203, placed last, so the list order here is
    ''' not numeric order.
    ''' </summary>
    Public Shared Sub RetractOptimizationList(ByRef BaseTech As BaseTech)
        Dim Enum2Values() As Integer = {0, 2}
        Dim Enum3Values() As Integer = {0, 2, 1}

        If Is5Axis(BaseTech) = True Then
            BaseTech.SetEnumeration(3203, Enum3Values)
        Else
            BaseTech.SetEnumeration(3203, Enum2Values)
        End If
    End Sub

    ''' <summary>
    ''' Sets the visibility of parameters 3323 and 443 from the technology type and the current
    ''' value of 3203. Parameter 443 is shown for 3203 values 0, 1 and 2, and any other value leaves
    ''' 443 unchanged.
    ''' </summary>
    Public Shared Sub RetractOptimization(ByRef BaseTech As BaseTech)

        Dim Tech As ValvaFen.ITechnology = BaseTech.Technology
        Select Case Tech.TechnologyType
            Case 542, 553 '3D mold roughing
                ' For roughing types the hidden 3323 is pinned to mode 1, while the Case Else
                ' branch pins it to mode 0.
                BaseTech.SetValue(3323, CType(1, EspritConstants.espRetractOptimizationMode))
                BaseTech.SetHiddenStatus(3323, True)

                Select Case CInt(BaseTech.GetValue(3203))
                    Case 1
                        BaseTech.SetHiddenStatus(443, False)
                    Case 2
                        BaseTech.SetHiddenStatus(443, False)
                    Case 0
                        BaseTech.SetHiddenStatus(443, False)

                End Select

            ' In this branch 3323 keeps its stored value and is only shown for 3203 values 1 and
            ' 2; a value of 0 hides it.
            Case 540, 541, 551, 552 '3D finishing
                Select Case CInt(BaseTech.GetValue(3203))
                    Case 1
                        BaseTech.SetHiddenStatus(443, False)
                        BaseTech.SetHiddenStatus(3323, False)

                    Case 2
                        BaseTech.SetHiddenStatus(443, False)
                        BaseTech.SetHiddenStatus(3323, False)

                    Case 0
                        BaseTech.SetHiddenStatus(443, False)
                        BaseTech.SetHiddenStatus(3323, True)
                End Select
            ' Case Else catches every type not listed above, whether five-axis or not, so all of
            ' them get mode 0 and a hidden 3323.
            Case Else '5 axis mold
                BaseTech.SetValue(3323, CType(0, EspritConstants.espRetractOptimizationMode))
                BaseTech.SetHiddenStatus(3323, True)

                Select Case CInt(BaseTech.GetValue(3203))
                    Case 1
                        BaseTech.SetHiddenStatus(443, False)
                    Case 2
                        BaseTech.SetHiddenStatus(443, False)
                    Case 0
                        BaseTech.SetHiddenStatus(443, False)
                End Select

        End Select
    End Sub

    ''' <summary>
    ''' Sets the choice lists for parameters 3210 and 3214 per pair of technology types. Types
    ''' 532/543, 538/549, 533/544, 534/545 and 536/547 set only 3210 and leave 3214 as it was.
    ''' Unlisted types change neither parameter.
    ''' </summary>
    Public Shared Sub PrioritizedList(ByRef BaseTech As BaseTech)

        Dim Tech As ValvaFen.ITechnology = BaseTech.Technology
        ' This local shadows the shared Is5Axis function inside this method. It is assigned only
        ' in the 508/509 branch and comes from parameter 3286, not from the technology type.
        Dim Is5Axis As Boolean

        Select Case Tech.TechnologyType
            Case 542, 553 '3D mold roughing

                Dim EnumChoiceA() As Integer = {1, 5, 6, 7, 8, 9, 10}
                BaseTech.SetEnumeration(3210, EnumChoiceA)

                Dim EnumChoiceA11() As Integer = {4, 5, 6, 7, 8, 9}
                BaseTech.SetEnumeration(3214, EnumChoiceA11)

            Case 541, 552 '3D  mold finishing
                Dim EnumChoiceB1() As Integer = {1, 4}
                Dim EnumChoiceB2() As Integer = {1, 4, 6}
                Dim EnumChoiceB3() As Integer = {10, 11}
                Dim EnumChoiceB4() As Integer = {10, 11, 14}

                ' GetValue(1705) is used directly as the condition. A true value drops choice 6
                ' from 3210 and choice 14 from 3214.
                If BaseTech.GetValue(1705) Then
                    BaseTech.SetEnumeration(3210, EnumChoiceB1)
                    BaseTech.SetEnumeration(3214, EnumChoiceB3)
                Else

                    BaseTech.SetEnumeration(3210, EnumChoiceB2)
                    BaseTech.SetEnumeration(3214, EnumChoiceB4)

                End If

            Case 540, 551 '3D Engraving
                Dim EnumChoiceC1() As Integer = {1, 4, 5, 6, 7, 8, 9, 10}
                BaseTech.SetEnumeration(3210, EnumChoiceC1)

                Dim EnumChoiceC2() As Integer = {5, 7, 12}
                BaseTech.SetEnumeration(3214, EnumChoiceC2)

            Case 539, 550 'Charge Finishing
                Dim EnumChoiceD() As Integer = {1, 4}
                BaseTech.SetEnumeration(3210, EnumChoiceD)

                Dim EnumChoiceD2() As Integer = {10, 11}
                BaseTech.SetEnumeration(3214, EnumChoiceD2)

            Case 532, 543 '3D Finishing
                Dim EnumChoiceE1() As Integer = {1, 4, 5}
                BaseTech.SetEnumeration(3210, EnumChoiceE1)

            Case 538, 549 '3D margin
                Dim EnumChoiceF1() As Integer = {1, 4, 5, 8}
                BaseTech.SetEnumeration(3210, EnumChoiceF1)

            Case 533, 544 '3D Corner finishing
                Dim EnumChoiceF1() As Integer = {1, 4, 5, 8}
                BaseTech.SetEnumeration(3210, EnumChoiceF1)

            Case 534, 545 'Sharp corner finishing
                Dim EnumChoiceF2() As Integer = {1, 4, 6, 8}
                BaseTech.SetEnumeration(3210, EnumChoiceF2)


            Case 535, 546 '3D process Technology
                Dim EnumChoiceO1() As Integer = {1, 4, 6}
                BaseTech.SetEnumeration(3210, EnumChoiceO1)
                Dim EnumChoiceO5() As Integer = {5, 7, 10, 11, 12}
                BaseTech.SetEnumeration(3214, EnumChoiceO5)

            Case 536, 547 'High speed porting
                Dim EnumChoiceF1() As Integer = {1, 4, 5, 8}
                BaseTech.SetEnumeration(3210, EnumChoiceF1)

            Case 537, 548 '5 axis flank mill
                Dim EnumChoiceR1() As Integer = {1, 4}
                BaseTech.SetEnumeration(3210, EnumChoiceR1)
                Dim EnumChoiceR2() As Integer = {10, 11, 13}
                BaseTech.SetEnumeration(3214, EnumChoiceR2)

            ' Types 502/503 and 554/555 receive identical lists.
            Case 502, 503 '5 axis flank mill
                Dim EnumChoiceG() As Integer = {1, 2, 3, 12}
                BaseTech.SetEnumeration(3210, EnumChoiceG)
                Dim EnumChoiceH() As Integer = {1, 2}
                BaseTech.SetEnumeration(3214, EnumChoiceH)

            Case 554, 555 '5 axis flank mill (under cut)
                Dim EnumChoiceM() As Integer = {1, 2, 3, 12}
                BaseTech.SetEnumeration(3210, EnumChoiceM)
                Dim EnumChoiceN() As Integer = {1, 2}
                BaseTech.SetEnumeration(3214, EnumChoiceN)

            Case 504, 505 '5 axis point mill
                Dim EnumChoiceQ4() As Integer = {1, 3, 11, 12}
                BaseTech.SetEnumeration(3210, EnumChoiceQ4)
                Dim EnumChoiceQ5() As Integer = {1, 2}
                BaseTech.SetEnumeration(3214, EnumChoiceQ5)

            Case 506, 507 'Toroid mill core and cavity
                Dim EnumChoiceQ1() As Integer = {1, 2, 11, 12}
                Dim EnumChoiceO3() As Integer = {1}
                Dim EnumChoiceP1() As Integer = {1, 13, 14}
                Dim EnumChoiceO2() As Integer = {1, 2, 3}
                Dim EnumChoiceO4() As Integer = {2}
                Dim EnumChoiceP3() As Integer = {2, 16, 17}

                ' With 238 true, parameter 3408 chooses between the 13/14 lists and the
                ' single-value lists; for example, 3408 false gives 3210 = {1} and 3214 = {2}.
                ' With 238 false, the wider Q1/O2 lists apply.
                If BaseTech.GetValue(238) Then
                    If BaseTech.GetValue(3408) Then
                        BaseTech.SetEnumeration(3210, EnumChoiceP1)
                        BaseTech.SetEnumeration(3214, EnumChoiceP3)
                    Else

                        BaseTech.SetEnumeration(3210, EnumChoiceO3)
                        BaseTech.SetEnumeration(3214, EnumChoiceO4)

                    End If

                Else
                    BaseTech.SetEnumeration(3210, EnumChoiceQ1)
                    BaseTech.SetEnumeration(3214, EnumChoiceO2)
                End If



            Case 508, 509 'Blade Rough and Finish
                Dim EnumChoiceR3() As Integer = {1, 2, 11, 12}
                Dim EnumChoiceR4() As Integer = {1, 13, 14}
                Dim EnumChoiceR5() As Integer = {1, 2, 3}
                Dim EnumChoiceR6() As Integer = {2, 16, 17}
                Dim EnumChoiceR7() As Integer = {2, 17, 18}

                ' Any 3286 value other than 2 counts as five-axis here. For example, 3286 = 1 sets
                ' 3210 to {1, 13, 14}, and if 1361 is also 0 then 3214 gets {2, 17, 18} instead of
                ' {2, 16, 17}.
                Is5Axis = Not (CInt(BaseTech.GetValue(3286)) = 2)
                If Is5Axis Then
                    BaseTech.SetEnumeration(3210, EnumChoiceR4)
                    ' And does not short-circuit, so both GetValue calls run, and both comparisons
                    ' must hold.
                    If CInt(BaseTech.GetValue(1361)) = 0 And CInt(BaseTech.GetValue(3286)) = 1 Then
                        BaseTech.SetEnumeration(3214, EnumChoiceR7)
                    Else
                        BaseTech.SetEnumeration(3214, EnumChoiceR6)
                    End If
                Else
                    BaseTech.SetEnumeration(3210, EnumChoiceR3)
                    BaseTech.SetEnumeration(3214, EnumChoiceR5)
                End If

            Case 703, 704 'Tangential_Flank_Milling
                Dim EnumChoice0() As Integer = {1, 2, 11, 12}
                BaseTech.SetEnumeration(3210, EnumChoice0)
                Dim EnumChoice3() As Integer = {1, 2, 3}
                BaseTech.SetEnumeration(3214, EnumChoice3)
            Case 701, 702 'ThreeDSpiral

                ' These single-entry lists fix 3210 to 1 and 3214 to 2 for this type.
                Dim EnumChoiceToolIn() As Integer = {1}
                BaseTech.SetEnumeration(3210, EnumChoiceToolIn)
                Dim EnumChoiceToolOut() As Integer = {2}
                BaseTech.SetEnumeration(3214, EnumChoiceToolOut)

            Case 707, 708 'Turbine_Blisk_5_Axis

                Dim EnumChoiceToolIn() As Integer = {15}
                BaseTech.SetEnumeration(3210, EnumChoiceToolIn)
                Dim EnumChoiceToolOut() As Integer = {19, 2, 3}
                BaseTech.SetEnumeration(3214, EnumChoiceToolOut)

            Case 709, 710 'Multi_Doctor_Rough_And_Finish
                Dim EnumChoice4() As Integer = {1, 5, 6, 7, 8}
                BaseTech.SetEnumeration(3210, EnumChoice4)
                Dim EnumChoice5() As Integer = {4, 6, 8, 9}
                BaseTech.SetEnumeration(3214, EnumChoice5)

        End Select
    End Sub

    'Retracts all connected signal and collision parameters in case of check surface usage possibility
    Public Shared Sub PositionOnCheckSurfaces(ByRef BaseTech As BaseTech)
        ' A zero value hides parameter 3273 and any other value shows it.
        Dim bVal As EspritConstants.espMoldPositionOnCheckSurfaces = CType(BaseTech.GetValue(3272), EspritConstants.espMoldPositionOnCheckSurfaces)

        If bVal = 0 Then
            BaseTech.SetHiddenStatus(3273, True)
        Else
            BaseTech.SetHiddenStatus(3273, False)
        End If
    End Sub

    ''' <summary>
    ''' The GetValue result is converted to Boolean, so parameter 3322 is shown only while 3321 is
    ''' true.
    ''' </summary>
    Public Shared Sub DistanceBetweenPoints(ByRef BaseTech As BaseTech)
        Dim Val1 As Boolean

        Val1 = BaseTech.GetValue(3321)
        BaseTech.SetHiddenStatus(3322, Not Val1)

    End Sub

    ''' <summary>
    ''' Reads the tool from the Tool1_498 slot and sets or clears the warning on parameter 498 by
    ''' tool style. When there is no tool, or the style is not listed below, the feedback on 498 is
    ''' left as it was.
    ''' </summary>
    Public Shared Sub IsToolSupportedByMold(ByRef BaseTech As BaseTech)
        Dim Tool As ValvaFen.Tool = Nothing

        Tool = CType(BaseTech(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498), ValvaFen.Tool)

        If Tool IsNot Nothing Then
            Select Case Tool.ToolStyle
                Case EspritConstants.espToolType.espTTypeFaceMill
                    BaseTech.SetFeedBackOn(498, My.Resources.IDS_FaceMillWarning, False, Provider.FeedbackIconType.stWarning)
                Case EspritConstants.espToolType.espTTypeMill
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeSphereMill
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeBullNoseMill
                    Dim MillBullNose As ValvaFen.ToolMillBullNose = CType(Tool, ValvaFen.ToolMillBullNose)
                    ' A ToolAngle that evaluates as True (for a numeric value, any nonzero one)
                    ' raises the undercut warning. A zero angle clears it.
                    If MillBullNose.ToolAngle Then
                        BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutToolWarning, False, Provider.FeedbackIconType.stWarning)
                    Else
                        BaseTech.SetFeedBackOff(498)
                    End If
                Case EspritConstants.espToolType.espTTypeUndercutMill
                    Dim Tech As ValvaFen.ITechnology = BaseTech.Technology
                    ' Undercut mills are accepted only for types 506/507, 707/708 and 703/704, the
                    ' same set ToolAssemblyClearanceInToolpathParameters returns True for. Every
                    ' other type gets the undercut warning.
                    If Tech.TechnologyType = 506 Or Tech.TechnologyType = 507 Or Tech.TechnologyType = 707 Or Tech.TechnologyType = 708 Or Tech.TechnologyType = 703 Or Tech.TechnologyType = 704 Then

                        Dim MillUndercutMill As ValvaFen.ToolMillUndercutMill = CType(Tool, ValvaFen.ToolMillUndercutMill)
                        ' The warning clears only when the diameter is exactly twice the radius.
                        ' For example, diameter 10 with radius 5 passes, while radius 4 raises the
                        ' composite warning.
                        If MillUndercutMill.ToolDiameter = (MillUndercutMill.ToolRadius * 2) Then
                            BaseTech.SetFeedBackOff(498)
                        Else
                            BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutCompositeWarning, False, Provider.FeedbackIconType.stWarning)
                        End If
                    Else
                        BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutToolWarning, False, Provider.FeedbackIconType.stWarning)
                    End If
                Case EspritConstants.espToolType.espTTypeDrill
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeDrillMill
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeBoringBar
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeTchlMill
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeTchlDrill
                    BaseTech.SetFeedBackOff(498)
                ' Tap, conical, chamferer and form styles all share the undercut warning text.
                Case EspritConstants.espToolType.espTTypeTchlTap
                    BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutToolWarning, False, Provider.FeedbackIconType.stWarning)
                Case EspritConstants.espToolType.espTTypeTchlThread
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeTchlConical
                    BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutToolWarning, False, Provider.FeedbackIconType.stWarning)
                Case EspritConstants.espToolType.espTTypeTchlReamer
                    BaseTech.SetFeedBackOff(498)
                Case EspritConstants.espToolType.espTTypeTchlChamferer
                    BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutToolWarning, False, Provider.FeedbackIconType.stWarning)
                Case EspritConstants.espToolType.espTTypeTchlForm
                    BaseTech.SetFeedBackOn(498, My.Resources.IDS_UndercutToolWarning, False, Provider.FeedbackIconType.stWarning)
            End Select

        End If

    End Sub

    ''' <summary>
    ''' Returns True for types 502–509, 554–555, 701–704 and 707–710. Any other type, including the
    ''' 532–553 mold types, returns False.
    ''' </summary>
    Public Shared Function Is5Axis(ByRef BaseTech As BaseTech) As Boolean
        Select Case CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType
            Case 502
                Return True
            Case 503
                Return True
            Case 504
                Return True
            Case 505
                Return True
            Case 506
                Return True
            Case 507
                Return True
            Case 508
                Return True
            Case 509
                Return True
            Case 554
                Return True
            Case 555
                Return True
            Case 707
                Return True
            Case 708
                Return True
            Case 703
                Return True
            Case 704
                Return True
            Case 701
                Return True
            Case 702
                Return True
            Case 710
                Return True
            Case 709
                Return True
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Returns False when there is no document, when the machining mode's option is not licensed,
    ''' when there is no tool, or when the tool is a mill, sphere, undercut or bull-nose style. It
    ''' returns True only for a licensed document whose tool has another style on a non-five-axis
    ''' type. Each path sets result and returns its negation, so a True result means unavailable.
    ''' </summary>
    Public Shared Function IsAutotiltAvailable(ByRef BaseTech As BaseTech) As Boolean
        Dim result As Boolean
        Dim bOptionOk As Boolean

        If BaseTech.Document Is Nothing Then
            result = False
            Return result
        End If

        'Autotilt is only available with check surface module
        Select Case BaseTech.Document.MachiningMode
            ' Mode 2 checks option 58 and mode 1 checks option 60. Any other machining mode counts
            ' as unlicensed.
            Case 2 'Esprit.espMachiningMode.espMachRouter
                bOptionOk = BaseTech.Document.Application.OptionLicensed(58)
            Case 1 'Esprit.espMachiningMode.espMachMill
                bOptionOk = BaseTech.Document.Application.OptionLicensed(60)
            Case Else
                bOptionOk = False
        End Select

        ' Here result is set to True and then negated, so this exit returns False.
        If Not bOptionOk Then
            result = True
            Return Not result
        End If

        Dim ToolCheck As ValvaFen.Tool = Nothing

        'Only for cylindrical mills, spherical mills and theorical
        'flank mill NVC no autotilt is used
        ToolCheck = CType(BaseTech(BRIVORIO.Brasalio.BaseTech.eToolStyle.Tool1_498), ValvaFen.Tool)

        If ToolCheck IsNot Nothing Then
            Select Case ToolCheck.ToolStyle
                Case EspritConstants.espToolType.espTTypeMill
                    result = True
                Case EspritConstants.espToolType.espTTypeSphereMill
                    result = True
                Case EspritConstants.espToolType.espTTypeUndercutMill
                    result = True
                Case EspritConstants.espToolType.espTTypeBullNoseMill
                    result = True
                ' Other tool styles report unavailable on five-axis types and available on all
                ' other types.
                Case Else
                    If Is5Axis(BaseTech) = True Then
                        result = True
                    Else
                        result = False
                    End If
            End Select
        Else
            result = True
        End If

        Return Not result
    End Function

    ''' <summary>
    ''' Parameter 3405 is shown only while 3365 equals 1, and any other value hides it. Only 3365's
    ''' value is read, not whether 3365 itself is hidden.
    ''' </summary>
    Public Shared Sub AutotiltSmoothingVisibility(ByRef BaseTech As BaseTech)
        Dim bHidden As Boolean = True
        Dim val As EspritConstants.espAutotiltSmoothing = CType(BaseTech.GetValue(3365), EspritConstants.espAutotiltSmoothing)

        If val = 1 Then
            bHidden = False
        End If

        BaseTech.SetHiddenStatus(3405, bHidden)
    End Sub

    ''' <summary>
    ''' True for types 506/507, 703/704 and 707/708.
    ''' </summary>
    Public Shared Function ToolAssemblyClearanceInToolpathParameters(ByRef BaseTech As BaseTech) As Boolean
        Dim ReturnValue As Boolean = False


        Select Case CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType
            Case 506, 507, 703, 704, 707, 708
                ReturnValue = True
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' The same set minus 707/708. For these types the autotilt parameters follow parameter 3410
    ''' instead of the collision mode.
    ''' </summary>
    Public Shared Function HasAutotiltInToolpathParameters(ByRef BaseTech As BaseTech) As Boolean
        Dim ReturnValue As Boolean = False


        Select Case CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType
            Case 506, 507, 703, 704
                ReturnValue = True
        End Select

        Return ReturnValue
    End Function

    ''' <summary>
    ''' Recomputes collision-related visibility from the current value of 6630. Value 0 hides
    ''' everything, 1 shows tool clearances, 2 adds trimming, and 3 shows clearances, autotilt and
    ''' rapid links but not trimming; values outside 0–3 behave like 0. Technology type and licence
    ''' then narrow this result and reset 6630's choice list. bForceRTCPValue matters only on
    ''' non-five-axis types with autotilt visible, where True sets 3200 to True.
    ''' </summary>
    Public Shared Sub CollisionDetectionParametersVisibility(ByRef BaseTech As BaseTech, ByVal bForceRTCPValue As Boolean)
        ' These flags are passed as the hidden status, so True hides the
        ' parameter or group.
        Dim bToolClearHidden As Boolean = True
        Dim bAutotiltHidden As Boolean = True
        Dim bRapidLinksHidden As Boolean = True
        Dim bTrimHidden As Boolean = True
        ' This flag is only assigned near the end, from bTrimHidden and parameter 6631.
        Dim bTrimAngleHidden As Boolean

        Dim val As EspritConstants.espCollisionCheck = CType(BaseTech.GetValue(6630), EspritConstants.espCollisionCheck)

        Select Case val
            Case 0
                bToolClearHidden = True
                bAutotiltHidden = True
                bTrimHidden = True
            Case 1
                bToolClearHidden = False
                bAutotiltHidden = True
                bTrimHidden = True
            Case 2
                bToolClearHidden = False
                bAutotiltHidden = True
                bTrimHidden = False
            Case 3
                bToolClearHidden = False
                bAutotiltHidden = False
                bRapidLinksHidden = False
                bTrimHidden = True
            Case Else
                bToolClearHidden = True
                bAutotiltHidden = True
                bTrimHidden = True
        End Select

        ' For types 542, 553 and 707–710, autotilt and trimming are forced hidden and 6630 offers
        ' only 0 and 1. The Select above already ran on the stored value, so tool clearance and
        ' rapid-link visibility still follow it, even if that value was 2 or 3.
        If (CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType = 709 Or CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType = 542 Or _
                CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType = 710 Or CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType = 553 Or _
                CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType = 708 Or CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType = 707) Then

            bAutotiltHidden = True
            bTrimHidden = True

            Dim EnumChoice2() As Integer = {0, 1}
            BaseTech.SetEnumeration(6630, EnumChoice2)
        Else

            ' Without autotilt, value 3 is dropped from 6630's choices, and bRapidLinksHidden
            ' keeps whatever the Select gave it.
            If IsAutotiltAvailable(BaseTech) = False Then
                bAutotiltHidden = True
                Dim EnumChoice3() As Integer = {0, 1, 2}
                BaseTech.SetEnumeration(6630, EnumChoice3)
            Else
                Dim [Enum]() As Integer = {0, 1, 2, 3}
                BaseTech.SetEnumeration(6630, [Enum])
            End If


        End If

        BaseTech.SetGroupStatus(bToolClearHidden, "Tool Clearances")

        ' Types that hold the assembly clearance in their toolpath parameters keep 3225 and 3470
        ' shown whatever the collision mode.
        If Not ToolAssemblyClearanceInToolpathParameters(BaseTech) Then
            BaseTech.SetHiddenStatus(3225, bToolClearHidden)
            BaseTech.SetHiddenStatus(3470, bToolClearHidden)
        Else
            BaseTech.SetHiddenStatus(3225, False)
            BaseTech.SetHiddenStatus(3470, False)
        End If


        Dim BAutotiltMasterValue As Boolean = True

        ' Parameter 6633 is shown only on a non-five-axis type with 6630 equal to 1. For example,
        ' type 542 with value 1 gives False Or Not True = False, so 6633 is visible.
        BAutotiltMasterValue = Is5Axis(BaseTech) Or Not (val = 1)
        BaseTech.SetHiddenStatus(6633, BAutotiltMasterValue)

        ' The Autotilt and Rapid Links groups are touched only for non-five-axis types or for
        ' 506/507/703/704, and other five-axis types leave them as they were. Both groups take
        ' bRapidLinksHidden, so the Autotilt group follows the rapid-links flag rather than
        ' bAutotiltHidden.
        If Not Is5Axis(BaseTech) Or HasAutotiltInToolpathParameters(BaseTech) Then

            If HasAutotiltInToolpathParameters(BaseTech) Then
                ' In this branch parameter 3410 replaces the collision-mode result, so the
                ' autotilt parameters show only when 3410 is true and rapid links are shown.
                bAutotiltHidden = Not CBool(BaseTech.GetValue(3410))
                bRapidLinksHidden = False
            End If

            BaseTech.SetGroupStatus(bRapidLinksHidden, "Autotilt")
            BaseTech.SetHiddenStatus(3471, bAutotiltHidden)
            BaseTech.SetHiddenStatus(3412, bAutotiltHidden)
            BaseTech.SetHiddenStatus(3365, bAutotiltHidden)
            AutotiltSmoothingVisibility(BaseTech)

            BaseTech.SetGroupStatus(bRapidLinksHidden, "Rapid Links")
            BaseTech.SetHiddenStatus(3211, bRapidLinksHidden)
        End If


        ' Only non-five-axis types manage the NC Output group. With autotilt visible the group is
        ' shown, and 3200 is set True only when forced. With autotilt hidden the group is hidden
        ' and 3200 is reset to False.
        If Is5Axis(BaseTech) = False Then
            If bAutotiltHidden = False Then
                BaseTech.SetGroupStatus(False, "NC Output ")
                If bForceRTCPValue = True Then
                    BaseTech.SetValue(3200, True)
                End If
            Else
                BaseTech.SetGroupStatus(True, "NC Output ")
                BaseTech.SetValue(3200, False)
            End If

        End If


        BaseTech.SetGroupStatus(bTrimHidden, "Trimming")
        BaseTech.SetHiddenStatus(6631, bTrimHidden)
        ' Parameter 6632 is shown only when trimming is visible and 6631 is true, so a hidden trim
        ' group hides it whatever 6631 holds.
        bTrimAngleHidden = bTrimHidden Or Not CBool(BaseTech.GetValue(6631))
        BaseTech.SetHiddenStatus(6632, bTrimAngleHidden)
    End Sub
    ''' <summary>
    ''' Parameter 6646 itself is always shown, while 1293 and 1294 are hidden whenever its value is
    ''' false.
    ''' </summary>
    Public Shared Sub ZLimitsVisibility(ByRef BaseTech As BaseTech)
        Dim bZLimitsHidden As Boolean = Not CBool(BaseTech.GetValue(6646))

        BaseTech.SetHiddenStatus(6646, False)
        BaseTech.SetHiddenStatus(1293, bZLimitsHidden)
        BaseTech.SetHiddenStatus(1294, bZLimitsHidden)
    End Sub
    ''' <summary>
    ''' Only types 542, 553, 709 and 710 change parameter 1361, which offers 1–4 when licence option
    ''' 73 is present and 1–3 otherwise. Other types leave 1361 untouched.
    ''' </summary>
    Public Shared Sub InitRoughingCuttingStrategyCombo(ByRef BaseTech As BaseTech)
        '======RoughCut2D======================
        Dim lOpt As Integer
        Dim Enum1() As Integer
        Dim Enum2() As Integer

        Select Case CType(BaseTech.Technology, ValvaFen.ITechnology).TechnologyType

            Case 542, 553, 709, 710
                lOpt = 73
                If BaseTech.Document.Application.OptionLicensed(lOpt) Then
                    Dim Enum3() As Integer = {1, 2, 3, 4}
                    Enum1 = Enum3

                    BaseTech.SetEnumeration(1361, Enum1)
                Else
                    Dim Enum3() As Integer = {1, 2, 3}
                    Enum2 = Enum3

                    BaseTech.SetEnumeration(1361, Enum2)
                End If
        End Select
    End Sub


End Class
