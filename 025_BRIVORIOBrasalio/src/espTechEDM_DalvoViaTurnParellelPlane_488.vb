' Reacts to value changes for a parallel-plane turning operation, mostly through WireEDM checks on
' geometry, conic settings, machining direction and leadless moves.
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaTurnParellelPlane_488
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		' VB names are case-insensitive, so Cl201 resolves to CL201; 463 is copied into 421 before
		' the return leadless moves are applied.
		CL463() : Cl201()
	End Sub

	Sub CL7()
	End Sub

	''' <summary>
	''' Copies 463 through a Double, so 421 always takes the current value of 463.
	''' </summary>
	Sub CL463()
		Dim dParameter As Double = GetValue(463)
		SetValue(421, dParameter)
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

	Sub CL723()
	End Sub

	Sub CL630()
		WireEDM.ConicVerification(630)
	End Sub

	Sub CL423()
		WireEDM.TurnPartGeometryError(Me)
	End Sub

	Sub CL422()
		WireEDM.TurnPartGeometryError(Me)
	End Sub

	Sub CL201()
		WireEDM.LeadlessMovesReturn(Me)
	End Sub

	Sub CL604()
	End Sub

	Sub CL603()
		WireEDM.LeadlessMovesCut(Me)
	End Sub


	Sub CL672()
		WireEDM.TurnMachiningDirection(Me)
	End Sub
   End Class
