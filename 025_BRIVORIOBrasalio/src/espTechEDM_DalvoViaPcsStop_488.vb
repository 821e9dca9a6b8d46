' Handles a parts-per-stack stop operation; DoDefaults only calls the empty CL7, and the only
' active rule is CL165.
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Setup
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaPcsStop_488
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		CL7()
	End Sub

	Sub CL7()

	End Sub

	Sub CL163()
	End Sub

	''' <summary>
	''' Passes only the value number 165 and not Me, unlike most WireEDM calls in these handlers.
	''' </summary>
	Sub CL165()
		WireEDM.CheckPartsPerStackForNonCuts(165)
	End Sub

	Sub CL613()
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


	Sub CL640()
	End Sub
   End Class
