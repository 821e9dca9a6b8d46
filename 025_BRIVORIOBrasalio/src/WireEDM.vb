''' <summary>
''' Four technology classes that derive from BaseTech and hand each editing rule to the shared
''' WireEDM and WireEDMErrorChecking helpers, always passing Me so the helpers read and write this
''' operation's own values. The three pocket and turn-contour classes cache three pieces of state:
''' OperationType, IsLandAndTaper and Only1Pass. DoDefaults computes all three in a fixed order, and
''' the CL handlers then reuse them. DoDefaults must therefore run before any handler, since an
''' unset OperationType reads as 0, which equals Contour2Axis. The stop-insert class keeps no state
''' and only validates in DoDefaults.
''' </summary>
Public Class espTechEDM_SelvotroPocket2x_438
    Inherits BaseTech

    ''' <summary>
    ''' Result of WireEDM.SetOnly1Pass, worked out from OperationType and IsLandAndTaper. It is set
    ''' in DoDefaults and again in CL5001, and passed on to Initialization, OffsetCornerBlend,
    ''' PrimaryStrategyChange and PocketStrategy.
    ''' </summary>
    Dim Only1Pass As Boolean

#Region "OperationType ENUM"
    ''' <summary>
    ''' Code returned by WireEDM.SetOperationType in DoDefaults; every handler forwards it to the
    ''' helpers so they can branch per operation kind.
    ''' </summary>
    Dim OperationType As Short

    ''' <summary>
    ''' Names for the codes 0 to 6 that OperationType can hold; within this class only Contour2Axis
    ''' is compared directly.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

#End Region

    ''' <summary>
    ''' Can be True only when OperationType is Contour2Axis; DoDefaults forces it to False for every
    ''' other code.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

#Region "DoBeforeProcessOperationRules"

    ''' <summary>
    ''' Empty override: this rebuild hook adds no work, so all behaviour comes from DoDefaults and
    ''' the rule handlers.
    ''' </summary>
    Overrides Sub DoBeforeProcessOperationRules()
    End Sub

#End Region

#Region "DoBeforeRebuild"

    Overrides Sub DoBeforeRebuild()
    End Sub

#End Region

#Region "DoAfterRebuild"

    Overrides Sub DoAfterRebuild()
    End Sub

#End Region

#Region "DoDefaults"

    ''' <summary>
    ''' Order matters: OperationType is set first because the branch below tests it; IsLandAndTaper
    ''' comes next because SetOnly1Pass takes it; Initialization runs last with all three values.
    ''' Example: a code of 2 (Pocket2Axis) skips SetIsLandAndTaper, so IsLandAndTaper becomes False
    ''' and SetOnly1Pass receives (2, False).
    ''' </summary>
    Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            ' The field outlives a single DoDefaults call, so it is cleared explicitly; otherwise
            ' a True left from an earlier Contour2Axis run would survive a change of type.
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Receives the freshly computed state, so any later handler sees values that agree with
        ' what was initialised here.
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

#End Region

#Region "RULES"

