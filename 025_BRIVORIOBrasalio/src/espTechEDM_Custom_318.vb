''' <summary>
''' Overrides the four BaseTech hooks with empty bodies, so this page adds no behavior.
''' </summary>
Public Class espTechEDM_Custom_318
	Inherits BaseTech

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

End Class
