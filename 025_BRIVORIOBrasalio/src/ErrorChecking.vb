''' <summary>
''' Checks the settings held in a BaseTech and shows or clears feedback on the numbered fields
''' involved. Each Shared routine reads values through GetValue, then calls SetFeedBackOn on a
''' failing field or SetFeedBackOff on the fields it owns. Most routines clear first and then set
''' again only on failure, so calling one after every edit leaves no stale message. Several routines
''' come in pairs that test the same comparison but put the message on different fields, and both
''' clear both fields once the pair agrees. The two wrap pocket functions also return a Boolean so
''' callers can act on the result.
''' </summary>
Public Class ErrorChecking


	''' <summary>
	''' Compares the side in value 245 with the sign of CL code 195 on the Tool2_711 technology, and
	''' with value 1390. When 195 is -1, a 1390 of 0 rejects a 245 of 2 and a 1390 of 1 rejects a
	''' 245 of 1; a 195 of 1 reverses both. Example: 195 = -1, 1390 = 0, 245 = 2 gives feedback on
	''' 245.
	''' </summary>
	Shared Sub CheckForInvalidCuttingSide_Pocket(ByRef BaseTech As BaseTech)
		' Cleared before any early exit, so a message from an earlier run is gone even when the
		' checks below are skipped.
		BaseTech.SetFeedBackOff(245)
		' A zero in 239 or 245 means there is nothing to compare.
		If CType(BaseTech.GetValue(239), Integer) = 0 Then Exit Sub
		If CType(BaseTech.GetValue(245), Integer) = 0 Then Exit Sub
		' The BaseTech indexer gives the technology for a tool style, and the routine stops if
		' there is none or it lacks code 195.
		Dim Tech As ValvaFen.Technology = BaseTech(BaseTech.eToolStyle.Tool2_711)
		If Tech Is Nothing Then Exit Sub
		If Tech.HasClCode(195) = False Then Exit Sub
		' When 780 is true the feedback is passed as non-blocking with a warning icon; when false
		' it is passed as blocking with an error icon. This flag goes in as the third argument of
		' SetFeedBackOn.
		Dim ErrorFeedbackState As Boolean = Not CType(BaseTech.GetValue(780), Boolean)
		Dim IconType As Provider.FeedbackIconType = Provider.FeedbackIconType.stWarning
		If ErrorFeedbackState = True Then
			IconType = Provider.FeedbackIconType.stError
		Else
			IconType = Provider.FeedbackIconType.stWarning
		End If
		' Only -1 and 1 are handled; any other value of 195, such as 0, falls through both blocks
		' and leaves 245 cleared.
		If CInt(Tech("195").Value) = -1 Then


			' Values of 1390 other than 0 and 1 produce no feedback.
			Select Case CType(BaseTech.GetValue(1390), Integer)
				Case 0  ' stMilling
					If CType(BaseTech.GetValue(245), Integer) = 2 Then
						'Einstellungen paar und 711 passen nicht zusammen -> Fehler
						BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompSolution, ErrorFeedbackState, IconType)
					End If

				Case 1  ' stTurning
					If CType(BaseTech.GetValue(245), Integer) = 1 Then
						'Einstellungen paar und 711 passen nicht zusammen -> Fehler
						BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompSolution, ErrorFeedbackState, IconType)
					End If

			End Select

		End If

		' The same table as above with the rejected side swapped.
		If CInt(Tech("195").Value) = 1 Then


			Select Case CType(BaseTech.GetValue(1390), Integer)
				Case 0  ' stMilling
					If CType(BaseTech.GetValue(245), Integer) = 1 Then
						'Einstellungen paar und 711 passen nicht zusammen -> Fehler
						BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompSolution, ErrorFeedbackState, IconType)
					End If

				Case 1  ' stTurning
					If CType(BaseTech.GetValue(245), Integer) = 2 Then
						'Einstellungen paar und 711 passen nicht zusammen -> Fehler
						BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompSolution, ErrorFeedbackState, IconType)
					End If

			End Select

		End If

	End Sub


	''' <summary>
	''' Same idea as the pocket check, but it uses the Tool1_498 technology, has no gate on 239, and
	''' branches on 670 and then 234. Roughing and finishing give the same result, so only 670 and
	''' the sign of 195 decide. With 195 = -1, a 670 of 0 rejects a 245 of 2 and a 670 of 1 rejects
	''' a 245 of 1; with 195 = 1 this is reversed. Values of 234 other than 1 or 2, and of 670 other
	''' than 0 or 1, give no feedback.
	''' </summary>
	Shared Sub CheckForInvalidCuttingSide_Contouring(ByRef BaseTech As BaseTech)

		BaseTech.SetFeedBackOff(245)

		If CType(BaseTech.GetValue(245), Integer) = 0 Then Exit Sub

		Dim Tech As ValvaFen.Technology = BaseTech(BaseTech.eToolStyle.Tool1_498)
		If Tech Is Nothing Then Exit Sub
		If Tech.HasClCode(195) = False Then Exit Sub

		' Severity follows 780 in the same way as in the pocket check.
		Dim ErrorFeedbackState As Boolean = Not CType(BaseTech.GetValue(780), Boolean)
		Dim IconType As Provider.FeedbackIconType = Provider.FeedbackIconType.stWarning
		If ErrorFeedbackState = True Then
			IconType = Provider.FeedbackIconType.stError
		Else
			IconType = Provider.FeedbackIconType.stWarning
		End If
		If CInt(Tech("195").Value) = -1 Then

			' Every message here uses the contouring solution resource instead of the pocket one.
			Select Case CType(BaseTech.GetValue(670), Integer)
				Case 0  ' stPocket
					Select Case CType(BaseTech.GetValue(234), Integer)
						Case 1  ' mtRoughing
							If CType(BaseTech.GetValue(245), Integer) = 2 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
						Case 2  ' mtFinishing
							If CType(BaseTech.GetValue(245), Integer) = 2 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
					End Select
				Case 1
					Select Case CType(BaseTech.GetValue(234), Integer)
						Case 1  ' mtRoughing
							If CType(BaseTech.GetValue(245), Integer) = 1 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
						Case 2  ' mtFinishing
							If CType(BaseTech.GetValue(245), Integer) = 1 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
					End Select
			End Select

		End If

		If CInt(Tech("195").Value) = 1 Then

			Select Case CType(BaseTech.GetValue(670), Integer)
				Case 0  ' stPocket
					Select Case CType(BaseTech.GetValue(234), Integer)
						Case 1  ' mtRoughing
							If CType(BaseTech.GetValue(245), Integer) = 1 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
						Case 2  ' mtFinishing
							If CType(BaseTech.GetValue(245), Integer) = 1 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
					End Select
				Case 1
					Select Case CType(BaseTech.GetValue(234), Integer)
						Case 1  ' mtRoughing
							If CType(BaseTech.GetValue(245), Integer) = 2 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
						Case 2  ' mtFinishing
							If CType(BaseTech.GetValue(245), Integer) = 2 Then
								'Einstellungen paar und 711 passen nicht zusammen -> Fehler
								BaseTech.SetFeedBackOn(245, My.Resources.IDS_WrongOffsetSideComp + vbCrLf + My.Resources.IDS_WrongOffsetSideCompContouringSolution, ErrorFeedbackState, IconType)
							End If
					End Select

			End Select
		End If

	End Sub 'CheckForInvalidCuttingSide_Contouring


	''' <summary>
	''' Fails when 176 is smaller than 174 and puts the error on 174, suggesting 176 rounded to six
	''' decimals. Example: 174 = 5 and 176 = 3 gives an error on 174 that suggests 3.
	''' </summary>
	Shared Sub CheckForStartDepthError(ByRef BaseTech As BaseTech)
		If CType(BaseTech.GetValue(176), Double) < CType(BaseTech.GetValue(174), Double) Then

			BaseTech.SetFeedBackOn(174, My.Resources.IDS_StartDepthCheck + vbCrLf + My.Resources.IDS_StartDepthCheckFixStartDepth + " " + CStr(Math.Round(CType(BaseTech.GetValue(176), Double), 6)), True, Provider.FeedbackIconType.stError)
		Else
			' Both fields are cleared, so an error that the total-depth routine raised on 176 also
			' goes away once the pair is consistent.
			BaseTech.SetFeedBackOff(174)
			BaseTech.SetFeedBackOff(176)
		End If
	End Sub

	''' <summary>
	''' Mirror of the start-depth check: the same comparison, but the error goes on 176 and suggests
	''' the value of 174.
	''' </summary>
	Shared Sub CheckForTotalDepthError(ByRef BaseTech As BaseTech)
		If CType(BaseTech.GetValue(176), Double) < CType(BaseTech.GetValue(174), Double) Then
			BaseTech.SetFeedBackOn(176, My.Resources.IDS_StartDepthCheck + vbCrLf + My.Resources.IDS_StartDepthCheckFixTotalDepth + " " + CStr(Math.Round(CType(BaseTech.GetValue(174), Double), 6)), True, Provider.FeedbackIconType.stError)
		Else
			BaseTech.SetFeedBackOff(174)
			BaseTech.SetFeedBackOff(176)
		End If
	End Sub

	''' <summary>
	''' Requires at least one of the Booleans 1396, 3179 and 1706 to be true. If all are false, an
	''' error goes on 1396. If any is true, all three are cleared, which also removes messages that
	''' the sibling routines put on 3179 or 1706.
	''' </summary>
	Shared Sub CheckOutputRoughPassesError(ByRef BaseTech As BaseTech)

		If CType(BaseTech.GetValue(1396), Boolean) = True Or CType(BaseTech.GetValue(3179), Boolean) = True Or CType(BaseTech.GetValue(1706), Boolean) = True Then
			BaseTech.SetFeedBackOff(1396)
			BaseTech.SetFeedBackOff(1706)
			BaseTech.SetFeedBackOff(3179)
		Else
			BaseTech.SetFeedBackOn(1396, My.Resources.IDS_PocketRoughPasses, True, Provider.FeedbackIconType.stError)
		End If

	End Sub


	''' <summary>
	''' Same test as the rough-pass check, with the same resource text, but the error goes on 3179.
	''' </summary>
	Shared Sub CheckFinishPassesError(ByRef BaseTech As BaseTech)

		If CType(BaseTech.GetValue(1396), Boolean) = True Or CType(BaseTech.GetValue(3179), Boolean) = True Or CType(BaseTech.GetValue(1706), Boolean) = True Then
			BaseTech.SetFeedBackOff(1396)
			BaseTech.SetFeedBackOff(1706)
			BaseTech.SetFeedBackOff(3179)
		Else
			BaseTech.SetFeedBackOn(3179, My.Resources.IDS_PocketRoughPasses, True, Provider.FeedbackIconType.stError)
		End If

	End Sub

	''' <summary>
	''' Unlike its siblings, this reads 239 as an integer and passes when it is above zero instead
	''' of testing 3179. The error goes on 1706, and the success branch still clears 3179.
	''' </summary>
	Shared Sub CheckFloorFinishOutputPassesError(ByRef BaseTech As BaseTech)

		If CType(BaseTech.GetValue(1396), Boolean) = True Or CType(BaseTech.GetValue(239), Integer) > 0 Or CType(BaseTech.GetValue(1706), Boolean) = True Then
			BaseTech.SetFeedBackOff(1396)
			BaseTech.SetFeedBackOff(1706)
			BaseTech.SetFeedBackOff(3179)
		Else
			BaseTech.SetFeedBackOn(1706, My.Resources.IDS_PocketRoughPasses, True, Provider.FeedbackIconType.stError)
		End If

	End Sub

	''' <summary>
	''' Equal values also fail, because the test is &lt;=. Example: 1725 = 2 and 1726 = 2 gives an
	''' error on 1725 that suggests 2.
	''' </summary>
	Public Shared Sub CheckMinimumTrochoidalRadius(ByRef BaseTech As BaseTech)
		If CDbl(BaseTech.GetValue(1726)) <= CDbl(BaseTech.GetValue(1725)) Then
			BaseTech.SetFeedBackOn(1725, My.Resources.IDS_MinTrochoidalCheck + vbCrLf + My.Resources.IDS_MinTrochoidalCheckFix + " " + CStr(Math.Round(CDbl(BaseTech.GetValue(1726)), 6)), True, Provider.FeedbackIconType.stError)
		Else
			BaseTech.SetFeedBackOff(1725)
			BaseTech.SetFeedBackOff(1726)
		End If
	End Sub


	''' <summary>
	''' Mirror of the minimum check: the same &lt;= test, with the error on 1726 suggesting the
	''' value of 1725.
	''' </summary>
	Public Shared Sub CheckMaximumTrochoidalRadius(ByRef BaseTech As BaseTech)
		If CDbl(BaseTech.GetValue(1726)) <= CDbl(BaseTech.GetValue(1725)) Then
			BaseTech.SetFeedBackOn(1726, My.Resources.IDS_MaxTrochoidalCheck + vbCrLf + My.Resources.IDS_MaxTrochoidalCheckFix + " " + CStr(Math.Round(CDbl(BaseTech.GetValue(1725)), 6)), True, Provider.FeedbackIconType.stError)
		Else
			BaseTech.SetFeedBackOff(1725)
			BaseTech.SetFeedBackOff(1726)
		End If
	End Sub

	''' <summary>
	''' Validates the element picked under CL code 3169 against the operation's own feature. The
	''' routine stops quietly when the technology has no feature or the feature is not a
	''' FeatureChain. A missing trim element is an error, and a closed profile also needs a closed
	''' trim chain. An open profile accepts either kind of trim chain.
	''' </summary>
	Public Shared Sub CheckTrimmingFeature(ByRef BaseTech As BaseTech)
		Dim ProfileFeature As Esprit.FeatureChain = Nothing
		Const PickPointClCode As Integer = 3169

		'Delete old feedback
		BaseTech.SetFeedBackOff(PickPointClCode)

		If BaseTech.Technology.Feature Is Nothing Then Exit Sub

		ProfileFeature = TryCast(BaseTech.Technology.Feature, Esprit.FeatureChain)
		If ProfileFeature Is Nothing Then Exit Sub

		Dim TrimFeature As Esprit.FeatureChain = Nothing
		TrimFeature = CType(Utilities.TechElementByClCode(BaseTech, PickPointClCode), Esprit.FeatureChain)
		If TrimFeature Is Nothing Then
			BaseTech.SetFeedBackOn(PickPointClCode, My.Resources.IDS_SelectValidProfile, True, Provider.FeedbackIconType.stError)
			Exit Sub
		End If

		If ProfileFeature.IsClosed = True AndAlso TrimFeature.IsClosed = False Then
			BaseTech.SetFeedBackOn(PickPointClCode, My.Resources.IDS_ClosedTrimmingFeature, True, Provider.FeedbackIconType.stError)
			Exit Sub
		End If

	End Sub

	''' <summary>
	''' The element under ProfileClCode must be closed. A FeatureChain must report IsClosed, and an
	''' Arc must sweep at least 2π. Example: start 0 and end π gives Phi = π &lt; 2π, so an error.
	''' Objects of any other type pass without feedback.
	''' </summary>
	Public Shared Sub CheckInsideOutsideProfile(ByRef BaseTech As BaseTech, ByVal ProfileClCode As Integer)
		Dim ProfileFeature As Esprit.FeatureChain = Nothing
		Dim ProfileArc As Esprit.Arc = Nothing

		Dim Profile As Object = Nothing
		Profile = Utilities.TechElementByClCode(BaseTech, ProfileClCode)
		' Cleared after the lookup and before every check, so each exit leaves at most the one
		' message set on that path.
		BaseTech.SetFeedBackOff(ProfileClCode)

		If Profile Is Nothing Then
			BaseTech.SetFeedBackOn(ProfileClCode, My.Resources.IDS_SelectValidProfile, True, Provider.FeedbackIconType.stError)
			Exit Sub
		End If

		ProfileFeature = Nothing
		ProfileArc = Nothing
		ProfileFeature = TryCast(Profile, Esprit.FeatureChain)
		If ProfileFeature IsNot Nothing Then
			If ProfileFeature.IsClosed = False Then
				BaseTech.SetFeedBackOn(ProfileClCode, My.Resources.IDS_ProfileMustBeClosed, True, Provider.FeedbackIconType.stError)
				Exit Sub
			End If
		Else
			ProfileArc = TryCast(Profile, Esprit.Arc)
			If ProfileArc IsNot Nothing Then
				' The absolute difference makes the sweep direction irrelevant, and the comparison
				' with 2π treats the angles as radians.
				Dim Phi As Double = Math.Abs(ProfileArc.EndAngle - ProfileArc.StartAngle)
				Dim Eps As Double = System.Math.PI * 2.0
				If Phi < Eps Then
					BaseTech.SetFeedBackOn(ProfileClCode, My.Resources.IDS_ProfileMustBeClosed, True, Provider.FeedbackIconType.stError)
					Exit Sub
				End If
			End If
		End If

	End Sub

	''' <summary>
	''' An allowance of 0 in 272 always passes. Any other allowance must be larger in magnitude than
	''' tolerance 1046, otherwise an error goes on 272 suggesting 1046. Example: 272 = -0.01 and
	''' 1046 = 0.02 gives 0.01 &lt;= 0.02, so an error.
	''' </summary>
	Public Shared Sub Check3DStockAllowance(ByRef BaseTech As BaseTech)
		If CDbl(BaseTech.GetValue(272)) = 0 Then
			BaseTech.SetFeedBackOff(1046)
			BaseTech.SetFeedBackOff(272)
		ElseIf Math.Abs(CDbl(BaseTech.GetValue(272))) <= CDbl(BaseTech.GetValue(1046)) Then
			BaseTech.SetFeedBackOn(272, My.Resources.IDS_StockAllowanceTolerance + vbCrLf + My.Resources.IDS_StockAllowanceToleranceFix + " " + CStr(Math.Round(CDbl(BaseTech.GetValue(1046)), 6)), True, Provider.FeedbackIconType.stError)
		Else
			BaseTech.SetFeedBackOff(1046)
			BaseTech.SetFeedBackOff(272)
		End If
	End Sub


	''' <summary>
	''' Mirror of the allowance check, with the error put on 1046 and suggesting the value of 272.
	''' </summary>
	Public Shared Sub Check3DTolerance(ByRef BaseTech As BaseTech)
		MoldErrorChecking.CheckForStrictlyPositiveValue(BaseTech, 1046)
		' With a tolerance of zero or below, the routine stops after clearing 272, so the
		' magnitude comparison is never made against it.
		If CDbl(BaseTech.GetValue(1046)) <= 0 Then
			BaseTech.SetFeedBackOff(272)
			Exit Sub
		End If

		If CDbl(BaseTech.GetValue(272)) = 0 Then
			BaseTech.SetFeedBackOff(1046)
			BaseTech.SetFeedBackOff(272)
		ElseIf Math.Abs(CDbl(BaseTech.GetValue(272))) <= CDbl(BaseTech.GetValue(1046)) Then
			BaseTech.SetFeedBackOn(1046, My.Resources.IDS_ToleranceStockAllowance + vbCrLf + My.Resources.IDS_ToleranceStockAllowanceFix + " " + CStr(Math.Round(CDbl(BaseTech.GetValue(272)), 6)), True, Provider.FeedbackIconType.stError)
		Else
			BaseTech.SetFeedBackOff(1046)
			BaseTech.SetFeedBackOff(272)
		End If
	End Sub

	''' <summary>
	''' Runs only while 3180 is true. Both fields are cleared first, so switching 3180 off removes
	''' an old message. It fails when 233 is below 1378, with the error on 1378 suggesting the value
	''' of 233.
	''' </summary>
	Public Shared Sub FinishStockAllowanceWalls(ByRef BaseTech As BaseTech)
		BaseTech.SetFeedBackOff(1378)
		BaseTech.SetFeedBackOff(233)

		If CBool(BaseTech.GetValue(3180)) = False Then
			Exit Sub
		End If

		If CDbl(BaseTech.GetValue(233)) < CDbl(BaseTech.GetValue(1378)) Then
			BaseTech.SetFeedBackOn(1378, My.Resources.IDS_RoughStockAllowance + vbCrLf + My.Resources.IDS_RoughStockAllowanceFix + " " + CStr(Math.Round(CDbl(BaseTech.GetValue(233)), 6)), True, Provider.FeedbackIconType.stError)
		End If
	End Sub

	''' <summary>
	''' Mirror of the finish-wall check: the same condition, with the error on 233 suggesting the
	''' value of 1378 through the second fix text.
	''' </summary>
	Public Shared Sub RoughStockAllowanceWalls(ByRef BaseTech As BaseTech)
		BaseTech.SetFeedBackOff(1378)
		BaseTech.SetFeedBackOff(233)

		If CBool(BaseTech.GetValue(3180)) = False Then
			Exit Sub
		End If

		If CDbl(BaseTech.GetValue(233)) < CDbl(BaseTech.GetValue(1378)) Then
			BaseTech.SetFeedBackOn(233, My.Resources.IDS_RoughStockAllowance + vbCrLf + My.Resources.IDS_RoughStockAllowanceFix2 + " " + CStr(Math.Round(CDbl(BaseTech.GetValue(1378)), 6)), True, Provider.FeedbackIconType.stError)
		End If
	End Sub

	''' <summary>
	''' Only while 245 is 1 or 2, this warns without blocking when the distance used by the chosen
	''' lead type is zero. Value 228 picks between 227 and 226, and 410 picks between 411 and 673 in
	''' the same way. All four fields are cleared first, so a warning disappears once 245 changes.
	''' </summary>
	Public Shared Sub LeadDistanceMoveWithNCComp(ByRef BaseTech As BaseTech)
		BaseTech.SetFeedBackOff(227)
		BaseTech.SetFeedBackOff(411)
		BaseTech.SetFeedBackOff(226)
		BaseTech.SetFeedBackOff(673)

		If CType(BaseTech.GetValue(245), Integer) = 1 Or CType(BaseTech.GetValue(245), Integer) = 2 Then
			Select Case CType(BaseTech.GetValue(228), Integer)
				Case 0 To 2, 11, 13 ' ltNone, ltTangent, ltArc1Point, itPunchGear, itCylindericInterpolation
					If CType(BaseTech.GetValue(227), Double) = 0 Then
						BaseTech.SetFeedBackOn(227, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
					End If
				Case 12, 14 'ltHelicalMove, ltHelicalMove_AutomaticExit
					If CType(BaseTech.GetValue(226), Double) = 0 Then
						BaseTech.SetFeedBackOn(226, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
					End If
				' For type 15, a warning appears only when both distances are zero, and it is then
				' shown on both fields.
				Case 15 'ltCompensatedHelicalMove
					If CType(BaseTech.GetValue(227), Double) = 0 And CType(BaseTech.GetValue(226), Double) = 0 Then
						BaseTech.SetFeedBackOn(226, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
						BaseTech.SetFeedBackOn(227, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
					End If
			End Select

			' Types not listed in either Select, such as 3, produce no warning.
			Select Case CType(BaseTech.GetValue(410), Integer)
				Case 0 To 2, 11, 13 ' ltNone, ltTangent, ltArc1Point, itPunchGear, itCylindericInterpolation
					If CType(BaseTech.GetValue(411), Double) = 0 Then
						BaseTech.SetFeedBackOn(411, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
					End If
				Case 12, 14 'ltHelicalMove, ltHelicalMove_AutomaticExit
					If CType(BaseTech.GetValue(673), Double) = 0 Then
						BaseTech.SetFeedBackOn(673, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
					End If
				Case 15 'ltCompensatedHelicalMove
					If CType(BaseTech.GetValue(411), Double) = 0 And CType(BaseTech.GetValue(673), Double) = 0 Then
						BaseTech.SetFeedBackOn(411, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
						BaseTech.SetFeedBackOn(673, My.Resources.IDS_LeadDistanceWithNCComp, False, Provider.FeedbackIconType.stWarning)
					End If
			End Select
		End If

	End Sub

	''' <summary>
	''' While 672 is true, the entry type must be 11 or 13. Otherwise warnings go on the entry field
	''' and on 672, and the function returns False. While 672 is false, it always returns True. The
	''' success branch clears only the entry field and leaves any feedback on 672 in place.
	''' </summary>
	Shared Function IsWrapPocketEntryValid(ByRef BaseTech As BaseTech, ByVal EntryCLCode As Integer) As Boolean
		If CType(BaseTech.GetValue(672), Boolean) = True And (CInt(BaseTech.GetValue(EntryCLCode)) <> 11) And (CInt(BaseTech.GetValue(EntryCLCode)) <> 13) Then
			BaseTech.SetFeedBackOn(EntryCLCode, My.Resources.IDS_OnlyPlungeEntryWithCylindricalInterpolation, False, Provider.FeedbackIconType.stWarning)
			BaseTech.SetFeedBackOn(672, My.Resources.IDS_OnlyPlungeEntryWithCylindricalInterpolation, False, Provider.FeedbackIconType.stWarning)
			Return False
		Else
			BaseTech.SetFeedBackOff(EntryCLCode)
			Return True
		End If
	End Function

	''' <summary>
	''' Same pattern as the entry check, but the exit type must be 2 or 5.
	''' </summary>
	Public Shared Function IsWrapPocketExitValid(ByRef BaseTech As BaseTech, ByVal ExitCLCode As Integer) As Boolean
		If CType(BaseTech.GetValue(672), Boolean) = True And (CInt(BaseTech.GetValue(ExitCLCode)) <> 2) And (CInt(BaseTech.GetValue(ExitCLCode)) <> 5) Then
			BaseTech.SetFeedBackOn(ExitCLCode, My.Resources.IDS_OnlyUpExitWithCylindricalInterpolation, False, Provider.FeedbackIconType.stWarning)
			BaseTech.SetFeedBackOn(672, My.Resources.IDS_OnlyUpExitWithCylindricalInterpolation, False, Provider.FeedbackIconType.stWarning)
			Return False
		Else
			BaseTech.SetFeedBackOff(ExitCLCode)
			Return True
		End If
	End Function

End Class
