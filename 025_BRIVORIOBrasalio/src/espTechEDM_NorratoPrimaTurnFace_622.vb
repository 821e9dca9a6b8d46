' Supplies the rule handlers for a wire EDM turn-face technology, on the same pattern as the
' turn-contour class. DoDefaults caches the operation type, the land-and-taper flag and the
' single-pass flag, and each CL handler forwards to shared helpers with those values. Beyond the
' shared rules, it handles the secondary stop, the skim cut-off, and the turn-face count and
' index-angle inputs. CL5245 is both a handler and a routine called from CL594 and CL5224, so the
' cut-off strategy and distance are run again whenever either of those fires. Only1Pass is
' recomputed in DoDefaults, CL5224, CL5001, CL5401 and CL5402 before its next use.
Imports ESPRIT.Const
Imports System.Math
Imports BRIVORIO.Brasalio.BaseTech
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
 
Public Class espTechEDM_NorratoPrimaTurnFace_622
    Inherits BaseTech

#Region "Member Variables"
    Private Only1Pass As Boolean
    Private OperationType As Short
    ''' <summary>
    ''' Codes 0 to 6 for comparison with OperationType. Only Contour2Axis is compared, in
    ''' DoDefaults.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' Only a Contour2Axis operation can make it True. It is never recomputed after DoDefaults, and
    ''' later handlers reuse that value.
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
    ''' Each value is computed before the call that needs it. The type comes first, then the
    ''' land-and-taper flag, then Only1Pass from both, and Initialization receives all three.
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
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub
    ''' <summary>
    ''' CL5227 and CL90 both call SecondaryStop. CL90 additionally rechecks the cut-off distance
    ''' afterwards.
    ''' </summary>
    Public Sub CL5227()
        SecondaryStop(Me, OperationType)
    End Sub
    Public Sub CL594()
        'Contour type
        ContourTypeChange(Me, OperationType, Only1Pass)
        ' Calling CL5245 directly sets and checks the cut-off strategy and distance again after
        ' the contour-type change.
        CL5245() 'Find cutoff distance
    End Sub
    Public Sub CL5224()
        ' The order is SkimCutOff, then the cut-off strategy and distance, then a fresh Only1Pass.
        ' Only after that does ShowHideRetractBetweenCuts run, and it receives the fresh value.
        SkimCutOff(Me, OperationType)
        CL5245() 'Find cutoff distance
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

#Region "Retraction"
    Public Sub CL5236()
        'Retract final cut
        RetractFinalCut(Me, OperationType)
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
    ''' Also called directly from CL594 and CL5224. SetCutoffStrategy runs first, so
    ''' CheckForCutOffDistance always follows the strategy helper.
    ''' </summary>
    Public Sub CL5245()
        'Find cutoff distance
        SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        'distance to secondary stop position
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub
    ''' <summary>
    ''' Check only. The strategy step happens in CL5245.
    ''' </summary>
    Public Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5001()

        ' Only1Pass is refreshed before PrimaryStrategyChange. IsLandAndTaper keeps its DoDefaults
        ' value.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The rounding helper runs before the check, while CL5336 checks alone.
    ''' </summary>
    Public Sub CL5335()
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
    ''' The entry check precedes EntryExitDistance, and CL226 uses the same order with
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
    ''' After the number-of-operations helper, Only1Pass is recomputed and passed to
    ''' AllCutInOneDirection. CL5402 does the same after the index-angle helper.
    ''' </summary>
    Public Sub CL5401()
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
