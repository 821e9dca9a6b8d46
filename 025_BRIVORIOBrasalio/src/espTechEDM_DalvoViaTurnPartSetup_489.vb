' Reacts to value changes for a turning part setup. Block size, part Z, collision and dowel
' changes are checked by WireEDM routines, and DoDefaults applies only the dowel rule (CL143).
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaTurnPartSetup_489
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		CL143()
	End Sub

	Sub CL7()
	End Sub

	Sub CL305()
	End Sub

	Sub CL306()
	End Sub

	Sub CL141()
		WireEDM.CheckBlockSize(Me)
	End Sub

	''' <summary>
	''' Part Z is checked first, and then the change is applied across every turn operation.
	''' </summary>
	Sub CL180()
		WireEDM.CheckSetPartZ(Me)
		WireEDM.AllTurnOperations(Me)
	End Sub


	Sub CL293()
	End Sub

	Sub CL292()
	End Sub

	Sub CL489()
		WireEDM.CheckCollision(Me)
	End Sub

	Sub CL175()
	End Sub

	Sub CL457()
	End Sub

	Sub CL456()
	End Sub


	Sub CL15()
		WireEDM.TurnPartSetupDalvoVia(Me)
	End Sub

	Sub CL164()
		WireEDM.CheckTurn2axOperationExistence(Me)
	End Sub

	Sub CL80()
	End Sub

	Sub CL306_5322()
	End Sub

	Sub CL143()
		WireEDM.OnModifyCntDowel(Me)
	End Sub
End Class
