' Defines three Esprit technology classes on BaseTech that keep a little per-operation state and
' pass numbered handler calls on to the shared WireEDM and WireEDMErrorChecking helpers.
' DoDefaults has to run first. It works out OperationType, then IsLandAndTaper, then Only1Pass,
' and hands all three to the helpers that set up the page. Each later handler passes these cached
' fields back. A handler that runs before DoDefaults therefore sees OperationType 0, which equals
' Contour2Axis, and both flags as False. The stop-insert class keeps no state and only validates
' in DoDefaults.
Imports System.Windows.Forms
Imports Esprit

''' <summary>
''' Besides the handlers it shares with the turn classes, this class adds CL5337, CL5338, CL5341 and
''' CL5460, which call the Pocket4axis helpers. It has no cut-off or contour-type handlers.
''' </summary>
Public Class espTechEDM_MitsubishiPocket4x_589
    Inherits BaseTech

    ''' <summary>
    ''' Set by SetOnly1Pass in DoDefaults and again in CL5001. It depends on OperationType and
    ''' IsLandAndTaper, so those two must be set before it.
    ''' </summary>
    Private Only1Pass As Boolean
    ''' <summary>
    ''' Assigned only in DoDefaults. After that, every handler passes this same value to the
    ''' helpers.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' Codes that OperationType is compared against. DoDefaults tests Contour2Axis to decide
    ''' whether land-and-taper is evaluated at all.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    ''' <summary>
    ''' The three hooks are overridden with empty bodies, so these stages do nothing for this
    ''' technology.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
    Public Overrides Sub DoBeforeRebuild()

    End Sub
    Public Overrides Sub DoAfterRebuild()

    End Sub
    ''' <summary>
    ''' Evaluated only when OperationType is Contour2Axis; any other type forces False. Nothing in
    ''' the class recomputes it after DoDefaults.
    ''' </summary>
    Private IsLandAndTaper As Boolean
    Public Overrides Sub DoDefaults()


        ' The order is required: OperationType gates the land-and-taper test, and both values then
        ' feed SetOnly1Pass. For example, type 3 skips SetIsLandAndTaper, and SetOnly1Pass
        ' receives (3, False).
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)


        ' Initialization receives all three freshly derived values, so it must come after the
        ' three assignments above.
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.ShowHideOffsetToolpath(Me)

        ' If the value read under 5252 is true, ids 235 and 236 are made visible after
        ' ShowHideOffsetToolpath has run. The same block appears in CL549 and CL5252 so the rule
        ' is applied again after each of those refreshes.
        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

        ' Ends the defaults pass by calling the CL395 handler instead of repeating its helper call
        ' here.
        CL395()
    End Sub
    ''' <summary>
    ''' Runs corner blend, then offset recalculation, then the visibility refresh. The 5252 override
    ''' comes last so it is applied after that refresh.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
        WireEDM.ShowHideOffsetToolpath(Me)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If
    End Sub
    ''' <summary>
    ''' Note the pairing: CL5236 zero-checks 5232, while CL5235 zero-checks 5231. The retract helper
    ''' runs first, so the check sees whatever value the helper leaves.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub
    ''' <summary>
    ''' RetractBetweenCuts is always called here with True as its third argument.
    ''' </summary>
    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub
    ''' <summary>
    ''' Recomputes the retract length before validating id 5231. CL5232 only validates its own id.
    ''' </summary>
    Public Sub CL5231()

        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    ''' <summary>
    ''' Only recalculates the exit move. CL5238 and CL5239 both run the same exit error check with
    ''' the cached OperationType.
    ''' </summary>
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
    ''' Only1Pass is recomputed before PrimaryStrategyChange so that helper gets the new value.
    ''' OffsetChanged then runs after the strategy change. IsLandAndTaper is reused from DoDefaults.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL403()

    End Sub
    ''' <summary>
    ''' CL5335 recomputes corner rounding before checking it. CL5336 runs only the check.
    ''' </summary>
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

    ''' <summary>
    ''' The entry error check runs before EntryExitDistance here, and before EntryExitRadius in
    ''' CL226.
    ''' </summary>
    Public Sub CL227()

        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)

    End Sub
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub


    ''' <summary>
    ''' Zero-checks the id matching its own number, as CL182 does with 182.
    ''' </summary>
    Public Sub CL217()
        WireEDMErrorChecking.CheckForZeroValue(Me, 217)
    End Sub

    ''' <summary>
    ''' CL185, CL179, CL297, CL178 and CL184 all run the same PlanesValidation with the cached
    ''' OperationType.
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
    Public Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' Also called at the end of DoDefaults, so its helper runs both at setup and through this
    ''' handler.
    ''' </summary>
    Public Sub CL395()
        WireEDM.PowerZMitsubishi(Me)
    End Sub


    ''' <summary>
    ''' Each of these strategy handlers calls one helper with only Me, so they do not depend on the
    ''' cached fields.
    ''' </summary>
    Public Sub CL5337()
        WireEDM.Pocket4axisCoreStrategy(Me)
    End Sub
    Public Sub CL5338()
        WireEDM.Pocket4axisSlugStrategy(Me)
    End Sub
    Public Sub CL5341()
        WireEDM.Pocket4axisClearanceStrategy(Me)
    End Sub

    ''' <summary>
    ''' CL5148 to CL5157 and CL5093 to CL5102 are twenty handlers, and each one makes the identical
    ''' OffsetChanged call.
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

    ''' <summary>
    ''' Calls the Pocket4axis advanced-strategy show/hide helper and nothing else.
    ''' </summary>
    Public Sub CL5460()
        WireEDM.ShowHidePocket4axisAdvancedStrategy(Me)

    End Sub
    ''' <summary>
    ''' Reruns corner blend and the 5252 override. Unlike CL549, it does not call OffsetChanged or
    ''' ShowHideOffsetToolpath.
    ''' </summary>
    Public Sub CL5252()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

    End Sub

