Imports ESPRIT.Constants
Imports ESPRIT.Features
Imports ESPRIT.Tools
Imports ESPRIT.GlobalFunctions
Imports ESPRIT.TechnologyOutput
Imports ESPRIT.ParameterConstants
Imports ESPRIT.Modules
Imports ESPRIT.Properties
Imports ESPRIT.Tooling

''' <summary>
''' Settings handler for the turning contour operation. CLnnnn reacts to a change of parameter nnnn
''' and relies on the fields set in DoDefaults.
''' </summary>
Public Class espTechEDM_LorvalorTurnContour_610
    Inherits BaseTech

    Dim Only1Pass As Boolean
    Dim OperationType As Short

    'Operation type
    'Operation type
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    ''' <summary>
    ''' These values must agree with what SetOperationType returns. Only Contour2Axis is compared
    ''' here.
    ''' </summary>
    Const TurnFace As Short = 6
    'This is for controlled land and taper cylinder parameter
    Private IsLandAndTaper As Boolean

    'This is for combobox machine
    Dim MemoMachineName As String
    ''' <summary>
    ''' Nothing until DoDefaults fills it, so CL5024 relies on DoDefaults having run first.
    ''' </summary>
    Dim MachineDynlist As List(Of ValvaFen.NameValuePair)


    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub

    Public Overrides Sub DoBeforeRebuild()
    End Sub

    Public Overrides Sub DoAfterRebuild()
    End Sub

    Public Overrides Sub DoDefaults()
        'find operation type
        OperationType = SetOperationType(Me)

        ' Only a 2-axis contour reads the land-and-taper flag. Any other type forces False before
        ' Only1Pass is derived from it.
        If OperationType = Contour2Axis Then
            'this is only for contour 2 and 4 axis
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        'this is the initial part for all espglobal display
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        'This is to initialize some parameters that is needed to generate CMD file for CAM 2 axis
        InitializeCMDFileParametersLorvalor(Me, OperationType)

        'for machine combobox
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)

        ' Technology File
        SetTechnologyFileListLorvalor(Me)

        ' Parameter 5024 is a 1-based list position, so 1 selects MachineDynlist(0). It must lie
        ' between 1 and Count. An empty list skips the lookup.
        If MachineDynlist.Count <> 0 Then
            Dim fullMachineName As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            SetExpertSystemPath(Me, fullMachineName, MemoMachineName)
        End If

        'This is to hide the multiple operationes page, it is only visible in the Technology Database Macro
        SetHiddenStatus(618, True)

        ' Runs after every other default is in place, including the machine and technology file
        ' lists.
        PrimaryLandStrategyChangeLorvalor(Me)
    End Sub

    'Corner Blend Offset % 
    Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub

    'Plane
    Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub

    'Q	Quit  (No Parameter)
    Sub CL594()
        ' Uses Only1Pass as last computed by DoDefaults or CL5001.
        ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub

    'RETRACT BTW CUTS
    Sub CL5236()
        RetractFinalCut(Me, OperationType)

        ' The final-cut retract switch checks the final retract length, 5232.
        CheckForZeroValue(Me, 5232)
    End Sub
    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)

        ' The between-cuts switch checks its own length, 5231.
        CheckForZeroValue(Me, 5231)
    End Sub
    Sub CL5231()
        RetractLength(Me, OperationType)

        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    ' END MOVE
    'END MOVE
    Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub

    'Exit Dist
    Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub

    'Exit Rad
    Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub

    'Cut Off Distance
    Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub

    'OPERATION TYPE
    Sub CL5001()
        ' OperationType keeps its DoDefaults value. Only1Pass is refreshed before the strategy
        ' change that takes it.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub

    'INTERNAL CORNER ROUNDING %
    Sub CL5335()
        InternalCornerRounding(Me, OperationType)

        CheckForInternalCornerRounding(Me)
    End Sub
    Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub

    'NOT USED IN TURN CONTOUR
    'Start plane
    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub

    'Ch	Chamfer 
    Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub

    'Fi	Finish
    Sub CL178()
        PlanesValidation(Me, OperationType)
    End Sub

    'end plane
    Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub

    'Start Move
    'ENTRY MODE
    Sub CL228()
        'find entry move
        EntryMove(Me, OperationType)
    End Sub
    Sub CL227()
        CheckForEntryError(Me, OperationType)

        'entry distance
        EntryExitDistance(Me, OperationType)
    End Sub
    Sub CL226()
        CheckForEntryError(Me, OperationType)

        'entry radius 
        EntryExitRadius(Me, OperationType)
    End Sub

    'TECHNOLOGY FILE
    Sub CL601()
        ' Read before the list is reset, so the import uses the file picked in this change.
        Dim fileName As String = GetValue(601)

        ResetTechnologyFileListLorvalor(Me, 601)
        ImportDataFromTechFile(Me, fileName, 601)

        ' Re-derives Only1Pass, the strategy and the offset from the imported values.
        CL5001()
    End Sub

    Sub CL5024()
        'this is only for machine on technology page
        If MachineDynlist.Count <> 0 Then

            Dim fullMachineName As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name

            'call expert system
            SetExpertSystemPath(Me, fullMachineName, MemoMachineName)
        End If
    End Sub

    'CAD&CAM FILE NAME
    Sub CL597()
        CheckFileNameValidity(Me, 597)
    End Sub
    Sub CL605()
        CheckFileNameValidity(Me, 605)
    End Sub

    'CORNER BLEND MODE
    Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub

    'CORNER BLEND LENGTH
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub

    'CORNER BLEND RADIUS
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub

    'MAX ADJACENT MOVE
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub

    'SHORT MOVE MIN LENGTH
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub

    'SHORT MOVE DEVIATION
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub

    'ARCS IN TOLERANCE
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub

    'ARC FIT TOLERANCE
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub

    'MAX ARC-LINE SPEED
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub

    'MIN LINE TO ARC RADIUS
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Parameters 5093 to 5102 only refresh the offset.
    ''' </summary>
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
        FeatureExtension(Me)
    End Sub

End Class
