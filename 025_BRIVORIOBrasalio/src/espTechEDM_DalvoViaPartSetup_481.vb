''' <summary>
''' Reacts to value changes in a part setup. CL157, CL158 and CL176 each set 159 to the negated
''' Double of 176, so 176 = 1.5 gives 159 = -1.5 whichever of the three changed. CL604 passes 604 to
''' the file-name validity check. The other handlers and DoDefaults are empty.
''' </summary>
Public Class espTechEDM_DalvoViaPartSetup_481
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

	Sub CL304()
	End Sub

	Sub CL604()
		WireEDMErrorChecking.CheckFileNameValidity(Me, 604)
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


	Sub CL142()
	End Sub

	Sub CL141()
	End Sub

	Sub CL5315()
	End Sub


	Sub CL5314()
	End Sub

	Sub CL159()
	End Sub

	Sub CL158()
		SetValue(159, -CDbl(GetValue(176)))
	End Sub

	Sub CL157()
		SetValue(159, -CDbl(GetValue(176)))
	End Sub

	Sub CL154()
	End Sub

	Sub CL153()
	End Sub

	Sub CL152()
	End Sub

	Sub CL176()
		SetValue(159, -CDbl(GetValue(176)))
	End Sub

	Sub CL219()
	End Sub

	Sub CL220()
	End Sub
End Class
