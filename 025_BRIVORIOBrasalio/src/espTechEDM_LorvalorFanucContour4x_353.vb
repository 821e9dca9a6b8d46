' Applies wire EDM rules for this technology by passing Me and the state kept in the fields to the
' shared WireEDM and WireEDMErrorChecking helpers. DoDefaults computes that state first: the
' operation type, then the land-and-taper flag (only for Contour2Axis), then the single-pass flag.
' It then runs initialization, the CL237 rule, the CMD file group status and the machine list
' lookup. Each CL rule reruns the helpers tied to one setting. Several rules chain into CL5245 so
' the cutoff strategy and its distance check are refreshed after pass or contour changes.
Imports System.Math
Imports ValvaFen
Imports EspritConstants
Imports System.IO

Public Class espTechEDM_LorvalorFanucContour4x_353
    Inherits BaseTech
#Region "WirecutMachinebbCustomppLorvalorFanucContour4x.new.15.03.2016"

    'Common Variables.
#Region "Global Variables"
    ''' <summary>
    ''' Result of WireEDM.SetOnly1Pass, set in DoDefaults and again in CL5224 and CL5001, so the
    ''' other rules pass whichever of those three ran last.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Assigned only in DoDefaults, from WireEDM.SetOperationType. Before DoDefaults runs it holds
    ''' the Short default 0, which equals Contour2Axis.
    ''' </summary>
    Dim OperationType As Short
    ''' <summary>
    ''' Only Contour2Axis is tested in this class; the other constants name the rest of the values
    ''' OperationType may hold.
    ''' </summary>
    Const Contour2Axis As Short = 0, Contour4Axis As Short = 1, Pocket2Axis As Short = 2,
    Pocket4Axis As Short = 3, TurnWhileBurn As Short = 4, TurnContour As Short = 5, TurnFace As Short = 6
    ''' <summary>
    ''' True only when the operation is Contour2Axis and WireEDM.SetIsLandAndTaper returns True. It
    ''' feeds SetOnly1Pass, Initialization, SetCutoffStrategy and ShowHideRetractBetweenCuts.
    ''' </summary>
    Dim IsLandAndTaper As Boolean
    Dim MemoMachineName As String
    ''' <summary>
    ''' Filled in DoDefaults by WireEDM.SetMachineListLorvalor. Parameter 5024 is a one-based
    ''' position into this list, read both in DoDefaults and in CL5024.
    ''' </summary>
    Dim MachineDynlist As List(Of ValvaFen.NameValuePair)
#End Region

#Region "All Events"


#Region "Rebuild Events"
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
#End Region

    Public Overrides Sub DoBeforeRebuild()

    End Sub

    Public Overrides Sub DoAfterRebuild()

    End Sub
#End Region

    Public Overrides Sub DoDefaults()
        Dim strExpertControl As String
        ' Order matters here: OperationType is needed for IsLandAndTaper, and both are needed for
        ' Only1Pass, because each later call takes the earlier results.
        OperationType = WireEDM.SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        ' Initialization receives all three computed values, so it must stay after them.
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)


        CL237()
        Dim OnlyForOneTechFlag1 As Boolean = WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me)
        ' VB's And does not short-circuit, so SequentialGOPModeCTLorvalorFanucOrMill is called
        ' even when the first flag is False. The group status is False only when both calls return
        ' True.
        If OnlyForOneTechFlag1 = True And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me) = True Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If

        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)
        If MachineDynlist.Count <> 0 Then
            ' GetValue(5024) is one-based, so a value of 3 selects Item(2), the third entry. The
            ' Count check skips both the lookup and the expert path when the list is empty.
            strExpertControl = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, strExpertControl, MemoMachineName)
        End If

        SetHiddenStatus(618, True)

    End Sub

#Region "All Rules"
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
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

    ''' <summary>
    ''' SkimCutOff and the CL5245 cutoff refresh run before Only1Pass is recomputed.
    ''' ShowHideRetractBetweenCuts therefore receives the value computed after those two steps.
    ''' </summary>
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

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
    ''' Only1Pass is recomputed before PrimaryStrategyChange so that call gets the current value.
    ''' The offset update runs last, after the cutoff strategy has been refreshed.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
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
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Leaves 557's hidden status equal to the Boolean value of 237, then runs the auto corner
    ''' rounding check. CL557 reruns only that check.
    ''' </summary>
    Public Sub CL237()
        If CBool(GetValue(237)) = True Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    Public Sub CL557()
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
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

    Public Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    ''' <summary>
    ''' Repeats the one-based lookup from DoDefaults, using the current value of 5024.
    ''' </summary>
    Public Sub CL5024()
        Dim strExpertControl As String
        If MachineDynlist.Count <> 0 Then
            strExpertControl = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, strExpertControl, MemoMachineName)
        End If
    End Sub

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
#End Region
#End Region
End Class
