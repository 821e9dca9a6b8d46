''' <summary>
''' Sets defaults and reacts to value changes for a 4-axis pocket operation. DoDefaults unlocks
''' everything, stores the operation type in OperationType, and runs the 4-axis pocket
''' initialisation with that type. CL179 and CL297 pass OperationType to PlanesValidation, so
''' DoDefaults must run before them; otherwise they receive the Short default 0. CL5337, CL5338 and
''' CL5341 apply the core, slug and clearance strategies, and CL5460 shows or hides the advanced
''' ones. The AE handlers and the entry pair CL5032 then CL5318 follow the same pattern as in the
''' other pocket operation. CL597 checks the file name.
''' </summary>
Public Class espTechEDM_DalvoViaPocket4x_587
	Inherits BaseTech

	Private OperationType As Short

	Const Contour2Axis As Short = 0
	Const Contour4Axis As Short = 1
	Const Pocket2Axis As Short = 2
	Const Pocket4Axis As Short = 3
	Const TurnWhileBurn As Short = 4
	Const TurnContour As Short = 5
	Const TurnFace As Short = 6

	Public Overrides Sub DoBeforeProcessOperationRules()
	End Sub

	Public Overrides Sub DoBeforeRebuild()
	End Sub

	Public Overrides Sub DoAfterRebuild()
	End Sub

	Public Overrides Sub DoDefaults()
		'UnLockAll
		Utilities.UnLockAll(Me)
		OperationType = WireEDM.SetOperationType(Me)

		WireEDM.InitializationDalvoViaPocket4axis(Me, OperationType)
	End Sub

#Region "Subs for TALVEVIO AE Strategy"
	Sub CL5164()
		WireEDM.DalvoViaAECI(Me)
	End Sub

	Sub CL5165()
		WireEDM.DalvoViaAEFA(Me)
	End Sub

	Sub CL5168()
		WireEDM.DalvoViaAERP(Me)
	End Sub

	Sub CL5169()
		WireEDM.DalvoViaAESF(Me)
	End Sub

	Sub CL5104()
		WireEDM.DalvoViaAEFAReset(Me)
	End Sub

	Sub CL5107()
		WireEDM.DalvoViaAEFASetBit(Me)
	End Sub

	Sub CL5110()
		WireEDM.DalvoViaAEFAWaitBit(Me)
		CL5113()
	End Sub

	Sub CL5113()
		WireEDM.DalvoViaWaitBitTimeOut(Me)
	End Sub

	Sub CL5115()
		WireEDM.DalvoViaAEFASetPort(Me)
	End Sub

	Sub CL5118()
		WireEDM.DalvoViaAEFAWaitPulse(Me)
		CL5122()
	End Sub

	Sub CL5122()
		WireEDM.DalvoViaWaitPortTimeOut(Me)
	End Sub

	Sub CL5123()
		WireEDM.DalvoViaAEFASetPulse(Me)
	End Sub
#End Region

	Sub CL5032()
		WireEDM.DalvoViaEntryStrategy(Me)
		CL5318()
	End Sub

	Sub CL5318()
		WireEDM.DalvoViaEntryType(Me)
	End Sub
	Sub CL403()
	End Sub

	Sub CL284()
	End Sub

	Sub CL549()
	End Sub

	Sub CL7()
	End Sub

	Sub CL302()

	End Sub
	Sub CL850()
	End Sub

	Sub CL588()

	End Sub

	Sub CL586()

	End Sub

	Sub CL589()

	End Sub

	Sub CL584()

	End Sub

	Sub CL587()

	End Sub


	Sub CL581()

	End Sub

	Sub CL607()

	End Sub


	Sub CL606()

	End Sub

	Sub CL605()


	End Sub

	Sub CL604()


	End Sub

	Sub CL603()

	End Sub

	Sub CL602()
	End Sub


	Sub CL601()
	End Sub

	Sub CL598()

	End Sub

	Sub CL599()
	End Sub

	Sub CL593()
	End Sub

	Sub CL5230()
	End Sub

	Sub CL596()
	End Sub

	Sub CL595()
	End Sub

	Sub CL597()
		WireEDMErrorChecking.CheckFileNameValidity(Me, 597)
	End Sub

	Sub CL620()
	End Sub

	Sub CL619()
	End Sub

	Sub CL618()
	End Sub
	Sub CL617()
	End Sub

	Sub CL616()
	End Sub

	Sub CL615()
	End Sub

	Sub CL614()
	End Sub

	Sub CL612()
	End Sub

	Sub CL611()
	End Sub

	Sub CL610()
	End Sub

	Sub CL609()
	End Sub

	Sub CL608()
	End Sub

	Sub CL613()
	End Sub

	Sub CL5250()
	End Sub

	Sub CL5249()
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


	Sub CL122()
	End Sub

	Sub CL5028()
	End Sub

	Sub CL5035()
	End Sub

	Sub CL5034()
	End Sub

	Sub CL5024()
	End Sub

	Sub CL404()
	End Sub

	Sub CL5051()
	End Sub

	Sub CL5049()
	End Sub

	Sub CL5050()
	End Sub

	Sub CL5048()
	End Sub

	Sub CL5322()
	End Sub

	Sub CL5044()
	End Sub

	Sub CL5317()

	End Sub

	Sub CL5316()

	End Sub


	Sub CL172()
	End Sub

	Sub CL5071()
	End Sub

       Sub CL5082()
       End Sub

	Sub CL5087()
	End Sub

	Sub CL5086()
	End Sub


	Sub CL5085()

	End Sub


	Sub CL5081()
	End Sub

	Sub CL5080()
	End Sub


	Sub CL5079()
	End Sub


	Sub CL5084()
	End Sub


	Sub CL5078()
	End Sub


	Sub CL5083()
	End Sub


	Sub CL5077()
	End Sub

	Sub CL176()
	End Sub

	Sub CL751()
	End Sub

	Sub CL5103()
	End Sub

	Sub CL5102()
	End Sub

	Sub CL5101()
	End Sub

	Sub CL5100()
	End Sub

	Sub CL5090()
	End Sub

	Sub CL5089()
	End Sub

	Sub CL5088()

	End Sub

	Sub CL5093()
	End Sub

	Sub CL5119()

	End Sub

	Sub CL5117()

	End Sub

	Sub CL5116()

	End Sub

	Sub CL5114()

	End Sub

	Sub CL5112()

	End Sub

	Sub CL5111()

	End Sub

	Sub CL5109()

	End Sub

	Sub CL5108()

	End Sub

	Sub CL5106()

	End Sub

	Sub CL5105()

	End Sub

	Sub CL494()
	End Sub

	Sub CL217()
	End Sub

	Sub CL233()
	End Sub

	Sub CL225()
	End Sub

       Sub CL236()
       End Sub

	Sub CL235()
	End Sub

	Sub CL5121()
	End Sub

	Sub CL5120()
	End Sub

	Sub CL232()
	End Sub

	Sub CL245()
	End Sub

	Sub CL243()
	End Sub

	Sub CL514()
	End Sub


	Sub CL5337() ' Core
		WireEDM.Pocket4axisCoreStrategy(Me)

	End Sub

	Sub CL5338() ' Slug
		WireEDM.Pocket4axisSlugStrategy(Me)
	End Sub

	Sub CL5341() 'Clearance
		WireEDM.Pocket4axisClearanceStrategy(Me)
	End Sub

	Sub CL5460()
		WireEDM.ShowHidePocket4axisAdvancedStrategy(Me)
	End Sub

	Sub CL179()
		WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub


	Sub CL297()
		WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub

End Class
