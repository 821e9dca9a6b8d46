' Sets defaults and change handlers for a lathe technology with an external turning tool and a
' tool-selection group. DoDefaults sets heads, two spindle parameters and a turret, applies the
' tool defaults, and runs CL2502, CL782 and CL1762. The speed handlers chain into the feed
' handlers as in the other technologies, but no null check follows. CL782 turns the
' "ToolSelection" group and its two parameters on or off together.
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


Public Class espTechLatheBarfeed_154 :Inherits BaseTech
	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub
	Public Overrides Sub DoBeforeRebuild()
	End Sub
	Public Overrides Sub DoAfterRebuild()
	End Sub
	''' <summary>
	''' Neither DoAfterSetSpeedFeeds nor a null check is called here; the defaults stop after
	''' CL1762.
	''' </summary>
	Public Overrides Sub DoDefaults()
		UnLockAll(Me)
		SetHeads(Me, 797)
		SetSpindles(Me, 793)
		SetSpindles(Me, 778)
		SetTurrets(Me, 792)
		TurningToolDoDefaults(eToolStyle.tlTurningExternal, Me)
		CL2502
		CL782
		CL1762
	End Sub
	Sub CL194() 
		SetValue(418, LatheSpeed_CSSfromRPM(Me)) 
		CL416
	End Sub
	Sub CL418() 
		SetValue(194, LatheSpeed_RPMfromCSS(Me)) 
		CL416
	End Sub
	''' <summary>
	''' Unlike the contour technologies, the feed handlers only convert and do not run
	''' IsNullAllLathe afterwards.
	''' </summary>
	Sub CL191() 
		SetValue(416, LatheFeed_PRfromPM(Me)) 
	End Sub
	Sub CL416() 
		SetValue(191, LatheFeed_PMfromPR(Me)) 
	End Sub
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
	Sub CL7() 
	End Sub
	Sub CL276() 
	End Sub
	Sub CL613() 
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
	Sub CL726() 
	End Sub
	''' <summary>
	''' Calls SetValuesEqual with 790 and 176 whenever this handler runs.
	''' </summary>
	Sub CL176() 
		SetValuesEqual(790,176) 
	End Sub
	Sub CL212() 
	End Sub
	Sub CL782() 
		' A value of 0 passes False to SetGroupStatus for "ToolSelection" and hides 792 and 778.
		' Any nonzero value reverses all three.
		If CInt(GetValue(782)) = 0


			SetGroupStatus(False, "ToolSelection")
			SetHiddenStatus(792, True)
			SetHiddenStatus(778, True)
		Else

			SetGroupStatus(True, "ToolSelection")
			SetHiddenStatus(792, False)
			SetHiddenStatus(778, False)
		End If
	End Sub
	Sub CL778() 
	End Sub
	Sub CL792() 
	End Sub
	Sub CL793() 
	End Sub
	Sub CL790() 
	End Sub
	Sub CL527() 
	End Sub
	Sub CL797() 
	End Sub
	Sub CL427() 
	End Sub
	Sub CL426() 
	End Sub
	Sub CL425() 
	End Sub
End Class
