''' <summary>
''' Rule handlers for the Lorvalor 4-axis contour operation. Each CLn method handles a change to
''' parameter n, as the CL549 summary shows.
''' </summary>
Public Class espTechEDM_LorvalorContour4x_365
    Inherits BaseTech

    ''' <summary>
    ''' Operation-type codes compared with OperationType. DoDefaults tests only Contour2Axis here,
    ''' to decide whether land-and-taper is evaluated. Every handler passes OperationType on to the
    ''' shared rule helpers.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' These fields hold state shared by all handlers and are filled in DoDefaults. Handlers read
    ''' them instead of recomputing them, so DoDefaults must run first. Until it does, OperationType
    ''' is 0 (equal to Contour2Axis) and MachineDynlist is Nothing.
    ''' </summary>
    Dim OperationType As Short
    ''' <summary>
    ''' In this class IsLandAndTaper is set only in DoDefaults. No handler here recomputes it.
    ''' </summary>
    Dim IsLandAndTaper As Boolean
    Dim MemoMachineName As String
    Dim MachineDynlist As List(Of ValvaFen.NameValuePair)
    ''' <summary>
    ''' Only1Pass is derived from OperationType and IsLandAndTaper. CL5224 and CL5001 refresh it
    ''' just before calling the helpers that take it.
    ''' </summary>
    Dim Only1Pass As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub


    ''' <summary>
    ''' Do operation defaults. This catches anything set by fixed rules (ProcessFixedOperationRules()).
    ''' </summary>
    Public Overrides Sub DoDefaults()

        'Determine if we are using a turning operation
        OperationType = SetOperationType(Me)
        ' Land-and-taper is evaluated only for Contour2Axis. Any other operation type forces it to
        ' False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Only1Pass is computed once both of its inputs are known. Initialization then receives
        ' all three values, so this order has to be kept.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        InitializeCMDFileParametersLorvalor(Me, OperationType)
        ' The machine list and MemoMachineName both feed SetExpertSystemPath below. CL5024 repeats
        ' the same lookup.
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        SetTechnologyFileListLorvalor(Me)
        ' Parameter 5024 is a 1-based position in MachineDynlist: a value of 1 reads index 0, and
        ' 3 reads index 2. The Count guard skips the lookup on an empty list. 5024 must lie
        ' between 1 and Count.
        If MachineDynlist.Count <> 0 Then
            SetExpertSystemPath(Me, MachineDynlist(CInt(GetValue(5024)) - 1).Name, MemoMachineName)
        End If
        ' Parameter 618 is set hidden at the end of every defaults pass.
        Me.SetHiddenStatus(618, True)
    End Sub

#Region "RuleProcedures"


    ''' <summary>
    ''' Offset corner blend parameters set by 549
    ''' </summary>
    Sub CL549()
        ' OffsetChanged runs last, so it works from whatever the corner-blend and look-ahead rules
        ' have just set.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        LookAhead(Me)
        OffsetChanged(Me, OperationType)
    End Sub


    Sub CL5227()
        ' Same call as CL90, but without the cut-off distance check.
        Call SecondaryStop(Me, OperationType)
    End Sub

#End Region

#Region "Processing Rules"


    Public Sub CL594()
        ' After a contour type change, CL5245 re-runs so the cut-off strategy and distance check
        ' follow the new type.
        Call ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub


    Public Sub CL5224()
        Call SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is refreshed after the skim cut-off rule and before
        ' ShowHideRetractBetweenCuts, which takes the new value.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL5236()
        ' Each retract switch checks its own length parameter: 5236 checks 5232, and 5235 checks
        ' 5231. CL5231 and CL5232 validate those lengths when they are edited directly.
        Call RetractFinalCut(Me, OperationType)
        Call CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        Call RetractBetweenCuts(Me, OperationType, True)
        Call CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        Call RetractLength(Me, OperationType)
        Call CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232()
        Call CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237()
        Call ExitMove(Me, OperationType)
    End Sub

    Public Sub CL5238()
        ' 5238 and 5239 share the same exit check.
        Call CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5239()
        Call CheckForExitError(Me, OperationType)
    End Sub

    Public Sub CL5245()
        ' CL594, CL5224 and CL5001 all call this, so a change here affects each of them.
        Call SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        'We are going to keep the check here to cover OD/ID includsion.
        Call CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        Call SecondaryStop(Me, OperationType)
        Call CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        Call CheckForCutOffDistance(Me)
    End Sub


    Public Sub CL5001()
        ' Only1Pass is recomputed first because PrimaryStrategyChange takes it. The cut-off and
        ' offset rules then follow the new strategy.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL5245()
        Call OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5335()
        Call InternalCornerRounding(Me, OperationType)
        Call CheckForInternalCornerRounding(Me)
    End Sub


    Public Sub CL5336()
        Call CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL228()
        Call EntryMove(Me, OperationType)
    End Sub

    Public Sub CL227()
        Call CheckForEntryError(Me, OperationType)
        Call EntryExitDistance(Me, OperationType)
    End Sub


    Public Sub CL226()
        Call CheckForEntryError(Me, OperationType)
        Call EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' All four plane parameters (185, 179, 297, 184) route to PlanesValidation alone.
    ''' </summary>
    Public Sub CL185()
        Call PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL179()
        Call PlanesValidation(Me, OperationType)
    End Sub


    Public Sub CL297()
        Call PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL184()
        Call PlanesValidation(Me, OperationType)
    End Sub

    Public Sub CL182()
        ' Checks parameter 182 itself for a zero value.
        Call CheckForZeroValue(Me, 182)
    End Sub

    Public Sub CL601()

        ' The file name in 601 is read before the technology file list is reset, and that captured
        ' name is the one imported.
        Dim Name1 As String = GetValue(601)
        ResetTechnologyFileListLorvalor(Me, 601)
        Call ImportDataFromTechFile(Me, Name1, 601)
        ' CL5001 re-runs so the strategy, cut-off and offset rules apply to the imported values.
        CL5001()


    End Sub

    Public Sub CL5024()

        ' Same 1-based lookup as in DoDefaults. It needs DoDefaults to have filled MachineDynlist
        ' first, because reading Count on Nothing throws.
        If MachineDynlist.Count <> 0 Then
            SetExpertSystemPath(Me, MachineDynlist(CInt(GetValue(5024)) - 1).Name, MemoMachineName)
        End If

    End Sub


    Public Sub CL605()

        Call CheckFileNameValidity(Me, 605)

    End Sub

    ''' <summary>
    ''' Offset parameters 5148–5157 and 5093–5102 each route to the same OffsetChanged rule.
    ''' </summary>
    Public Sub CL5148()
        Call OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5149()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5150()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5151()
        Call OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5152()
        Call OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5153()
        Call OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5154()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5155()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5156()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5157()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5094()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5095()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5096()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5097()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5098()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5099()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5100()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5101()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5102()
        Call OffsetChanged(Me, OperationType)
    End Sub

#End Region

    Public Sub CL5344()
        ' Receives only Me, so the operation type plays no part in this handler.
        Call FeatureExtension(Me)
    End Sub


End Class
