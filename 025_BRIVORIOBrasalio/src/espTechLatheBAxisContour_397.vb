' Sets defaults and change handlers for a lathe technology that uses the external turning tool
' style, building on BaseTech. DoDefaults unlocks the parameters, fills heads and spindles and
' applies the tool defaults. It then runs a fixed list of CLn handlers so that their effects hold
' for the starting values, and it ends with DoAfterSetSpeedFeeds. The speed handlers chain into a
' feed handler, so a change to either speed field also refreshes the feed pair. Most CLn subs are
' empty and do nothing when called.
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


Public Class espTechLatheBAxisContour_397 :Inherits BaseTech
	Public Overrides Sub DoAfterSetSpeedFeeds()
		' Skips the null check while IsBeforeDoDefault is set. DoDefaults calls this sub as its
		' last step, after every listed handler has run.
		If IsBeforeDoDefault Then Return
		IsNullAllLathe(Me)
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
		TurningToolDoDefaults(eToolStyle.tlTurningExternal, Me)
		' The handlers run in this order. CL1784 runs before CL261, and CL261 calls CL1784 again,
		' so FinishLeadOut runs twice during defaults.
		CL2502
		CL1762
		CL1784
		CL1781
		CL694
		CL693
		CL235
		CL261
		CL3454
		CL3455
		CL3456
		CL3457
		DoAfterSetSpeedFeeds
	End Sub
	''' <summary>
	''' Writes 418 from LatheSpeed_CSSfromRPM and then calls CL416, so one edit refreshes 418, then
	''' 191, then the null check.
	''' </summary>
	Sub CL194() 
		SetValue(418, LatheSpeed_CSSfromRPM(Me)) 
		CL416
	End Sub
	''' <summary>
	''' Mirror of CL194: it recomputes 194 with LatheSpeed_RPMfromCSS and then refreshes 191 through
	''' CL416.
	''' </summary>
	Sub CL418() 
		SetValue(194, LatheSpeed_RPMfromCSS(Me)) 
		CL416
	End Sub
	''' <summary>
	''' Recomputes 416 and runs the null check. It does not call CL416, so the two feed handlers
	''' never call each other in a loop.
	''' </summary>
	Sub CL191() 
		SetValue(416, LatheFeed_PRfromPM(Me)) 
		IsNullAllLathe(Me)
	End Sub
	Sub CL416() 
		SetValue(191, LatheFeed_PMfromPR(Me)) 
		IsNullAllLathe(Me)
	End Sub
	''' <summary>
	''' Refreshes 194 and 191 with the speed first, so the feed conversion runs after the speed
	''' value is updated. No null check follows here.
	''' </summary>
	Sub CL103() 
		SetValue(194, LatheSpeed_RPMfromCSS(Me)) 
		SetValue(191, LatheFeed_PMfromPR(Me)) 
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
	Sub CL498() 
		TurningToolOnChange(eToolStyle.tlTurningExternal, Me)
	End Sub
	Sub CL2502() 
		HideShowToolOrientationAngle(eToolStyle.tlTurningExternal, Me)
	End Sub
	Sub CL2503() 
	End Sub
	Sub CL1093() 
	End Sub
	Sub CL7() 
	End Sub
	Sub CL879() 
	End Sub
	Sub CL878() 
	End Sub
	Sub CL877() 
	End Sub
	Sub CL876() 
	End Sub
	Sub CL875() 
	End Sub
	Sub CL884() 
	End Sub
	Sub CL883() 
	End Sub
	Sub CL882() 
	End Sub
	Sub CL881() 
	End Sub
	Sub CL880() 
	End Sub
	Sub CL613() 
	End Sub
	Sub CL1427() 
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
	Sub CL1784() 
		FinishLeadOut(Me)
	End Sub
	Sub CL1781() 
		FinishLeadIn(Me)
	End Sub
	Sub CL694() 
		ExitMode(Me)
	End Sub
	Sub CL693() 
		EntryMode(Me)
	End Sub
	Sub CL2911()
	End Sub
	Sub CL180()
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
	Sub CL2928()
	End Sub
	Sub CL236() 
	End Sub
	Sub CL235() 
		' When 235 is False or 0, Not CBool gives True and parameters 397, 180, 875 and 876 are
		' hidden. Any nonzero value shows all four.
		SetHiddenStatus(397,Not CBool(GetValue(235)))
		SetHiddenStatus(180,Not CBool(GetValue(235)))
		SetHiddenStatus(875,Not CBool(GetValue(235)))
		SetHiddenStatus(876,Not CBool(GetValue(235)))
	End Sub
	Sub CL527() 
	End Sub
	Sub CL797() 
	End Sub
	Sub CL792() 
	End Sub
	Sub CL793() 
	End Sub
	Sub CL269() 
	End Sub
	Sub CL268() 
	End Sub
	''' <summary>
	''' FilterFinishLeadOut runs first and FinishLeadOut (through CL1784) second; the order stays
	''' the same each time this sub runs.
	''' </summary>
	Sub CL261() 
		FilterFinishLeadOut(Me)
		CL1784
	End Sub
	''' <summary>
	''' CL3454 and CL3455 run the same CheckEdgeBreakLeadOutAngles call, so a change to either one
	''' runs the same check.
	''' </summary>
	Sub CL3454() 
		CheckEdgeBreakLeadOutAngles(Me)
	End Sub
	Sub CL3455() 
		CheckEdgeBreakLeadOutAngles(Me)
	End Sub
	''' <summary>
	''' CL3456 and CL3457 each pass their own parameter number to CheckForPositiveValue.
	''' </summary>
	Sub CL3456() 
		CheckForPositiveValue(Me, 3456)
	End Sub
	Sub CL3457() 
		CheckForPositiveValue(Me, 3457)
	End Sub
End Class
