' Sets up an EDM turn-contour operation on top of BaseTech. DoDefaults determines the operation
' type, the land-and-taper flag and the single-pass flag, runs Initialization with them, sets the
' status of value 557 and of the "CMD File" group, and loads the machine list. The numbered CL
' methods hand Me and the cached OperationType and Only1Pass to shared helpers for offsets,
' retracts, entry/exit, planes and corner rounding. Only1Pass is refreshed in CL5001 and CL5224
' because strategy and skim cut-off settings affect it. DoDefaults must run first for these fields
' and MachineDynlist to hold real values.
Imports ValvaFen
Public Class espTechEDM_LorvalorFanucTurnContour_607
    Inherits BaseTech
#Region "WEDM Script - EDM TURN CONTOUR"
    Private Only1Pass As Boolean
    Private OperationType As Short
    ''' <summary>
    ''' Operation-type codes 0 to 6. OperationType reads 0, equal to Contour2Axis, until DoDefaults
    ''' assigns it.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    Private IsLandAndTaper As Boolean
    Dim MemoMachineName As String
    ''' <summary>
    ''' Filled in DoDefaults and Nothing before that, so CL5024 requires DoDefaults to have run.
    ''' </summary>
    Dim MachineDynlist As List(Of NameValuePair)

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    ''' <summary>
    ''' Ordering matters: the type decides whether land-and-taper is queried, Only1Pass depends on
    ''' both values, and Initialization receives all three.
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
        ' Runs once so that the status of 557 follows value 237 from the start.
        CL237()
        ' Both checks always run because of And. The "CMD File" group gets False only if both
        ' return True, and True otherwise.
        If ProcessCMDFileCTLorvalorFanucOrMill(Me) And _
            SequentialGOPModeCTLorvalorFanucOrMill(Me) Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        If MachineDynlist.Count <> 0 Then
            ' Value 5024 is a one-based index: 1 maps to element 0. The Count guard skips an empty
            ' list.
            Dim MachineName As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            SetExpertSystemPath(Me, MachineName, MemoMachineName)
        End If
        SetHiddenStatus(618, True)
    End Sub

    Sub CL549()
        ' OffsetCornerBlend runs first so that OffsetChanged works from its result.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL594()
        ' Receives Only1Pass as last set by DoDefaults, CL5001 or CL5224.
        ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub

    Sub CL5224()
        ' SkimCutOff runs before Only1Pass is recomputed, so the retract-between-cuts show/hide
        ' uses the pass state that follows the cut-off change.
        SkimCutOff(Me, OperationType)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Sub CL5236()
        ' The final-cut retract pairs with a zero check on 5232, and the between-cuts retract with
        ' 5231.
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub

    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub

    Sub CL5231()
        ' Update then validate for 5231. CL5232 only validates 5232.
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub

    Sub CL5238()
        ' CL5238 and CL5239 trigger the same exit check.
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

    Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub

    Sub CL5001()
        ' Only1Pass is refreshed before the strategy change and the offset update so that both use
        ' the new value.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5335()
        ' Rounding is applied before it is checked. CL5336 runs only the check.
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub

    Sub CL179()
        ' CL179, CL178, CL185, CL184 and CL297 all run one planes validation.
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL178()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub

    Sub CL228()
        EntryMove(Me, OperationType)
    End Sub

    Sub CL227()
        ' The entry check runs before the distance update here and before the radius update in
        ' CL226.
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub

    Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    Sub CL237()
        ' Value 237 is used as a Boolean: nonzero sets 557's hidden status to True, and zero sets
        ' it to False. The corner-rounding check then runs, as in CL557.
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Sub CL557()
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Sub CL5024()
        ' Same lookup as DoDefaults. Value 5024 must lie between 1 and MachineDynlist.Count.
        If MachineDynlist.Count <> 0 Then
            Dim MachineName As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            SetExpertSystemPath(Me, MachineName, MemoMachineName)
        End If
    End Sub

    Sub CL5148()
        ' CL5148 to CL5157 and CL5093 to CL5102, twenty methods in all, each rerun OffsetChanged
        ' with the cached OperationType.
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub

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

    Sub CL5344()
        ' Passes only Me, so FeatureExtension does not see the cached OperationType or Only1Pass.
        FeatureExtension(Me)
    End Sub

#End Region 'WEDM Script
End Class
