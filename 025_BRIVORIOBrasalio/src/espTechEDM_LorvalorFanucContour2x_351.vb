''' <summary>
''' Rule handlers for the Lorvalor Fanuc 2-axis contour operation. Unlike the 4-axis class, land
''' strategy (5001) and primary strategy (5011) have separate handlers here, and plane changes
''' recompute land-and-taper.
''' </summary>
Public Class espTechEDM_LorvalorFanucContour2x_351
    Inherits BaseTech

    ''' <summary>
    ''' Operation-type codes compared with OperationType. Only Contour2Axis is tested in this class,
    ''' in DoDefaults. Every handler passes OperationType on to the shared helpers.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6

    ''' <summary>
    ''' These fields hold state shared by all handlers and are filled in DoDefaults, which must run
    ''' first. Unlike the 4-axis class, CL297, CL179 and CL178 also recompute IsLandAndTaper here.
    ''' </summary>
    Dim OperationType As Short
    Dim IsLandAndTaper As Boolean
    Dim MemoMachineName As String
    Dim MachineDynlist As List(Of ValvaFen.NameValuePair)
    ''' <summary>
    ''' CL5224, CL5243, CL5242, CL5001, CL5011, CL297, CL179 and CL178 refresh Only1Pass before
    ''' calling the helpers that take it.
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
        ' Land-and-taper is evaluated only for Contour2Axis here. Any other type forces it to
        ' False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        ' Only1Pass needs both values above, and Initialization takes all three, so this order has
        ' to be kept.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' Running CL237 during defaults makes the hidden state of 557 match 237 before any edit.
        ' It also runs the auto corner-rounding check once.
        Call CL237()
        ' VB's And evaluates both calls every time. The "CMD File" group gets False only when both
        ' return True. For example, True and False gives True, as does any combination with a
        ' False.
        If ProcessCMDFileCTLorvalorFanucOrMill(Me) And SequentialGOPModeCTLorvalorFanucOrMill(Me) Then
            Me.SetGroupStatus(False, "CMD File")
        Else
            Me.SetGroupStatus(True, "CMD File")
        End If
        ' Unlike the 4-axis class, defaults here neither initialise CMD file parameters nor set
        ' the technology file list.
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        ' 5024 is a 1-based position in MachineDynlist, so a value of 2 reads index 1. It must lie
        ' between 1 and Count. The guard skips the lookup when the list is empty.
        If MachineDynlist.Count <> 0 Then
            SetExpertSystemPath(Me, MachineDynlist(CInt(GetValue(5024)) - 1).Name, MemoMachineName)
        End If
        Me.SetHiddenStatus(618, True)
    End Sub

#Region "RuleProcedures"


    ''' <summary>
    ''' Offset corner blend parameters set by 549
    ''' </summary>
    Sub CL549()
        ' OffsetChanged runs after the corner-blend rule. This class has no look-ahead step.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub


#End Region

#Region "Processing Rules"


    Public Sub CL297()
        ' IsLandAndTaper is recomputed without the Contour2Axis test used in DoDefaults.
        ' PlaneChange gets the new flag but the Only1Pass held before this handler. Only1Pass is
        ' refreshed afterwards for AllCutInOneDirection and CL5245. Reordering would change what
        ' PlaneChange sees.
        IsLandAndTaper = SetIsLandAndTaper(Me)
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()


    End Sub
    Public Sub CL5227()
        ' Same call as CL90, but without the cut-off distance check.
        Call SecondaryStop(Me, OperationType)

    End Sub

    Public Sub CL594()
        ' CL5245 follows so the cut-off strategy and distance check reflect the new contour type.
        Call ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Public Sub CL5224()
        Call SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is refreshed after the skim cut-off rule and before ShowHideRetractBetweenCuts
        ' takes it.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL5243()
        ' CL5243 and CL5242 do the same work: refresh Only1Pass, then pass it to the direction and
        ' retract rules before OffsetChanged.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)

    End Sub

    Public Sub CL5242()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5236()
        ' Each retract switch checks its own length: 5236 checks 5232, and 5235 checks 5231.
        ' CL5231 and CL5232 validate those lengths when edited directly.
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

    Public Sub CL5244()
        Call DataFromFeature(Me)
    End Sub


    Public Sub CL5245()
        ' CL297, CL179, CL178, CL594, CL5224, CL5001 and CL5011 all call this, so a change here
        ' affects every one of them.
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
        ' The land-strategy path. It refreshes Only1Pass first because LandStrategyChange takes
        ' it, then reapplies the cut-off and offset rules.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL5245()
        Call OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5011()
        ' The same sequence as CL5001, but for the primary strategy.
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

    Public Sub CL179()
        ' CL179 and CL178 repeat CL297's sequence: recompute the flag, change planes, refresh
        ' Only1Pass, then reapply cut-off.
        IsLandAndTaper = SetIsLandAndTaper(Me)
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Public Sub CL178()
        IsLandAndTaper = SetIsLandAndTaper(Me)
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        AllCutInOneDirection(Me, OperationType, Only1Pass)
        CL5245()
    End Sub

    Public Sub CL185()
        ' CL185 and CL184 only call PlaneChange with the stored flags. They refresh neither
        ' IsLandAndTaper nor Only1Pass and do not re-run CL5245.
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL184()
        PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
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


    Public Sub CL237()

        ' When 237 is True, parameter 557 is hidden; otherwise it is shown. The corner-rounding
        ' check runs in both cases.
        If CBool(GetValue(237)) Then
            Call SetHiddenStatus(557, True)
        Else
            Call SetHiddenStatus(557, False)
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Public Sub CL557()
        ' Editing 557 re-runs only the corner-rounding check. Its visibility stays as CL237 left
        ' it.
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Public Sub CL5024()

        ' Needs MachineDynlist filled by DoDefaults, because reading Count on Nothing throws. The
        ' same 1-based rule for 5024 applies.
        If MachineDynlist.Count <> 0 Then
            SetExpertSystemPath(Me, MachineDynlist(CInt(GetValue(5024)) - 1).Name, MemoMachineName)
        End If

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
