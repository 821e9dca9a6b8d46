''' <summary>
''' Declares a technology page whose BaseTech overrides and CL handlers all have empty bodies; no
''' state is kept.
''' </summary>
Public Class espTechEDM_FanucInsert_423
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

#Region "CL Methods"

	Public Sub CL281()

	End Sub

	Public Sub CL7()

	End Sub

	Public Sub CL613()

	End Sub

	Public Sub CL639()

	End Sub

	Public Sub CL638()

	End Sub

	Public Sub CL637()

	End Sub

	Public Sub CL636()

	End Sub

	Public Sub CL635()

	End Sub

	Public Sub CL634()

	End Sub

	Public Sub CL633()

	End Sub

	Public Sub CL632()

	End Sub

	Public Sub CL631()

	End Sub

	Public Sub CL5273()

	End Sub

	Public Sub CL212()

	End Sub

	Public Sub CL213()

	End Sub

	''' <summary>
	''' Empty here, so changing 237 does not alter the hidden state of 5273 on this page.
	''' </summary>
	Public Sub CL237()

	End Sub

#End Region

End Class
