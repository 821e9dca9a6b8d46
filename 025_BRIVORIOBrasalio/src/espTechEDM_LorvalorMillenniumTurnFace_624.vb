Imports ValvaFen

''' <summary>
''' Parameter handlers for the turn face mode. Each CL method is named after the parameter number in
''' its comment, and it reruns the WireEDM updates and checks tied to that parameter.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumTurnFace_624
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
    Private MemoMachineName As String

    Private MachineDynlist As List(Of NameValuePair)


    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub
    Public Overrides Sub DoBeforeRebuild()

    End Sub
    Public Overrides Sub DoAfterRebuild()

    End Sub
    Public Overrides Sub DoDefaults()

        ' This has to run first, because every later call here and in the handlers takes
        ' OperationType.
        OperationType = WireEDM.SetOperationType(Me)

        ' Only 2-axis contour reads land and taper from the parameters. Every other mode forces it
        ' to False.
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me) 'Turning the IsLandAndTaper boolean into something that makes sense for the code
        Else
            IsLandAndTaper = False  'Don't need to set this value when changing contouring type because it doesn't apply to Mill/Turn
        End If

        ' This depends on both OperationType and IsLandAndTaper, so it has to follow them. Several
        ' handlers recompute it before they use it.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)  'Identify if the only1Pass variable should be turned on

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' Runs the Auto Corner Rounding handler once so that the visibility of parameter 557 and
        ' its check match the default value of 237.
        CL237()

        'Check if the technology parameters should be processed from the .cmd file
        If (WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me) And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me)) Then
            SetGroupStatus(False, "CMD File") 'Show the CMD File parameter group since we are using the sequential GOP option
        Else
            SetGroupStatus(True, "CMD File") ' hide the CMD File parameter group since we are not using the sequential GOP option
        End If

        ' CL5024 reuses the list kept here, so DoDefaults has to run before that handler.
        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)
        WireEDM.SetTechnologyFileListLorvalor(Me)

        If MachineDynlist.Count <> 0 Then
            ' Parameter 5024 holds a 1-based position in the machine list, so a value of 1 selects
            ' Item(0). The Count check only skips an empty list. A value outside 1 to Count
            ' throws.
            Dim machineName As String = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, machineName, MemoMachineName)
        End If

        SetHiddenStatus(618, True)
    End Sub
    Sub CL549() 'Open Rear TC
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL297() 'Start Angle
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL5227() 'Secondary Stop
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub
    Sub CL594() 'Contour Type
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' A new contour type can affect the cut-off strategy, so the cut-off update and its
        ' distance check run again.
        CL5245() 'Cut Off Offset Update
    End Sub
    Sub CL5224() 'Machine Skim Cut
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245() 'Cut Off Offset Update

        ' The skim cut setting feeds the single-pass state, so Only1Pass is refreshed before the
        ' retract field visibility is decided from it.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Sub CL5236() 'Retract after Final Cut
        WireEDM.RetractFinalCut(Me, OperationType)  'Retract After Final Cut
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232) 'Retract Length Zero Value Error
    End Sub
    Sub CL5235() 'Retract Between Cuts
        WireEDM.RetractBetweenCuts(Me, OperationType, True)  'Retract Between Cuts Check Box
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231) 'Retract Length Zero Value Error
    End Sub
    Sub CL5231() 'Retract Length Between Cuts
        WireEDM.RetractLength(Me, OperationType)   'Retract Length Between Cuts

        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232() 'Retract Length After Final Cut
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    Sub CL5237() 'Exit Move
        WireEDM.ExitMove(Me, OperationType)
    End Sub
    Sub CL5238() 'Exit Move Distance
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Sub CL5239() 'Exit Move Radius
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub
    Sub CL5245() 'Cut Off Offset Update

        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    Sub CL90() 'Cut Off Distance
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    Sub CL5223() 'Contour Direction
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub
    Sub CL5001() 'Primary Strategy Change
        ' Refreshed before the strategy change, which takes it as input.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper) 'Check if only 1 pass should be turned on
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)

        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5335() 'Corner Rounding
        WireEDM.InternalCornerRounding(Me, OperationType) 'Update Corner Rounding Offsets or Relationships
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
    Sub CL5336() 'Internal Corner Rounding
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub
    Sub CL179() 'End Angle
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL178() 'Stop Height
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL185() 'Start Height
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL184() 'Top Height
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL228() 'Entry Move
        WireEDM.EntryMove(Me, OperationType)
    End Sub
    Sub CL227() 'Entry Move Distance
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub
    Sub CL226() 'Entry Move Radius
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub
    Sub CL237() 'Auto Corner Rounding
        ' When the flag is set, the calculated value 557 is hidden. Clearing the flag shows it
        ' again.
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If

        ' The check runs in both cases.
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Sub CL557() 'Calculated Corner Rounding Value
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Sub CL601() 'Technology
        ' Read before the list is reset, so the import uses the entry that was chosen when the
        ' change happened.
        Dim technology As String = GetValue(601) 'Technology command
        WireEDM.ResetTechnologyFileListLorvalor(Me, 601)  'Commands that are used to reset the technology list. Only allow the user to select from technology files that correspond to the selected expert system

        WireEDM.ImportDataFromTechFile(Me, technology, 601) 'Import data from the desired .tec file based on the user selections
        ' The turn face values are written before CL5001 so that the handler works on them.
        WireEDM.SetPrimaryStrategyTurnFace(Me) 'Set the primary strategy values for turn face

        '601 performs the same function of checking if the macro should be executed so don't duplicate the code here
        CL5001() 'Do things that occur as a result of changing the Primary Strategy
    End Sub
    Sub CL5024() 'Expert System
        ' Same 1-based lookup into the machine list as in DoDefaults, with the same range rule.
        If MachineDynlist.Count <> 0 Then
            Dim machineName As String = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, machineName, MemoMachineName)
        End If
    End Sub
    Sub CL5401() 'Num of Op
        ' The operation count feeds the single-pass state, so Only1Pass is refreshed before
        ' AllCutInOneDirection uses it.
        WireEDM.TurnFaceGetNumberOfOperation(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    Sub CL5402() 'Index Angle 
        ' Same order as for the operation count: update the angle, then refresh Only1Pass, then
        ' apply the direction rule.
        WireEDM.TurnFaceGetIndexAngle(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub
    ''' <summary>
    ''' Offset fields 5148 to 5157 and 5093 to 5102 all run the same offset update with the current
    ''' OperationType.
    ''' </summary>
    Sub CL5148()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5150()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5152()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5154()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5156()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    Sub CL5093()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5094()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5095()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5096()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5097()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5098()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5099()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5100()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5101()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5102()
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5344() 'Feature Ext/Red
        WireEDM.FeatureExtension(Me)
    End Sub
End Class
