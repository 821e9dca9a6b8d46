' Controls which wire EDM parameters are visible and checks their values, all through a BaseTech's
' numbered-parameter calls (GetValue, SetValue, SetHiddenStatus, SetGroupStatus and the feedback
' calls). The WireEDM part shows or hides groups and fields based on current values and on the
' geometry of the attached feature; IsTaperCut feeds ShowHideOffsetToolpath. WireEDMErrorChecking
' holds shared checks that mostly read a parameter, round it to six places, and then either raise
' an error or warning on it or clear its feedback. Several checks build on CheckForZeroValue and
' CheckForEntryExitRadiusValidity, and they take their limits from WireEDM's offset helpers.
Imports ValvaFen
Imports EspritConstants
Imports EspritFeatures
Imports ESPRIT.Both.DataMgmt


Partial Public Class WireEDM

#Region "Show Hide Parameter Methods"


    ''' <summary>
    ''' Disables the "Feature Extension" group when parameter 594 converts to 3 or 4 and enables it
    ''' for any other value. It then always calls FeatureExtension, so the two fields inside the
    ''' group get their own hidden state from parameter 5344 whatever the group status is.
    ''' </summary>
    Public Shared Sub ShowHideFeatureExtension(ByRef Basetech As BaseTech)

        Select Case CInt(Basetech.GetValue(594))
            Case 3, 4
                Basetech.SetGroupStatus(False, "Feature Extension")
            Case Else
                Basetech.SetGroupStatus(True, "Feature Extension")
        End Select

        FeatureExtension(Basetech)
    End Sub

    ''' <summary>
    ''' Parameters 5343 and 5342 are shown only while the Boolean parameter 5344 is true and are
    ''' hidden otherwise, so the pair always changes visibility together.
    ''' </summary>
    Public Shared Sub FeatureExtension(ByRef Basetech As BaseTech)

        If CBool(Basetech.GetValue(5344)) Then
            Basetech.SetHiddenStatus(5343, False)
            Basetech.SetHiddenStatus(5342, False)
        Else
            Basetech.SetHiddenStatus(5343, True)
            Basetech.SetHiddenStatus(5342, True)
        End If
    End Sub
    ''' <summary>
    ''' The difference is rounded to five places, one fewer than RoundingDigits in the checking
    ''' class. For example, a current value of 1.000001 and a new value of 1.000004 differ by
    ''' 0.000003, which rounds to 0, so no write happens.
    ''' </summary>
    Public Shared Sub SetValueOnlyIfNew(ByRef Basetech As BaseTech, ByVal CLCODEtoChange As Integer, ByVal NewValue As Double)

        'Set the value only if it does not exists, it avoids routine loop
        If Math.Round(CDbl(Basetech.GetValue(CLCODEtoChange)) - NewValue, 5) <> 0 Then
            Basetech.SetValue(CLCODEtoChange, NewValue)
        End If
    End Sub


    ''' <summary>
    ''' Returns False at once when parameter 5252 is true or no feature is attached. Otherwise it
    ''' inspects the feature: a FeatureSet is scanned item by item, and a single feature is tested
    ''' directly. For a FeatureChain, a nonzero DraftAngle means tapered. A DraftConicFeature counts
    ''' as untapered only when its angle is 0 and also constant. Any RuledFeature counts as tapered.
    ''' Any other type leaves the result False.
    ''' </summary>
    Public Shared Function IsTaperCut(ByRef Basetech As BaseTech) As Boolean
        IsTaperCut = False

        If Not CBool(Basetech.GetValue(5252)) Then

            If Basetech.Technology.Feature Is Nothing Then
                Exit Function
            End If

            Dim FeatureSet As Esprit.FeatureSet
            Dim FeatureChain As Esprit.FeatureChain
            Dim DraftConicFeature As Esprit.DraftConicFeature
            Dim RuledFeature As Esprit.RuledFeature

            FeatureSet = TryCast(Basetech.Technology.Feature, Esprit.FeatureSet)
            If FeatureSet IsNot Nothing Then
                Dim intIndex As Integer
                Dim bOpened As Boolean = False
                Dim bClosed As Boolean = False

                ' Items are 1-based. On every pass, the type of the first item decides which
                ' branch is used, while the item at intIndex is the one tested. In that branch, an
                ' item of another type gives Nothing from TryCast, sets False and lets the scan
                ' continue. An empty set skips the loop and returns False.
                For intIndex = 1 To FeatureSet.Count
                    FeatureChain = TryCast(FeatureSet.Item(1), Esprit.FeatureChain)
                    If FeatureChain IsNot Nothing Then
                        FeatureChain = TryCast(FeatureSet.Item(intIndex), Esprit.FeatureChain)
                        ' Scanning goes on past untapered chains and stops at the first tapered
                        ' one.
                        If FeatureChain Is Nothing OrElse FeatureChain.DraftAngle = 0 Then
                            IsTaperCut = False
                        Else
                            IsTaperCut = True
                            Exit For
                        End If

                    Else
                        DraftConicFeature = TryCast(FeatureSet.Item(1), Esprit.DraftConicFeature)
                        If DraftConicFeature IsNot Nothing Then
                            DraftConicFeature = TryCast(FeatureSet.Item(intIndex), Esprit.DraftConicFeature)
                            ' A draft conic item with a variable draft angle counts as tapered
                            ' even when DraftAngle reads 0. Both sides of the And are always
                            ' evaluated.
                            If DraftConicFeature Is Nothing OrElse (DraftConicFeature.DraftAngle = 0 And DraftConicFeature.ConstantDraftAngle) Then
                                IsTaperCut = False
                            Else
                                IsTaperCut = True
                                Exit For
                            End If

                        Else
                            ' When the first item is ruled, the loop ends on its first pass with
                            ' True. When the first item is none of the three types, every pass
                            ' leaves IsTaperCut False.
                            RuledFeature = TryCast(FeatureSet.Item(1), Esprit.RuledFeature)

                            If RuledFeature IsNot Nothing Then
                                IsTaperCut = True
                                Exit For
                            End If

                        End If
                    End If
                Next intIndex
            Else
                ' Without a FeatureSet, the feature itself is tested against the same three types
                ' in the same order, with the same rules as the loop.
                FeatureChain = TryCast(Basetech.Technology.Feature, Esprit.FeatureChain)
                If FeatureChain IsNot Nothing Then
                    If FeatureChain.DraftAngle = 0 Then
                        IsTaperCut = False
                    Else
                        IsTaperCut = True
                    End If
                Else
                    DraftConicFeature = TryCast(Basetech.Technology.Feature, Esprit.DraftConicFeature)
                    If DraftConicFeature IsNot Nothing Then

                        If DraftConicFeature.DraftAngle = 0 And DraftConicFeature.ConstantDraftAngle Then
                            IsTaperCut = False
                        Else
                            IsTaperCut = True

                        End If
                    Else
                        RuledFeature = TryCast(Basetech.Technology.Feature, Esprit.RuledFeature)

                        If RuledFeature IsNot Nothing Then

                            IsTaperCut = True

                        End If
                    End If

                End If
            End If
        End If
    End Function

    ''' <summary>
    ''' Parameter 5252 is hidden and forced to False when parameter 549 is 1 or the feature is
    ''' tapered; otherwise it is shown and keeps its value. IsTaperCut returns False at once while
    ''' 5252 is true, so with 5252 true and 549 not 1 the field stays visible and keeps the value
    ''' true.
    ''' </summary>
    Public Shared Sub ShowHideOffsetToolpath(ByRef Basetech As BaseTech)

        Select Case CInt(Basetech.GetValue(549))
            Case 1
                Basetech.SetHiddenStatus(5252, True)
                ' Clearing 5252 together with hiding it means IsTaperCut examines the geometry
                ' again on the next call instead of returning early.
                Basetech.SetValue(5252, False)

            Case Else

                If IsTaperCut(Basetech) Then
                    Basetech.SetHiddenStatus(5252, True)
                    Basetech.SetValue(5252, False)
                Else
                    Basetech.SetHiddenStatus(5252, False)
                End If

        End Select


    End Sub

#End Region

End Class

#Region "Error Checking Class"
''' <summary>
''' Holds only constants and shared routines and keeps no state between calls. Each routine writes
''' its result as feedback on the parameters it inspects. CheckInsertStopValidation is the
''' exception: it changes a parameter's value and its choices instead.
''' </summary>
Public Class WireEDMErrorChecking

