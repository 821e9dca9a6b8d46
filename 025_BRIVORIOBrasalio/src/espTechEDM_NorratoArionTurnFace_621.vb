Imports BRIVORIO.Brasalio.WireEDM
''' <summary>
''' Rules for the turn-face wire operation. State lives in OperationType, IsLandAndTaper and
''' Only1Pass. DoDefaults sets all three, and rules that touch pass settings recompute Only1Pass
''' before passing it on.
''' </summary>
Public Class espTechEDM_NorratoArionTurnFace_621
    Inherits BRIVORIO.Brasalio.BaseTech

    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Until DoDefaults runs, this keeps the Short default of 0, which equals Contour2Axis, so any
    ''' rule run earlier is treated as a 2-axis contour.
    ''' </summary>
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean

    REM //---------------------------------------------------------------------------------
    REM // BEGIN USER INCLUDE AREA
    REM // Do not modify any line above, if you want to modify the technology manually
    REM // do it below this line.
    REM //---------------------------------------------------------------------------------
    REM // END USER INCLUDE AREA
    REM //---------------------------------------------------------------------------------

    Public Sub New()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER INIT AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        REM // END USER INIT AREA
        REM //------------------------------------------------------------------------------*/

    End Sub

    Public Overrides Sub DoBeforeProcessOperationRules()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER USER_BEFORE_PROCCESS_OPERATION_RULES
        REM //---------------------------------------------------------------------------------
        REM // END USER USER_BEFORE_PROCCESS_OPERATION_RULES
        REM //------------------------------------------------------------------------------*/
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER INIT REBUILD AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        REM // END USER INIT REBUILD AREA
        REM //------------------------------------------------------------------------------*/

    End Sub
    Public Overrides Sub DoAfterRebuild()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER POSTBUILD REBUILD AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        REM // END USER INIT POSTBUILD AREA
        REM //------------------------------------------------------------------------------*/

    End Sub
    Public Overrides Sub DoDefaults()
        REM //---------------------------------------------------------------------------------
        REM // BEGIN USER END AREA
        REM // Do not modify any line above, if you want to modify the technology manually
        REM // do it below this line.
        REM //---------------------------------------------------------------------------------
        OperationType = WireEDM.SetOperationType(Me)
        ' Only a 2-axis contour reads the land-and-taper setting. Every other operation type
        ' forces the flag off.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Order matters here. Only1Pass depends on both values set above, and Initialization takes
        ' all three, so each must be set before the next call.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL549()
        ' This uses Only1Pass as last computed, because this rule does not refresh it. Offsets are
        ' recomputed after the corner blend.
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' The cut-off rule runs again so the cut-off strategy and its distance check follow the
        ' new contour type.
        CL5245()
    End Sub

    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is recomputed after SkimCutOff and the cut-off rule, so the flag sent to
        ' ShowHideRetractBetweenCuts reflects any change they made.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' The zero check targets 5232, the number of the CL5232 rule, not 5236. CL5235 likewise
        ' checks 5231.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        ' The length is updated before it is validated, so the check sees the new value.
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
        ' CL5238 and CL5239 run the same exit check.
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5245()
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        ' The distance check follows the strategy update, so it runs against the strategy just
        ' set.
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        ' This differs from CL5227 only by the cut-off distance check after the secondary stop.
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5001()
        ' Only1Pass is refreshed before the strategy change, which takes it. Offsets are
        ' recomputed last.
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
        ' CL297, CL179, CL178, CL185 and CL184 only validate planes in this class. None of them
        ' recomputes a setting or a flag.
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
        ' The entry check runs before the distance update.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL5401()
        ' The number of operations here, and the index angle in CL5402, both feed the
        ' one-direction setting. For that reason Only1Pass is recomputed between the two calls.
        WireEDM.TurnFaceGetNumberOfOperation(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    Public Sub CL5402()
        WireEDM.TurnFaceGetIndexAngle(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    Public Sub CL5148()
        ' CL5148 to CL5157 and CL5093 to CL5102 all do only this: recompute offsets.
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

    REM //------------------------------------------------------------------------------
    REM // END USER CODE AREA
    REM //------------------------------------------------------------------------------
End Class
