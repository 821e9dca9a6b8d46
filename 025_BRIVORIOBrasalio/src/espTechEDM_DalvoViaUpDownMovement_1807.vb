' Shows one of two paired values depending on a mode value, and keeps each pair as negatives of
' each other.
Option Compare Text

Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaUpDownMovement_1807
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		CL663() : CL666() : CL7()
	End Sub


	Sub CL7()
	End Sub

	Sub CL663()
		' A mode of 2 shows 664 and hides 665; any other value does the reverse, so exactly one of
		' the pair is visible.
		If GetValue(663) = 2 Then
			SetHiddenStatus(664, False)
			SetHiddenStatus(665, True)
		Else
			SetHiddenStatus(664, True)
			SetHiddenStatus(665, False)
		End If
	End Sub

	Sub CL666()
		If GetValue(666) = 2 Then
			SetHiddenStatus(667, False)
			SetHiddenStatus(668, True)
		Else
			SetHiddenStatus(667, True)
			SetHiddenStatus(668, False)
		End If
	End Sub


	Sub CL664()
		' Writes the negation of 664 into 665, so 664 = 2.5 gives 665 = -2.5.
		SetValue(665, CDbl(-GetValue(664)))
	End Sub

	Sub CL667()
		SetValue(668, CDbl(-GetValue(667)))
	End Sub
End Class
