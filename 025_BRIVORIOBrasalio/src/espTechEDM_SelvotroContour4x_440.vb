' Handles setting changes for a four-axis wire EDM contour technology. DoDefaults caches
' OperationType, IsLandAndTaper and Only1Pass, and each CL sub passes them to WireEDM or
' WireEDMErrorChecking routines. IsLandAndTaper is only set in DoDefaults, so unless the operation
' type is Contour2Axis it stays False for the life of the object. The plane subs only validate
' planes and do not recompute flags. CL5245 again pairs the cutoff strategy with its distance
' check. DoDefaults must run first, since OperationType starts at 0, equal to Contour2Axis.
Imports ESPRIT.Const
Imports ESPRIT.Utilities
Public Class espTechEDM_SelvotroContour4x_440
    Inherits BaseTech

    'Property Control Parameters
    'Contour 4X: EDM420
    '(Creates EDM code for a 4 axis contour operation)
    '
    'Corner Radius
    'Int overlap
    'Lead In Distance
    'Lead In Sweep Angle
    'Lead Distance
    'Lead Out Angle
    'CutOff Stratgey
    'by distance
    'constant speed factor
    'cutoff speed
    'Skim Cut
    'skim cut float
    'skim cut feedrate
    'skim cut bump distance
    'number of skim cuts
    'skim cut bump feedrate
    'corner bump distance
    'corner bump feedrate
    'skim distance

    Private Only1Pass As Boolean

    ''' <summary>
    ''' Set once in DoDefaults and not reassigned afterwards.
    ''' </summary>
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

#Region "MutipleVariables"
    ''' <summary>
    ''' Assigned only in DoDefaults. Handlers that recompute Only1Pass still pass this original
    ''' value.
    ''' </summary>
    Private IsLandAndTaper As Boolean
#End Region

    ''' <summary>
    ''' The three rebuild and rule hooks are empty. The work happens in DoDefaults and the CL subs.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        OperationType = WireEDM.SetOperationType(Me)
        ' For any other type, for example 1, the land-and-taper call is skipped and the flag stays
        ' False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL549()

        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        ' Look-ahead is updated between the corner blend and the offset refresh.
        WireEDM.LookAhead(Me)

        WireEDM.OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5227()

        WireEDM.SecondaryStop(Me, OperationType)

    End Sub

    Public Sub CL594()

        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)

        CL5245()

    End Sub

    Public Sub CL5224()

        WireEDM.SkimCutOff(Me, OperationType)

        CL5245()

        ' Only1Pass is refreshed right before it is handed to ShowHideRetractBetweenCuts.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    Public Sub CL5236()

        WireEDM.RetractFinalCut(Me, OperationType)

        ' Checks 5232 after the final-cut retract, while CL5235 checks 5231. The numbers pair
        ' crosswise with the retract routines.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)

    End Sub

    Public Sub CL5235()

        WireEDM.RetractBetweenCuts(Me, OperationType, True)

        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)

    End Sub

    Public Sub CL5231()

        WireEDM.RetractLength(Me, OperationType)

        ' The check runs after RetractLength, so it sees the updated length. CL5232 performs the
        ' check alone.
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
    ''' Called by CL594, CL5224 and CL5001. It sets the cutoff strategy from the cached flags and
    ''' then validates the cutoff distance against it.
    ''' </summary>
    Public Sub CL5245()

        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)

        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL90()

        WireEDM.SecondaryStop(Me, OperationType)

        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL5223()

        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    Public Sub CL5001()

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' In this class CL5001 drives the primary strategy. Only1Pass is refreshed first and the
        ' offsets last.
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        WireEDM.OffsetChanged(Me, OperationType)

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

    Public Sub CL227()

        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        ' The entry check runs before EntryExitDistance, and the same order holds in CL226 for
        ' EntryExitRadius.
        WireEDM.EntryExitDistance(Me, OperationType)

    End Sub

    Public Sub CL226()

        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)

    End Sub

    Public Sub CL185()

        ' CL185, CL179, CL297 and CL184 all run only the plane validation and leave the cached
        ' flags unchanged.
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

        ' Zero check for 182, the number of this sub itself.
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)

    End Sub

    ''' <summary>
    ''' CL5148 through CL5157 and CL5093 through CL5102, twenty subs, only refresh offsets for the
    ''' cached operation type.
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


    Public Sub CL5344()

        WireEDM.FeatureExtension(Me)

    End Sub

End Class
