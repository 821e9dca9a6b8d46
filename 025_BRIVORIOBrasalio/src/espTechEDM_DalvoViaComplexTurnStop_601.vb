' Sets defaults and reacts to value changes for a turning stop operation by passing the operation
' to WireEDM routines for leadless moves, geometry errors and feasibility messages.
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Setup
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaComplexTurnStop_601
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	''' <summary>
	''' Unlocks every value first, then applies CL201 and CL603 so the return and cut leadless moves
	''' start out consistent.
	''' </summary>
	Public Overrides Sub DoDefaults()
		Utilities.UnLockAll(Me)

		CL201()
		CL603()
	End Sub


	Sub CL7()

	End Sub

	Sub CL205()

	End Sub

	Sub CL204()

	End Sub

	Sub CL703()
		WireEDM.DisplayFeasibilityMessage(Me)
	End Sub

	Sub CL612()
		WireEDM.TurnPartGeometryError(Me)
	End Sub

	Sub CL642()
	End Sub

	Sub CL722()
		WireEDM.TurnPartGeometryError(Me)
	End Sub

	Sub CL201()
		WireEDM.LeadlessMovesReturn(Me)
	End Sub

	Sub CL603()
		WireEDM.LeadlessMovesCut(Me)
	End Sub
End Class
