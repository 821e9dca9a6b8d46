' Drives the parameter rules of a 2-axis wire EDM contour technology. DoDefaults works out the
' operation type and two flags. Each CL handler then re-runs shared rule methods from the imported
' modules, passing Me and the current flags. OperationType is assigned only in DoDefaults, so
' every handler relies on DoDefaults having run first, while IsLandAndTaper and Only1Pass are
' recomputed by several handlers before they are passed on. CL5245 is the cut-off step that many
' handlers end with, and the offset-related handlers finish with OffsetChanged so offsets follow
' the latest strategy.
Imports ESPRIT
Imports System.Math
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.WireEDMErrorChecking


Partial Public Class espTechEDM_LorvalorOrangeContour2x_473
    Inherits BaseTech
    ''' <summary>
    ''' Recomputed through SetOnly1Pass by the handlers that change something it depends on; the
    ''' other handlers pass on the last stored value.
    ''' </summary>
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    ''' <summary>
    ''' Codes compared with the value SetOperationType returns; in this class only Contour2Axis is
    ''' tested, in DoDefaults.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' Set from SetIsLandAndTaper only when the operation type is Contour2Axis at defaults time,
    ''' and recomputed later by CL297, CL179 and CL178.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Overrides Sub DoBeforeRebuild()

    End Sub

    Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        ' Must come first: both flags below and every handler take OperationType, and no other
        ' method in this class assigns it.
        OperationType = SetOperationType(Me)

        ' For example, a code of 1 (Contour4Axis) sets IsLandAndTaper to False without calling
        ' SetIsLandAndTaper.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        ' Only1Pass is derived after IsLandAndTaper because SetOnly1Pass takes that flag as input.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' Applies the 237/557 visibility rule at defaults time as well as whenever CL237 is
        ' called.
        CL237()

        ' Parameter 5027 is set visible only when both ProcessCMDFileCTOrange and
        ' SequentialGOPModeCTOrange return True. When the first returns False, 5027 keeps its
        ' previous hidden status and only the JOB File group status changes.
        If ProcessCMDFileCTOrange(Me) Then
            SetGroupStatus(False, "JOB File")
            If SequentialGOPModeCTOrange(Me) Then
                SetHiddenStatus(5027, False)
            Else
                SetHiddenStatus(5027, True)
            End If
        Else
            SetGroupStatus(True, "JOB File")
        End If

        ' Runs last, so the Lorvalor land strategy rule sees the values that Initialization and
        ' the steps above have set.
        PrimaryLandStrategyChangeLorvalorOrange(Me)

    End Sub

    Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL297()
        IsLandAndTaper = SetIsLandAndTaper(Me)
        ' PlaneChange receives the Only1Pass stored before this handler recomputes it on the next
        ' line, but it gets the freshly computed IsLandAndTaper.
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        ' The cut-off strategy is refreshed last because it reads IsLandAndTaper, which this
        ' handler has just recomputed.
        CL5245()
    End Sub

    Sub CL5227()
        SecondaryStop(Me, OperationType)
    End Sub

    Sub CL594()
        ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Sub CL5224()
        SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is recomputed after the skim cut-off change, so the retract-between-cuts
        ' visibility uses the new pass state.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL5243()
        ' Same four steps as CL5242: recompute the single-pass flag, then cut direction, then
        ' retract visibility, then offsets, in that order.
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

    Sub CL5236()
        RetractFinalCut(Me, OperationType)
        ' Checks 5232 rather than 5236, pairing the final-cut retract with that value; CL5235
        ' likewise checks 5231.
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        RetractLength(Me, OperationType)
        ' RetractLength runs first, so the validity check works on the state it leaves behind.
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub

    Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5244()
        DataFromFeature(Me)
    End Sub

    Sub CL5245()
        ' Called by CL297, CL594, CL5224, CL5001, CL5011, CL179 and CL178. It reads IsLandAndTaper
        ' from the field, so callers that change plane state update the flag before calling it.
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

    Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        ' The Lorvalor-specific rule runs after the generic land strategy and cut-off rules,
        ' then offsets are re-evaluated.
        PrimaryLandStrategyChangeLorvalorOrange(Me)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5011()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Differs from CL5001 only in calling PrimaryStrategyChange instead of LandStrategyChange;
        ' both end with the Lorvalor rule and an offset refresh.
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        PrimaryLandStrategyChangeLorvalorOrange(Me)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5335()
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub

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

    Sub CL185()
        ' Unlike CL297, CL179 and CL178, neither CL185 nor CL184 recomputes the flags, so
        ' PlaneChange gets the stored IsLandAndTaper and Only1Pass.
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL184()
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub


    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    Sub CL227()
        ' The entry error check runs before the distance rule here, and before the radius rule in
        ' CL226.
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    Sub CL237()
        ' GetValue(237) True hides 557 and False shows it; the auto corner rounding check then
        ' runs in either case.
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Sub CL557()
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    'Offset change
    Sub CL5148()
        ' There are twenty such handlers, CL5148 to CL5157 and CL5093 to CL5102, and each one only
        ' calls OffsetChanged with the stored operation type.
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

    Sub CL5344()
        FeatureExtension(Me)
    End Sub

End Class
