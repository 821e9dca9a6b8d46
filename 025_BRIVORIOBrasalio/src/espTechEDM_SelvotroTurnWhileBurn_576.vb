' Sets up a wire EDM turn-while-burn technology: DoDefaults works out the operation type, the
' land-and-taper flag and the single-pass flag, and the CL methods pass them to WireEDM and
' WireEDMErrorChecking. Contour type changes go through ContourTypeChangeTurnWhileBurn, no method
' here resets the cut-off strategy, and the plane methods only validate planes. After DoDefaults,
' only CL5001 recomputes the single-pass flag, and nothing reassigns the other two.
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

Public Class espTechEDM_SelvotroTurnWhileBurn_576
    Inherits BaseTech
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub

    Public Overrides Sub DoDefaults()

        ' The order is required: IsLandAndTaper depends on the type, and Only1Pass depends on
        ' both.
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
    ''' Uses the turn-while-burn variant with the cached Only1Pass and, unlike the other classes, no
    ''' cut-off update afterwards.
    ''' </summary>
    Public Sub CL594()
        WireEDM.ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)

    End Sub

    ''' <summary>
    ''' The zero check targets 5232 rather than this handler's own number; CL5235 pairs with 5231
    ''' the same way.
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

    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Only1Pass is recomputed before the strategy change; this is the only handler here that
    ''' updates it.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The entry error is checked before the radius is recomputed.
    ''' </summary>
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub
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
    ''' <summary>
    ''' Unlike the retract handlers, this one runs the zero check on its own number, 182.
    ''' </summary>
    Public Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub
    ''' <summary>
    ''' CL3418 and CL3254 each hand one orientation task to WireEDM and take no cached flags.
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
