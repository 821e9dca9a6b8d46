''' <summary>
''' Controls which values are shown for an insert operation through parent–child visibility rules.
''' DoDefaults runs CL303, CL341, CL295 and CL455, which reads each checkbox and shows or hides its
''' dependents. When a parent such as 341 or 295 is on, it shows its child selector and then calls
''' that child's handler (CL282, CL422, CL421). That handler chooses between fields by testing for
''' the value 2. When the parent is off, it hides the selector and every field below it, so no child
''' stays visible under a cleared parent. CL282 makes 284 and the pair 268/269 mutually exclusive.
''' </summary>
Public Class espTechEDM_DalvoViaInsert_483
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		CL303() : CL341() : CL295() : CL455()
	End Sub


	Sub CL284()
	End Sub

	Sub CL282()

		If CInt(GetValue(282)) = 2 Then
			SetHiddenStatus(284, True)
			SetHiddenStatus(268, False)
			SetHiddenStatus(269, False)
		Else
			SetHiddenStatus(284, False)
			SetHiddenStatus(268, True)
			SetHiddenStatus(269, True)
		End If
	End Sub

	Sub CL7()

	End Sub

	Sub CL295()
		If GetValue(295) Then
			SetHiddenStatus(422, False)
			SetHiddenStatus(421, False)
			CL422()
			CL421()

		Else
			SetHiddenStatus(422, True)
			SetHiddenStatus(248, True)
			SetHiddenStatus(421, True)
			SetHiddenStatus(247, True)
		End If

	End Sub

	Sub CL303()
		If GetValue(303) Then
			SetHiddenStatus(172, False)
		Else
			SetHiddenStatus(172, True)
		End If
	End Sub


	Sub CL341()
		If GetValue(341) Then
			SetHiddenStatus(282, False)
			CL282()
		Else
			SetHiddenStatus(282, True)
			SetHiddenStatus(284, True)
			SetHiddenStatus(268, True)
			SetHiddenStatus(269, True)
		End If
	End Sub


	Sub CL613()
	End Sub

	Sub CL355()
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


	Sub CL422()
		If CInt(GetValue(422)) = 2 Then
			SetHiddenStatus(248, False)
		Else
			SetHiddenStatus(248, True)
		End If
	End Sub

	Sub CL421()
		If CInt(GetValue(421)) = 2 Then
			SetHiddenStatus(247, False)
		Else
			SetHiddenStatus(247, True)
		End If
	End Sub

	Sub CL172()
	End Sub

	Sub CL191()
	End Sub

	Sub CL455()
		If GetValue(455) Then
			SetHiddenStatus(355, False)
			SetHiddenStatus(191, False)
		Else
			SetHiddenStatus(355, True)
			SetHiddenStatus(191, True)
		End If
	End Sub

	Sub CL248()
	End Sub

	Sub CL247()
	End Sub

	Sub CL269()
	End Sub

	Sub CL268()
	End Sub
End Class
