' Defines wire EDM technology-rule classes that inherit BaseTech, for Mitsubishi and Norrato Arion
' machines. The contour-capable classes set three fields in DoDefaults. OperationType comes from
' WireEDM.SetOperationType. IsLandAndTaper is evaluated only for Contour2Axis and is False
' otherwise. Only1Pass is derived from both, and all three are then passed to Initialization. The
' CL-numbered handlers read these fields and forward them to shared helpers, so DoDefaults has to
' run first; before that, the fields hold the language defaults of 0 and False. The remaining
' classes override the same hooks with empty bodies.
Imports BRIVORIO.Brasalio.WireEDM
Imports HOLETYPE_CONSTANTS
Imports ESPRIT.Constants
Imports POCKET_CONSTANTS
Imports CIRCPATTERN_CONSTANTS
Imports GRIND_CONSTANTS

#Region "Mitsubishi"

''' <summary>
''' Turn-while-burn rule set. Its plane handlers only call PlanesValidation and never recompute the
''' flags, and its DoDefaults also invokes CL395.
''' </summary>
Public Class espTechEDM_MitsubishiTurnWhileBurn_574 : Inherits BaseTech
    ''' <summary>
    ''' IsLandAndTaper is assigned only in DoDefaults in this class. Only1Pass is assigned there and
    ''' again by CL5001.
    ''' </summary>
    Dim Only1Pass, IsLandAndTaper As Boolean
    ''' <summary>
    ''' Holds the result of WireEDM.SetOperationType. Until DoDefaults runs it keeps the Short
    ''' default of 0, which matches Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    ''' <summary>
    ''' Codes 0 to 6 name the operation kinds that OperationType is compared with. The same list is
    ''' repeated in each contour class, so it must stay aligned with what SetOperationType returns.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' These three hooks have empty bodies, so all setup for this class happens in DoDefaults and
    ''' in the CL handlers.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Order matters here. OperationType decides whether IsLandAndTaper is evaluated, and both
    ''' values feed SetOnly1Pass. For example, a Contour4Axis result of 1 forces IsLandAndTaper to
    ''' False, so SetOnly1Pass receives (1, False).
    ''' </summary>
    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' Reuses the CL395 handler, so PowerZMitsubishi runs both at defaults time, after
        ' Initialization, and whenever CL395 itself is invoked.
        CL395()
    End Sub

#Region "All Cycles"

    ''' <summary>
    ''' Uses the turn-while-burn variant of the contour-type change and passes the cached Only1Pass
    ''' without recomputing it.
    ''' </summary>
    Sub CL594()
        ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' Pairs the final-cut retract with a zero check under 5232. CL5235 pairs the between-cuts
    ''' retract with 5231 in the same way.
    ''' </summary>
    Sub CL5236()
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        ' The literal True is passed to RetractBetweenCuts as a fixed argument, and this is the
        ' same in every class that has this handler.
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)

    End Sub
    ''' <summary>
    ''' Sets the retract length and then validates it under 5231. CL5232 runs only the validation,
    ''' under 5232.
    ''' </summary>
    Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        ExitMove(Me, OperationType)

    End Sub

    ''' <summary>
    ''' In this class, the exit-error check is attached only to CL5239.
    ''' </summary>
    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

#End Region

#Region "Contour"
    ''' <summary>
    ''' Only1Pass is refreshed first, so PrimaryStrategyChange receives a value computed from the
    ''' current OperationType and IsLandAndTaper.
    ''' </summary>
    Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The entry is checked for errors before EntryExitRadius runs.
    ''' </summary>
    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL185, CL179, CL297 and CL184 all delegate to PlanesValidation with the cached
    ''' OperationType. None of them touches IsLandAndTaper or Only1Pass.
    ''' </summary>
    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Runs the zero check under 182, the same id the four-axis Norrato Arion class uses.
    ''' </summary>
    Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub

    Sub CL395()
        WireEDM.PowerZMitsubishi(Me)
    End Sub

#End Region
#Region "TurnWhileBurn"
    ''' <summary>
    ''' Turn-while-burn orientation handlers each call one helper, passing only Me.
    ''' </summary>
    Sub CL3418()
        TWBOrientationProfilesSynchronization(Me)
    End Sub

    Sub CL3254()
        TWBOrientationAngleLimitation(Me)
    End Sub
