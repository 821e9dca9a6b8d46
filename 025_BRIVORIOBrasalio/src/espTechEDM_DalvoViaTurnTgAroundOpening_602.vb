' Reacts to value changes for a turning operation around an opening. The handlers raise geometry
' errors or feasibility messages and apply leadless moves through WireEDM.
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaTurnTgAroundOpening_602
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		' CL463 has an empty body in this class, so the defaults here apply only the return
		' leadless moves through CL201.
		CL463() : CL201()
	End Sub

	Sub CL7()
	End Sub

	Sub CL463()
	End Sub

	Sub CL415()
	End Sub


	Sub CL620()
	End Sub

	Sub CL619()
	End Sub

	Sub CL617()
	End Sub

	Sub CL412()
	End Sub

	Sub CL413()
	End Sub

	Sub CL411()
	End Sub

	Sub CL414()
	End Sub

	Sub CL710()
	End Sub

	Sub CL720()
	End Sub

	Sub CL630()


	End Sub

	Sub CL423()
		WireEDM.TurnPartGeometryError(Me)
	End Sub

	Sub CL421()

	End Sub

	Sub CL422()
		WireEDM.TurnPartGeometryError(Me)
	End Sub


	Sub CL201()
		WireEDM.LeadlessMovesReturn(Me)
	End Sub

	Sub CL703()
		WireEDM.DisplayFeasibilityMessage(Me)
	End Sub

	Sub CL713()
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

	Sub CL603()
		WireEDM.LeadlessMovesCut(Me)
	End Sub
End Class
