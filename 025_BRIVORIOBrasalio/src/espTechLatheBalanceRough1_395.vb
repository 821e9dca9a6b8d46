' Sets defaults and change handlers for a lathe technology that has both rough and finish passes
' and uses external and boring turning tools. DoDefaults sets heads, spindles and both tool
' styles, then runs the handlers that hide or show parameters, lead-ins, lead-outs and tabs, and
' ends with the null checks for both passes. Each pass has its own speed and feed pairs: rough
' uses 194/418 and 191/416, and finish uses 540/541 and 538/539. In each pair, the speed handler
' also refreshes the feed. CL1396 and CL239 guard each other so that both flags never end up false
' together.
Imports System.Math
Imports ESPRIT.Lathe
Imports ESPRIT.Utilities
Imports ESPRIT.Utilities.ML
Imports ESPRIT.SpeedsFeeds
Imports ESPRIT.Utilities.NC
Imports ESPRIT.LatheErrorChecking

'START OF ADDINS EDITABLE REGION - ModuleLevel
'Enter any additional module level items here
'END OF ADDINS EDITABLE REGION


Public Class espTechLatheBalanceRough1_395 :Inherits BaseTech
	''' <summary>
	''' After the defaults, this runs the null checks for both the rough values and the finish
	''' values.
	''' </summary>
	Public Overrides Sub DoAfterSetSpeedFeeds()
		If IsBeforeDoDefault Then Return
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
		UnLockAll(Me)
		SetHeads(Me, 797)
		SetSpindles(Me, 793)
		' SetHeads is called a second time, with 841, after the spindles are set.
		SetHeads(Me, 841)
		TurningToolDoDefaults(eToolStyle.tlTurningExternal, Me)
		TurningToolDoDefaults(eToolStyle.tlTurningBoring, Me)
		CL2502
		CL2514
		CL1763
		CL410
		CL1762
		CL1784
		CL1781
		CL694
		CL693
		' CL2931 runs here, and CL261 below calls it again. Its case 1 reads 261, so the
		' stock-type visibility is computed a second time after 261's own handling.
		CL2931
		CL235
		CL228
		CL783
		CL245
		CL239
		CL1396
		CL2516
		CL261
		CL3454
		CL3455
		CL3456
		CL3457
		DoAfterSetSpeedFeeds
	End Sub
	Sub CL194() 
		SetValue(418, LatheSpeed_CSSfromRPM(Me)) 
		CL416
	End Sub
	Sub CL418() 
		SetValue(194, LatheSpeed_RPMfromCSS(Me)) 
		CL416
	End Sub
	Sub CL191() 
		SetValue(416, LatheFeed_PRfromPM(Me)) 
		IsNullAllLathe(Me)
	End Sub
	Sub CL416() 
		SetValue(191, LatheFeed_PMfromPR(Me)) 
		IsNullAllLathe(Me)
	End Sub
	''' <summary>
	''' Recomputes the rough speed and feed and then the finish speed and feed, each with the speed
	''' before the feed.
	''' </summary>
	Sub CL103() 
		SetValue(194, LatheSpeed_RPMfromCSS(Me)) 
		SetValue(191, LatheFeed_PMfromPR(Me)) 
		SetValue(540,FinishLatheSpeed_RPMfromCSS(Me)) 
		SetValue(538,FinishLatheFeed_PMfromPR(Me)) 
	End Sub
	Sub CL196() 
	End Sub
	Sub CL193() 
	End Sub
	Sub CL198() 
	End Sub
	Sub CL197() 
	End Sub
	Sub CL118() 
	End Sub
	Sub CL1762() 
		UseFeedSpeedKB(Me)
	End Sub
	Sub CL432() 
	End Sub
	''' <summary>
	''' The finish speed pair works like CL194/CL418: it writes the other speed form and then calls
	''' CL539, which refreshes 538 and runs the finish null check.
	''' </summary>
	Sub CL540() 
		SetValue(541,FinishLatheSpeed_CSSfromRPM(Me)) 
		CL539
	End Sub
	Sub CL541() 
		SetValue(540,FinishLatheSpeed_RPMfromCSS(Me)) 
		CL539
	End Sub
	''' <summary>
	''' Does not call CL539, so the finish feed handlers cannot loop into each other.
	''' </summary>
	Sub CL538() 
		SetValue(539,FinishLatheFeed_PRfromPM(Me)) 
		IsNullAllLatheFinish(Me)
	End Sub
	Sub CL539() 
		SetValue(538,FinishLatheFeed_PMfromPR(Me)) 
		IsNullAllLatheFinish(Me)
	End Sub
	Sub CL1763() 
		FinishUseFeedSpeedKB(Me)
	End Sub
	Sub CL498() 
		TurningToolOnChange(eToolStyle.tlTurningExternal, Me)
	End Sub
	Sub CL2502() 
		HideShowToolOrientationAngle(eToolStyle.tlTurningExternal, Me)
	End Sub
	Sub CL2503() 
	End Sub
	Sub CL711() 
		TurningToolOnChange(eToolStyle.tlTurningBoring, Me)
	End Sub
	Sub CL2514() 
		HideShowToolOrientationAngle(eToolStyle.tlTurningBoring, Me)
	End Sub
	Sub CL2515() 
	End Sub
	Sub CL7() 
	End Sub
	Sub CL841() 
	End Sub
	''' <summary>
	''' A True value in 1396 passes False to SetTabStatus for "Rough", and any other value passes
	''' True.
	''' </summary>
	Sub CL1396() 
		If GetValue(1396)
			SetTabStatus(False,"Rough")
		Else
			SetTabStatus(True,"Rough")
			' If 239 is also false, it is set to True and the "Finish" tab is given False, the
			' same call CL239 makes for a True value. For example, clearing 1396 while 239 is 0
			' leaves 239 at True.
			If not CBool(GetValue(239))
				SetValue(239,True)
				SetTabStatus(False,"Finish")
			End If
		End If
	End Sub
	Sub CL613() 
	End Sub
	Sub CL2517() 
	End Sub
	Sub CL2518() 
	End Sub
	Sub CL2516() 
		' A value of 1 shows 713, 2517 and 2518. Any other value, including 0, hides all three.
		If CInt(GetValue(2516)) = 1


			SetHiddenStatus(713, False)
			SetHiddenStatus(2517, False)
			SetHiddenStatus(2518, False)
		Else
			SetHiddenStatus(713, True)
			SetHiddenStatus(2517, True)
			SetHiddenStatus(2518, True)
		End If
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
	Sub CL640() 
	End Sub
	Sub CL397() 
	End Sub
	Sub CL122() 
	End Sub
	Sub CL1764() 
	End Sub
	Sub CL410() 
		RoughLeadOut(Me)
	End Sub
	Sub CL407() 
	End Sub
	Sub CL1784() 
		FinishLeadOut(Me)
	End Sub
	Sub CL1781() 
		FinishLeadIn(Me)
	End Sub
	Sub CL421() 
	End Sub
	Sub CL422() 
	End Sub
	Sub CL430() 
	End Sub
	Sub CL694() 
		ExitMode(Me)
	End Sub
	Sub CL693() 
		EntryMode(Me)
	End Sub
	Sub CL715() 
	End Sub
	Sub CL714() 
	End Sub
	Sub CL172() 
	End Sub
	Sub CL434() 
	End Sub
	Sub CL713() 
	End Sub
	Sub CL2906()
	End Sub
	Sub CL2910()
	End Sub
	Sub CL2908()
	End Sub
	Sub CL2904()
	End Sub
	Sub CL2905()
	End Sub
	Sub CL2909()
	End Sub
	Sub CL2907()
	End Sub
	Sub CL2903()
	End Sub
	Sub CL2911()
	End Sub
	Sub CL180()
	End Sub
	Sub CL2902()
	End Sub
	Sub CL2901()
	End Sub
	Sub CL2917()
	End Sub
	Sub CL2915()
	End Sub
	Sub CL2925()
	End Sub
	Sub CL2923()
	End Sub
	Sub CL2913()
	End Sub
	Sub CL2912()
	End Sub
	Sub CL2918()
	End Sub
	Sub CL2916()
	End Sub
	Sub CL2926()
	End Sub
	Sub CL2924()
	End Sub
	Sub CL2914()
	End Sub
	Sub CL736()
	End Sub
	Sub CL2927()
	End Sub
	Sub CL2921()
	End Sub
	Sub CL2922()
	End Sub
	Sub CL2919()
	End Sub
	Sub CL2920()
	End Sub
	Sub CL2929()
	End Sub
	Sub CL217()
	End Sub
	Sub CL2928()
	End Sub
	''' <summary>
	''' Runs RefreshStockTypes before reading 2931, then shows a different set out of 2901, 434,
	''' 504, 503 and 2902 for each case. A value outside 1 to 4 matches no case and leaves all five
	''' as they were.
	''' </summary>
	Sub CL2931() 
		RefreshStockTypes(Me)
		Select Case CInt(GetValue(2931))
			Case 1


				' In case 1 the choice depends on 261: with 261 = 3, 2901 is shown and 434 hidden;
				' any other value swaps them.
				If CInt(GetValue(261)) = 3 Then
					SetHiddenStatus(2901, False)
					SetHiddenStatus(434, True)
				Else

					SetHiddenStatus(2901, True)
					SetHiddenStatus(434, False)
				End If

				SetHiddenStatus(504, True)
				SetHiddenStatus(503, True)
				SetHiddenStatus(2902, True)

			Case 3


				SetHiddenStatus(2901, True)
				SetHiddenStatus(434, True)
				SetHiddenStatus(504, True)
				SetHiddenStatus(503, True)
				SetHiddenStatus(2902, False)

			Case 2


				SetHiddenStatus(2901, True)
				SetHiddenStatus(434, True)
				SetHiddenStatus(504, False)
				SetHiddenStatus(503, False)
				SetHiddenStatus(2902, True)

			' Case 4 hides all five parameters.
			Case 4


				SetHiddenStatus(2901, True)
				SetHiddenStatus(434, True)
				SetHiddenStatus(504, True)
				SetHiddenStatus(503, True)
				SetHiddenStatus(2902, True)

		End Select
	End Sub
	Sub CL236() 
	End Sub
	Sub CL235() 
		SetHiddenStatus(397,Not CBool(GetValue(235)))
		SetHiddenStatus(180,Not CBool(GetValue(235)))
	End Sub
	''' <summary>
	''' Mirror of CL1396 with the two flags swapped. Clearing 239 while 1396 is false sets 1396 to
	''' True and gives False to the "Rough" tab.
	''' </summary>
	Sub CL239() 
		If GetValue(239)
			SetTabStatus(False,"Finish")
		Else
			SetTabStatus(True,"Finish")
			If Not CBool(GetValue(1396))
				SetValue(1396,True)
				SetTabStatus(False,"Rough")
			End If
		End If
	End Sub
	Sub CL228() 
		RoughLeadIn(Me)
	End Sub
	Sub CL783() 
		' Values 2 and 3 show 430. Every other value hides it.
		Select Case CInt(GetValue(783))
			Case 2, 3


				SetHiddenStatus(430, False)

			Case Else


				SetHiddenStatus(430, True)

		End Select
	End Sub
	Sub CL504() 
	End Sub
	Sub CL503() 
	End Sub
	Sub CL779() 
	End Sub
	Sub CL527() 
	End Sub
	Sub CL245() 
	End Sub
	Sub CL797() 
	End Sub
	Sub CL792() 
	End Sub
	Sub CL793() 
	End Sub
	Sub CL528() 
	End Sub
	Sub CL269() 
	End Sub
	Sub CL268() 
	End Sub
	''' <summary>
	''' Recomputes the stock-type visibility first, because case 1 of CL2931 reads 261, and then
	''' filters the finish lead-out and applies it.
	''' </summary>
	Sub CL261() 
		CL2931
		FilterFinishLeadOut(Me)
		CL1784
	End Sub
	Sub CL3454() 
		CheckEdgeBreakLeadOutAngles(Me)
	End Sub
	Sub CL3455() 
		CheckEdgeBreakLeadOutAngles(Me)
	End Sub
	Sub CL3456() 
		CheckForPositiveValue(Me, 3456)
	End Sub
	Sub CL3457() 
		CheckForPositiveValue(Me, 3457)
	End Sub
End Class
