' Sets up and maintains a turn-while-burn wire EDM technology on top of BaseTech. DoDefaults
' derives and stores OperationType, IsLandAndTaper and Only1Pass, calls Initialization, then fills
' the CUT20 file list or hides parameter 601. The CL routines forward to WireEDM helpers with
' these fields. Unlike the contour and face classes, contour type changes go to
' ContourTypeChangeTurnWhileBurn, and the strategy change has no OffsetChanged step.
Imports System


Imports BRIVORIO.Brasalio.WireEDM


Partial Public Class espTechEDM_GenericTurnWhileBurn_581
    Inherits BaseTech

    ''' <summary>
    ''' Recomputed only in DoDefaults and CL5001.
    ''' </summary>
    Private Only1Pass As Boolean

    Private OperationType As Short
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    Private IsLandAndTaper As Boolean


    ''' <summary>
    ''' Empty hook overrides; nothing runs here for this class.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Order matters: IsLandAndTaper needs OperationType, and Only1Pass needs both. IsLandAndTaper
    ''' stays False unless OperationType is Contour2Axis, so for TurnWhileBurn (4) SetOnly1Pass gets
    ''' (Me, 4, False).
    ''' </summary>
    Public Overrides Sub DoDefaults()

        OperationType = BRIVORIO.Brasalio.WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = BRIVORIO.Brasalio.WireEDM.SetIsLandAndTaper(Me)
        Else : IsLandAndTaper = False
        End If
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        BRIVORIO.Brasalio.WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        If BRIVORIO.Brasalio.WireEDM.CheckIfCUT20(Me) Then
            BRIVORIO.Brasalio.WireEDM.SetTechnologyFileListCUT20(Me)
        Else
            SetHiddenStatus(601, True)

        End If
    End Sub

    Public Sub CL594() '@'Contour Type Change
        BRIVORIO.Brasalio.WireEDM.ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' The zero check on 5232 follows RetractFinalCut.
    ''' </summary>
    Public Sub CL5236() ' Retract Final Cut
        BRIVORIO.Brasalio.WireEDM.RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    ''' <summary>
    ''' The zero check on 5231 follows RetractBetweenCuts, which is given True.
    ''' </summary>
    Public Sub CL5235() 'Retract Between cuts
        BRIVORIO.Brasalio.WireEDM.RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub

    ''' <summary>
    ''' The validity of 5231 is checked only after RetractLength has run.
    ''' </summary>
    Public Sub CL5231() ' Retract Length
        BRIVORIO.Brasalio.WireEDM.RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232() ' Retract length final cut
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237() 'Exit Location
        BRIVORIO.Brasalio.WireEDM.ExitMove(Me, OperationType)
    End Sub

    Public Sub CL5239() ' Exit Location-z
        CheckForExitError(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Only1Pass is refreshed before PrimaryStrategyChange receives it.
    ''' </summary>
    Public Sub CL5001() 'Skim Strategy Change
        Only1Pass = BRIVORIO.Brasalio.WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        BRIVORIO.Brasalio.WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL228() 'Entry Location
        BRIVORIO.Brasalio.WireEDM.EntryMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' CheckForEntryError runs before EntryExitRadius.
    ''' </summary>
    Public Sub CL226() 'Entry Location-Z
        CheckForEntryError(Me, OperationType)
        BRIVORIO.Brasalio.WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    Public Sub CL185() 'ISO Plane-UV
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL179() 'ISO Plane-XY
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL297() 'ISO Plane - UX
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL178() 'ISO Plane-U
        PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184() 'ISO Plane-V
        PlanesValidation(Me, OperationType)
    End Sub

    ''' <summary>
    ''' The zero check is applied to parameter 182 itself.
    ''' </summary>
    Public Sub CL182() 'Blank Size
        CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' After importing the file named in 601, CL5001 refreshes Only1Pass and the primary strategy.
    ''' </summary>
    Public Sub CL601() 'Tec file name
        Dim sPath As String = GetValue(601)
        ImportDataFromCUT20Tec(Me, sPath, 601)
        CL5001()
    End Sub

    ''' <summary>
    ''' Both TWB routines take only Me.
    ''' </summary>
    Public Sub CL3418() ' TWB Orientation Profile Synchronization 
        TWBOrientationProfilesSynchronization(Me)
    End Sub
    Public Sub CL3254() ' TWB Orientation Angle Limit
        TWBOrientationAngleLimitation(Me)
    End Sub

    Public Sub CL5344()
        FeatureExtension(Me)
    End Sub

End Class
