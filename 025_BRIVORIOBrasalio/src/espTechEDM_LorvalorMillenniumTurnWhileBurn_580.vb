Imports ValvaFen
''' <summary>
''' Parameter handlers for the turn-while-burn mode. The defaults setup matches the turn face class.
''' The handler set differs, with Turn While Burn orientation handlers and no per-offset field
''' handlers.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumTurnWhileBurn_580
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

        'One pass is allowed only for contour mode, so set these boolean values to false
        If OperationType = Contour2Axis Then
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me) 'Turning the IsLandAndTaper boolean into something that makes sense for the code
        Else
            IsLandAndTaper = False  'Don't need to set this value when changing contouring type because it doesn't apply to Mill/Turn
        End If

        ' This needs both OperationType and IsLandAndTaper, so it has to follow them.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper) 'Identify if the only1Pass variable should be turned on

        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        ' Aligns the visibility of parameter 557 and its check with the default Auto Corner
        ' Rounding value.
        CL237()

        'Check if the technology parameters should be processed from the .cmd file
        If (WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me) And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me)) Then
            SetGroupStatus(False, "CMD File") 'Show the CMD File parameter group since we are using the sequential GOP option
        Else
            SetGroupStatus(True, "CMD File") ' hide the CMD File parameter group since we are not using the sequential GOP option
        End If

        ' CL5024 reads the list kept here, so DoDefaults has to run before that handler.
        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)
        WireEDM.SetTechnologyFileListLorvalor(Me)

        If MachineDynlist.Count <> 0 Then
            ' Parameter 5024 holds a 1-based position, so a value of 1 selects Item(0). Only an
            ' empty list is skipped. A value outside 1 to Count throws.
            Dim machineName As String = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, machineName, MemoMachineName)
        End If

        SetHiddenStatus(618, True)
    End Sub
    Sub CL594() 'Contour Type
        ' This mode has its own contour type routine and does not rerun the cut-off update
        ' afterwards.
        WireEDM.ContourTypeChangeTurnWhileBurn(Me, OperationType, Only1Pass)
    End Sub
    Sub CL5236() 'Retract after Final Cut
        WireEDM.RetractFinalCut(Me, OperationType)  'Retract After Final Cut Check Box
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
    Sub CL5001() 'Primary Strategy Change
        ' Refreshed before the strategy change, which takes it as input.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper) 'Check if only 1 pass should be turned on
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Sub CL228() 'Entry Move Type
        WireEDM.EntryMove(Me, OperationType)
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

        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Sub CL557() 'Calculated Corner Rounding Value
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Sub CL185() 'Start Height
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL179() 'End Angle
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL297() 'Start Angle
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL184() 'Top Height
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub
    Sub CL182() 'Stop Height
        ' Stop Height only gets a zero check here, not the planes validation that the other
        ' heights and angles get.
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub
    Sub CL601() 'Technology
        'Turn while Burn should always use the same Primary Strategy Parameters just like Mill/Turn so call CL5001 to make sure the macro is executed
        Dim technology As String = GetValue(601) 'Technology command 
        WireEDM.ResetTechnologyFileListLorvalor(Me, 601)  'Commands that are used to reset the technology list. Only allow the user to select from technology files that correspond to the selected expert system

        WireEDM.ImportDataFromTechFile(Me, technology, 601) 'Import data from the desired .tec file based on the user selections

        ' There is no separate strategy step here, so CL5001 runs straight after the import.
        CL5001()
    End Sub
    Sub CL5024() 'Expert System
        ' Same 1-based lookup into the machine list as in DoDefaults, with the same range rule.
        If MachineDynlist.Count <> 0 Then
            Dim machineName As String = MachineDynlist.Item(CInt(GetValue(5024)) - 1).Name
            WireEDM.SetExpertSystemPath(Me, machineName, MemoMachineName)
        End If
    End Sub
    Sub CL3418() 'TWB Orientation Profiles Synchronization
        WireEDM.TWBOrientationProfilesSynchronization(Me)
    End Sub
    Sub CL3254() 'TWB Orientation Angle
        WireEDM.TWBOrientationAngleLimitation(Me)
    End Sub
    Sub CL5344() 'Feature Ext/Red
        WireEDM.FeatureExtension(Me)
    End Sub
End Class
