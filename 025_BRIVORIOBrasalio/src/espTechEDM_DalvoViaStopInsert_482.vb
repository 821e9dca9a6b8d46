''' <summary>
''' Sets defaults for a stop operation: the enumeration of 213 is limited to the single value 4, set
''' to 4 as espStopMode, and then locked.
''' </summary>
Public Class espTechEDM_DalvoViaStopInsert_482
	Inherits BaseTech

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()

		SetEnumeration(213, New Integer() {4})
		SetValue(213, CType(4, EspritConstants.espStopMode))
		SetLockedStatus(213, True)
	End Sub

	Sub CL7()
	End Sub

	Sub CL613()
	End Sub

	Sub CL213()
	End Sub
End Class
