' Supplies the rule handlers for a wire EDM turning-contour technology. DoDefaults classifies the
' operation once and caches three values in fields: the operation type, the land-and-taper flag
' and the single-pass flag. Each CL handler forwards to shared helpers and hands over those cached
' values, so the helpers see the state fixed at the last DoDefaults or CL5001. Until DoDefaults
' runs, the fields keep their language defaults: OperationType reads 0, which equals Contour2Axis,
' and both flags read False.
Imports ESPRIT.Const
Imports System.Math
Imports BRIVORIO.Brasalio.BaseTech
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
 
Public Class espTechEDM_NorratoPrimaTurnContour_606
    Inherits BaseTech

#Region "Member Variables"
    ''' <summary>
    ''' Assigned only in DoDefaults and CL5001. CL549 and CL594 pass whatever value it held after
    ''' the latest of those calls.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    ''' <summary>
    ''' Codes 0 to 6 for comparison with OperationType. This class compares only against
    ''' Contour2Axis, in DoDefaults.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' Set only in DoDefaults. Only a Contour2Axis operation can make it True, and every other type
    ''' forces it to False.
    ''' </summary>
    Private IsLandAndTaper As Boolean
#End Region
#Region "Overloads"
    Public Overrides Sub DoBeforeProcessOperationRules()
        'base class must not be called for Wire EDM!!!
    End Sub
    Public Overrides Sub DoBeforeRebuild()
        'base class must not be called for Wire EDM!!!
    End Sub
    Public Overrides Sub DoAfterRebuild()
        'base class must not be called for Wire EDM!!!
    End Sub
    ''' <summary>
    ''' Order matters here. SetOnly1Pass needs both the type and the land-and-taper flag, and
    ''' Initialization needs all three values, so each value is computed before the call that
    ''' consumes it.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
#End Region
#Region "Operation Rules"
    ''' <summary>
    ''' OffsetCornerBlend runs before OffsetChanged. The other offset handlers further down call
    ''' only OffsetChanged.
    ''' </summary>
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL594()
        'Contour type
        ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub

#Region "Retraction"
    Public Sub CL5236()
        'Retract final cut
        RetractFinalCut(Me, OperationType)
        ' 5232 is the same number that names the CL5232 handler, which runs a retract-length
        ' validity check with it.
        CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235()
        'retract between cuts
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231()
        'retract length between cuts
        RetractLength(Me, OperationType)
        ' The validity check runs after RetractLength. It takes the number that names this
        ' handler.
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        'final retract
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
#End Region
#Region "Exit"
    Public Sub CL5237()
        'Exit move
        ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238()
        'Exit move distance
        CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239()
        'Exit move radius
        CheckForExitError(Me, OperationType)
    End Sub
#End Region
    ''' <summary>
    ''' Only the cut-off distance check runs here. There is no SetCutoffStrategy step, unlike the
    ''' turn-face class.
    ''' </summary>
    Public Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5001()

        ' Only1Pass is refreshed first so that PrimaryStrategyChange receives the current value.
        ' IsLandAndTaper is not recomputed and keeps its DoDefaults value.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5335()
        ' InternalCornerRounding runs before the check, whereas CL5336 runs the check alone.
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL228()
        EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The entry check comes before EntryExitDistance. CL226 follows the same order with
    ''' EntryExitRadius.
    ''' </summary>
    Public Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    ''' <summary>
    ''' From here down to CL5102, each of the twenty handlers makes the identical OffsetChanged
    ''' call.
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

#End Region

End Class
