' Holds per-operation state (OperationType, IsLandAndTaper, Only1Pass) and forwards each rule
' method to a BaseTech helper, passing Me and whichever of that state the helper takes. DoDefaults
' and CL594 derive the state in order: OperationType first, then IsLandAndTaper, which is read
' only for Contour2Axis, then Only1Pass from both. Every other rule reads the cached values. Until
' DoDefaults or CL594 has run, OperationType holds the Short default 0, which equals Contour2Axis.
Imports System.Windows.Forms
Imports System.Math

Public Class espTechEDM_NorratoPrimaContour4x_464
    Inherits BaseTech
    ''' <summary>
    ''' Recomputed by SetOnly1Pass in DoDefaults, CL594, CL5224 and CL5001. CL549 passes the cached
    ''' value without refreshing it.
    ''' </summary>
    Dim Only1Pass As Boolean               'NC Property on Rule CL549 of Wire EDM Controls
    ''' <summary>
    ''' Written only by DoDefaults and CL594. Every other rule passes the last value they stored.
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
    ''' Forced to False whenever OperationType is not Contour2Axis, so SetOnly1Pass and
    ''' SetCutoffStrategy then receive False.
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
    ''' The order matters: the land-and-taper branch tests OperationType, and SetOnly1Pass needs
    ''' both earlier results before Initialization receives all three.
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
    ''' Uses the cached Only1Pass. In this document, LookAhead is called only here, between the
    ''' corner-blend helper and the offset helper.
    ''' </summary>
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        LookAhead(Me)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5227()
        SecondaryStop(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Repeats the DoDefaults derivation, then calls ContourTypeChange where DoDefaults calls
    ''' Initialization.
    ''' </summary>
    Public Sub CL594()
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ContourTypeChange(Me, OperationType, Only1Pass)
        ' Runs last so that SetCutoffStrategy sees the OperationType and IsLandAndTaper values
        ' just recomputed above.
        CL5245()
    End Sub
    Public Sub CL5224()
        SkimCutOff(Me, OperationType)
        CL5245()
        ' Only1Pass is refreshed after CL5245, which does not take it, and before
        ' ShowHideRetractBetweenCuts, which does.
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    ''' <summary>
    ''' CL5236 checks 5232 and CL5235 checks 5231, the numbers of the two rules that run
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
    ''' Shared by CL594, CL5224 and CL5001, so a change in any of them refreshes the cutoff strategy
    ''' and its distance check.
    ''' </summary>
    Public Sub CL5245()
        SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub

    ''' <summary>
    ''' Makes the same SecondaryStop call as CL5227, then runs the cutoff distance check that CL5223
    ''' runs on its own.
    ''' </summary>
    Public Sub CL90()
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub
    ''' <summary>
    ''' Recomputes Only1Pass from the cached OperationType and IsLandAndTaper before
    ''' PrimaryStrategyChange reads it.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        OffsetChanged(Me, OperationType)
    End Sub
    'This rule checks for the feature type to apply internal and corner rounding for Contour Shape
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
    ''' CL227 and CL226 both run CheckForEntryError before their own distance or radius helper.
    ''' </summary>
    Public Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    Public Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL182()
        CheckForZeroValue(Me, 182)
    End Sub
    ''' <summary>
    ''' CL5148 through CL5157 and CL5093 through CL5102 each only call OffsetChanged with the cached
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
    Public Sub CL5344()
        FeatureExtension(Me)
    End Sub
End Class
