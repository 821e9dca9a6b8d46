' Supplies the rule handlers for a wire EDM turn-while-burn technology, following the same pattern
' as the other turn classes. DoDefaults caches the operation type, the land-and-taper flag and the
' single-pass flag, and each CL handler forwards to shared helpers with those values. Its rule set
' is smaller: it uses a turn-while-burn variant of the contour-type helper and adds two
' orientation handlers.
Imports ESPRIT.Const
Imports System.Math
Imports BRIVORIO.Brasalio.BaseTech
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
 
Public Class espTechEDM_NorratoPrimaTurnWhileBurn_578
    Inherits BaseTech

#Region "Member Variables"
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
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
    ''' Each value is computed before the call that consumes it, ending with Initialization
    ''' receiving all three.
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
    ''' Receives the cached Only1Pass, as set by DoDefaults or the latest CL5001.
    ''' </summary>
    Public Sub CL594()
        'Contour type
        ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
    End Sub

#Region "Retraction"
    Public Sub CL5236()
        'Retract final cut
        RetractFinalCut(Me, OperationType)
        ' 5232 is the same number that names a retract-length handler further down.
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
    ''' <summary>
    ''' Only the exit radius has a handler in this class. There is no exit-distance handler.
    ''' </summary>
    Public Sub CL5239()
        'Exit move radius
        CheckForExitError(Me, OperationType)
    End Sub
#End Region

    ''' <summary>
    ''' Refreshes Only1Pass before PrimaryStrategyChange. Unlike the other two turn classes, no
    ''' OffsetChanged call follows.
    ''' </summary>
    Public Sub CL5001()

        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL228()
        EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' The entry check precedes EntryExitRadius. No entry-distance handler exists in this class.
    ''' </summary>
    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Passes 182, the number that names this handler, unlike CL5236 and CL5235, which pass another
    ''' handler's number.
    ''' </summary>
    Public Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' The two orientation helpers receive only the technology object, not the cached type or
    ''' flags.
    ''' </summary>
    Public Sub CL3418()
        TWBOrientationProfilesSynchronization(Me)
    End Sub
    Public Sub CL3254()
        TWBOrientationAngleLimitation(Me)
    End Sub

    Public Sub CL5344()
        FeatureExtension(Me)
    End Sub

#End Region

End Class
