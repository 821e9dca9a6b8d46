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
''' Settings handler for the four-axis pocket operation. Each CLnnnn sub reacts to a change of
''' parameter nnnn. The fields below are filled in by DoDefaults, so every handler assumes
''' DoDefaults has already run.
''' </summary>
Public Class espTechEDM_LorvalorPocket4x_597
    Inherits BaseTech

    Dim Only1Pass As Boolean
    Dim OperationType As Short

    'Operation type
    'Operation type
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    ''' <summary>
    ''' The helpers receive OperationType as a Short, so these values must agree with what
    ''' SetOperationType returns. Only Contour2Axis is compared in this class.
    ''' </summary>
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    'This is for controlled land and taper cylinder parameter
    Private IsLandAndTaper As Boolean

    'This is for combobox machine
    Dim MemoMachineName As String
    ''' <summary>
    ''' Built only in DoDefaults and Nothing until then, so CL5024 relies on DoDefaults having run
    ''' first.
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

        ' Only a 2-axis contour derives the land-and-taper flag. Every other type forces False, so
        ' SetOnly1Pass and Initialization never get a leftover value.
        If OperationType = Contour2Axis Then
            'this is only for contour 2 and 4 axis
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        ' Computed before Initialization, which takes it as an argument.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        'this is the initial part for all espglobal display
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        'This is to initialize some parameters that is needed to generate CMD file for CAM 2 axis
        InitializeCMDFileParametersLorvalor(Me, OperationType)

        'for machine combobox
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)

        ' Technology File
        SetTechnologyFileListLorvalor(Me)

        ' Parameter 5024 holds a 1-based position in the machine list, so 1 selects
        ' MachineDynlist(0). It must lie between 1 and Count. An empty list skips the
        ' expert-system lookup.
        If MachineDynlist.Count <> 0 Then
            Dim fullMachineName As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name
            SetExpertSystemPath(Me, fullMachineName, MemoMachineName)
        End If

        'This is to hide the multiple operationes page, it is only visible in the Technology Database Macro
        SetHiddenStatus(618, True)
    End Sub

    'Corner Blend Offset % 
    Sub CL549()
        ' The blend offset is updated first so that OffsetChanged works from the new value.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub

    'RETRACT BTW CUTS
    Sub CL5236()
        RetractFinalCut(Me, OperationType)

        ' Changing the final-cut retract checks the final retract length, 5232, not the
        ' between-cuts length.
        CheckForZeroValue(Me, 5232)
    End Sub
    Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)

        ' Likewise, the between-cuts retract checks its own length, 5231.
        CheckForZeroValue(Me, 5231)
    End Sub
    Sub CL5231()
        RetractLength(Me, OperationType)

        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    'OPERATION TYPE
    Sub CL5001()
        ' OperationType is not re-read here and keeps the value set in DoDefaults. Only1Pass is
        ' refreshed before the strategy change, which takes it as input.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)

        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub

    'SKIM CUT EVERY
    Sub CL403()
    End Sub

    'INTERNAL CORNER ROUNDING %
    Sub CL5335()
        InternalCornerRounding(Me, OperationType)

        CheckForInternalCornerRounding(Me)
    End Sub
    Sub CL5336()
        CheckForInternalCornerRounding(Me)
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

    'End Move
    Sub CL5237()
        'exit move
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

    'Stop %
    Sub CL217()
        CheckForZeroValue(Me, 217)
    End Sub

    'Start plane
    Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub

    'Ch	Chamfer 
    Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub

    'Plane
    Sub CL297()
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

    'Skim Stock
    Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub

    'TECHNOLOGY FILE
    Sub CL601()
        ' Read before the list is reset, so the import uses the file chosen in this change.
        Dim fileName As String = GetValue(601)

        ResetTechnologyFileListLorvalor(Me, 601)
        ImportDataFromTechFile(Me, fileName, 601)

        ' Re-runs the operation-type handler so Only1Pass, the strategy and the offset settings
        ' follow the imported values.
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


    Sub CL5337()
        Pocket4axisCoreStrategy(Me)
    End Sub
    Sub CL5338()
        Pocket4axisSlugStrategy(Me)
    End Sub

    Sub CL5341()
        Pocket4axisClearanceStrategy(Me)
    End Sub

    'CAD&CAM FILE NAME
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
    ''' Parameters 5093 to 5102 only refresh the offset, like the corner blend and move settings
    ''' above.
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

    Sub CL5460()
        ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub

End Class
