' Applies the parameter rules for a turn-face wire EDM technology. DoDefaults fills three fields:
' the operation type, whether land-and-taper applies and whether only one pass is made, and it
' passes them to Initialization. Each CL-numbered handler then forwards Me and those fields to
' shared routines that adjust or check related values. Handlers CL178, CL179, CL297 and CL473
' reconcile four linked plane values by comparing ids 473 and 297, and then call PlanesValidation.
' DoDefaults must run before the handlers, because they read the fields it fills.
Imports BRIVORIO.Brasalio.WireEDM
Public Class espTechEDM_DordatraTurnFace_617
    Inherits BaseTech
    '// ******** WireEDM Technology ********
    '// Variables

    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Set by DoDefaults from SetOperationType. Until then it holds 0, the Contour2Axis code, so
    ''' any handler run earlier passes that code on.
    ''' </summary>
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' Can be True only when the operation type is Contour2Axis; DoDefaults forces False for every
    ''' other type.
    ''' </summary>
    Dim IsLandAndTaper As Boolean
    Public Overrides Sub DoBeforeProcessOperationRules()


    End Sub
    Public Overrides Sub DoBeforeRebuild()


    End Sub
    Public Overrides Sub DoAfterRebuild()


    End Sub
    Public Overrides Sub DoDefaults()
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Computed after IsLandAndTaper because SetOnly1Pass takes it as input; Initialization
        ' then receives all three fields.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    '-----Operation Type----
    Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)

    End Sub

    Sub CL5227()
        SecondaryStop(Me, OperationType)
    End Sub
    Sub CL594()
        Call ContourTypeChange(Me, OperationType, Only1Pass)
        ' After the contour type changes, the cutoff strategy and cutoff-distance check are
        ' applied again through CL5245.
        CL5245()
    End Sub

    Sub CL5224()
        SkimCutOff(Me, OperationType)
        CL5245()
        ' Recomputed only after SkimCutOff and the cutoff strategy have run, so
        ' ShowHideRetractBetweenCuts gets the flag as those calls leave it.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    '-----Retracted Points----
    Sub CL5236()
        RetractFinalCut(Me, OperationType)
        ' CL5236 checks id 5232 and CL5235 checks 5231, the ids whose own handlers run
        ' CheckRetractLengthValidity.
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

    '-----Exit Type----
    Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub
    Sub CL5238()
        ' CL5238 and CL5239 run the same exit check.
        CheckForExitError(Me, OperationType)
    End Sub
    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

    '-----CutOff Technique----
    Sub CL5245()
        SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL90()
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5001()
        ' Refreshed before PrimaryStrategyChange so that routine gets the flag from the current
        ' values.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5335()
        ' CL5335 and CL5336 both run CheckForInternalCornerRounding; only CL5335 runs
        ' InternalCornerRounding first.
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub


    Sub CL179()
        Dim value As Double
        ' Rounding the difference to five decimals makes values closer than about 0.000005 count
        ' as equal, which sends them to the last branch.
        value = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If value > 0 Then
            ' When 473 is above 297, 473 is cut back to 178 plus the magnitude of 179. For
            ' example, 473=10, 297=5, 178=2 and 179=-3 give 473=5.
            SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
        ElseIf value < 0 Then
            ' When 297 is above 473, 297 is lowered to 178 + |179| only if it exceeds that sum.
            ' For example, 473=4, 297=8, 178=2 and 179=3 give val1=3, so 297 becomes 5.
            Dim val1 As Double = Math.Round(CDbl(GetValue(297)) - (CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179)))), 5)
            If val1 > 0 Then
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
            End If
        ElseIf value = 0 Then
            ' When 473 and 297 are equal, both are lowered to the sum, and only if they exceed it.
            If CDbl(GetValue(473)) > CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))) Then
                SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)) + Math.Abs(CDbl(GetValue(179))))
            End If
        End If
        ' PlanesValidation runs last in every plane handler, so it sees the values after any
        ' adjustment.
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL297()
        Dim value As Double
        value = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If value > 0 Then
            ' If 297 has dropped below 178, 178 follows it, and 179 becomes 473 minus 178 as read
            ' after that write.
            If CDbl(GetValue(297)) - CDbl(GetValue(178)) < 0 Then
                SetValueOnlyIfNew(Me, 178, CDbl(GetValue(297)))
                SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))
            End If
        ElseIf value < 0 Then
            ' Unlike CL179, 179 is used signed here and the difference is not rounded. For
            ' example, 473=3, 297=9, 178=2 and 179=4 give val1=3 and 179=7, so 178+179 reaches
            ' 297.
            Dim val1 As Double = CDbl(GetValue(297)) - (CDbl(GetValue(178)) + CDbl(GetValue(179)))
            If val1 > 0 Then
                SetValueOnlyIfNew(Me, 179, CDbl(GetValue(297)) - CDbl(GetValue(178)))
            End If
        End If
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL473()
        Dim value As Double
        value = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        ' If 473 is above 297, 179 becomes 473 minus 178; for example, 473=8 and 178=3 give 179=5.
        ' If 473 is below 297, 178 is moved to 473. Equal values go straight to validation.
        If value > 0 Then
            SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))
        ElseIf value < 0 Then
            SetValueOnlyIfNew(Me, 178, CDbl(GetValue(473)))
        End If
        PlanesValidation(Me, OperationType)
    End Sub


    Sub CL178()
        Dim value As Double
        value = Math.Round(CDbl(GetValue(473)) - CDbl(GetValue(297)), 5)
        If value > 0 Then
            ' If 178 has risen above 297, 297 is raised to match before 179 is recomputed as 473
            ' minus 178.
            If Math.Round(CDbl(GetValue(297)) - CDbl(GetValue(178)), 5) < 0 Then
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)))
            End If
            SetValueOnlyIfNew(Me, 179, CDbl(GetValue(473)) - CDbl(GetValue(178)))
        ElseIf value < 0 Then
            SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)))
        ElseIf value = 0 Then
            ' When 473 and 297 are equal, both are raised to 178, and only if 178 is larger than
            ' them.
            If CDbl(GetValue(473)) < CDbl(GetValue(178)) Then
                SetValueOnlyIfNew(Me, 473, CDbl(GetValue(178)))
                SetValueOnlyIfNew(Me, 297, CDbl(GetValue(178)))
            End If
        End If
        PlanesValidation(Me, OperationType)
    End Sub


    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL184()
        PlanesValidation(Me, OperationType)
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


    Public Sub CL5401()
        ' Both turn-face handlers refresh the single-pass flag after their own routine, so
        ' AllCutInOneDirection receives the updated value.
        TurnFaceGetNumberOfOperation(Me)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    Public Sub CL5402()
        TurnFaceGetIndexAngle(Me)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' CL5148 to CL5157 and CL5093 to CL5102 each just rerun OffsetChanged with the current
    ''' operation type.
    ''' </summary>
    Public Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5344()
        FeatureExtension(Me)
    End Sub
End Class
