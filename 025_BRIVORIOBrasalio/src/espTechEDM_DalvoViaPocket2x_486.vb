''' <summary>
''' Sets defaults and reacts to value changes for a 2-axis pocket operation. DoDefaults unlocks
''' everything, stores WireEDM.SetOperationType in OperationType, runs the pocket initialisation
''' with it, and then applies CL403 so that 232 is shown only when 403 is 1. The AE strategy region
''' passes each change to its WireEDM routine; the wait handlers then run their timeout handler.
''' CL5032 applies the entry strategy before CL5318 reapplies the entry type. CL5277 and CL5278 copy
''' into 5280 and 5281 only when 594 is 1 or 2. CL597 runs the file-name check, and CL5052 sets the
''' cut type.
''' </summary>
Public Class espTechEDM_DalvoViaPocket2x_486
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

		WireEDM.InitializationDalvoViaPocket2axis(Me, OperationType)

		CL403()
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

	Sub CL284()
	End Sub

	Sub CL403()
		If CInt(GetValue(403)) = 1 Then '-- True
			SetHiddenStatus(232, False)
		Else
			SetHiddenStatus(232, True)
		End If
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
		' Checking if NC file Name is invalid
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

	Sub CL179()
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


	Sub CL5277()
		If CInt(GetValue(594)) = 2 Or CInt(GetValue(594)) = 1 Then
			SetValue(5280, GetValue(5277))
		End If
	End Sub

	Sub CL5278()
		If CInt(GetValue(594)) = 2 Or CInt(GetValue(594)) = 1 Then
			SetValue(5281, GetValue(5278))
		End If
	End Sub


	Sub CL5052()
		WireEDM.DalvoViaCutType(Me)
	End Sub

   End Class