#Region "StartUps"

    ''' <summary>
    ''' The corner blend is adjusted before OffsetChanged runs, so the offset recalculation works
    ''' from the blended result.
    ''' </summary>
    Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#End Region

    ''' <summary>
    ''' Recomputes the final-cut retract, then runs the zero check on id 5232, the same id that
    ''' CL5232 validates for retract length.
    ''' </summary>
    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    ''' <summary>
    ''' The third argument True is always passed here; the zero check then targets id 5231, which
    ''' CL5231 also validates.
    ''' </summary>
    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    ''' <summary>
    ''' Recomputes the retract length before checking it, so the validity check sees the new value
    ''' rather than the old one.
    ''' </summary>
    Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    ''' <summary>
    ''' Validation only; nothing is recomputed when this value is edited.
    ''' </summary>
    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CL5238 and CL5239 run the same exit check, so editing either value re-validates the whole
    ''' exit setup.
    ''' </summary>
    Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed first because PrimaryStrategyChange takes it as an argument; passing
    ''' the cached value would hand over the old pass decision. Offsets are refreshed last so they
    ''' follow the new strategy.
    ''' </summary>
    Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    '2x
    Sub CL403()
        ' Only the 2-axis pocket class acts on this rule; the 4-axis class declares an empty
        ' CL403.
        WireEDM.PocketStrategy(Me, Only1Pass, OperationType)
    End Sub

    ''' <summary>
    ''' Rounding is applied before the check, so the check judges the value just produced.
    ''' </summary>
    Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub


    ''' <summary>
    ''' Check only, using the same helper as CL5335.
    ''' </summary>
    Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Rebuilds the entry move for the current OperationType.
    ''' </summary>
    Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub


    ''' <summary>
    ''' The entry check runs before the distance is recomputed, so it reports on the values as they
    ''' were edited.
    ''' </summary>
    Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub


    ''' <summary>
    ''' Same order as CL227, but the entry radius is recomputed instead of the distance.
    ''' </summary>
    Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub


    ''' <summary>
    ''' Zero check on id 217, the number this handler carries.
    ''' </summary>
    Sub CL217()
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub


    ''' <summary>
    ''' CL185, CL179, CL297, CL178 and CL184 all call the same PlanesValidation, so editing any one
    ''' of them re-runs the full plane check.
    ''' </summary>
    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    ''' <summary>
    ''' Zero check on id 182, the number this handler carries.
    ''' </summary>
    Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

#Region "Initializations"
    ''' <summary>
    ''' Every handler in this region does one thing: it calls OffsetChanged with the cached
    ''' OperationType, so editing any of these twenty values reapplies the offsets.
    ''' </summary>
    Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#End Region

#End Region
End Class

''' <summary>
''' Same state and DoDefaults sequence as the 2-axis pocket class. It leaves CL403 empty and adds
''' handlers that call the 4-axis core, slug, clearance and advanced-strategy helpers.
''' </summary>
Public Class espTechEDM_SelvotroPocket4x_591
    Inherits BaseTech

    Dim Only1Pass As Boolean

#Region "OperationType ENUM"
    Dim OperationType As Short

    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

#End Region

    Dim IsLandAndTaper As Boolean

#Region "DoBeforeProcessOperationRules"

    Overrides Sub DoBeforeProcessOperationRules()
    End Sub
#End Region

#Region "DoBeforeRebuild"

    Overrides Sub DoBeforeRebuild()
    End Sub

#End Region

#Region "DoAfterRebuild"

    Overrides Sub DoAfterRebuild()
    End Sub

#End Region

#Region "DoDefaults"

    ''' <summary>
    ''' Same order of steps as the 2-axis class: type, then land-and-taper, then pass count, then
    ''' Initialization.
    ''' </summary>
    Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

#End Region

#Region "RULES"

#Region "StartUps"

    Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#End Region

    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed before PrimaryStrategyChange reads it, then the offsets are
    ''' recomputed.
    ''' </summary>
    Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    '2x
    Sub CL403()
    End Sub

    Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub


    Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub


    Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub


    Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub


    Sub CL217()
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub


    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' The 4-axis strategy helpers take only Me and not the cached OperationType or Only1Pass, so
    ''' they do not depend on DoDefaults having run.
    ''' </summary>
    Sub CL5337()
        WireEDM.Pocket4axisCoreStrategy(Me)
    End Sub

    Sub CL5338()
        WireEDM.Pocket4axisSlugStrategy(Me)
    End Sub

    Sub CL5341()
        WireEDM.Pocket4axisClearanceStrategy(Me)
    End Sub

#Region "Initializations"
    ''' <summary>
    ''' Same twenty OffsetChanged-only handlers as the 2-axis class.
    ''' </summary>
    Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

#End Region
    ''' <summary>
    ''' Delegates the show/hide decision for the advanced 4-axis strategy to WireEDM.
    ''' </summary>
    Sub CL5460()
        WireEDM.ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub


