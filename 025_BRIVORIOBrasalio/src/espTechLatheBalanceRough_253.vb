' Declares change handlers for a lathe technology with rough and finish values. DoDefaults and the
' rule and rebuild hooks are empty, so this class sets no defaults and hides nothing itself. Only
' three handlers have bodies: CL1762 applies the rough feed/speed lookup, and CL1763 and CL239
' both apply the finish lookup. None of the speed or feed handlers converts between the two forms
' here.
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


Public Class espTechLatheBalanceRough_253 :Inherits BaseTech
	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub
	Public Overrides Sub DoBeforeRebuild()
	End Sub
	Public Overrides Sub DoAfterRebuild()
	End Sub
	''' <summary>
	''' Empty, so no handler runs at default time and every parameter keeps the state BaseTech gives
	''' it.
	''' </summary>
	Public Overrides Sub DoDefaults()
	End Sub
	Sub CL7() 
	End Sub
	Sub CL613() 
	End Sub
	Sub CL356() 
	End Sub
	Sub CL357() 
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
	Sub CL103() 
	End Sub
	Sub CL640() 
	End Sub
	Sub CL375() 
	End Sub
	Sub CL118() 
	End Sub
	Sub CL122() 
	End Sub
	''' <summary>
	''' This is the only rough-pass handler with a body in this class.
	''' </summary>
	Sub CL1762() 
		UseFeedSpeedKB(Me)
	End Sub
	Sub CL410() 
	End Sub
	Sub CL411() 
	End Sub
	Sub CL1763() 
		FinishUseFeedSpeedKB(Me)
	End Sub
	Sub CL1764() 
	End Sub
	Sub CL407() 
	End Sub
	Sub CL1761() 
	End Sub
	Sub CL421() 
	End Sub
	Sub CL422() 
	End Sub
	Sub CL418() 
	End Sub
	Sub CL430() 
	End Sub
	Sub CL695() 
	End Sub
	Sub CL416() 
	End Sub
	Sub CL694() 
	End Sub
	Sub CL693() 
	End Sub
	Sub CL432() 
	End Sub
	Sub CL713() 
	End Sub
	Sub CL711() 
	End Sub
	Sub CL434() 
	End Sub
	Sub CL172() 
	End Sub
	Sub CL715() 
	End Sub
	Sub CL714() 
	End Sub
	Sub CL191() 
	End Sub
	Sub CL194() 
	End Sub
	Sub CL197() 
	End Sub
	Sub CL196() 
	End Sub
	Sub CL736() 
	End Sub
	Sub CL198() 
	End Sub
	Sub CL193() 
	End Sub
	Sub CL217() 
	End Sub
	Sub CL779() 
	End Sub
	Sub CL498() 
	End Sub
	Sub CL236() 
	End Sub
	Sub CL783() 
	End Sub
	Sub CL227() 
	End Sub
	Sub CL228() 
	End Sub
	''' <summary>
	''' Runs the same FinishUseFeedSpeedKB call as CL1763, so a change to 239 also reapplies the
	''' finish feed/speed lookup.
	''' </summary>
	Sub CL239() 
		FinishUseFeedSpeedKB(Me)
	End Sub
	Sub CL235() 
	End Sub
	Sub CL792() 
	End Sub
	Sub CL241() 
	End Sub
	Sub CL793() 
	End Sub
	Sub CL527() 
	End Sub
	Sub CL797() 
	End Sub
	Sub CL246() 
	End Sub
	Sub CL245() 
	End Sub
	Sub CL268() 
	End Sub
	Sub CL269() 
	End Sub
	Sub CL261() 
	End Sub
	Sub CL528() 
	End Sub
	Sub CL541() 
	End Sub
	Sub CL540() 
	End Sub
	Sub CL539() 
	End Sub
	Sub CL538() 
	End Sub
End Class
