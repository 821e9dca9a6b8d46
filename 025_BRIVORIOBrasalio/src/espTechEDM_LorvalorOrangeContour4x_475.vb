' Applies the parameter rules of a 4-axis wire EDM contour technology, following the same pattern
' as the 2-axis class. DoDefaults stores OperationType, IsLandAndTaper and Only1Pass, and the CL
' handlers pass Me and these fields to shared rule methods. IsLandAndTaper is assigned only in
' DoDefaults here, so it stays False unless the operation type was Contour2Axis at that time. The
' plane handlers only validate planes rather than recomputing the flags, and CL549 adds a
' look-ahead step between the corner blend and the offset refresh.
Imports ESPRIT
Imports System.Math
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.WireEDMErrorChecking


Partial Public Class espTechEDM_LorvalorOrangeContour4x_475
    Inherits BaseTech
    ''' <summary>
    ''' Recomputed only by DoDefaults, CL5224 and CL5001; every other handler passes the value last
    ''' stored.
    ''' </summary>
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    ''' <summary>
    ''' Codes compared with the SetOperationType result; only Contour2Axis is tested here.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' Assigned once in DoDefaults and afterwards read by the cut-off, retract and strategy rules.
    ''' </summary>
    Dim IsLandAndTaper As Boolean

    Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Overrides Sub DoBeforeRebuild()

    End Sub

    Overrides Sub DoAfterRebuild()

    End Sub

    ''' <summary>
    ''' Same sequence as the 2-axis technology, except that
    ''' PrimaryLandStrategyChangeLorvalorOrange is never called here.
    ''' </summary>
    Public Overrides Sub DoDefaults()

        ' Must run before any handler, since no other method in this class sets OperationType.
        OperationType = SetOperationType(Me)

        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL237()

        ' When the command-file check returns False, only the JOB File group is shown and 5027
        ' keeps its previous hidden status.
        If ProcessCMDFileCTOrange(Me) Then
            'HIDE
            SetGroupStatus(False, "JOB File")
            If SequentialGOPModeCTOrange(Me) Then
                SetHiddenStatus(5027, False)
            Else
                SetHiddenStatus(5027, True)
            End If
        Else
            'SHOW
            SetGroupStatus(True, "JOB File")
        End If

    End Sub

    Sub CL549()

        OffsetCornerBlend(Me, OperationType, Only1Pass)
        ' LookAhead sits between the corner blend and the offset refresh, so offsets are
        ' recomputed after both.
        LookAhead(Me)
        OffsetChanged(Me, OperationType)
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
        ' Recomputed after the cut-off change, so ShowHideRetractBetweenCuts sees the updated pass
        ' state.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL5236()
        RetractFinalCut(Me, OperationType)
        ' Pairs the final-cut retract with 5232, and CL5235 pairs with 5231, as in the 2-axis
        ' class.
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub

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

    Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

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

    Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Calls PrimaryStrategyChange, then the cut-off step CL5245, then refreshes the offsets.
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        OffsetChanged(Me, OperationType)
    End Sub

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

    Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    Sub CL237()
        ' True hides 557 and False shows it; the auto corner rounding check runs either way, and
        ' also at defaults time.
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

    Sub CL185()
        ' CL185, CL179, CL297 and CL184 each only run PlanesValidation, leaving IsLandAndTaper and
        ' Only1Pass unchanged.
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

    Sub CL182()
        ' Runs the zero-value check on 182, the same number the handler carries.
        CheckForZeroValue(Me, 182)
    End Sub
    Sub CL5148()
        ' Twenty handlers in all, CL5148 to CL5157 and CL5093 to CL5102, and each one only calls
        ' OffsetChanged.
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
        ' FeatureExtension takes only Me, without the operation type.
        FeatureExtension(Me)
    End Sub

End Class