#End Region
End Class

''' <summary>
''' Keeps no OperationType or pass state. Its only work is the insert-stop validation in DoDefaults;
''' the base hooks and the CL7, CL613 and CL213 handlers are all empty.
''' </summary>
Public Class espTechEDM_SelvotroStopInsert_434
    Inherits BaseTech


#Region "DoBeforeProcessOperationRules"

    Overrides Sub DoBeforeProcessOperationRules()
    End Sub
#End Region

#Region "DoBeforeRebuild"

    Overrides Sub DoBeforeRebuild()
    End Sub

#End Region

#Region "DoAfterRebuild"

    Overrides Sub DoAfterRebuild()
    End Sub

#End Region

#Region "DoDefaults"

    ''' <summary>
    ''' Validation runs when defaults are applied; nothing is computed or stored in this class.
    ''' </summary>
    Overrides Sub DoDefaults()
        WireEDMErrorChecking.CheckInsertStopValidation(Me)
    End Sub

#End Region

#Region "RULES"

#Region "StartUps"
#End Region

    ''' <summary>
    ''' Empty handler: editing this value triggers no recalculation or check.
    ''' </summary>
    Sub CL7()
    End Sub


    Sub CL613()
    End Sub

    Sub CL213()
    End Sub

#End Region
End Class

''' <summary>
''' Caches the same three fields as the pocket classes and runs the same DoDefaults order. It has no
''' CL403, CL217 or CL182, and adds a contour-type change, a cut-off distance check and a
''' feature-extension rule.
''' </summary>
Public Class espTechEDM_SelvotroTurnContour_604
    Inherits BaseTech

    Dim Only1Pass As Boolean

#Region "OperationType ENUM"
    Dim OperationType As Short

    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

#End Region

    Dim IsLandAndTaper As Boolean

#Region "DoBeforeProcessOperationRules"

    Overrides Sub DoBeforeProcessOperationRules()
    End Sub
#End Region

#Region "DoBeforeRebuild"

    Overrides Sub DoBeforeRebuild()
    End Sub

#End Region

#Region "DoAfterRebuild"

    Overrides Sub DoAfterRebuild()
    End Sub

#End Region

#Region "DoDefaults"

    ''' <summary>
    ''' Same order as in the pocket classes, so CL594 and CL549 receive the Only1Pass derived from
    ''' this operation's type.
    ''' </summary>
    Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

#End Region

#Region "RULES"

#Region "StartUps"

    ''' <summary>
    ''' As in the pocket classes, the corner blend is applied before offsets are recomputed.
    ''' </summary>
    Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)

    End Sub
#End Region

    Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Passes the cached OperationType and Only1Pass, so a contour-type edit is handled with the
    ''' pass decision made in DoDefaults or the most recent CL5001.
    ''' </summary>
    Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub

    Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Check only: the cut-off distance is validated against the operation's values and is not
    ''' recomputed.
    ''' </summary>
    Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed before PrimaryStrategyChange, which reads it; the offsets follow
    ''' afterwards.
    ''' </summary>
    Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub


    Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub


    ''' <summary>
    ''' CL179, CL178, CL185, CL184 and CL297 all share one PlanesValidation, so they behave the
    ''' same.
    ''' </summary>
    Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub


    ''' <summary>
    ''' The entry check comes before the distance recalculation, as in the pocket classes.
    ''' </summary>
    Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub


    Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

#Region "Initializations"
    ''' <summary>
    ''' Twenty handlers, each only calling OffsetChanged with the cached OperationType.
    ''' </summary>
    Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
#End Region

    ''' <summary>
    ''' Passes only Me, so FeatureExtension does not rely on the cached operation state.
    ''' </summary>
    Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub
#End Region
End Class
