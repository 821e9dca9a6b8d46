''' <summary>
''' Runs a wire EDM technology page by passing each CL handler's work to the shared WireEDM and
''' WireEDMErrorChecking helpers. DoDefaults reads the operation type, derives the land-and-taper
''' and single-pass flags from it, initializes the page and applies the 237 visibility rule. The
''' handlers then reuse those three private fields instead of reading them again. Several handlers
''' refresh Only1Pass or IsLandAndTaper before they call a helper that takes them, and many end in
''' CL5245 or OffsetChanged so that the cutoff strategy and the offsets follow each change.
''' DoDefaults has to run first, because until then the fields keep their zero defaults.
''' </summary>
Public Class espTechEDM_FanucContour2x_427
	Inherits BaseTech

#Region "Methods"

	Public Overrides Sub DoBeforeProcessOperationRules()

	End Sub

	Public Overrides Sub DoBeforeRebuild()

	End Sub

	Public Overrides Sub DoAfterRebuild()

	End Sub

	''' <summary>
	''' Order matters: SetOnly1Pass takes IsLandAndTaper, and Initialization takes all three values,
	''' so each value is set before the call that uses it.
	''' </summary>
	Public Overrides Sub DoDefaults()
		OperationType = WireEDM.SetOperationType(Me)

		' Only Contour2Axis (0) reads the land-and-taper flag; any other type, for example 3
		' (Pocket4Axis), forces it to False.
		If (OperationType = Contour2Axis) Then
			IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
		Else
			IsLandAndTaper = False
		End If

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

		' Applies the 237 rule once, so that the hidden state of 5273 matches the stored value
		' when the page opens.
		CL237()
	End Sub

#End Region

#Region "Coding Libraries Methods"

	Public Sub CL549()
		' Blends the offset corners with the current single-pass flag, then lets OffsetChanged
		' react.
		WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	''' <summary>
	''' Unlike DoDefaults, this reads IsLandAndTaper again without the Contour2Axis guard.
	''' PlaneChange gets the new flag but the previous Only1Pass; Only1Pass is recomputed after it,
	''' so AllCutInOneDirection and CL5245 see both fresh values.
	''' </summary>
	Public Sub CL297()
		IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)

		WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)

		CL5245()
	End Sub

	Public Sub CL5227()
		WireEDM.SecondaryStop(Me, OperationType)
	End Sub

	Public Sub CL594()
		WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

		CL5245()
	End Sub

	''' <summary>
	''' CL5245 runs before Only1Pass is refreshed, because SetCutoffStrategy does not take that
	''' flag; the retract-between-cuts visibility then uses the refreshed value.
	''' </summary>
	Public Sub CL5224()
		WireEDM.SkimCutOff(Me, OperationType)

		CL5245()

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
	End Sub

	''' <summary>
	''' CL5243 and CL5242 have identical bodies: they refresh Only1Pass, then update the cut
	''' direction, the retract visibility and the offsets from it.
	''' </summary>
	Public Sub CL5243()
		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
		WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5242()
		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
		WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	''' <summary>
	''' Recomputes the final-cut retract, then zero-checks 5232; CL5235 pairs the between-cuts
	''' retract with a zero check of 5231 in the same way.
	''' </summary>
	Public Sub CL5236()
		WireEDM.RetractFinalCut(Me, OperationType)

		WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
	End Sub

	Public Sub CL5235()
		WireEDM.RetractBetweenCuts(Me, OperationType, True)

		WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
	End Sub

	''' <summary>
	''' CL5231 recomputes the retract length before it validates 5231; CL5232 only validates 5232.
	''' </summary>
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

	Public Sub CL5244()
		WireEDM.DataFromFeature(Me)
	End Sub

	''' <summary>
	''' Shared tail for seven handlers (CL297, CL594, CL5224, CL5001, CL5011, CL179, CL178): sets
	''' the cutoff strategy, then checks the cutoff distance.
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
	''' Goes to LandStrategyChange, while CL5011 goes to PrimaryStrategyChange; both refresh
	''' Only1Pass first and end with the cutoff strategy and the offsets.
	''' </summary>
	Public Sub CL5001()
		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
		CL5245()
		WireEDM.OffsetChanged(Me, OperationType)
	End Sub

	Public Sub CL5011()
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

	''' <summary>
	''' Same steps as CL297; CL178 repeats them too.
	''' </summary>
	Public Sub CL179()
		IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)

		WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
		CL5245()
	End Sub

	Public Sub CL178()
		IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)

		WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

		Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

		WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
		CL5245()
	End Sub

	Public Sub CL185()
		WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
	End Sub

	Public Sub CL184()
		WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
	End Sub

	Public Sub CL228()
		WireEDM.EntryMove(Me, OperationType)
	End Sub

	''' <summary>
	''' Checks the entry first, then recomputes the entry/exit distance; CL226 does the same for the
	''' radius.
	''' </summary>
	Public Sub CL227()
		WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

		WireEDM.EntryExitDistance(Me, OperationType)
	End Sub

	Public Sub CL226()
		WireEDMErrorChecking.CheckForEntryError(Me, OperationType)

		WireEDM.EntryExitRadius(Me, OperationType)
	End Sub

	Public Sub CL237()
		' Example: a stored 0 hides 5273, while 1 or any other nonzero value shows it.
		If (CInt(GetValue(237)) = 0) Then
			SetHiddenStatus(5273, True)
		Else
			SetHiddenStatus(5273, False)
		End If
	End Sub

	Public Sub CL5148()
		' This handler and the nineteen after it (5148–5157, 5093–5102) only call OffsetChanged.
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
	''' Set in DoDefaults and passed to almost every helper; in this class it is compared only
	''' against Contour2Axis.
	''' </summary>
	Private OperationType As Short
	Private Const Contour2Axis As Short = 0
	Private Const Contour4Axis As Short = 1
	Private Const Pocket2Axis As Short = 2
	Private Const Pocket4Axis As Short = 3
	Private Const TurnWhileBurn As Short = 4
	Private Const TurnContour As Short = 5
	Private Const TurnFace As Short = 6
	''' <summary>
	''' Set by DoDefaults and again by CL297, CL179 and CL178; after DoDefaults it is False for any
	''' type except Contour2Axis.
	''' </summary>
	Private IsLandAndTaper As Boolean

#End Region

End Class