#Region "Constants"


    ''' <summary>
    ''' Operation type codes compared in PlanesValidation and CutOffStrategyWarning. The same short
    ''' values are passed on unchanged to WireEDM's GetMaxG40Offset, GetMaxOffset and
    ''' GetMaxG41G42Offset.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' Feature type codes. Only OpenFeatures is referenced by name, in
    ''' OutputPocketOpenFeatureWarning. CheckFeaturesValidity compares with a literal 3, which is
    ''' the same value as ClosedAndOpenFeatures.
    ''' </summary>
    Const ClosedFeatures As Short = 1
    Const OpenFeatures As Short = 2
    Const ClosedAndOpenFeatures As Short = 3

    ''' <summary>
    ''' Number of decimal places doubles are rounded to before they are compared, so that floating
    ''' noise below 1e-6 cannot turn a zero test or a limit test the other way.
    ''' </summary>
    Const RoundingDigits As Short = 6
#End Region


#Region "Parameters error checking"
    ''' <summary>
    ''' Validates the entry pair. First parameter 226 goes through CheckForEntryExitRadiusValidity.
    ''' Then parameter 227 is checked against a minimum that depends on the mode in parameter 228.
    ''' If 227 is hidden, only its feedback is cleared and no limit is computed.
    ''' </summary>
    Public Shared Sub CheckForEntryError(ByRef BaseTech As BaseTech, ByVal OperationType As Short)


        CheckForEntryExitRadiusValidity(BaseTech, 226, OperationType)

        If BaseTech.IsParameterHidden(227) Then
            BaseTech.SetFeedBackOff(227)
        Else
            Dim dblMaxG40Offset As Double = WireEDM.GetMaxG40Offset(BaseTech, OperationType)
            Dim dblMaxG40Distance As Double
            Dim dblEntryDistanceToCompare As Double

            ' The zero check runs first and sets or clears feedback on 227. The mode check below
            ' may then overwrite that feedback with a length error. When the mode is neither 1 nor
            ' 2, or the length passes, the zero check's result stands.
            CheckForZeroValue(BaseTech, 227)
            Select Case CInt(BaseTech.GetValue(228))
                Case 1
                    Dim dblEntryRadius As Double = Math.Round(CDbl(BaseTech.GetValue(226)), RoundingDigits)
                    ' Mode 1 uses 226 as a radius whose diameter must be cleared. With a radius of
                    ' 2 and a max G40 offset of 0.5, the limit is 4.5, so a 227 of 4.5 or less is
                    ' flagged and 4.5 is appended to the message.
                    dblMaxG40Distance = dblEntryRadius * 2 + dblMaxG40Offset

                    If Math.Round(CDbl(BaseTech.GetValue(227)), RoundingDigits) <= dblMaxG40Distance Then
                        BaseTech.SetFeedBackOn(227, My.Resources.Resources.IDS_DistanceGreaterDiameter & dblMaxG40Distance, True, Provider.FeedbackIconType.stError)
                    End If
                Case 2
                    dblEntryDistanceToCompare = Math.Round(CDbl(BaseTech.GetValue(226)), RoundingDigits)
                    ' Mode 2 uses 226 once rather than doubled. With the same numbers, the limit
                    ' is 2 + 0.5 = 2.5.
                    dblMaxG40Distance = dblEntryDistanceToCompare + dblMaxG40Offset

                    If Math.Round(CDbl(BaseTech.GetValue(227)), RoundingDigits) <= dblMaxG40Distance Then
                        BaseTech.SetFeedBackOn(227, My.Resources.Resources.IDS_DistanceGreaterRadius & dblMaxG40Distance, True, Provider.FeedbackIconType.stError)

                    End If
            End Select
        End If
    End Sub



    ''' <summary>
    ''' Mirrors CheckForEntryError for the exit side, with 5239 as the radius, 5238 as the length
    ''' and 5237 as the mode. It uses the same limits and messages, so a rule change on one side
    ''' should be made on the other.
    ''' </summary>
    Public Shared Sub CheckForExitError(ByRef BaseTech As BaseTech, ByVal OperationType As Short)

        CheckForEntryExitRadiusValidity(BaseTech, 5239, OperationType)

        If BaseTech.IsParameterHidden(5238) Then
            BaseTech.SetFeedBackOff(5238)

        Else
            Dim dblMaxG40Offset As Double = WireEDM.GetMaxG40Offset(BaseTech, OperationType)
            Dim dblMaxG40Distance As Double
            Dim dblExitDistanceToCompare As Double

            CheckForZeroValue(BaseTech, 5238)
            Select Case CInt(BaseTech.GetValue(5237))
                Case 1
                    Dim dblExitRadius As Double = Math.Round(CDbl(BaseTech.GetValue(5239)), RoundingDigits)
                    dblMaxG40Distance = dblExitRadius * 2 + dblMaxG40Offset
                    If Math.Round(CDbl(BaseTech.GetValue(5238)), RoundingDigits) <= dblMaxG40Distance Then
                        BaseTech.SetFeedBackOn(5238, My.Resources.Resources.IDS_DistanceGreaterDiameter & dblMaxG40Distance, True, Provider.FeedbackIconType.stError)
                    End If
                Case 2
                    dblExitDistanceToCompare = Math.Round(CDbl(BaseTech.GetValue(5239)), RoundingDigits)
                    dblMaxG40Distance = dblExitDistanceToCompare + dblMaxG40Offset


                    If Math.Round(CDbl(BaseTech.GetValue(5238)), RoundingDigits) <= dblMaxG40Distance Then
                        BaseTech.SetFeedBackOn(5238, My.Resources.Resources.IDS_DistanceGreaterRadius & dblMaxG40Distance, True, Provider.FeedbackIconType.stError)
                    End If
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Parameter 5336 is checked for zero only while the Boolean parameter 5335 is true. When 5336
    ''' is visible and 5335 is false, nothing is written, so any earlier feedback on 5336 stays.
    ''' </summary>
    Public Shared Sub CheckForInternalCornerRounding(ByRef BaseTech As BaseTech)

        If BaseTech.IsParameterHidden(5336) Then
            BaseTech.SetFeedBackOff(5336)
        Else

            Dim IsInternalCornerRoundingOn As Boolean
            IsInternalCornerRoundingOn = CBool(BaseTech.GetValue(5335))
            If IsInternalCornerRoundingOn Then

                CheckForZeroValue(BaseTech, 5336)

            End If
        End If

    End Sub


    ''' <summary>
    ''' Method used for checking the zero value 
    ''' </summary>
    ''' <param name="CLCodeValue">The value of the CL code (i.e. 205,, not the index of the array, eg 2 for 205, 3 for 206 and so on)</param>

    Public Shared Sub CheckForZeroValue(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer)
        ' A hidden parameter always ends with its feedback cleared. A visible one is flagged when
        ' it rounds to zero at six places: 0.0000004 rounds to 0 and is flagged, 0.000001 is not,
        ' and negative values are not flagged.
        If BaseTech.IsParameterHidden(CLCodeValue) Then
            BaseTech.SetFeedBackOff(CLCodeValue)
        Else
            If Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) = 0 Then
                BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_SettingCannotbeZero, True, Provider.FeedbackIconType.stError)
            Else
                BaseTech.SetFeedBackOff(CLCodeValue)
            End If
        End If
    End Sub


    ''' <summary>
    ''' Codes 0, 2, 5 and 6 use the rules that add the top level into the thickness; codes 1, 3 and
    ''' 4 use the rules that compare raw values. Any other code writes no feedback.
    ''' </summary>
    Public Shared Sub PlanesValidation(ByRef BaseTech As BaseTech, ByVal OperationType As Short)

        If OperationType = Contour2Axis Or OperationType = Pocket2Axis Or OperationType = TurnContour Or OperationType = TurnFace Then

            PlanesValidationFor2axisAndPocket(BaseTech)
        ElseIf OperationType = Contour4Axis Or OperationType = TurnWhileBurn Or OperationType = Pocket4Axis Then

            PlanesValidationFor4axis(BaseTech)
        End If

    End Sub



    ''' <summary>
    ''' Checks the nozzle and reference levels against a part range that runs from the top (178) to
    ''' top plus parameter 179. A negative 179 is written back as its absolute value before anything
    ''' else is read.
    ''' </summary>
    Public Shared Sub PlanesValidationFor2axisAndPocket(ByRef BaseTech As BaseTech)
        ' If the thickness is negative make it Positive
        If Math.Round(CDbl(BaseTech.GetValue(179)), RoundingDigits) < 0 Then
            BaseTech.SetValue(179, Math.Round(Math.Abs(CDbl(BaseTech.GetValue(179))), RoundingDigits))
        End If

        Dim dblTopPart, dblBottomPart, dblThickness, dblReference As Double

        Dim dblUpperNozzle As Double = Math.Round(CDbl(BaseTech.GetValue(185)), RoundingDigits)
        dblTopPart = Math.Round(CDbl(BaseTech.GetValue(178)), RoundingDigits)
        dblReference = Math.Round(CDbl(BaseTech.GetValue(297)), RoundingDigits)
        ' Reads 179 again after the write above, so an entered -5 contributes +5 here. For
        ' example, a top of 10 and a 179 of 5 give a thickness of 15.
        dblThickness = Math.Round(CDbl(BaseTech.GetValue(179)) + dblTopPart, RoundingDigits)
        dblBottomPart = Math.Round(CDbl(BaseTech.GetValue(184)), RoundingDigits)

        ' For these three technology types, parameter 179 alone is the thickness and the top is
        ' not added.
        If BaseTech.Technology.TechnologyType = 378 Or BaseTech.Technology.TechnologyType = 596 Or BaseTech.Technology.TechnologyType = 581 Then
            dblThickness = Math.Round(CDbl(BaseTech.GetValue(179)), RoundingDigits)
        End If


        ' Using the example, the upper nozzle (185) must exceed 15, or a warning is raised. The
        ' lower nozzle (184) must be below the top of 10.
        If Not BaseTech.IsParameterHidden(185) And dblUpperNozzle <= dblThickness Then
            BaseTech.SetFeedBackOn(185, My.Resources.Resources.IDS_UpperNozzleAbove, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(185)
        End If
        If Not BaseTech.IsParameterHidden(184) And dblBottomPart >= dblTopPart Then
            BaseTech.SetFeedBackOn(184, My.Resources.Resources.IDS_LoweNozzleBelow, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(184)
        End If


        ' In the summed case, equality means 179 is zero. While this error is raised, the
        ' reference check is skipped and feedback on 297 is left as it was.
        If dblThickness = dblTopPart And Not BaseTech.IsParameterHidden(179) Then
            BaseTech.SetFeedBackOn(179, My.Resources.Resources.IDS_WorkPieceThicknessNotZero, True, Provider.FeedbackIconType.stError)

        Else
            BaseTech.SetFeedBackOff(179)

            ' The reference must lie between the top and the thickness, ends included. With a top
            ' of 10 and a thickness of 15, 12 passes and 9 or 16 are flagged.
            If Not BaseTech.IsParameterHidden(297) And (dblTopPart > dblReference Or dblThickness < dblReference) Then
                BaseTech.SetFeedBackOn(297, My.Resources.Resources.IDS_TopReferenceBottom, True, Provider.FeedbackIconType.stError)

            Else
                BaseTech.SetFeedBackOff(297)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Compares the raw values without adding the top. The upper nozzle must exceed 179, the lower
    ''' nozzle must be below 297, and 179 must differ from 297. The nozzle checks give warnings, and
    ''' the equality check gives an error.
    ''' </summary>
    Public Shared Sub PlanesValidationFor4axis(ByRef BaseTech As BaseTech)
        Dim dblUpperNozzle As Double = Math.Round(CDbl(BaseTech.GetValue(185)), RoundingDigits)
        Dim dblThickness As Double = Math.Round(CDbl(BaseTech.GetValue(179)), RoundingDigits)
        Dim dblReference As Double = Math.Round(CDbl(BaseTech.GetValue(297)), RoundingDigits)
        Dim dblBottomPart As Double = Math.Round(CDbl(BaseTech.GetValue(184)), RoundingDigits)

        If Not BaseTech.IsParameterHidden(185) And dblUpperNozzle <= dblThickness Then
            BaseTech.SetFeedBackOn(185, My.Resources.Resources.IDS_UpperNozzleAbove, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(185)
        End If

        If Not BaseTech.IsParameterHidden(184) And dblBottomPart >= dblReference Then
            BaseTech.SetFeedBackOn(184, My.Resources.Resources.IDS_LoweNozzleBelow, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(184)
        End If

        If Not BaseTech.IsParameterHidden(179) And dblThickness = dblReference Then
            BaseTech.SetFeedBackOn(179, My.Resources.Resources.IDS_UVDifferentThanXY, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(179)
        End If
    End Sub
    'Parameters End Cut and Start Cut become hidden when the user must input open features (put Punch -A  or mill) or
    'Closed Features (Punch B, Die A and Die B)
    Public Shared Sub CheckForCutOffDistance(ByRef BaseTech As BaseTech)

        ' Parameters 90 and 5223 are checked independently. Each is cleared when hidden, flagged
        ' with its own message when visible and zero at six places, and cleared otherwise.
        If BaseTech.IsParameterHidden(90) Then
            BaseTech.SetFeedBackOff(90)

        ElseIf Not BaseTech.IsParameterHidden(90) And Math.Round(CDbl(BaseTech.GetValue(90)), RoundingDigits) = 0 Then
            BaseTech.SetFeedBackOn(90, My.Resources.Resources.IDS_PrimaryDistanceNotZero, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(90)
        End If

        If BaseTech.IsParameterHidden(5223) Then
            BaseTech.SetFeedBackOff(5223)

        ElseIf Not BaseTech.IsParameterHidden(5223) And Math.Round(CDbl(BaseTech.GetValue(5223)), RoundingDigits) = 0 Then
            BaseTech.SetFeedBackOn(5223, My.Resources.Resources.IDS_SecondaryDistanceNotZero, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(5223)
        End If
    End Sub
    ''' <summary>
    ''' The hidden case is cleared here; CheckForZeroValue would clear it in the same way.
    ''' </summary>
    Public Shared Sub CheckForLorvalorAutoCornerRounding(ByRef BaseTech As BaseTech)
        If BaseTech.IsParameterHidden(557) Then
            BaseTech.SetFeedBackOff(557)
        Else
            CheckForZeroValue(BaseTech, 557)
        End If
    End Sub

    ''' <summary>
    ''' Raises an error on 594 when it is visible and DefineFeaturesType returns 3; any other result
    ''' clears the feedback.
    ''' </summary>
    Public Shared Sub CheckFeaturesValidity(ByRef BaseTech As BaseTech)

        If Not BaseTech.IsParameterHidden(594) And WireEDM.DefineFeaturesType(BaseTech) = 3 Then
            BaseTech.SetFeedBackOn(594, My.Resources.Resources.IDS_OpenClosedFeatureSelected, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(594)
        End If

    End Sub


    ''' <summary>
    ''' Chooses the warning from the value of 594; values 3 and 4 share one message. For values
    ''' outside 1 to 4 nothing is written, so earlier feedback on a visible 594 stays.
    ''' </summary>
    Public Shared Sub ReturnInvalidTypeOfMachining(ByRef BaseTech As BaseTech)
        If BaseTech.IsParameterHidden(594) Then
            BaseTech.SetFeedBackOff(594)
        Else
            Select Case CInt(BaseTech.GetValue(594))
                Case 2
                    BaseTech.SetFeedBackOn(594, My.Resources.Resources.IDS_DieCannotUsedOpenedFeatures, False, Provider.FeedbackIconType.stWarning)

                Case 1
                    BaseTech.SetFeedBackOn(594, My.Resources.Resources.IDS_PunchCannotUsedOpenedFeatures, False, Provider.FeedbackIconType.stWarning)

                Case 3
                    BaseTech.SetFeedBackOn(594, My.Resources.Resources.IDS_DieCannotUsedClosedFeatures, False, Provider.FeedbackIconType.stWarning)

                Case 4
                    BaseTech.SetFeedBackOn(594, My.Resources.Resources.IDS_DieCannotUsedClosedFeatures, False, Provider.FeedbackIconType.stWarning)
            End Select
        End If
    End Sub
    ''' <summary>
    ''' Warns on 403 only when it is visible and FeatureType equals OpenFeatures (2). FeatureType is
    ''' passed ByRef but never assigned here.
    ''' </summary>
    Public Shared Sub OutputPocketOpenFeatureWarning(ByRef BaseTech As BaseTech, ByRef FeatureType As Short)
        If Not BaseTech.IsParameterHidden(403) And FeatureType = OpenFeatures Then
            BaseTech.SetFeedBackOn(403, My.Resources.Resources.IDS_PocketOnOpenedFeatures, True, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(403)
        End If
    End Sub
    ''' <summary>
    ''' Warns on 5245 when it is visible and equals 0, and either the operation is Contour2Axis with
    ''' 5224 not 1, or it is Contour4Axis with 5224 not 3. In VB, And binds tighter than Or, which
    ''' gives that pairing. Other operation types never warn.
    ''' </summary>
    Public Shared Sub CutOffStrategyWarning(ByRef BaseTech As BaseTech, ByVal OperationType As Short)
        'For Open features type:strategy - followside it's not valid

        If Not BaseTech.IsParameterHidden(5245) And _
            CInt(BaseTech.GetValue(5245)) = 0 And _
            (OperationType = Contour2Axis And Not (CInt(BaseTech.GetValue(5224)) = 1) _
             Or OperationType = Contour4Axis And Not (CInt(BaseTech.GetValue(5224)) = 3)) Then
            BaseTech.SetFeedBackOn(5245, My.Resources.Resources.IDS_ErrorCutOffStrategy, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(5245)
        End If

    End Sub
    ''' <summary>
    ''' Raises the warning whenever 594 is visible; deciding when the input is wrong is left to the
    ''' caller.
    ''' </summary>
    Public Shared Sub FeatureTypeWarning(ByRef BaseTech As BaseTech)
        If BaseTech.IsParameterHidden(594) Then
            BaseTech.SetFeedBackOff(594)
        Else
            BaseTech.SetFeedBackOn(594, My.Resources.Resources.IDS_ErrorFeatureInput, False, Provider.FeedbackIconType.stWarning)
        End If
    End Sub

    ''' <summary>
    ''' The value is converted with CStr and flagged when it contains any of \ / : * ? " &lt; &gt;
    ''' |. InStr returns 0 when a character is absent, so each Not (... = 0) means "present". For
    ''' example, "cut:1" is flagged, while an empty string passes.
    ''' </summary>
    Public Shared Sub CheckFileNameValidity(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer)
        Dim FileNameString As String

        FileNameString = CStr(BaseTech.GetValue(CLCodeValue))
        If Not BaseTech.IsParameterHidden(CLCodeValue) And _
           (Not (InStr(FileNameString, "\") = 0) Or Not (InStr(FileNameString, "/") = 0) Or _
           Not (InStr(FileNameString, ":") = 0) Or Not (InStr(FileNameString, "*") = 0) Or _
           Not (InStr(FileNameString, "?") = 0) Or Not (InStr(FileNameString, """") = 0) Or _
           Not (InStr(FileNameString, "<") = 0) Or Not (InStr(FileNameString, ">") = 0) Or _
           Not (InStr(FileNameString, "|") = 0)) Then
            BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_ErrorFileName, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(CLCodeValue)
        End If
    End Sub

#End Region

    

    ''' <summary>
    ''' The absolute value is taken before the range test, so -400 is flagged as 400 and -90 passes
    ''' as 90. The range 0 to 360 is inclusive.
    ''' </summary>
    Public Shared Sub CheckIndexAngleValidity(ByRef BaseTech As BaseTech)
        'Turn 4 axis
        Dim IndexAngle As Double = Math.Round(Math.Abs(CDbl(BaseTech.GetValue(5401))), RoundingDigits)
        If Not BaseTech.IsParameterHidden(5401) And (IndexAngle < 0 Or IndexAngle > 360) Then
            BaseTech.SetFeedBackOn(5401, My.Resources.Resources.IDS_ErrorIndexAngleInput, True, Provider.FeedbackIconType.stError)
        Else
            BaseTech.SetFeedBackOff(5401)
        End If
    End Sub
    ''' <summary>
    ''' Warns when the rounded value is at or above MaxDiameter; with a MaxDiameter of 10, a value
    ''' of 10 is flagged. Both bounds are appended to the message.
    ''' </summary>
    Public Shared Sub CheckMaxThreadDiameterValidity(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer, ByVal MaxDiameter As Double, ByVal MinDiameter As Double)
        If Not BaseTech.IsParameterHidden(CLCodeValue) And (Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) >= MaxDiameter) Then
            BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_MaxThreadDiameterError & _
                                   My.Resources.Resources.IDS_MaxDiameter & MaxDiameter & _
                                   My.Resources.Resources.IDS_MinDiameter & MinDiameter, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCodeValue)
        End If
    End Sub
    ''' <summary>
    ''' Warns when the rounded value is strictly below MinDiameter; a value equal to MinDiameter
    ''' passes. Both bounds are appended to the message.
    ''' </summary>
    Public Shared Sub CheckMaxDiameterValidity(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer, ByVal MaxDiameter As Double, ByVal MinDiameter As Double)
        If Not BaseTech.IsParameterHidden(CLCodeValue) And (Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) < MinDiameter) Then
            BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_MaxDiameterError & _
                                   My.Resources.Resources.IDS_MaxDiameter & MaxDiameter & _
                                   My.Resources.Resources.IDS_MinDiameter & MinDiameter, False, Provider.FeedbackIconType.stWarning)

        Else
            BaseTech.SetFeedBackOff(CLCodeValue)
        End If
    End Sub
    ''' <summary>
    ''' Warns when the rounded value is strictly above MaxDiameter; a value equal to MaxDiameter
    ''' passes. Both bounds are appended to the message.
    ''' </summary>
    Public Shared Sub CheckMinDiameterValidity(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer, ByVal MaxDiameter As Double, ByVal MinDiameter As Double)
        If Not BaseTech.IsParameterHidden(CLCodeValue) And (Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) > MaxDiameter) Then
            BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_MinDiameterError & _
                                    My.Resources.Resources.IDS_MaxDiameter & MaxDiameter & _
                                    My.Resources.Resources.IDS_MinDiameter & MinDiameter, False, Provider.FeedbackIconType.stWarning)
        Else
            BaseTech.SetFeedBackOff(CLCodeValue)
        End If
    End Sub
    ''' <summary>
    ''' A zero value gets the zero error, and the offset limit is then not fetched. A nonzero value
    ''' must exceed WireEDM.GetMaxOffset for the operation type: with an offset of 0.3, a value of
    ''' 0.3 is flagged and 0.31 passes. A hidden parameter is cleared.
    ''' </summary>
    Public Shared Sub CheckRetractLengthValidity(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer, ByVal OperationType As Short)

        If Not BaseTech.IsParameterHidden(CLCodeValue) Then
            If Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) = 0 Then
                BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_SettingCannotbeZero, True, Provider.FeedbackIconType.stError)
            Else
                Dim dblMaxOffset As Double = WireEDM.GetMaxOffset(BaseTech, OperationType)
                If Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) <= dblMaxOffset Then
                    BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_RetractLengthError & dblMaxOffset, True, Provider.FeedbackIconType.stError)
                Else
                    BaseTech.SetFeedBackOff(CLCodeValue)
                End If
            End If
        Else
            BaseTech.SetFeedBackOff(CLCodeValue)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as the retract check, but the limit comes from GetMaxG41G42Offset and the
    ''' message is the entry radius one. The entry and exit checks call this first, on 226 and 5239.
    ''' </summary>
    Public Shared Sub CheckForEntryExitRadiusValidity(ByRef BaseTech As BaseTech, ByVal CLCodeValue As Integer, ByVal OperationType As Short)

        If Not BaseTech.IsParameterHidden(CLCodeValue) Then
            If Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) = 0 Then
                BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_SettingCannotbeZero, True, Provider.FeedbackIconType.stError)
            Else
                Dim dblMaxOffset As Double = WireEDM.GetMaxG41G42Offset(BaseTech, OperationType)
                If Math.Round(CDbl(BaseTech.GetValue(CLCodeValue)), RoundingDigits) <= dblMaxOffset Then
                    BaseTech.SetFeedBackOn(CLCodeValue, My.Resources.Resources.IDS_EntryRadiusError & dblMaxOffset, True, Provider.FeedbackIconType.stError)
                Else
                    BaseTech.SetFeedBackOff(CLCodeValue)
                End If
            End If
        Else
            BaseTech.SetFeedBackOff(CLCodeValue)
        End If
    End Sub

    ''' <summary>
    ''' Parameters 3021 and 3020 are flagged together when they are equal at six places, with no
    ''' check of whether they are hidden. Parameter 3005 chooses the result: 2 and 0 give warnings
    ''' with different messages, and 1 gives an error. Other values leave earlier feedback in place.
    ''' When the two differ, both are cleared.
    ''' </summary>
    Public Shared Sub CheckForFeatureThickness(ByRef BaseTech As BaseTech)

        If Math.Round(CDbl(BaseTech.GetValue(3021)), RoundingDigits) = Math.Round(CDbl(BaseTech.GetValue(3020)), RoundingDigits) Then
            Select Case CInt(BaseTech.GetValue(3005))
                Case 2
                    BaseTech.SetFeedBackOn(3021, My.Resources.Resources.IDS_ThicknessDraftFeatureWarning, False, Provider.FeedbackIconType.stWarning)
                    BaseTech.SetFeedBackOn(3020, My.Resources.Resources.IDS_ThicknessDraftFeatureWarning, False, Provider.FeedbackIconType.stWarning)

                Case 0
                    BaseTech.SetFeedBackOn(3021, My.Resources.Resources.IDS_ThicknessDraftRuledFeatureWarning, False, Provider.FeedbackIconType.stWarning)
                    BaseTech.SetFeedBackOn(3020, My.Resources.Resources.IDS_ThicknessDraftRuledFeatureWarning, False, Provider.FeedbackIconType.stWarning)

                Case 1
                    BaseTech.SetFeedBackOn(3021, My.Resources.Resources.IDS_ThicknessRuledFeatureError, True, Provider.FeedbackIconType.stError)
                    BaseTech.SetFeedBackOn(3020, My.Resources.Resources.IDS_ThicknessRuledFeatureError, True, Provider.FeedbackIconType.stError)

            End Select
        Else
            BaseTech.SetFeedBackOff(3021)
            BaseTech.SetFeedBackOff(3020)
        End If
    End Sub

    ''' <summary>
    ''' When 213 is nonzero, its choices are limited to 3 and 4, and a value that is neither is
    ''' reset to 3. When 213 is 0, the inner test cannot pass, so the value and the choices stay as
    ''' they are.
    ''' </summary>
    Public Shared Sub CheckInsertStopValidation(ByRef BaseTech As BaseTech)
        If CInt(BaseTech.GetValue(213)) = 0 Then
            If CInt(BaseTech.GetValue(213)) <> 0 _
                And CInt(BaseTech.GetValue(213)) <> 3 _
                And CInt(BaseTech.GetValue(213)) <> 4 Then

                BaseTech.SetValue(213, CType(3, EspritConstants.espStopMode))
            End If
        Else
            ' Declared with upper bound 1, so the array holds exactly the two allowed values.
            Dim intCLCodes(1) As Integer
            intCLCodes(0) = 3
            intCLCodes(1) = 4
            BaseTech.SetEnumeration(213, intCLCodes)
            If CInt(BaseTech.GetValue(213)) <> 3 _
                And CInt(BaseTech.GetValue(213)) <> 4 Then

                BaseTech.SetValue(213, CType(3, EspritConstants.espStopMode))
            End If
        End If
    End Sub
End Class
#End Region
