''' <summary>
''' Sets defaults for a manual operation. DoDefaults only sets the status of the "Cylindrical Cut
''' Quality" group to True. Every other handler has an empty body, so changing those values does
''' nothing here.
''' </summary>
Public Class espTechEDM_DalvoViaManual_485
	Inherits BaseTech

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoDefaults()
		SetGroupStatus(True, "Cylindrical Cut Quality")
	End Sub


	Sub CL7()
	End Sub

	Sub CL594()

	End Sub

	Sub CL596()

	End Sub

	Sub CL597()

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

	Sub CL5032()
	End Sub

	Sub CL5052()
	End Sub

	Sub CL5044()
	End Sub

	Sub CL5318()

	End Sub

	Sub CL176()

	End Sub
End Class
