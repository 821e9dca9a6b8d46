Imports BRIVORIO.Brasalio.WireEDM
''' <summary>
''' Rules for the turn-while-burn wire operation, holding the same three fields that DoDefaults
''' sets. No rule here calls OffsetChanged or the cut-off strategy.
''' </summary>
Public Class espTechEDM_NorratoArionTurnWhileBurn_577
    Inherits BRIVORIO.Brasalio.BaseTech

    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Until DoDefaults runs, this keeps the Short default of 0, which equals Contour2Axis.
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
        ' Only a 2-axis contour reads the land-and-taper setting, and otherwise it is forced off.
        ' Only1Pass is derived from both values, so it must come after.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL594()
        ' This is the turn-while-burn form of the contour-type change and uses Only1Pass as last
        ' set. No cut-off rule follows it.
        WireEDM.ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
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
        ' The length is updated first, so the validity check sees the new value.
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
        ' CL5239 is the only exit check in this class.
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5001()
        ' Only1Pass is refreshed before the strategy change, which takes it.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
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

    Public Sub CL226()
        ' The entry check runs before the radius update.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL185()
        ' CL185, CL179, CL297 and CL184 only validate planes and change no flag.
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
        ' This is the only rule here that checks its own number for zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    Public Sub CL3418()
        WireEDM.TWBOrientationProfilesSynchronization(Me)
    End Sub

    Public Sub CL3254()
        ' This rule and CL3418 each make a single orientation call and do no further checks.
        WireEDM.TWBOrientationAngleLimitation(Me)
    End Sub

    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub

    REM //------------------------------------------------------------------------------
    REM // END USER CODE AREA
    REM //------------------------------------------------------------------------------
End Class
