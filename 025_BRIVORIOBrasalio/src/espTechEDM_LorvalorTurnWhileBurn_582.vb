''' <summary>
''' Turn-while-burn page for Lorvalor machines. DoDefaults stores the operation type, the
''' land-and-taper flag and the single-pass flag, and the CL handlers below read them back.
''' </summary>
Public Class espTechEDM_LorvalorTurnWhileBurn_582
	Inherits BaseTech

#Region "Methods"

	Public Overrides Sub DoBeforeProcessOperationRules()

	End Sub

	Public Overrides Sub DoBeforeRebuild()

	End Sub

	Public Overrides Sub DoAfterRebuild()

	End Sub

	''' <summary>
	''' Lorvalor setup runs only after the shared Initialization, because
	''' InitializeCMDFileParametersLorvalor takes the operation type computed above.
	''' </summary>
	Public Overrides Sub DoDefaults()
		OperationType = WireEDM.SetOperationType(Me)

		If (OperationType = Contour2Axis) Then
			IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
		Else
			IsLandAndTaper = False
		End If

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

		WireEDM.InitializeCMDFileParametersLorvalor(Me, OperationType)

		Dim path As String

		' The list is kept in a field because CL5024 looks up the same list later; CL5024
		' therefore needs DoDefaults to have run first.
		MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)

		' Set value list
		WireEDM.SetTechnologyFileListLorvalor(Me)

		' With an empty machine list, the expert-system path is left unset.
		If (Not (MachineDynlist.Count = 0)) Then
			' 5024 is read as a 1-based position: 1 picks Item(0) and 3 picks Item(2), so it must
			' lie between 1 and Count.
			path = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name

			WireEDM.SetExpertSystemPath(Me, path, MemoMachineName)
		End If

		' Hides 618 every time defaults are applied.
		SetHiddenStatus(618, True)
	End Sub

#End Region

#Region "CL Methods"

	Public Sub CL594()
		' Uses the turn-while-burn variant of the contour-type change.
		WireEDM.ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
	End Sub

	''' <summary>
	''' The final-cut retract zero-checks 5232, and CL5235's between-cuts retract zero-checks 5231.
	''' </summary>
	Public Sub CL5236()
		WireEDM.RetractFinalCut(Me, OperationType)

		WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
	End Sub

	Public Sub CL5235()
		WireEDM.RetractBetweenCuts(Me, OperationType, True)

		WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
	End Sub

	Public Sub CL5231()
		WireEDM.RetractLength(Me, OperationType)

		WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
	End Sub

	Public Sub CL5232()
		WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
	End Sub

	Public Sub CL5237()
		WireEDM.ExitMove(Me, OperationType)
	End Sub

	Public Sub CL5239()
		WireEDMErrorChecking.CheckForExitError(Me, OperationType)
	End Sub

	''' <summary>
	''' Refreshes Only1Pass before the strategy change; no cutoff or offset step follows here.
	''' </summary>
	Public Sub CL5001()
		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
	End Sub

	Public Sub CL228()
		WireEDM.EntryMove(Me, OperationType)
	End Sub

	Public Sub CL226()
		WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

		WireEDM.EntryExitRadius(Me, OperationType)
	End Sub

	''' <summary>
	''' The four plane handlers only validate and leave both flags unchanged.
	''' </summary>
	Public Sub CL185()
		WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub

	Public Sub CL179()
		WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub

	Public Sub CL297()
		WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub

	Public Sub CL184()
		WireEDMErrorChecking.PlanesValidation(Me, OperationType)
	End Sub

	Public Sub CL182()
		WireEDMErrorChecking.CheckForZeroValue(Me, 182)
	End Sub

	Public Sub CL601()
		' The file name is read before the list is reset, so the import uses the choice made
		' before the reset.
		Dim fileName As String = CStr(GetValue(601))

		WireEDM.ResetTechnologyFileListLorvalor(Me, 601)
		WireEDM.ImportDataFromTechFile(Me, fileName, 601)
		' Reapplies the primary strategy with values that may have come from the imported file.
		CL5001()
	End Sub

	Public Sub CL5024()
		' Same lookup as in DoDefaults: value 2 in 5024 selects Item(1).
		If (Not (MachineDynlist.Count = 0)) Then
			Dim path As String = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name

			WireEDM.SetExpertSystemPath(Me, path, MemoMachineName)
		End If
	End Sub

	Public Sub CL605()
		WireEDMErrorChecking.CheckFileNameValidity(Me, 605)
	End Sub

	Public Sub CL3418()
		WireEDM.TWBOrientationProfilesSynchronization(Me)
	End Sub

	Public Sub CL3254()
		WireEDM.TWBOrientationAngleLimitation(Me)
	End Sub

	Public Sub CL5344()
		WireEDM.FeatureExtension(Me)
	End Sub

#End Region

#Region "Private Variables"

	' 1st pass from JOB file - From OP000
	' 2nd to Nth... cut from the 1st pass - CUT
	Private Only1Pass As Boolean
	Private OperationType As Short
	Private Const Contour2Axis As Short = 0
	Private Const Contour4Axis As Short = 1
	Private Const Pocket2Axis As Short = 2
	Private Const Pocket4Axis As Short = 3
	Private Const TurnWhileBurn As Short = 4
	Private Const TurnContour As Short = 5
	Private Const TurnFace As Short = 6
	Private IsLandAndTaper As Boolean
	''' <summary>
	''' Passed to both the machine-list helper and SetExpertSystemPath.
	''' </summary>
	Private MemoMachineName As String

	Private MachineDynlist As List(Of ValvaFen.NameValuePair)

#End Region

End Class
