' Reacts to value changes for an undercut turning operation. It copies 463 into 421, shows 460
' when 461 is set, checks spiral settings and geometry, and applies leadless moves. DoDefaults has
' an empty body.
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaUnderCut_487
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
	End Sub

	Sub CL7()
	End Sub

	Sub CL463()
		Dim dParameter As Double = GetValue(463)
		SetValue(421, dParameter)
	End Sub

	Sub CL461()
		' When 461 is true, 460 is shown and WireEDM.NxtFeature receives the UnderCut460 resource;
		' when it is false, 460 is only hidden.
		If CBool(GetValue(461)) Then
			SetHiddenStatus(460, False)
			WireEDM.NxtFeature(My.Resources.UnderCut460)
		Else
			SetHiddenStatus(460, True)
		End If
	End Sub

	Sub CL416()
	End Sub

	Sub CL417()
	End Sub

	Sub CL459()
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
           ' Passes both 421 and 630, so the spiral check uses the 421 value that CL463 copied
           ' from 463.
           WireEDM.SpiralVerification(Me, 421, 630)
       End Sub

	Sub CL613()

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

	Sub CL703()
		WireEDM.DisplayFeasibilityMessage(Me)
	End Sub

	Sub CL713()
		WireEDM.DisplayFeasibilityMessage(Me)
	End Sub

	Sub CL604()
	End Sub


	Sub CL642()
	End Sub

	Sub CL722()
		WireEDM.TurnPartGeometryError(Me)
	End Sub

	Sub CL603()
		WireEDM.LeadlessMovesCut(Me)
	End Sub

	Sub CL672()
		WireEDM.TurnMachiningDirection(Me)
	End Sub

   End Class