#End Region

#Region "HSK"

    ''' <summary>
    ''' The same FeatureExtension call appears in each contour class.
    ''' </summary>
    Sub CL5344()
        FeatureExtension(Me)
    End Sub
#End Region
End Class
#End Region

#Region "Norrato Arion"
''' <summary>
''' Two-axis Norrato Arion contour rules. Unlike the four-axis class, a plane change here recomputes
''' IsLandAndTaper and Only1Pass and re-applies the cut-off strategy.
''' </summary>
Public Class espTechEDM_NorratoArionContour2x_451 : Inherits BaseTech
    ''' <summary>
    ''' IsLandAndTaper is also reassigned here by CL297, CL179 and CL178. Any handler that runs
    ''' after them therefore reads the latest plane state.
    ''' </summary>
    Dim Only1Pass, IsLandAndTaper As Boolean
    Dim OperationType As Short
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

    ''' <summary>
    ''' Same derivation order as the other contour classes: OperationType, then IsLandAndTaper, then
    ''' Only1Pass, then Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

#Region "All Cycles"
    ''' <summary>
    ''' Applies the corner blend with the cached Only1Pass and then runs OffsetChanged. The
    ''' four-axis class calls LookAhead between these two steps.
    ''' </summary>
    Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub


#Region "Cleaned"

    ''' <summary>
    ''' IsLandAndTaper is refreshed first. PlaneChange then receives it together with the Only1Pass
    ''' value from before this call. Only afterwards is Only1Pass recomputed for
    ''' AllCutInOneDirection, and CL5245 then applies the cut-off strategy.
    ''' </summary>
    Sub CL297()
        IsLandAndTaper = SetIsLandAndTaper(Me)
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub
#End Region
    ''' <summary>
    ''' SecondaryStop is shared with CL90, which also checks the cut-off distance.
    ''' </summary>
    Sub CL5227()
        SecondaryStop(Me, OperationType)
    End Sub

    ''' <summary>
    ''' After the contour type changes, CL5245 re-applies the cut-off strategy using the current
    ''' IsLandAndTaper.
    ''' </summary>
    Sub CL594()
        ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed after the cut-off steps, which do not take it. The refreshed value
    ''' then goes to ShowHideRetractBetweenCuts.
    ''' </summary>
    Sub CL5224() 'show hide cycle
        SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' CL5243 and CL5242 have identical bodies: refresh Only1Pass, then cutting direction, retract
    ''' visibility and the offset update.
    ''' </summary>
    Sub CL5243()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5242()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Pairs the final-cut retract with a zero check under 5232, just as CL5235 pairs with 5231.
    ''' </summary>
    Sub CL5236()
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)

    End Sub
    ''' <summary>
    ''' Sets the retract length and validates it under 5231. CL5232 only validates, under 5232.
    ''' </summary>
    Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        ExitMove(Me, OperationType)

    End Sub

    ''' <summary>
    ''' CL5238 and CL5239 run the same exit-error check.
    ''' </summary>
    Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub
#End Region

#Region "Contour"
#Region "Cleaned"


    Sub CL5244()
        DataFromFeature(Me)
    End Sub

    ''' <summary>
    ''' Central cut-off step. In this class it is called by CL594, CL5224, CL297, CL179, CL178,
    ''' CL5001 and CL5011. The strategy depends on IsLandAndTaper, so callers refresh that flag
    ''' before calling this.
    ''' </summary>
    Sub CL5245()
        SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Adds the cut-off distance check after SecondaryStop. CL5227 runs SecondaryStop alone.
    ''' </summary>
    Sub CL90()
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub

    Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub
#End Region
    ''' <summary>
    ''' Drives the land strategy. CL5011 drives the primary strategy with the same refresh, cut-off
    ''' and offset sequence.
    ''' </summary>
    Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5011()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Applies internal corner rounding and then checks it. CL5336 runs only the check.
    ''' </summary>
    Sub CL5335()
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Same four-step sequence as CL297 and CL178: refresh IsLandAndTaper, PlaneChange, recompute
    ''' Only1Pass and cutting direction, then CL5245.
    ''' </summary>
    Sub CL179()
        IsLandAndTaper = SetIsLandAndTaper(Me)

        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)

        CL5245()

    End Sub

    Sub CL178()
        IsLandAndTaper = SetIsLandAndTaper(Me)

        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)

        CL5245()
    End Sub

    ''' <summary>
    ''' CL185 and CL184 call PlaneChange with the cached flags. They do not recompute anything or
    ''' re-run the cut-off strategy.
    ''' </summary>
    Sub CL185()
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL184()
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Checks the entry for errors before EntryExitDistance. CL226 does the same before
    ''' EntryExitRadius.
    ''' </summary>
    Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
