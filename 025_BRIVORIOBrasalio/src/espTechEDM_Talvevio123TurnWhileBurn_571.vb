Imports ESPRIT.Const
Imports ESPRIT.Fkt
Imports ESPRIT.Var

''' <summary>
''' Talvevio123 turn-while-burn page, with a subset of the turn-face rules. DoDefaults has no 280/550
''' visibility step, and a contour type change does not re-run the cut-off strategy.
''' </summary>
Public Class espTechEDM_Talvevio123TurnWhileBurn_571 : Inherits BaseTech
    ''' <summary>
    ''' Set in DoDefaults and refreshed in CL5001; CL594 passes along whatever value was last
    ''' stored.
    ''' </summary>
    Private Only1Pass As Boolean
    ''' <summary>
    ''' Set only in DoDefaults and read by most handlers; until DoDefaults runs it holds the Short
    ''' default 0, which equals Contour2Axis.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' Codes compared against the value from SetOperationType; in this class only Contour2Axis
    ''' changes behavior, by enabling the land-and-taper lookup.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' Forced to False for every type except Contour2Axis, and set only in DoDefaults, so CL5001
    ''' reuses the stored value.
    ''' </summary>
    Private IsLandAndTaper As Boolean

    Public Sub New()
        'leave this sub empty
    End Sub
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()

        ' Same dependency order as turn face: operation type first, then land-and-taper
        ' (Contour2Axis only), then Only1Pass, then Initialization.
        OperationType = WireEDM.SetOperationType(Me)
        If (OperationType = Contour2Axis) Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Unlike CL5001, Only1Pass is not recomputed here before it is handed on.
    ''' </summary>
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

    End Sub
    ''' <summary>
    ''' The zero check targets 5232, not 5236, so changing the final-cut retract revalidates the
    ''' related length parameter.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub
    ''' <summary>
    ''' Likewise, changing 5235 zero-checks 5231.
    ''' </summary>
    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub
    ''' <summary>
    ''' Both 5231 and 5232 run the retract-length validity check under their own number, but only
    ''' 5231 recomputes RetractLength first.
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
    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5001()
        ' Only1Pass is refreshed before PrimaryStrategyChange receives it.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The entry check runs before EntryExitRadius, so the radius is computed after any error is
    ''' reported.
    ''' </summary>
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Parameters 185, 179, 297 and 184 share one validation, so a change to any of them rechecks
    ''' the planes.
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
    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL182()
        ' Parameter 182 is checked for a zero value on every change.
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub
    ''' <summary>
    ''' 458 and 210 both update the S register, and each passes its own parameter number.
    ''' </summary>
    Public Sub CL458()
        WireEDM.UpdateSRegisterTalvevio123(Me, 458)
    End Sub
    Public Sub CL210()
        WireEDM.UpdateSRegisterTalvevio123(Me, 210)
    End Sub
    ''' <summary>
    ''' These turn-while-burn handlers take no operation type.
    ''' </summary>
    Public Sub CL3418()
        WireEDM.TWBOrientationProfilesSynchronization(Me)
    End Sub
    Public Sub CL3254()
        WireEDM.TWBOrientationAngleLimitation(Me)
    End Sub
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub
End Class
