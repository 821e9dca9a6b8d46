' Sets up a wire EDM turn-face technology. DoDefaults works out the operation type, the
' land-and-taper flag and the single-pass flag and keeps them in fields, and each CL method passes
' those fields to WireEDM and WireEDMErrorChecking. Unlike in the contour class above, the plane
' methods CL297, CL178, CL179, CL184 and CL185 here only run PlanesValidation and recompute no
' flags. CL5401 and CL5402 read the turn-face operation count or index angle and then recompute
' the single-pass flag. DoDefaults is expected to run first, because until then OperationType
' holds 0, the Contour2Axis code.
Imports System
Imports System.Math
Imports Microsoft.VisualBasic.Strings
Imports Microsoft.VisualBasic
Imports Microsoft.VisualBasic.Collection
Imports ESPRIT
Imports ESPRIT.Constants
Imports ESPRIT.Gemometry
Imports ESPRIT.Technology
Imports ESPRIT.Tools
Imports ESPRIT.Gemometry.Math
Imports ESPRIT.Property
Imports ESPRIT.Features

Public Class espTechEDM_SelvotroTurnFace_620
    Inherits BaseTech
    ''' <summary>
    ''' Recomputed by CL5224, CL5001, CL5401 and CL5402; CL549 and CL594 pass the cached value as it
    ''' stands.
    ''' </summary>
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' Assigned only in DoDefaults (queried for Contour2Axis and False for every other type), so
    ''' later handlers pass that value unchanged.
    ''' </summary>
    Dim IsLandAndTaper As Boolean
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        ' The type must be known before the land-and-taper flag, and both must be known before
        ' SetOnly1Pass; Initialization receives all three.
        OperationType = WireEDM.SetOperationType(Me)

        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub
    ''' <summary>
    ''' Corner blending is applied before the offsets are recomputed, using the cached Only1Pass.
    ''' </summary>
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Only validates the planes; the cached flags stay as DoDefaults left them.
    ''' </summary>
    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)

    End Sub
    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    ''' <summary>
    ''' After the contour type change, CL5245 resets the cut-off strategy and checks its distance.
    ''' </summary>
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()

    End Sub

    ''' <summary>
    ''' CL5245 runs before Only1Pass is recomputed, so only ShowHideRetractBetweenCuts sees the
    ''' refreshed single-pass value.
    ''' </summary>
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' The zero check targets 5232, the partner value, rather than this handler's own number;
    ''' CL5235 pairs with 5231.
    ''' </summary>
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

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

    Public Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The strategy is set before the distance check; CL594 and CL5224 route through this method.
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
    ''' <summary>
    ''' Recomputes Only1Pass before the primary strategy change, but, unlike in the contour class,
    ''' it does not call CL5245, so the cut-off strategy is not reset here.
    ''' </summary>
    Public Sub CL5001()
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
    ''' <summary>
    ''' CL179, CL178, CL185 and CL184 behave like CL297: they only validate the planes.
    ''' </summary>
    Public Sub CL179()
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
    ''' <summary>
    ''' The entry error check runs before the distance is recomputed; CL226 does the same for the
    ''' radius.
    ''' </summary>
    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub
    ''' <summary>
    ''' TurnFaceGetNumberOfOperation runs first, and then Only1Pass is recomputed and passed to
    ''' AllCutInOneDirection; CL5402 follows the same order after TurnFaceGetIndexAngle.
    ''' </summary>
    Public Sub CL5401()
        WireEDM.TurnFaceGetNumberOfOperation(Me)

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    Public Sub CL5402()
        WireEDM.TurnFaceGetIndexAngle(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    ''' <summary>
    ''' This handler and the next 19 (5148 to 5157 and 5093 to 5102) each only call OffsetChanged
    ''' with the cached OperationType.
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
