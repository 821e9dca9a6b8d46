' Sets defaults and reacts to value changes for a contour operation. Each CLnnn handler responds
' to the value with that number, either by handing the operation to a WireEDM routine or by
' showing, hiding, locking or copying other values. DoDefaults unlocks everything, stores the
' operation type in OperationType and runs the 2-axis initialisation with that type. It then
' applies CL403, CL528 and CL294 so their dependent values match the loaded settings. Several
' handlers chain to another handler so that a related value is recomputed in the same pass.
Option Compare Text

Imports System.IO
Imports System.Math
Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Setup
Imports ESPRIT.Tools

Partial Public Class espTechEDM_DalvoViaContour2x_480
	Inherits BaseTech

	''' <summary>
	''' Holds the result of SetOperationType, assigned in DoDefaults; before that it is the Short
	''' default 0.
	''' </summary>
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

		Utilities.UnLockAll(Me)

		' The type must be assigned before initialisation, because InitializationDalvoVia2axis
		' receives it as an argument.
		OperationType = SetOperationType(Me)
		InitializationDalvoVia2axis(Me, OperationType)

		' These run after UnLockAll, so CL528 can re-lock 267 and CL294 can re-hide 564 on top of
		' the unlocked state.
		CL403() : CL528() : CL294()
	End Sub

