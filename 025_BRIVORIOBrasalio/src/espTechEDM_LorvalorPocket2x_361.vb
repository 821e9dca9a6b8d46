Option Strict Off
Option Explicit On

Imports System
Imports Microsoft.VisualBasic
Imports System.Collections.Generic
Imports EspritConstants
Imports ValvaFen
Imports System.Math
Imports EspritGeometry
Imports EspritTools
Imports Esprit
Imports BRIVORIO.Brasalio.WireEDM
Imports BRIVORIO.Brasalio.WireEDMErrorChecking
Imports BRIVORIO.Brasalio.WireEDMTwoAxis
Imports BRIVORIO.Brasalio.WedmCommon

''' <summary>
''' Two-axis pocket rules. DoDefaults sets the operation type, the flags and the machine list that
''' the handlers reuse.
''' </summary>
Public Class espTechEDM_LorvalorPocket2x_361
    Inherits BaseTech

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
    ''' Passed along with the machine list and machine name calls in DoDefaults and CL5024.
    ''' </summary>
    Private MemoMachineName As String
    ''' <summary>
    ''' Filled in DoDefaults. CL5024 reads it to turn the 5024 choice into a machine name.
    ''' </summary>
    Private MachineDynlist As List(Of NameValuePair)

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        OperationType = SetOperationType(Me)
        ' Settig up of flags with respect to application
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ' Set the operation context for datamodel
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' Set the initial values of parameters
        InitializeCMDFileParametersLorvalor(Me, OperationType)
        ' The machine list must be built before 5024 is used as an index into it.
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        SetTechnologyFileListLorvalor(Me)
        Dim machinename As String
        ' Resetting the expert system path with respect to CT model files in the new model/machine.
        If Not MachineDynlist.Count = 0 Then
            ' 5024 is a 1-based position, so 1 selects the first entry at index 0.
            machinename = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            SetExpertSystemPath(Me, machinename, MemoMachineName)
        End If
        ' 618 is hidden on every defaults run.
        SetHiddenStatus(618, True)
    End Sub
    Sub CL549()
        ' Offset/No Offset
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5236()
        'Final cut retact length
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub
    Sub CL5235()
        'INterim cut retact length
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' A strategy change is followed by the offset rules, as in CL549.
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL403()
        ' Pocket Strategy
        PocketStrategy(Me, Only1Pass, OperationType)
    End Sub
    Sub CL5335()
        'Internal Corner rounding
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub
    Sub CL5336()
        'Internal Corner Rounding-Radius
        CheckForInternalCornerRounding(Me)
    End Sub
    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Entry distance and entry radius both check the entry first, then apply their own rule.
    ''' </summary>
    Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub
    Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub
    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL217()
        'Rapid clearance
        CheckForZeroValue(Me, 217)
    End Sub
    Sub CL185()
        'Entry Plane
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL179()
        'Final Depth
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL297()
        ' Final plane ratio
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL178()
        'Start Depth
        PlanesValidation(Me, OperationType)
    End Sub
    Sub CL184()
        'Retract Plane
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub
    Sub CL601()
        ' Technology file
        Dim techFilename As String
        ' The name is read before the list is reset and is passed to the import as text.
        techFilename = GetValue(601)
        ResetTechnologyFileListLorvalor(Me, 601)
        ImportDataFromTechFile(Me, techFilename, 601)
        ' The strategy rules then run as if 5001 had changed, which refreshes Only1Pass.
        CL5001()
    End Sub
    Sub CL5024()
        ' Machine Name
        Dim machinename As String
        ' Same lookup as in DoDefaults. An empty list leaves the path unchanged.
        If Not MachineDynlist.Count = 0 Then
            machinename = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            SetExpertSystemPath(Me, machinename, MemoMachineName)
        End If
    End Sub
    Sub CL605()
        ' Process file
        CheckFileNameValidity(Me, 605)
    End Sub
    ' In each DT sub the CL subs are listed so that it will act as guide if anything needs to be change.
    ' Primary Strategy Change for convex  DT1
    Sub CL5148()
        ' Every DT strategy and offset field (5148 to 5157 and 5093 to 5102) only reruns the
        ' offset rules.
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    ' Primary Strategy Change for concave DT2
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    ' 1. Primary Strategy Change for convex DT3
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    '   2. Primary Strategy Change for concave DT4
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    '   1. Primary Strategy Change for convex DT5
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
    ' Offset change for DT's
    Sub CL5093()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5094()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5095()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5096()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5097()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5098()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5099()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5100()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5101()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5102()
        OffsetChanged(Me, OperationType)
    End Sub

End Class