End Class

#Region "StopInsert"
''' <summary>
''' Keeps no fields. DoDefaults only runs the insert-stop validation, and the three hooks plus CL7,
''' CL613 and CL213 have empty bodies.
''' </summary>
Public Class espTechEDM_MitsubishiStopInsert_402
    Inherits BaseTech

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()
        WireEDMErrorChecking.CheckInsertStopValidation(Me)
    End Sub

    Public Sub CL7()

    End Sub

    Public Sub CL613()

    End Sub

    Public Sub CL213()

    End Sub

End Class
#End Region

#Region "TurnContour"

''' <summary>
''' Uses the same fields and DoDefaults order as the pocket class. It adds CL594 for contour-type
''' changes, CL5223 for the cut-off distance check and CL5344 for feature extension, and has no
''' Pocket4axis handlers.
''' </summary>
Public Class espTechEDM_MitsubishiTurnContour_602
    Inherits BaseTech

    ''' <summary>
    ''' Set in DoDefaults and CL5001, in both cases after OperationType and IsLandAndTaper are
    ''' known.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub
    ''' <summary>
    ''' Only Contour2Axis can make this True, and it is fixed once DoDefaults has run.
    ''' </summary>
    Private IsLandAndTaper As Boolean
    Public Overrides Sub DoDefaults()
        ' Same derivation chain as the pocket class: type, then land-and-taper, then single-pass
        ' flag, then Initialization.
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' The helper that CL395 wraps runs here before the visibility refresh, and CL395 at the
        ' end of the method calls it again.
        WireEDM.PowerZMitsubishi(Me)
        WireEDM.ShowHideOffsetToolpath(Me)

        ' Forces 235 and 236 visible when 5252 reads true, after the offset-toolpath refresh.
        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

        CL395()
    End Sub

    ''' <summary>
    ''' Same order as in the pocket class: blend, offset, visibility, then the 5252 override.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
        WireEDM.ShowHideOffsetToolpath(Me)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

    End Sub

    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Passes the cached OperationType and Only1Pass. CL5001 is the only handler in this class that
    ''' changes Only1Pass.
    ''' </summary>
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' Zero-checks 5232 after the final-cut retract is recomputed.
    ''' </summary>
    Public Sub CL5236()

        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)

    End Sub

    ''' <summary>
    ''' Zero-checks 5231 after RetractBetweenCuts, which receives True as in the other classes.
    ''' </summary>
    Public Sub CL5235()

        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)

    End Sub

    ''' <summary>
    ''' Recomputes the retract length before validating 5231.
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


    ''' <summary>
    ''' Only validates the cut-off distance. This class has no SetCutoffStrategy call before the
    ''' check.
    ''' </summary>
    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Recomputes Only1Pass before the strategy helper, then refreshes the offsets.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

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
    ''' These four handlers and CL297 share one PlanesValidation call.
    ''' </summary>
    Public Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The entry check runs before the distance helper, and CL226 runs the same check before the
    ''' radius helper.
    ''' </summary>
    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)

    End Sub

    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)

    End Sub

    Public Sub CL395()

        WireEDM.PowerZMitsubishi(Me)

    End Sub

    ''' <summary>
    ''' CL5148 to CL5157 and CL5093 to CL5102 each make only the OffsetChanged call.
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

    ''' <summary>
    ''' Calls FeatureExtension with only Me.
    ''' </summary>
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub

    ''' <summary>
    ''' Corner blend and override only, with no offset recalculation or visibility refresh.
    ''' </summary>
    Public Sub CL5252()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If
    End Sub

End Class

#End Region

#Region "TurnFace"

''' <summary>
''' Has the same state and shared handlers as the turn-contour class. It adds cut-off handling
''' through CL5224, CL5245 and CL90, secondary-stop handling through CL5227 and CL90, and turn-face
''' count and angle handling through CL5401 and CL5402.
''' </summary>
Public Class espTechEDM_MitsubishiTurnFace_618
    Inherits BaseTech

    ''' <summary>
    ''' Recomputed in DoDefaults, CL5001, CL5224, CL5401 and CL5402, so it can change more often
    ''' here than in the other classes.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub
    Private IsLandAndTaper As Boolean
    Public Overrides Sub DoDefaults()

        ' Same derivation order as the other classes. Initialization must see all three values.
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.PowerZMitsubishi(Me)
        WireEDM.ShowHideOffsetToolpath(Me)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

        CL395()
    End Sub
    ''' <summary>
    ''' Blend, offset, visibility, then the 5252 override, in that order.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
        WireEDM.ShowHideOffsetToolpath(Me)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

    End Sub
    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Recalculates the secondary stop without the cut-off check that CL90 adds.
    ''' </summary>
    Public Sub CL5227()

        WireEDM.SecondaryStop(Me, OperationType)

    End Sub

    ''' <summary>
    ''' Reapplies the cut-off strategy through CL5245 after the contour type changes, so the cut-off
    ''' distance is re-checked too.
    ''' </summary>
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub


    ''' <summary>
    ''' Order: skim cut-off, then cut-off strategy and check, then a fresh Only1Pass. The retract
    ''' show/hide helper must come last so it gets the new flag.
    ''' </summary>
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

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
    ''' Shared by CL594 and CL5224. It passes IsLandAndTaper from DoDefaults, then checks the
    ''' cut-off distance.
    ''' </summary>
    Public Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub
    ''' <summary>
    ''' Same helper as CL5227, followed by the cut-off distance check.
    ''' </summary>
    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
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

    Public Sub CL395()

        WireEDM.PowerZMitsubishi(Me)

    End Sub

    ''' <summary>
    ''' The count helper runs first, then Only1Pass is recomputed so AllCutInOneDirection sees the
    ''' updated flag. CL5402 follows the same order with the index-angle helper.
    ''' </summary>
    Public Sub CL5401()

        WireEDM.TurnFaceGetNumberOfOperation(Me)

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)

    End Sub
    Public Sub CL5402()

        WireEDM.TurnFaceGetIndexAngle(Me)

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)

    End Sub

    ''' <summary>
    ''' CL5148 to CL5157 and CL5093 to CL5102 each forward to OffsetChanged with the cached
    ''' OperationType.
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

    ''' <summary>
    ''' Calls FeatureExtension with only Me.
    ''' </summary>
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub


    ''' <summary>
    ''' Reruns corner blend with the current Only1Pass, which CL5224, CL5401 or CL5402 may have
    ''' changed since DoDefaults, then applies the 5252 override.
    ''' </summary>
    Public Sub CL5252()

        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        If GetValue(5252) Then
            SetHiddenStatus(235, False)
            SetHiddenStatus(236, False)
        End If

    End Sub
End Class

#End Region
