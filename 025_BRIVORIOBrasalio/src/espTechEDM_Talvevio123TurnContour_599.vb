''' <summary>
''' Each numbered CL handler passes the value with its own number on to WireEDM or
''' WireEDMErrorChecking. DoDefaults sets OperationType, IsLandAndTaper and Only1Pass, which most
''' handlers pass on, so it has to run before them. Here CL280 and CL550 ignore 5001 and depend only
''' on their own value, and CL5001 does not call them again. When either dependent group is shown,
''' feedback on its last value is switched off and that value is then zero-checked.
''' </summary>
Public Class espTechEDM_Talvevio123TurnContour_599
    Inherits BaseTech

    ''' <summary>
    ''' CL594 and CL549 use whichever value was stored last, by DoDefaults or by CL5001.
    ''' </summary>
    Private Only1Pass As Boolean
    ''' <summary>
    ''' Holds 0, the Contour2Axis code, until DoDefaults assigns it.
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

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' OperationType is set first because only the Contour2Axis code triggers the land-and-taper
    ''' query. CL280 and CL550 come after Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL280()
        Call CL550()
    End Sub

    Public Sub CL549() 'Corner Blend 1=ON, 0=OFF
        Call WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    'Error Checking****************************
    Public Sub CL297()
        'Value Checking for Entry Definitions
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Passes the stored Only1Pass, so the result depends on the last run of DoDefaults or CL5001.
    ''' </summary>
    Public Sub CL594()
        Call WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' As with the pocket handlers, 5236 zero-checks 5232 and 5235 zero-checks 5231, each after its
    ''' retract call.
    ''' </summary>
    Public Sub CL5236()
        Call WireEDM.RetractFinalCut(Me, OperationType)
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235()
        Call WireEDM.RetractBetweenCuts(Me, OperationType, True)
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231()
        Call WireEDM.RetractLength(Me, OperationType)
        Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237()
        'ExitMove
        Call WireEDM.ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238()
        Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239()
        Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The cut-off distance check takes only Me, without OperationType.
    ''' </summary>
    Public Sub CL5223()
        Call WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed, then PrimaryStrategyChange and OffsetChanged run. CL280 and CL550
    ''' are not called, because here they do not read 5001.
    ''' </summary>
    Public Sub CL5001()
        'Primary Strategy
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335()
        'Internal Corner Rounding
        Call WireEDM.InternalCornerRounding(Me, OperationType)
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' Runs the check only; CL5335 updates before checking.
    ''' </summary>
    Public Sub CL5336()
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    ''' <summary>
    ''' These four, together with CL297, all run PlanesValidation with OperationType.
    ''' </summary>
    Public Sub CL179()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL185()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        Call WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub


    Public Sub CL228()
        Call WireEDM.EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227()
        Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        Call WireEDM.EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        Call WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' With no 5001 gate, 280 alone decides. A value of 0 hides 458, 460 and 531. A non-zero value
    ''' shows them, switches feedback off on 531, and only then runs the zero check on 531.
    ''' </summary>
    Public Sub CL280() 'Corner Core
        If Not CBool(Me.GetValue(280)) Then
            Me.SetHiddenStatus(458, True)
            Me.SetHiddenStatus(460, True)
            Me.SetHiddenStatus(531, True)
        Else
            Me.SetHiddenStatus(458, False)
            Me.SetHiddenStatus(460, False)
            Me.SetHiddenStatus(531, False)
            Me.SetFeedBackOff(531)
            Call WireEDMErrorChecking.CheckForZeroValue(Me, 531)
        End If
    End Sub
    ''' <summary>
    ''' Mirrors CL280 for 550. A value of 0 hides 210, 224 and 551; otherwise they are shown, and
    ''' 551 has its feedback switched off before its zero check.
    ''' </summary>
    Public Sub CL550()
        If Not CBool(Me.GetValue(550)) Then
            Me.SetHiddenStatus(210, True)
            Me.SetHiddenStatus(224, True)
            Me.SetHiddenStatus(551, True)
        Else
            Me.SetHiddenStatus(210, False)
            Me.SetHiddenStatus(224, False)
            Me.SetHiddenStatus(551, False)
            Me.SetFeedBackOff(551)
            Call WireEDMErrorChecking.CheckForZeroValue(Me, 551)
        End If
    End Sub

    ''' <summary>
    ''' Empty body, so 5138 triggers nothing.
    ''' </summary>
    Public Sub CL5138()
    End Sub

    'Auto Fill Stored Values
    Public Sub CL5126()
        ' Each of 5126 to 5135 passes its own field number to Talvevio123AutoFill.
        Call WireEDM.Talvevio123AutoFill(Me, 5126)
    End Sub

    Public Sub CL5127()
        Call WireEDM.Talvevio123AutoFill(Me, 5127)
    End Sub

    Public Sub CL5128()
        Call WireEDM.Talvevio123AutoFill(Me, 5128)
    End Sub

    Public Sub CL5129()
        Call WireEDM.Talvevio123AutoFill(Me, 5129)
    End Sub

    Public Sub CL5130()
        Call WireEDM.Talvevio123AutoFill(Me, 5130)
    End Sub

    Public Sub CL5131()
        Call WireEDM.Talvevio123AutoFill(Me, 5131)
    End Sub

    Public Sub CL5132()
        Call WireEDM.Talvevio123AutoFill(Me, 5132)
    End Sub

    Public Sub CL5133()
        Call WireEDM.Talvevio123AutoFill(Me, 5133)
    End Sub

    Public Sub CL5134()
        Call WireEDM.Talvevio123AutoFill(Me, 5134)
    End Sub

    Public Sub CL5135()
        Call WireEDM.Talvevio123AutoFill(Me, 5135)
    End Sub

    ''' <summary>
    ''' 458 and 210 each pass their own number to UpdateSRegisterTalvevio123, as in the pocket
    ''' classes.
    ''' </summary>
    Public Sub CL458()
        Call WireEDM.UpdateSRegisterTalvevio123(Me, 458)
    End Sub
    Public Sub CL210()
        Call WireEDM.UpdateSRegisterTalvevio123(Me, 210)
    End Sub

    ''' <summary>
    ''' Twenty handlers, 5148 to 5157 and 5093 to 5102, each make only the OffsetChanged call with
    ''' OperationType.
    ''' </summary>
    Public Sub CL5148()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' FeatureExtension receives only Me, so it does not use the values stored by DoDefaults.
    ''' </summary>
    Public Sub CL5344()
        Call WireEDM.FeatureExtension(Me)
    End Sub

End Class