#Region "Offset Changed"

    ''' <summary>
    ''' Twenty handlers (5148 to 5157 and 5093 to 5102) each only call OffsetChanged with the cached
    ''' OperationType.
    ''' </summary>
    Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5093()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5095()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5096()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5097()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5098()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5099()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5100()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5101()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5102()
        OffsetChanged(Me, OperationType)
    End Sub
#End Region
#End Region

#Region "HSK"

    Sub CL5344()
        FeatureExtension(Me)
    End Sub
#End Region
End Class


''' <summary>
''' Four-axis rule set. Its plane handlers only call PlanesValidation, and IsLandAndTaper keeps the
''' value set in DoDefaults, which is False unless OperationType is Contour2Axis.
''' </summary>
Public Class espTechEDM_NorratoArionContour4x_452 : Inherits BaseTech
    Dim Only1Pass, IsLandAndTaper As Boolean
    Dim OperationType As Short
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

    ''' <summary>
    ''' Uses the same derivation as the two-axis class. A Contour4Axis result leaves IsLandAndTaper
    ''' False before SetOnly1Pass runs.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
#Region "All Cycles"
    ''' <summary>
    ''' LookAhead runs after the corner blend and before OffsetChanged.
    ''' </summary>
    Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        LookAhead(Me)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5227()
        SecondaryStop(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The contour type changes first, and CL5245 then re-applies the cut-off strategy with the
    ''' DoDefaults value of IsLandAndTaper.
    ''' </summary>
    Sub CL594()
        ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed after SkimCutOff and CL5245, right before the retract visibility step
    ''' that takes it.
    ''' </summary>
    Sub CL5224() 'show hide cycle
        SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Pairs the final-cut retract with the zero check under 5232, while CL5235 pairs with 5231.
    ''' </summary>
    Sub CL5236()
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)

    End Sub
    ''' <summary>
    ''' Sets the retract length and validates it under 5231. CL5232 validates under 5232.
    ''' </summary>
    Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        ExitMove(Me, OperationType)

    End Sub

    ''' <summary>
    ''' CL5238 and CL5239 both run the exit-error check.
    ''' </summary>
    Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub
#End Region


#Region "Contour"

    ''' <summary>
    ''' Called here by CL594, CL5224 and CL5001. It sets the strategy and then checks the cut-off
    ''' distance.
    ''' </summary>
    Sub CL5245()
        SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub

    Sub CL90()
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub

    Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Refreshes Only1Pass, changes the primary strategy, re-applies the cut-off step and then
    ''' updates offsets, in that order.
    ''' </summary>
    Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Rounds internal corners and then checks the result. CL5336 runs only the check.
    ''' </summary>
    Sub CL5335()
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The entry error check precedes EntryExitDistance here, and EntryExitRadius in CL226.
    ''' </summary>
    Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL185, CL179, CL297 and CL184 only validate planes with the cached OperationType.
    ''' </summary>
    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Runs the zero check under 182.
    ''' </summary>
    Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub

#Region "Offset Changed"

    ''' <summary>
    ''' Twenty handlers (5148 to 5157 and 5093 to 5102) each call OffsetChanged alone.
    ''' </summary>
    Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5093()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5095()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5096()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5097()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5098()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5099()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5100()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5101()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5102()
        OffsetChanged(Me, OperationType)
    End Sub

#End Region
#End Region

#Region "HSK"

    ''' <summary>
    ''' Same FeatureExtension call as in the other contour classes.
    ''' </summary>
    Sub CL5344()
        FeatureExtension(Me)
    End Sub
#End Region
End Class 'ContourFourAxis_452

''' <summary>
''' Every hook and handler has an empty body, so this class sets no defaults and reacts to no CL
''' handler. CL7, CL613 and CL631 to CL639 also appear in the drill, insert, manual and part-setup
''' classes.
''' </summary>
Public Class espTechEDM_NorratoArionCustom_453 : Inherits BaseTech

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

    Sub CL655()
    End Sub

    Sub CL654()
    End Sub

    Sub CL653()
    End Sub

    Sub CL652()
    End Sub

    Sub CL651()
    End Sub

    Sub CL650()
    End Sub

    Sub CL649()
    End Sub

    Sub CL648()
    End Sub

    Sub CL647()
    End Sub

    Sub CL646()
    End Sub

    Sub CL645()
    End Sub

    Sub CL644()
    End Sub

    Sub CL643()
    End Sub

    Sub CL642()
    End Sub

    Sub CL641()
    End Sub

    Sub CL640()
    End Sub

    Sub CL670()
    End Sub

    Sub CL669()
    End Sub

    Sub CL668()
    End Sub

    Sub CL667()
    End Sub

    Sub CL666()
    End Sub

    Sub CL665()
    End Sub

    Sub CL664()
    End Sub

    Sub CL663()
    End Sub

    Sub CL662()
    End Sub

    Sub CL661()
    End Sub

    Sub CL660()
    End Sub

    Sub CL659()
    End Sub

    Sub CL658()
    End Sub

    Sub CL657()
    End Sub

    Sub CL656()
    End Sub

    Sub CL1807()
    End Sub

    Sub CL1806()
    End Sub

    Sub CL1805()
    End Sub

    Sub CL1804()
    End Sub

    Sub CL1803()
    End Sub

    Sub CL1802()
    End Sub

    Sub CL1801()
    End Sub

    Sub CL1800()
    End Sub

    Sub CL1809()
    End Sub

    Sub CL1808()
    End Sub

    Sub CL513()
    End Sub
End Class 'CustomCycle_453

''' <summary>
''' All hooks and handlers here, including CL103, have empty bodies, so no defaults or rule
''' reactions run.
''' </summary>
Public Class espTechEDM_NorratoArionDrill_448 : Inherits BaseTech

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

    Sub CL640()
    End Sub

    Sub CL105()
    End Sub

    Sub CL103() 'drilling to depth
    End Sub

    Sub CL396()
    End Sub

    Sub CL443()
    End Sub

    Sub CL172()
    End Sub

    Sub CL191()
    End Sub

    Sub CL176()
    End Sub

    Sub CL194()
    End Sub

    Sub CL212()
    End Sub

    Sub CL229()
    End Sub
End Class 'DrillingEDM_448

''' <summary>
''' Empty hooks and handlers, so this class has no defaults or reactions. CL281 is shared with the
''' manual class.
''' </summary>
Public Class espTechEDM_NorratoArionInsert_447 : Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub
    Sub CL281()
    End Sub

    Sub CL7()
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

    Sub CL212()
    End Sub

    Sub CL213()
    End Sub

End Class 'InsertCutting_447

''' <summary>
''' Declares CL185, CL184, CL179 and CL178 like the contour classes, but their bodies are empty, so
''' no plane logic runs here.
''' </summary>
Public Class espTechEDM_NorratoArionManual_449 : Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
    End Sub

    Sub CL281()
    End Sub

    Sub CL7()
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

    Sub CL185()
    End Sub

    Sub CL184()
    End Sub

    Sub CL179()
    End Sub

    Sub CL178()
    End Sub

End Class 'ManualCycle_449
#End Region

''' <summary>
''' Every hook and handler in this class has an empty body, so it contributes no defaults or
''' reactions for any of the CL ids it declares.
''' </summary>
Public Class espTechEDM_NorratoArionPartSetup_445 : Inherits BaseTech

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
    Sub CL604()
    End Sub
    Sub CL603()
    End Sub
    Sub CL592()
    End Sub
    Sub CL593()
    End Sub
    Sub CL605()
    End Sub
    Sub CL619()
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
    Sub CL154()
    End Sub
    Sub CL153()
    End Sub
    Sub CL152()
    End Sub
    Sub CL510()
    End Sub
    Sub CL525()
    End Sub
End Class 'EDMPartSetup_445
