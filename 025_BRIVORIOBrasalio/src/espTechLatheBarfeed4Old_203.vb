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


Public Class espTechLatheBarfeed4Old_203 :Inherits BaseTech
	''' <summary>
	''' All four hooks are empty, so this page gets no defaults, field rules or checks from this
	''' class.
	''' </summary>
	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub
	Public Overrides Sub DoBeforeRebuild()
	End Sub
	Public Overrides Sub DoAfterRebuild()
	End Sub
	Public Overrides Sub DoDefaults()
	End Sub
End Class
