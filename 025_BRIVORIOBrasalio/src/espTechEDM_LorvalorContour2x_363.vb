Imports ValvaFen
Imports EspritConstants
Imports EspritGeometry
Imports EspritFeatures

''' <summary>
''' Handlers for the Lorvalor 2-axis contour technology. They keep three cached values
''' (OperationType, IsLandAndTaper, Only1Pass) in step with the parameters, and many handlers
''' recompute Only1Pass before using it.
''' </summary>
Public Class espTechEDM_LorvalorContour2x_363
    Inherits BaseTech

    ''' <summary>
    ''' Derived from OperationType and IsLandAndTaper. It has to be recomputed whenever either of
    ''' those, or a pass setting, changes, before it is passed on.
    ''' </summary>
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' DoDefaults sets this to False for every type except Contour2Axis. CL297, CL178 and CL179
    ''' reassign it from SetIsLandAndTaper without checking the type.
    ''' </summary>
    Private IsLandAndTaper As Boolean
    ''' <summary>
    ''' Passed to SetMachineListLorvalor and SetExpertSystemPath. This class never assigns it
    ''' itself.
    ''' </summary>
    Private MemoMachineName As String
    ''' <summary>
    ''' Filled in DoDefaults. CL5024 indexes into it, so the list must already exist and 5024 must
    ''' lie between 1 and Count.
    ''' </summary>
    Private MachineDynlist As List(Of NameValuePair)

    Public Overrides Sub DoBeforeProcessOperationRules()
        ' Insert code to be executed AFTER the rules have been processed and values loaded
        ' but before Rebuild Toolpath
    End Sub

    Public Overrides Sub DoBeforeRebuild()
        ' Insert code to be executed AFTER Toolpath is calculated and deleted
        ' but before Rebuild Toolpath
    End Sub

    Public Overrides Sub DoAfterRebuild()
        ' Insert code to be executed AFTER Toolpath is calculated and rebuilt
        ' and statistics computed
    End Sub

    ''' <summary>
    ''' The order of steps matters. OperationType decides IsLandAndTaper, both of them decide
    ''' Only1Pass, and all three feed Initialization. The machine list must exist before the expert
    ''' path is set.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Dim curMachineName As String

        '  Call Custom Defined Function To Set The Operation Type
        OperationType = WireEDM.SetOperationType(Me)

        'Set the Variable IsLandAndTaper, if the operation type is 2Axis
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        'Check for only One pass
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        Call WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        Call WireEDM.InitializeCMDFileParametersLorvalor(Me, OperationType)

        'Get Machine List
        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)

        'Set the Technology file list
        Call WireEDM.SetTechnologyFileListLorvalor(Me)

        ' With an empty list no entry can be indexed, so the expert path is left unset.
        If MachineDynlist.Count <> 0 Then
            ' 5024 is one-based. For example, a value of 3 selects list item 2, which is the third
            ' machine.
            curMachineName = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            Call WireEDM.SetExpertSystemPath(Me, curMachineName, MemoMachineName)
        End If

        ' Hides Expert File name on the TechGui.
        SetHiddenStatus(618, True)

    End Sub

    Public Sub CL549()

        'Set Global Cutter Compensation
        Call WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)

        'Set Offset Changed
        Call WireEDM.OffsetChanged(Me, OperationType)

    End Sub


    Public Sub CL297()
        'Plane Change
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        ' PlaneChange still receives the Only1Pass value from before the change. The value is
        ' recomputed afterwards, and only AllCutInOneDirection sees the new one.
        Call WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        ' Re-runs the cutoff strategy and its distance check after the plane change.
        Call CL5245()
    End Sub

    Public Sub CL5227()
        Call WireEDM.SecondaryStop(Me, OperationType)

    End Sub

    Public Sub CL594()
        'This method is called when any Machining Type is changed.
        Call WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' A change of machining type can alter the cutoff strategy, so CL5245 runs right after
        ' ContourTypeChange.
        Call CL5245()
    End Sub

    Public Sub CL5224()
        'This method is called when Skim CutOff changed.
        Call WireEDM.SkimCutOff(Me, OperationType)
        Call CL5245()
        ' Recomputed after the cutoff update, so the retract show/hide works with the current pass
        ' count.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL5243()
        'This method is called when any Advanced Final pass is Changed
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        Call WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5242()
        'This method is called when any Advanced Final pass is Changed
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        Call WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5236()

        Call WireEDM.RetractFinalCut(Me, OperationType)
        ' Enabling the final-cut retract checks that the retract length in 5232 is not zero.
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    Public Sub CL5235()
        'RetractBetweenCuts
        Call WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' Enabling the retract between cuts checks that the retract length in 5231 is not zero.
        Call WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    Public Sub CL5231()
        'Retract Distance
        Call WireEDM.RetractLength(Me, OperationType)
        ' The length is validated after RetractLength has applied it.
        Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    Public Sub CL5232()

        Call WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    Public Sub CL5237()
        Call WireEDM.ExitMove(Me, OperationType)

    End Sub

    Public Sub CL5238()
        Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)

    End Sub

    Public Sub CL5239()
        Call WireEDMErrorChecking.CheckForExitError(Me, OperationType)

    End Sub

    Public Sub CL5244()
        Call WireEDM.DataFromFeature(Me)

    End Sub

    ''' <summary>
    ''' Shared by many handlers. The strategy is set first, then the cutoff distance is checked
    ''' against it.
    ''' </summary>
    Public Sub CL5245()
        Call WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        Call WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL90()
        Call WireEDM.SecondaryStop(Me, OperationType)
        Call WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5223()
        Call WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    Public Sub CL5274()

    End Sub

    Public Sub CL5001()
        ' Only1Pass is refreshed before LandStrategyChange so that the change sees the current
        ' pass count. CL5011 uses the same order for the primary strategy.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.LandStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL5245()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5011()
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Call CL5245()
        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5335()
        'Internal Rounding Radius
        Call WireEDM.InternalCornerRounding(Me, OperationType)
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL5336()
        Call WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    Public Sub CL179()
        'Plane Change
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Call WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        Call CL5245()
    End Sub

    Public Sub CL178()
        'Plane Change
        IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Call WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Call WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
        Call CL5245()
    End Sub

    Public Sub CL185()
        ' Uses the cached IsLandAndTaper and Only1Pass without recomputing them, unlike CL178 and
        ' CL179.
        Call WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    Public Sub CL184()
        Call WireEDM.PlaneChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    Public Sub CL228()
        Call WireEDM.EntryMove(Me, OperationType)

    End Sub

    Public Sub CL227()
        ' The entry is checked before the entry distance is applied. CL226 does the same before
        ' applying the radius.
        Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        Call WireEDM.EntryExitDistance(Me, OperationType)

    End Sub
    Public Sub CL226()
        Call WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        Call WireEDM.EntryExitRadius(Me, OperationType)

    End Sub

    Public Sub CL602()

        Dim curTechFile As String

        ' The selected name is captured before the list is reset, and the captured name is the one
        ' imported.
        curTechFile = CStr(GetValue(602))
        Call WireEDM.ResetTechnologyFileListLorvalor(Me, 602)
        Call WireEDM.ImportDataFromTechFile(Me, curTechFile, 602)
        ' The imported data feeds the primary strategy, so its handler runs again to update cutoff
        ' and offsets.
        Call CL5011()
    End Sub

    Public Sub CL601()

        Dim curTechFile As String

        curTechFile = CStr(GetValue(601))
        Call WireEDM.ResetTechnologyFileListLorvalor(Me, 601)
        Call WireEDM.ImportDataFromTechFile(Me, curTechFile, 601)
        ' The imported data feeds the land strategy, so its handler runs again.
        Call CL5001()
    End Sub

    Public Sub CL5024()
        Dim curMachineName As String
        ' Needs 5024 between 1 and MachineDynlist.Count. There is no Count check here, unlike in
        ' DoDefaults.
        curMachineName = MachineDynlist(CInt(GetValue(5024)) - 1).Name
        Call WireEDM.SetExpertSystemPath(Me, curMachineName, MemoMachineName)

    End Sub

    Public Sub CL605()
        'Change Expert file name
        Call WireEDMErrorChecking.CheckFileNameValidity(Me, 605)
    End Sub

    ''' <summary>
    ''' Every offset parameter (5148–5157 and 5093–5102) runs the same OffsetChanged refresh.
    ''' </summary>
    Public Sub CL5148()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5149()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5150()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5151()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5152()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5153()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5154()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5155()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5156()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5157()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5094()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5095()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5096()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5097()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5098()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5099()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub


    Public Sub CL5100()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5101()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5102()
        'set Global cutter Compensation

        Call WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5344()

        Call WireEDM.FeatureExtension(Me)


    End Sub

End Class
