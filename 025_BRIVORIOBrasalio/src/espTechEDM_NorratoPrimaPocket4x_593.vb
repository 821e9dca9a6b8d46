' Caches per-operation state and forwards rules to BaseTech helpers, as the 2-axis pocket class
' does. DoDefaults derives OperationType, then IsLandAndTaper (only for Contour2Axis), then
' Only1Pass, and passes all three to Initialization. After that, only CL5001 refreshes Only1Pass,
' and nothing re-reads OperationType. CL403 is empty, so PocketStrategy is never called from this
' class. CL5337, CL5338, CL5341 and CL5460 call helpers that take only Me.
Imports System.Math

Public Class espTechEDM_NorratoPrimaPocket4x_593
    Inherits BaseTech
    ''' <summary>
    ''' Set by DoDefaults and refreshed only by CL5001. It is read by Initialization,
    ''' OffsetCornerBlend and PrimaryStrategyChange.
    ''' </summary>
    Dim Only1Pass As Boolean               'NC Property on Rule CL549 of Wire EDM Controls
    ''' <summary>
    ''' Written only by DoDefaults, so until it runs, every rule passes the Short default 0, which
    ''' equals Contour2Axis.
    ''' </summary>
    Dim OperationType As Short             'NC Property on Rule 594
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    ''' <summary>
    ''' False unless DoDefaults saw OperationType equal to Contour2Axis.
    ''' </summary>
    Private IsLandAndTaper As Boolean       'NC Property on Land and Taper check box on Offset CornerBlend Property Page
    ''' <summary>
    ''' This override and the next two are empty and have no MyBase call, so the BaseTech versions
    ''' do not run for this class.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
        '=============================
        'This method is executed before pocket and contour cycle rules are executed.
        '=============================
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' The land-and-taper branch tests OperationType, and SetOnly1Pass needs both earlier results,
    ''' so these steps cannot be reordered.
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
    End Sub
    ''' <summary>
    ''' Calls the same two helpers as the 2-axis pocket class and passes the cached Only1Pass.
    ''' </summary>
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Checks 5232 here and 5231 in CL5235, matching the two rules that run
    ''' CheckRetractLengthValidity.
    ''' </summary>
    Public Sub CL5236()
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231()
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232()
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub
    Public Sub CL5237()
        ExitMove(Me, OperationType)
    End Sub
    Public Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Refreshes Only1Pass from the cached OperationType and IsLandAndTaper before
    ''' PrimaryStrategyChange reads it.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    'This assignment is to avoid rule 403 to get executed
    'for a 4 axis Pocket operation
    Public Sub CL403()
    End Sub
    'This rule checks for the feature type to apply internal and corner rounding for Pocket Shape
    Public Sub CL5335()
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL228()
        EntryMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' CL227 and CL226 both run CheckForEntryError before the distance or radius helper.
    ''' </summary>
    Public Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Like CL182, passes its own rule number to CheckForZeroValue.
    ''' </summary>
    Public Sub CL217()
        CheckForZeroValue(Me, 217)
    End Sub
    ''' <summary>
    ''' CL185, CL179, CL297, CL178 and CL184 all run the same PlanesValidation.
    ''' </summary>
    Public Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub
    ''' <summary>
    ''' CL5337, CL5338 and CL5341 each hand Me to a Pocket4axis strategy helper and pass none of the
    ''' cached fields.
    ''' </summary>
    Public Sub CL5337()
        Pocket4axisCoreStrategy(Me)
    End Sub
    Public Sub CL5338()
        Pocket4axisSlugStrategy(Me)
    End Sub
    Public Sub CL5341()
        Pocket4axisClearanceStrategy(Me)
    End Sub

    ''' <summary>
    ''' CL5148 to CL5157 and CL5093 to CL5102 each only call OffsetChanged with the cached
    ''' OperationType.
    ''' </summary>
    Public Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5093()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102()
        OffsetChanged(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Like the three strategy rules above, passes only Me.
    ''' </summary>
    Public Sub CL5460()
        ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub
End Class
