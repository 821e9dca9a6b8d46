''' <summary>
''' Runs a wire EDM technology page whose CL handlers hand their work to WireEDM and
''' WireEDMErrorChecking. DoDefaults sets the operation type, the land-and-taper flag and the
''' single-pass flag, then initializes the page with them. Handlers read these private fields; only
''' CL5224 and CL5001 refresh Only1Pass, and only DoDefaults sets IsLandAndTaper. CL5245 is the
''' shared cutoff step for the contour-type, skim-cutoff and strategy handlers. DoDefaults must run
''' before any handler, or the fields stay at their zero defaults.
''' </summary>
Public Class espTechEDM_FanucContour4x_428
	Inherits BaseTech

#Region "Methods"

	Public Overrides Sub DoBeforeProcessOperationRules()

	End Sub

	Public Overrides Sub DoBeforeRebuild()

	End Sub

	Public Overrides Sub DoAfterRebuild()

	End Sub

	''' <summary>
	''' SetOnly1Pass needs IsLandAndTaper, and Initialization needs all three, so they are computed
	''' in this order.
	''' </summary>
	Public Overrides Sub DoDefaults()
		OperationType = WireEDM.SetOperationType(Me)

		' Types other than Contour2Axis (0) force IsLandAndTaper to False without asking the
		' helper.
		If (OperationType = Contour2Axis) Then
			IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
		Else
			IsLandAndTaper = False
		End If

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
	End Sub

#End Region

#Region "Coding Libraries Methods"

	''' <summary>
	''' LookAhead runs between the corner blend and OffsetChanged, so the offset update comes last.
	''' </summary>
	Public Sub CL549()
		WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
		WireEDM.LookAhead(Me)
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5227()
		WireEDM.SecondaryStop(Me, OperationType)
	End Sub

	Public Sub CL594()
		WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

		CL5245()
	End Sub

	''' <summary>
	''' The cutoff step does not take Only1Pass, so it can run before the flag is refreshed for the
	''' retract visibility.
	''' </summary>
	Public Sub CL5224()
		WireEDM.SkimCutOff(Me, OperationType)

		CL5245()

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
	End Sub

	''' <summary>
	''' Cross-checks: the final-cut retract zero-checks 5232, and CL5235's between-cuts retract
	''' zero-checks 5231.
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

	Public Sub CL5238()
		WireEDMErrorChecking.CheckForExitError(Me, OperationType)
	End Sub

	Public Sub CL5239()
		WireEDMErrorChecking.CheckForExitError(Me, OperationType)
	End Sub

	''' <summary>
	''' Called by CL594, CL5224 and CL5001: sets the cutoff strategy, then checks the cutoff
	''' distance.
	''' </summary>
	Public Sub CL5245()
		WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
		WireEDMErrorChecking.CheckForCutOffDistance(Me)
	End Sub

	Public Sub CL90()
		WireEDM.SecondaryStop(Me, OperationType)

		WireEDMErrorChecking.CheckForCutOffDistance(Me)
	End Sub

	Public Sub CL5223()
		WireEDMErrorChecking.CheckForCutOffDistance(Me)
	End Sub


	''' <summary>
	''' Refreshes Only1Pass before PrimaryStrategyChange, then runs the cutoff step and the offset
	''' update.
	''' </summary>
	Public Sub CL5001()
		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

		CL5245()

		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5335()
		WireEDM.InternalCornerRounding(Me, OperationType)

		WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
	End Sub

	Public Sub CL5336()
		WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
	End Sub

	Public Sub CL228()
		WireEDM.EntryMove(Me, OperationType)
	End Sub

	Public Sub CL227()
		WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

		WireEDM.EntryExitDistance(Me, OperationType)
	End Sub

	Public Sub CL226()
		WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

		WireEDM.EntryExitRadius(Me, OperationType)
	End Sub

	''' <summary>
	''' The four plane handlers (185, 179, 297, 184) only validate; they never change IsLandAndTaper
	''' or Only1Pass.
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

	''' <summary>
	''' Zero-checks parameter 182 with no other work.
	''' </summary>
	Public Sub CL182()
		WireEDMErrorChecking.CheckForZeroValue(Me, 182)
	End Sub

	''' <summary>
	''' This handler and the nineteen after it (5148–5157, 5093–5102) only call OffsetChanged.
	''' </summary>
	Public Sub CL5148()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5149()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5150()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5151()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5152()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5153()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5154()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5155()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5156()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5157()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5093()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5094()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5095()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5096()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5097()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5098()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5099()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5100()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5101()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5102()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5344()
		WireEDM.FeatureExtension(Me)
	End Sub

#End Region


#Region "Private Variables"

	' 1st pass from JOB file - From OP000
	' 2nd to Nth... cut from the 1st pass - CUT
	Private Only1Pass As Boolean
	''' <summary>
	''' Passed to almost every helper; this class compares it only against Contour2Axis.
	''' </summary>
	Private OperationType As Short
	Private Const Contour2Axis As Short = 0
	Private Const Contour4Axis As Short = 1
	Private Const Pocket2Axis As Short = 2
	Private Const Pocket4Axis As Short = 3
	Private Const TurnWhileBurn As Short = 4
	Private Const TurnContour As Short = 5
	Private Const TurnFace As Short = 6
	Private IsLandAndTaper As Boolean

#End Region

End Class
