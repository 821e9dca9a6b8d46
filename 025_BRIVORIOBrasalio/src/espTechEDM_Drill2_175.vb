''' <summary>
''' Overrides the four BaseTech hooks with empty bodies, and its custom, coding-library and handler
''' regions hold no members, so the page adds nothing.
''' </summary>
Public Class espTechEDM_Drill2_175
	Inherits BaseTech

#Region "Custom beforecalc"



#End Region

#Region "Methods"

	Public Overrides Sub DoBeforeProcessOperationRules()

	End Sub

	Public Overrides Sub DoBeforeRebuild()

	End Sub

	Public Overrides Sub DoAfterRebuild()

	End Sub

	Public Overrides Sub DoDefaults()

	End Sub

#End Region

#Region "Coding Libraries Methods"



#End Region

#Region "Handler Methods"


#End Region

End Class
