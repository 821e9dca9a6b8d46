' Sets the visibility, allowed values and dependent values of wire EDM technology parameters on a
' BaseTech, using numeric parameter ids, and maps a technology type to an operation-type constant.
' SetOperationType produces the constant that most methods switch on, and SetOnly1Pass produces a
' flag that RotateEntryPoint, AllCutInOneDirection, PocketStrategy and PocketLookAhead read. The
' shared IsInitialization flag skips several of the steps that overwrite parameter values.
' RetractBetweenCuts ends by running RetractFinalCut, and PocketStrategy runs
' OffsetCornerBlendPocket and PocketLookAhead unless parameter 403 is 2. The remaining functions
' scan the document's operations to answer yes/no questions for particular technology types.
Option Strict Off
Option Explicit On

Partial Public Class [WireEDM]
    ''' <summary>
    ''' Shared by every call in the class; while True, RetractLength, SetLandStrategy, the final
    ''' check in SetPrimaryStrategy and the value write in PocketStrategy are skipped, but
    ''' visibility and enumeration updates still run.
    ''' </summary>
    Private Shared IsInitialization As Boolean

    ''' <summary>
    ''' Copies parameter 5231 into 5232 and validates 5232, but only when the two retract-move
    ''' selectors 5235 and 5236 hold the same value, so the second length follows the first only
    ''' while both selectors agree.
    ''' </summary>
    Public Shared Sub RetractLength(ByRef BaseTech As BaseTech, ByVal OperationType As Short)
        If Not IsInitialization Then
            ' Both sides are cast to the same enum before comparing; for example 5235 = 2 and 5236
            ' = 2 copies the value, while 5235 = 0 and 5236 = 2 leaves 5232 unchanged.
            If CType(BaseTech.GetValue(5235), EspritConstants.EspEdmRetractMoveFenrilia) = CType(BaseTech.GetValue(5236), EspritConstants.EspEdmRetractMoveFenrilia) Then
                BaseTech.SetValue(5232, CType(BaseTech.GetValue(5231), Double))
                WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the choices for selector 5235, sets the visibility of 5231 from the selector's
    ''' value, optionally mirrors the selector into 5236, and then runs RetractFinalCut before
    ''' validating 5231.
    ''' </summary>
    Public Shared Sub RetractBetweenCuts(ByRef BaseTech As BaseTech, _
                                      ByVal OperationType As Short, _
                                      Optional ByVal ParameterChanged As Boolean = False)
        Dim EnumArray() As Integer
        EnumArray = New Integer() {0, 1, 2}
        ' The full list is restored first on every call, so an operation type that no longer needs
        ' the restriction below gets all three choices back.
        BaseTech.SetEnumeration(5235, EnumArray)

        ' And binds tighter than Or, so this matches TurnFace on its own, or a 4-axis contour or
        ' pocket when IsThreadAtAnAngle is True. Or and And do not short-circuit, so
        ' IsThreadAtAnAngle is called for every operation type.
        If OperationType = TurnFace Or (OperationType = Contour4Axis Or OperationType = Pocket4Axis) And IsThreadAtAnAngle(BaseTech) Then
            EnumArray = New Integer() {1}
            BaseTech.SetEnumeration(5235, EnumArray)
            ' The value is forced as well as the choice list, so a stored 0 or 2 cannot survive
            ' once only 1 is allowed.
            BaseTech.SetValue(5235, CType(1, EspritConstants.EspEdmRetractMoveFenrilia))
        End If

        ' A value of 1 hides 5231. A value of 0 or 2 shows 5231 only when 5235 itself is visible;
        ' otherwise 5231 keeps its current visibility. Any other value changes nothing.
        Select Case CInt(BaseTech.GetValue(5235))
            Case 1
                BaseTech.SetHiddenStatus(5231, True)

            Case 0, 2
                If BaseTech.IsParameterHidden(5235) = False Then
                    BaseTech.SetHiddenStatus(5231, False)
                End If
        End Select

        ' Runs before RetractFinalCut, so that call already sees the mirrored value in 5236 when
        ' it sets the visibility of 5232.
        If ParameterChanged Then
            BaseTech.SetValue(5236, BaseTech.GetValue(5235))
        End If

        'Update Enumeration and HideStatus for Parameter
        RetractFinalCut(BaseTech, OperationType)
        ' RetractFinalCut has already validated 5232, so after this line both retract lengths have
        ' been checked.
        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)
    End Sub

    ''' <summary>
    ''' Same pattern as RetractBetweenCuts, applied to selector 5236 and value 5232, except that 0
    ''' or 2 shows 5232 even when the selector is hidden.
    ''' </summary>
    Public Shared Sub RetractFinalCut(ByRef BaseTech As BaseTech, _
                                      ByVal OperationType As Short)
        Dim EnumArray() As Integer
        EnumArray = New Integer() {0, _
                                   1, _
                                   2}
        BaseTech.SetEnumeration(5236, EnumArray)

        If OperationType = TurnFace Or (OperationType = Contour4Axis Or OperationType = Pocket4Axis) And IsThreadAtAnAngle(BaseTech) Then
            EnumArray = New Integer() {1}
            BaseTech.SetEnumeration(5236, EnumArray)
            BaseTech.SetValue(5236, CType(1, EspritConstants.EspEdmRetractMoveFenrilia))
        End If

        Select Case CInt(BaseTech.GetValue(5236))
            Case 1
                BaseTech.SetHiddenStatus(5232, True)
            Case 0, _
            2
                BaseTech.SetHiddenStatus(5232, False)
        End Select
        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)
    End Sub

    Public Shared Sub DataFromFeature(ByRef BaseTech As BaseTech)
        ' The Boolean in 5244 switches three parameters together: True hides all three and False
        ' shows them.
        If CType(BaseTech.GetValue(5244), Boolean) Then
            BaseTech.SetHiddenStatus(284, True) 'All diameters
            BaseTech.SetHiddenStatus(282, True) 'CuttingDepth
            BaseTech.SetHiddenStatus(293, True) 'AspectRatio
        Else
            BaseTech.SetHiddenStatus(284, False) 'All diameters
            BaseTech.SetHiddenStatus(282, False) 'CuttingDepth
            BaseTech.SetHiddenStatus(293, False) 'AspectRatio
        End If
    End Sub

    ''' <summary>
    ''' With land and taper, if both 5001 and 5011 are -1, 5011 is set to 0; without land and taper,
    ''' 5001 is forced to -1. Nothing is written while IsInitialization is True.
    ''' </summary>
    Public Shared Sub SetLandStrategy(ByRef BaseTech As BaseTech, ByVal IsLandAndTaper As Boolean)
        If Not IsInitialization Then
            If IsLandAndTaper Then
                ' For example, 5001 = -1 and 5011 = -1 gives 5011 = 0, but 5001 = 3 leaves 5011 at
                ' -1.
                If CInt(BaseTech.GetValue(5001)) = -1 Then
                    If CInt(BaseTech.GetValue(5011)) = -1 Then
                        BaseTech.SetValue(5011, _
                        CType(0, EspritConstants.EspEdmCutStrategyEx))
                    End If
                End If
            Else
                ' Without land and taper, 5001 is overwritten with -1 whatever its current value.
                BaseTech.SetValue(5001, CType(-1, EspritConstants.EspEdmCutStrategyEx))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Only the land-and-taper case offers -1 as a choice for 5011; that case also passes False for
    ''' the "Land Cut" group, while the other case passes True and resets 5001 to -1.
    ''' </summary>
    Public Shared Sub SetPrimaryStrategy(ByRef BaseTech As BaseTech, ByVal IsLandAndTaper As Boolean)
        If IsLandAndTaper Then
            Dim EnumArray() As Integer
            EnumArray = New Integer() {-1, _
                                    0, _
                                    1, _
                                    2, _
                                    3, _
                                    4, _
                                    5, _
                                    6, _
                                    7, _
                                    8, _
                                    9}
            BaseTech.SetEnumeration(5011, EnumArray)
            BaseTech.SetGroupStatus(False, "Land Cut")
        Else
            Dim EnumArray() As Integer
            EnumArray = New Integer() {0, _
                                        1, _
                                        2, _
                                        3, _
                                        4, _
                                        5, _
                                        6, _
                                        7, _
                                        8, _
                                        9}
            BaseTech.SetEnumeration(5011, EnumArray)
            BaseTech.SetGroupStatus(True, "Land Cut")
            ' This write runs even during initialization, unlike the check below.
            BaseTech.SetValue(5001, -1)
        End If

        If Not IsInitialization Then
            ' If both strategies would be -1, the land strategy becomes 0 with land and taper, and
            ' the primary strategy becomes 0 without it, so at least one cut strategy is always active.
            If CInt(BaseTech.GetValue(5011)) = -1 Then
                If CInt(BaseTech.GetValue(5001)) = -1 Then
                    If IsLandAndTaper Then
                        BaseTech.SetValue(5001, CType(0, EspritConstants.EspEdmCutStrategyEx))
                    Else
                        BaseTech.SetValue(5011, CType(0, EspritConstants.EspEdmCutStrategyEx))
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' A turned face gets exactly one choice for 5001, 0, and the value is forced to 0 regardless
    ''' of IsInitialization.
    ''' </summary>
    Public Shared Sub SetPrimaryStrategyTurnFace(ByRef BaseTech As BaseTech)
        Dim EnumArray() As Integer
        EnumArray = New Integer() {0}
        BaseTech.SetEnumeration(5001, EnumArray)
        BaseTech.SetValue(5001, 0)
    End Sub

    ''' <summary>
    ''' Contour and turning types go to the contour variant, pocket types go to the pocket variant,
    ''' and TurnWhileBurn or any other type leaves both parameters unchanged.
    ''' </summary>
    Public Shared Sub InternalCornerRounding(ByRef BaseTech As BaseTech, _
                                                ByVal OperationType As Short)
        Select Case OperationType
            Case Contour2Axis, Contour4Axis, TurnContour, TurnFace
                InternalCornerRoundingContour(BaseTech) 'Contour
            Case Pocket2Axis, Pocket4Axis 'Pocket
                InternalCornerRoundingPocket(BaseTech)

        End Select

    End Sub
    Public Shared Sub InternalCornerRoundingContour(ByRef BaseTech As BaseTech)
        ' The Boolean in 5335 controls 5336: True shows it and False hides it.
        If CType(BaseTech.GetValue(5335), Boolean) Then
            BaseTech.SetHiddenStatus(5336, False)
        Else
            BaseTech.SetHiddenStatus(5336, True)
        End If
    End Sub

    ''' <summary>
    ''' When 5001 is 0, the "Internal Corner Rounding" group flag is True and the visibility of 5336
    ''' is left as it was. Otherwise the flag is False and 5336 follows 5335, as in the contour
    ''' variant.
    ''' </summary>
    Public Shared Sub InternalCornerRoundingPocket(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(5001)) = 0 Then
            BaseTech.SetGroupStatus(True, "Internal Corner Rounding")

        Else
            BaseTech.SetGroupStatus(False, "Internal Corner Rounding")
            If CType(BaseTech.GetValue(5335), Boolean) Then
                BaseTech.SetHiddenStatus(5336, False)
            Else
                BaseTech.SetHiddenStatus(5336, True)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Hides 5274 when there is a single pass, or for a pocket whose 5001 is 1. Otherwise 5274 is
    ''' shown when 594 is 2 or the operation is any pocket, and hidden in all other cases.
    ''' </summary>
    Public Shared Sub RotateEntryPoint(ByRef BaseTech As BaseTech, _
                                           ByVal OperationType As Short, _
                                           ByVal Only1Pass As Boolean)

        'TS 12456
        If Only1Pass Or _
           (OperationType = Pocket2Axis Or OperationType = Pocket4Axis) And CInt(BaseTech.GetValue(5001)) = 1 Then

            ' And binds tighter than Or, so Only1Pass alone is enough. For example, a Pocket2Axis
            ' with 5001 = 0 and Only1Pass False falls through to the next branch and shows 5274.
            BaseTech.SetHiddenStatus(5274, True)

        ElseIf CInt(BaseTech.GetValue(594)) = 2 _
                Or (OperationType = Pocket2Axis Or OperationType = Pocket4Axis) Then

            BaseTech.SetHiddenStatus(5274, False)

        Else
            BaseTech.SetHiddenStatus(5274, True)

        End If

    End Sub

    ''' <summary>
    ''' 235 is hidden exactly when 549 is 0.
    ''' </summary>
    Public Shared Sub LookAhead(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(549)) = 0 Then
            BaseTech.SetHiddenStatus(235, True)
        Else
            BaseTech.SetHiddenStatus(235, False)
        End If
    End Sub

    ''' <summary>
    ''' Parameter 403 decides everything here. A value of 1 shows 232; any other value hides it, and
    ''' 2 also sets 5274 to 2 when not initializing. Then 2 passes True for the "Optimization" group
    ''' and stops, while any other value passes False and runs the two pocket helpers.
    ''' </summary>
    Public Shared Sub PocketStrategy(ByRef BaseTech As BaseTech, ByVal Only1Pass As Boolean, ByVal OperationType As Short)
        'Set the hidden status of Lookahead parameter in pocket based on DynamicStrategy
        If CInt(BaseTech.GetValue(403)) = 1 Then
            BaseTech.SetHiddenStatus(232, False)
        Else
            If Not IsInitialization Then
                If CInt(BaseTech.GetValue(403)) = 2 Then
                    ' Written before 232 is hidden, and only for 403 = 2; a 403 of 0 hides 232
                    ' without touching 5274.
                    BaseTech.SetValue(5274, CType(2, EspritConstants.EspEdmRotateEntryPointStrategy))
                End If
            End If
            BaseTech.SetHiddenStatus(232, True)
        End If

        If CInt(BaseTech.GetValue(403)) = 2 Then
            BaseTech.SetGroupStatus(True, "Optimization")
        Else
            BaseTech.SetGroupStatus(False, "Optimization")
            'skim stratgy properties.
            OffsetCornerBlendPocket(BaseTech, Only1Pass)
            'Set the hidden status of LookAhead parameter in pocket based on DynamicModel
            PocketLookAhead(BaseTech, Only1Pass, OperationType)
        End If
    End Sub

    ''' <summary>
    ''' For 5001 = 0 there are two paths. If a lead-in or lead-out point is shown, the matching
    ''' coordinates are shown and the retract and entry parameters are hidden. If neither point is
    ''' shown, either the "Approaches" tab flag is set or the entry/startup parameters and
    ''' separators are hidden. For any other 5001, those statuses are reversed and EntryMove takes
    ''' over.
    ''' </summary>
    Public Shared Sub PocketEntryExitStrategy(ByRef BaseTech As BaseTech, ByVal OperationType As Short)
        If CInt(BaseTech.GetValue(5001)) = 0 Then
            'Entry exit commands
            If Not HideLeadInPointCoordinates(BaseTech) Or Not HideLeadOutPointCoordinates(BaseTech) Then

                ' Each coordinate pair is shown or hidden independently, so a lead-in without a
                ' lead-out shows 5277 and 5278 and hides 5280 and 5281.
                If Not HideLeadInPointCoordinates(BaseTech) Then
                    BaseTech.SetHiddenStatus(5277, False)
                    BaseTech.SetHiddenStatus(5278, False)
                Else
                    BaseTech.SetHiddenStatus(5277, True)
                    BaseTech.SetHiddenStatus(5278, True)
                End If

                If Not HideLeadOutPointCoordinates(BaseTech) Then
                    BaseTech.SetHiddenStatus(5280, False)
                    BaseTech.SetHiddenStatus(5281, False)
                Else
                    BaseTech.SetHiddenStatus(5280, True)
                    BaseTech.SetHiddenStatus(5281, True)
                End If

                BaseTech.SetHiddenStatus(228, True)
                BaseTech.SetHiddenStatus(226, True)
                BaseTech.SetHiddenStatus(227, True)
                BaseTech.SetHiddenStatus(5237, True)
                BaseTech.SetHiddenStatus(5238, True)
                BaseTech.SetHiddenStatus(5239, True)
                BaseTech.SetGroupStatus(True, "Retract Moves")

            Else
                'End of entry exit commands
                If Not BaseTech.CLExists(531) Or CInt(BaseTech.Technology.TechnologyType) = 586 _
                    Or CInt(BaseTech.Technology.TechnologyType) = 525 Then

                    ' Reached when neither lead point is shown. The tab flag is set when CL code
                    ' 531 is absent, or when the technology type is 586 or 525; SetOperationType
                    ' maps those two types to Pocket4Axis and Pocket2Axis.
                    BaseTech.SetTabStatus(True, "Approaches")

                Else
                    'if Entry and Startup section is not present and atlease one
                    'lead in or lead out point is present then entry and startup merge cycle will be generated

                    BaseTech.SetGroupStatus(True, "Retract Moves")
                    ' Unlike the lead-point path, this path also hides 5274 and sets both
                    ' separator flags.
                    BaseTech.SetHiddenStatus(228, True)
                    BaseTech.SetHiddenStatus(227, True)
                    BaseTech.SetHiddenStatus(226, True)
                    BaseTech.SetHiddenStatus(5277, True)
                    BaseTech.SetHiddenStatus(5278, True)
                    BaseTech.SetHiddenStatus(5274, True)

                    'Entry exit commands
                    BaseTech.SetHiddenStatus(5237, True)
                    BaseTech.SetHiddenStatus(5238, True)
                    BaseTech.SetHiddenStatus(5239, True)
                    BaseTech.SetHiddenStatus(5280, True)
                    BaseTech.SetHiddenStatus(5281, True)
                    'End of entry exit commands

                    BaseTech.SetSeperatorStatus(True, "EntryStartupSeparator")
                    BaseTech.SetSeperatorStatus(True, "EntryExitSeparator")

                End If
            End If
        Else
            ' Only 228 and 5237 are shown again here; 226, 227, 5238, 5239 and the lead
            ' coordinates that the 0 path hid are not reset by this method.
            BaseTech.SetSeperatorStatus(False, "EntryExitSeparator")
            BaseTech.SetSeperatorStatus(False, "EntryStartupSeparator")
            BaseTech.SetTabStatus(False, "Approaches")
            BaseTech.SetGroupStatus(False, "Retract Moves")
            BaseTech.SetHiddenStatus(228, False)
            BaseTech.SetHiddenStatus(5237, False)
            EntryMove(BaseTech, OperationType)
        End If
    End Sub

    ''' <summary>
    ''' Uses the same condition as the first branch of RotateEntryPoint, but with no third case:
    ''' 5020 is shown whenever that condition is False.
    ''' </summary>
    Public Shared Sub AllCutInOneDirection(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        If Only1Pass Or _
          (OperationType = Pocket2Axis Or OperationType = Pocket4Axis) And CInt(BaseTech.GetValue(5001)) = 1 Then
            BaseTech.SetHiddenStatus(5020, True)
        Else
            BaseTech.SetHiddenStatus(5020, False)
        End If
    End Sub

    ''' <summary>
    ''' When 5011 is -1 or 0, 5243 is hidden and cleared, so it never stays True while hidden. For
    ''' example, 5011 = 0 with 5243 True gives a hidden 5243 of False. Any other 5011 shows it and
    ''' keeps its value.
    ''' </summary>
    Public Shared Sub SuppressPrimaryRough(ByRef BaseTech As BaseTech)
        'TS 11638
        If CInt(BaseTech.GetValue(5011)) = -1 Or _
            CInt(BaseTech.GetValue(5011)) = 0 Then
            BaseTech.SetHiddenStatus(5243, True)
            ' The value is written only when it is True, so an already False value is not
            ' rewritten.
            If CType(BaseTech.GetValue(5243), Boolean) Then
                BaseTech.SetValue(5243, False)
            End If
        Else
            BaseTech.SetHiddenStatus(5243, False)
        End If
    End Sub
    ''' <summary>
    ''' Mirror of SuppressPrimaryRough for strategy 5001 and flag 5242; SetOnly1Pass reads these two
    ''' flags as a pair.
    ''' </summary>
    Public Shared Sub SuppressLandRough(ByRef BaseTech As BaseTech)
        'TS 11638
        If CInt(BaseTech.GetValue(5001)) = -1 Or _
            CInt(BaseTech.GetValue(5001)) = 0 Then
            BaseTech.SetHiddenStatus(5242, True)
            If CType(BaseTech.GetValue(5242), Boolean) Then
                BaseTech.SetValue(5242, False)
            End If
        Else
            BaseTech.SetHiddenStatus(5242, False)
        End If
    End Sub

    ''' <summary>
    ''' Passes True for the "Skims Settings" group exactly when 5001 is 0; PocketClearance applies
    ''' the same rule.
    ''' </summary>
    Public Shared Sub PocketOffsetType(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(5001)) = 0 Then
            BaseTech.SetGroupStatus(True, "Skims Settings")
        Else
            BaseTech.SetGroupStatus(False, "Skims Settings")
        End If
    End Sub

    Public Shared Sub PocketClearance(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(5001)) = 0 Then
            BaseTech.SetGroupStatus(True, "Skims Settings")
        Else
            BaseTech.SetGroupStatus(False, "Skims Settings")
        End If
    End Sub

    ''' <summary>
    ''' 450 is shown when 594 is 1 or 2 and hidden for any other value.
    ''' </summary>
    Public Shared Sub Direction(ByRef BaseTech As BaseTech)

        If CInt(BaseTech.GetValue(594)) = 2 _
        Or CInt(BaseTech.GetValue(594)) = 1 Then
            BaseTech.SetHiddenStatus(450, False)
        Else
            BaseTech.SetHiddenStatus(450, True)
        End If
    End Sub

    ''' <summary>
    ''' Walks the operations in order from 1, skipping suppressed ones. The first operation with
    ''' technology type 362 and CL code 604 decides the result, which is its "ProcessAsCommand"
    ''' Boolean. With no match, or no document, the function returns the Boolean default, False.
    ''' </summary>
    Public Shared Function ProcessCMDFileCTLorvalor(ByRef BaseTech As BaseTech) As Boolean
        Dim Operation As Esprit.Operation
        Dim TechInOperation As ValvaFen.Technology
        Dim count As Integer

        If BaseTech.Document IsNot Nothing Then
            ProcessCMDFileCTLorvalor = False
            For count = 1 To BaseTech.Document.Operations.Count
                Operation = BaseTech.Document.Operations(count)
                If Not Operation.Suppress Then
                    ' CType to the ValvaFen Technology type is applied to every unsuppressed
                    ' operation before its type is tested.
                    TechInOperation = CType(Operation.Technology, ValvaFen.Technology)
                    If TechInOperation.TechnologyType = 362 And _
                        TechInOperation.HasClCode(604) Then
                        If CType(TechInOperation("ProcessAsCommand").Value, Boolean) = False Then
                            Exit Function
                        Else
                            ProcessCMDFileCTLorvalor = True
                            Exit Function
                        End If
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same first-match walk as ProcessCMDFileCTLorvalor, but reads "ProcessMainandSubFiles".
    ''' </summary>
    Public Shared Function ProcessCMDFileCTLorvalorFanucOrMill(ByRef BaseTech As BaseTech) As Boolean
        Dim Operation As Esprit.Operation
        Dim TechInOperation As ValvaFen.Technology
        Dim count As Integer

        If BaseTech.Document IsNot Nothing Then
            ProcessCMDFileCTLorvalorFanucOrMill = False
            For count = 1 To BaseTech.Document.Operations.Count
                Operation = BaseTech.Document.Operations(count)
                If Not Operation.Suppress Then
                    TechInOperation = CType(Operation.Technology, ValvaFen.Technology)
                    ' And binds tighter than Or, so type 350 matches with any CL codes, while type
                    ' 338 matches only when it has CL code 5027.
                    If TechInOperation.TechnologyType = 350 _
                    Or TechInOperation.TechnologyType = 338 And _
                        TechInOperation.HasClCode(5027) Then
                        If CType(TechInOperation("ProcessMainandSubFiles").Value, Boolean) = False Then
                            Exit Function
                        Else
                            ProcessCMDFileCTLorvalorFanucOrMill = True
                            Exit Function
                        End If
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Walks backwards from the last operation and does not skip suppressed ones. The last
    ''' operation of type 362 with both CL codes 5021 and 5029 decides the result: True only if its
    ''' TravelMode and GOPMode are both 1. For example, if that operation has TravelMode 1 and
    ''' GOPMode 0, the result is False even when an earlier match has both set to 1.
    ''' </summary>
    Public Shared Function SequentialGOPModeCTLorvalor(ByRef BaseTech As BaseTech) As Boolean
        Dim Operation As Esprit.Operation
        Dim TechInOperation As ValvaFen.Technology
        Dim count As Integer

        If BaseTech.Document IsNot Nothing Then
            SequentialGOPModeCTLorvalor = False
            For count = BaseTech.Document.Operations.Count To 1 Step -1
                Operation = BaseTech.Document.Operations.Item(count)
                TechInOperation = CType(Operation.Technology, ValvaFen.Technology)
                If TechInOperation.TechnologyType = 362 And _
                    TechInOperation.HasClCode(5021) And TechInOperation.HasClCode(5029) Then
                    If CInt(TechInOperation("TravelMode").Value) = 1 And _
                        CInt(TechInOperation("GOPMode").Value) = 1 Then
                        SequentialGOPModeCTLorvalor = True
                        Exit Function
                    Else
                        Exit Function
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' Same last-match rule, but precedence makes type 350 match regardless of CL codes, while 338
    ''' needs both 5021 and 5029.
    ''' </summary>
    Public Shared Function SequentialGOPModeCTLorvalorFanucOrMill(ByRef BaseTech As BaseTech) As Boolean
        Dim Operation As Esprit.Operation
        Dim TechInOperation As ValvaFen.Technology
        Dim count As Integer

        If BaseTech.Document IsNot Nothing Then
            SequentialGOPModeCTLorvalorFanucOrMill = False
            For count = BaseTech.Document.Operations.Count To 1 Step -1
                Operation = BaseTech.Document.Operations.Item(count)
                TechInOperation = CType(Operation.Technology, ValvaFen.Technology)
                If TechInOperation.TechnologyType = 350 _
                Or TechInOperation.TechnologyType = 338 And _
                    TechInOperation.HasClCode(5021) And TechInOperation.HasClCode(5029) Then
                    If CInt(TechInOperation("TravelMode").Value) = 1 And _
                        CInt(TechInOperation("GOPMode").Value) = 1 Then
                        SequentialGOPModeCTLorvalorFanucOrMill = True
                        Exit Function
                    Else
                        Exit Function
                    End If
                End If
            Next
        End If
    End Function

    ''' <summary>
    ''' As with the other scans, a missing document or no matching operation leaves the result
    ''' False.
    ''' </summary>
    Public Shared Function ProcessCMDFileCTOrange(ByRef BaseTech As BaseTech) As Boolean
        Dim Operation As Esprit.Operation
        Dim TechInOperation As ValvaFen.Technology
        Dim count As Integer

        If BaseTech.Document IsNot Nothing Then
            ProcessCMDFileCTOrange = False
            ' Same first-match rule as ProcessCMDFileCTLorvalor, for type 472 with CL code 700.
            For count = 1 To BaseTech.Document.Operations.Count
                Operation = BaseTech.Document.Operations(count)
                If Not Operation.Suppress Then
                    TechInOperation = CType(Operation.Technology, ValvaFen.Technology)
                    If TechInOperation.TechnologyType = 472 And _
                        TechInOperation.HasClCode(700) Then
                        If CType(TechInOperation("ProcessAsCommand").Value, Boolean) = False Then
                            Exit Function
                        Else
                            ProcessCMDFileCTOrange = True
                            Exit Function
                        End If
                    End If
                End If
            Next
        End If
    End Function

    Public Shared Function SequentialGOPModeCTOrange(ByRef BaseTech As BaseTech) As Boolean
        Dim Operation As Esprit.Operation
        Dim TechInOperation As ValvaFen.Technology
        Dim count As Integer

        If BaseTech.Document IsNot Nothing Then
            SequentialGOPModeCTOrange = False
            ' Same last-match rule as SequentialGOPModeCTLorvalor, for type 472.
            For count = BaseTech.Document.Operations.Count To 1 Step -1
                Operation = BaseTech.Document.Operations.Item(count)
                TechInOperation = CType(Operation.Technology, ValvaFen.Technology)
                If TechInOperation.TechnologyType = 472 And _
                    TechInOperation.HasClCode(5021) And TechInOperation.HasClCode(5029) Then
                    If CInt(TechInOperation("TravelMode").Value) = 1 And _
                        CInt(TechInOperation("GOPMode").Value) = 1 Then
                        SequentialGOPModeCTOrange = True
                        Exit Function
                    Else
                        Exit Function
                    End If
                End If
            Next
        End If
    End Function


    ''' <summary>
    ''' For Pocket2Axis, 235 is hidden when there is a single pass or 403 is 2. For Pocket4Axis, it
    ''' is hidden when there is a single pass; otherwise it follows 549 as in LookAhead. Other
    ''' operation types leave 235 unchanged.
    ''' </summary>
    Public Shared Sub PocketLookAhead(ByRef BaseTech As BaseTech, ByVal Only1Pass As Boolean, ByVal OperationType As Short)
        'Set the hidden status of LookAhead Parameter
        Select Case OperationType
            Case Pocket2Axis
                If Only1Pass = True Or _
                    CInt(BaseTech.GetValue(403)) = 2 Then
                    BaseTech.SetHiddenStatus(235, True)
                Else
                    BaseTech.SetHiddenStatus(235, False)
                End If

            Case Pocket4Axis
                If Only1Pass = True Then
                    BaseTech.SetHiddenStatus(235, True)
                Else
                    If CInt(BaseTech.GetValue(549)) = 0 Then
                        BaseTech.SetHiddenStatus(235, True)
                    Else
                        BaseTech.SetHiddenStatus(235, False)
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Decides whether the operation counts as a single pass. A strategy qualifies when it is -1,
    ''' 0, or 1 with its matching flag set (5242 for 5001, 5243 for 5011). Unlisted operation types
    ''' return the Boolean default, False.
    ''' </summary>
    Public Shared Function SetOnly1Pass(ByRef BaseTech As BaseTech, _
                                             ByVal OperationType As Short, _
                                             ByVal IsLandAndTaper As Boolean) As Boolean

        Select Case OperationType
            Case Contour2Axis
                ' With land and taper, both strategies must qualify. For example, 5001 = 1 with
                ' 5242 True and 5011 = 0 gives True, while 5001 = 2 gives False whatever 5011 is.
                If IsLandAndTaper Then
                    'TS 11712
                    If (CInt(BaseTech.GetValue(5001)) = -1 Or _
                        CInt(BaseTech.GetValue(5001)) = 0 Or _
                        (CInt(BaseTech.GetValue(5001)) = 1 And _
                        CType(BaseTech.GetValue(5242), Boolean) = True)) And _
                    (CInt(BaseTech.GetValue(5011)) = -1 Or _
                    CInt(BaseTech.GetValue(5011)) = 0 Or _
                    (CInt(BaseTech.GetValue(5011)) = 1 And _
                    CType(BaseTech.GetValue(5243), Boolean) = True)) Then

                        SetOnly1Pass = True
                    Else
                        SetOnly1Pass = False
                    End If
                Else
                    'TS 11638
                    If CInt(BaseTech.GetValue(5011)) = -1 Or _
                        CInt(BaseTech.GetValue(5011)) = 0 Or _
                        (CInt(BaseTech.GetValue(5011)) = 1 And _
                        CType(BaseTech.GetValue(5243), Boolean) = True) Then

                        SetOnly1Pass = True
                    Else
                        SetOnly1Pass = False
                    End If
                End If
            ' For these types only 5001 = 0 gives a single pass; 5242 is not consulted.
            Case Contour4Axis, Pocket2Axis, Pocket4Axis, TurnWhileBurn, TurnContour
                'TS 11638
                If CInt(BaseTech.GetValue(5001)) = 0 Then
                    SetOnly1Pass = True
                Else
                    SetOnly1Pass = False
                End If
            Case TurnFace
                ' A turned face depends only on parameter 5402 being 1.
                If CInt(BaseTech.GetValue(5402)) = 1 Then
                    SetOnly1Pass = True
                Else
                    SetOnly1Pass = False
                End If
        End Select
    End Function

    ''' <summary>
    ''' Maps technology-type codes to operation-type constants. The first three groups list 13 codes
    ''' each, and the other four are ranges of 13 codes each. A code that matches no case returns
    ''' the Short default, 0.
    ''' </summary>
    Public Shared Function SetOperationType(ByRef BaseTech As BaseTech) As Short
        Select Case BaseTech.Technology.TechnologyType
            Case 323, 337, 351, 363, 377, 407, 427, _
                439, 451, 463, 473, 487, 526
                SetOperationType = Contour2Axis
            Case 325, 339, 353, 365, 378, 408, 428, _
                440, 452, 464, 475, 488, 527
                SetOperationType = Contour4Axis

            Case 321, 335, 349, 361, 376, 406, 426, _
                438, 450, 462, 471, 486, 525
                SetOperationType = Pocket2Axis

            Case 585 To 597
                SetOperationType = Pocket4Axis

            Case 570 To 582
                SetOperationType = TurnWhileBurn
            Case 598 To 610
                SetOperationType = TurnContour

            Case 614 To 626
                SetOperationType = TurnFace
        End Select
    End Function
End Class