#Region "Subs for TALVEVIO AE Strategy"
	Sub CL5164()
		DalvoViaAECI(Me)
	End Sub

	Sub CL5165()
		DalvoViaAEFA(Me)
	End Sub

	Sub CL5168()
		DalvoViaAERP(Me)
	End Sub

	Sub CL5169()
		DalvoViaAESF(Me)
	End Sub

	Sub CL5104()
		DalvoViaAEFAReset(Me)
	End Sub

	Sub CL5107()
		DalvoViaAEFASetBit(Me)
	End Sub

	''' <summary>
	''' The wait-bit rule runs first, then CL5113 applies its timeout handling in the same change.
	''' </summary>
	Sub CL5110()
		DalvoViaAEFAWaitBit(Me)
		CL5113()
	End Sub

	Sub CL5113()
		DalvoViaWaitBitTimeOut(Me)
	End Sub

	Sub CL5115()
		DalvoViaAEFASetPort(Me)
	End Sub

	Sub CL5118()
		DalvoViaAEFAWaitPulse(Me)
		CL5122()
	End Sub

	Sub CL5122()
		DalvoViaWaitPortTimeOut(Me)
	End Sub

	Sub CL5123()
		DalvoViaAEFASetPulse(Me)
	End Sub
#End Region

	Sub CL7()
	End Sub

	Sub CL403()
		' CInt lets a stored 1 of any numeric type match; 0 or any other value hides 232.
		If CInt(GetValue(403)) = 1 Then '-- True
			SetHiddenStatus(232, False)
		Else
			SetHiddenStatus(232, True)
		End If
	End Sub

	Sub CL823()
		WireEDM.SubpartMachiningSide(Me)
	End Sub

	Sub CL832()
		WireEDM.SetSkimCuts(Me)
	End Sub


	Sub CL819()
		WireEDM.CheckSubpartApproachCornerAtTgData(Me)
	End Sub

	Sub CL816()
		WireEDM.LoadSubpartPropertiesMedit(Me)
	End Sub

	Sub CL284()
	End Sub

	Sub CL549()
		WireEDM.SetCornerModHideStatus(Me)
	End Sub

	Sub CL528()
		'Reverse Kerf
		Dim iReverseKerfCut As Integer = GetValue(528)
		' Only a value of 1 locks 267. Other values unlock it.
		If (iReverseKerfCut = 1) Then
			SetLockedStatus(267, True)
		Else
			SetLockedStatus(267, False)
		End If

	End Sub

	Sub CL294()
		'checkbox for Software Blank Center
		'If Radiobox OriginToBlockCenter is Checked then check the Software Blank Center checkbox
		If CInt(GetValue(4773)) = 128 Then
			SetHiddenStatus(564, True)
			SetValue(564, True)
		Else
			SetHiddenStatus(564, False)
			SetValue(564, False)
		End If
	End Sub

	Sub CL309()
	End Sub

	Sub CL307()
	End Sub

	Sub CL308()
	End Sub

	''' <summary>
	''' The cut direction is applied first; CL850 then refreshes the part extents in the same
	''' change.
	''' </summary>
	Sub CL302()
		WireEDM.Direction(Me)
		CL850()
	End Sub

	Sub CL850()
		WireEDM.SetPartExtents(Me)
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
		WireEDM.RadiusCorrection(Me)
	End Sub


	Sub CL606()
		WireEDM.Arc(Me)
	End Sub

	Sub CL605()
		WireEDM.Mcode(Me)
	End Sub

	Sub CL604()
		'Checking NC file Name

		CheckFileNameValidity(Me, 604)
	End Sub

	Sub CL603()
		WireEDM.LeadlessMovesCut(Me)
	End Sub

	Sub CL602()
		WireEDM.Leadin(Me)
	End Sub

	Sub CL601()
		WireEDM.Leadout(Me)
	End Sub

	Sub CL598()
       End Sub

       Sub CL599()

       End Sub

	''' <summary>
	''' After the cut type changes, CL5282 is run so its rule sees the new type.
	''' </summary>
	Sub CL593()
		WireEDM.CutType(Me)
		CL5282()
	End Sub


	Sub CL5230()
		WireEDM.EntryAsStatic(Me)
		CL5318()
	End Sub


	Sub CL595()
	End Sub

	Sub CL596()
	End Sub


	Sub CL597()
	End Sub

	Sub CL620()
		WireEDM.Cone(Me, 620)
	End Sub

	Sub CL619()
		WireEDM.Cone(Me, 619)
	End Sub

	Sub CL618()
	End Sub

	Sub CL617()
		WireEDM.Cone(Me, 617)
	End Sub

	Sub CL616()
		WireEDM.Cone(Me, 616)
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
		WireEDM.ConeUpDown(Me, 610)
	End Sub

	Sub CL609()
	End Sub

	Sub CL608()
		WireEDM.Ruled(Me)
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


       ''' <summary>
       ''' GetValue(4595) is converted to Integer and made non-negative, so -3 and 3 both pass 3.
       ''' </summary>
       Sub CL122()
           WireEDM.UpdateWireBreakFeature(Math.Abs(CInt(GetValue(4595))))
       End Sub

	Sub CL5028()
		WireEDM.DalvoViaProcess(Me)
	End Sub

	Sub CL5035()
		WireEDM.ABOffset(Me)
	End Sub

	Sub CL5034()
		WireEDM.ABOffsetValue(Me)
	End Sub

	Sub CL5024()
		WireEDM.DalvoViaDepth(Me)
	End Sub

	Sub CL404()
		WireEDM.DalvoViaLeadOut(Me)
	End Sub

	Sub CL5051()
		WireEDM.Draft(Me)
	End Sub

	Sub CL5049()
		WireEDM.DraftSide(Me)
	End Sub

	Sub CL5050()
		WireEDM.DraftAngle(Me)
	End Sub

	Sub CL5048()
		WireEDM.DalvoViaMachineSide(Me)
	End Sub

	''' <summary>
	''' The entry direction is applied first; CL5318 then reapplies the entry type for that
	''' direction.
	''' </summary>
	Sub CL5322()
		WireEDM.DalvoViaEntryDirection(Me)
		CL5318()
	End Sub

	''' <summary>
	''' Mirrors 5044 into 5303 on every change, so 5303 always follows 5044.
	''' </summary>
	Sub CL5044()
		SetValue(5303, GetValue(5044))
	End Sub

	Sub CL5317()

	End Sub

	Sub CL5316()

	End Sub

	Sub CL172()
		WireEDM.Cutornosozzle(Me)
	End Sub

	Sub CL5071()
		WireEDM.DownJet(Me)
	End Sub

	Sub CL179()
	End Sub

	''' <summary>
	''' Passes the full set of entry-related value numbers in one call, so every entry field is
	''' handled together.
	''' </summary>
	Sub CL5082()
		WireEDM.Entry(Me, 5082, 5083, 5084, 5072, 2829, 2828, 2830, 2834, 5081, 5080, 5073, 5085, 5074, 5075, 5076, 5077, 5330)
	End Sub

	''' <summary>
	''' Calls the same routine as CL5086 with 5081 and 5080 swapped, so the value that just changed
	''' comes first.
	''' </summary>
	Sub CL5087()
		WireEDM.EntryRad(Me, 5081, 5080, 5327)
	End Sub

	Sub CL5086()
		WireEDM.EntryRad(Me, 5080, 5081, 5327)
	End Sub


	Sub CL5085()

	End Sub


	''' <summary>
	''' CL5080 passes the same four numbers, so changing either 5080 or 5081 gives the same show or
	''' hide result.
	''' </summary>
	Sub CL5081()
		WireEDM.ShowOrHideEntryRadius(Me, 5079, 5085, 5084, 5081)

	End Sub

	Sub CL5080()
		WireEDM.ShowOrHideEntryRadius(Me, 5079, 5085, 5084, 5081)

	End Sub


	Sub CL5079()
	End Sub


	Sub CL5084()
	End Sub


	''' <summary>
	''' CL5083 passes the same pair, so changes to 5078 and 5083 are handled by one rule.
	''' </summary>
	Sub CL5078()
		WireEDM.EntryQdrnt(Me, 5078, 5084)

	End Sub


	Sub CL5083()
		WireEDM.EntryQdrnt(Me, 5078, 5084)
	End Sub


	Sub CL5077()
		WireEDM.Tolerance(Me)
		CL5331()
	End Sub

	Sub CL176()
		WireEDM.CheckLowerAxisCutDepthTillCutmode(Me)
	End Sub

	Sub CL751()
		WireEDM.Tolerant(Me)
	End Sub

	Sub CL5103()
		WireEDM.DalvoViaSpark(Me)
	End Sub

	''' <summary>
	''' CL5100, CL5101 and CL5102 all call FParameter, so each of them recomputes the same shared
	''' result.
	''' </summary>
	Sub CL5102()
		WireEDM.FParameter(Me)
	End Sub

	Sub CL5101()
		WireEDM.FParameter(Me)
	End Sub

	Sub CL5100()
		WireEDM.FParameter(Me)
	End Sub

	Sub CL5090()
	End Sub

	Sub CL5089()
		WireEDM.ConerRadius(Me)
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
		WireEDM.ParameterFile(Me)
	End Sub

	Sub CL217()
		WireEDM.WireDia(Me)
	End Sub

	Sub CL233()
		WireEDM.DieThickness(Me)
	End Sub

	Sub CL225()
		WireEDM.CutOverlap(Me)
	End Sub

	Sub CL236()
		WireEDM.StockLeft(Me)

	End Sub

	Sub CL235()
		WireEDM.SparkGapSelection(Me)
	End Sub

	''' <summary>
	''' Does the same as CL5122, so changing 5121 reapplies the port timeout rule.
	''' </summary>
	Sub CL5121()
		DalvoViaWaitPortTimeOut(Me)
	End Sub

	Sub CL5120()
	End Sub

	Sub CL232()
		WireEDM.CutTab(Me)

	End Sub

	Sub CL245()
		WireEDM.WithTaper(Me)
	End Sub

	Sub CL243()
		WireEDM.DirectionOfCut(Me)
	End Sub

	Sub CL514()
		WireEDM.OverHang(Me)
	End Sub

	Sub CL5277()
		' The copy happens only when 594 is 1 or 2; for example, with 594 = 0, 5280 keeps its old
		' value.
		If GetValue(594) = 2 Or GetValue(594) = 1 Then
			SetValue(5280, GetValue(5277))
		End If
	End Sub

	Sub CL5278()
		If GetValue(594) = 2 Or GetValue(594) = 1 Then
			SetValue(5281, GetValue(5278))
		End If
	End Sub


	Sub CL5052()
		WireEDM.DalvoViaCutType(Me)
	End Sub

	Sub CL5330()

	End Sub


	Sub CL5331()

	End Sub

	Sub CL5344()
		WireEDM.FeatureExtension(Me)
	End Sub

	Sub CL499()

	End Sub


End Class
