' Four BaseTech subclasses hold technology-parameter logic: two classes named for pocket variants,
' one for a stop insert and one for turn contour. The pocket and turn-contour classes share one
' pattern. Their DoDefaults derives OperationType, IsLandAndTaper and Only1Pass, passes them to
' Initialization, then loads the machine and technology-file lists and sets the expert-system path
' from the selected machine. Their numbered CL methods forward to shared helpers, passing the
' stored fields, so DoDefaults must run before any of them reads OperationType, Only1Pass or
' MachineDynlist. The stop-insert class keeps no state and only runs one validation in DoDefaults.
Imports ValvaFen
Imports EspritConstants
Imports EspritFeatures
Imports System.Windows.Forms
Imports System.Math
Imports EspritSolids
Imports EspritGeometry
Imports EspritGeometryBase
''' <summary>
''' Keeps the three derived values between calls so later CL methods reuse what DoDefaults computed;
''' apart from DoDefaults, only CL5001 assigns Only1Pass again.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumPocket2x_335
    Inherits BaseTech
    ''' <summary>
    ''' Recomputed by CL5001, and through it by CL601, from the stored OperationType and
    ''' IsLandAndTaper; OffsetCornerBlend and PocketStrategy receive whichever value was set last.
    ''' </summary>
    Private Only1Pass As Boolean
    ''' <summary>
    ''' Set once in DoDefaults from SetOperationType; helper calls that take an operation type
    ''' receive this stored value rather than a fresh one.
    ''' </summary>
    Private OperationType As Short
    ''' <summary>
    ''' Codes 0 to 6 are compared against the SetOperationType result; only Contour2Axis is tested
    ''' in this class, to decide whether land-and-taper is evaluated.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    ''' <summary>
    ''' True only when OperationType is Contour2Axis and SetIsLandAndTaper returns True; for every
    ''' other type DoDefaults forces it to False.
    ''' </summary>
    Private IsLandAndTaper As Boolean
    Private MemoMachineName As String
    ''' <summary>
    ''' Filled by SetMachineListLorvalor in DoDefaults and Nothing until then, so CL5024 depends on
    ''' DoDefaults having run first; parameter 5024 picks an entry by one-based position.
    ''' </summary>
    Private MachineDynlist As List(Of NameValuePair)
    ''' <summary>
    ''' These three overrides are left empty, so the base hooks run with no extra work from this
    ''' class.
    ''' </summary>
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Order matters: SetOnly1Pass takes OperationType and IsLandAndTaper as arguments, and
    ''' Initialization takes all three, so each value must be set before the next step uses it.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Dim path As String
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else : IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        'Checking GP to reset CT code to default and hide GP in operation
        CL237()
        ' VB's And does not short-circuit, so both checks always run; the group receives False
        ' only when both return True, and True in every other case.
        If ProcessCMDFileCTLorvalorFanucOrMill(Me) And SequentialGOPModeCTLorvalorFanucOrMill(Me) Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If
        'setting data from machine data.csv to technology parameter.
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        SetTechnologyFileListLorvalor(Me)

        ' An empty machine list skips the expert path. Otherwise the 5024 value is one-based: a
        ' value of 3 gives index 2, the third machine, whose Name becomes the path, so the value
        ' must lie from 1 to Count.
        If MachineDynlist.Count <> 0 Then
            path = MachineDynlist(CType(GetValue(5024), Integer) - 1).Name
            SetExpertSystemPath(Me, path, MemoMachineName)
        End If

        ' Runs after Initialization and the machine setup, so parameter 618 leaves this method
        ' hidden whatever those steps did to it.
        SetHiddenStatus(618, True)
    End Sub
    ''' <summary>
    ''' Blends corners using the stored Only1Pass, then makes the same OffsetChanged call as the
    ''' 5093–5102 and 5148–5157 methods.
    ''' </summary>
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' After RetractFinalCut, the zero check targets parameter 5232, the same value CL5232
    ''' validates as a retract length.
    ''' </summary>
    Public Sub CL5236()
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub
    ''' <summary>
    ''' Mirrors CL5236: RetractBetweenCuts runs with its third argument True, then parameter 5231 is
    ''' checked for zero.
    ''' </summary>
    Public Sub CL5235()
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    ''' <summary>
    ''' RetractLength runs before the validity check on 5231, so the check sees whatever value
    ''' RetractLength left.
    ''' </summary>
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
    ''' <summary>
    ''' CL5238 and CL5239 run the same exit-error check.
    ''' </summary>
    Public Sub CL5238()
        CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239()
        CheckForExitError(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Only1Pass is refreshed before PrimaryStrategyChange so that call, and later CL methods that
    ''' read the field, use the new value; CL601 calls this after importing a technology file.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Passes Only1Pass as last set by DoDefaults or CL5001.
    ''' </summary>
    Public Sub CL403()
        PocketStrategy(Me, Only1Pass, OperationType)
    End Sub
    ''' <summary>
    ''' Applies internal corner rounding, then runs the same check that CL5336 runs alone.
    ''' </summary>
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
    ''' Checks for an entry error before recalculating the entry/exit distance; CL226 does the same
    ''' before the radius.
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
    ''' Parameter 237 is read as a Boolean: True hides 557, False shows it, and the auto
    ''' corner-rounding check runs in both cases. DoDefaults calls this so the state of 557 matches
    ''' 237 from the start.
    ''' </summary>
    Public Sub CL237()
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    ''' <summary>
    ''' Reruns the corner-rounding check that CL237 also ends with.
    ''' </summary>
    Public Sub CL557()
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    ''' <summary>
    ''' Checks parameter 217 for zero; CL182 does the same for 182.
    ''' </summary>
    Public Sub CL217()
        CheckForZeroValue(Me, 217)
    End Sub
    ''' <summary>
    ''' CL185, CL179, CL297, CL178 and CL184 all run the same planes validation with the stored
    ''' OperationType.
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
    ''' The path is read from 601 before ResetTechnologyFileListLorvalor runs, so the import uses
    ''' the value already chosen whatever the reset does to 601; CL5001 then refreshes Only1Pass and
    ''' strategy from the imported data.
    ''' </summary>
    Public Sub CL601()
        Dim filepath As String
        filepath = GetValue(601)
        ResetTechnologyFileListLorvalor(Me, 601)
        ImportDataFromTechFile(Me, filepath, 601)
        CL5001()
    End Sub
    ''' <summary>
    ''' Same lookup as the end of DoDefaults, where value 1 selects index 0; it dereferences
    ''' MachineDynlist, so DoDefaults must have filled it first.
    ''' </summary>
    Sub CL5024()
        If MachineDynlist.Count <> 0 Then
            Dim Expertpath As String
            Expertpath = MachineDynlist(CType(GetValue(5024), Integer) - 1).Name
            SetExpertSystemPath(Me, Expertpath, MemoMachineName)
        End If
    End Sub
    ''' <summary>
    ''' The ten methods CL5148–CL5157 and the ten CL5093–CL5102 all make the same OffsetChanged call
    ''' with the stored OperationType.
    ''' </summary>
    Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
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
End Class
''' <summary>
''' Same fields and DoDefaults sequence as the 2x pocket class; it differs by an empty CL403 and by
''' adding CL5337, CL5338, CL5341 and CL5460, which pass only Me to their helpers.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumPocket4x_595
    Inherits BaseTech
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    Private IsLandAndTaper As Boolean
    Private MemoMachineName As String
    Private MachineDynlist As List(Of NameValuePair)
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Same order as the other pocket class: type, then land-and-taper for Contour2Axis only, then
    ''' Only1Pass, then Initialization with all three.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Dim path As String
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else : IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        'Checking GP to reset CT code to default and hide GP in operation
        CL237()
        ' Both checks run because And does not short-circuit; "CMD File" gets False only when both
        ' are True.
        If ProcessCMDFileCTLorvalorFanucOrMill(Me) And SequentialGOPModeCTLorvalorFanucOrMill(Me) Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If

        'Setting data from machine data.csv to technology parameter.
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        SetTechnologyFileListLorvalor(Me)
        ' One-based selection by 5024: value 1 gives index 0; skipped when the list is empty.
        If MachineDynlist.Count <> 0 Then
            path = MachineDynlist(CType(GetValue(5024), Integer) - 1).Name
            SetExpertSystemPath(Me, path, MemoMachineName)
        End If
        SetHiddenStatus(618, True)
    End Sub
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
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
    ''' In this class Only1Pass is read only here, in DoDefaults and by OffsetCornerBlend in CL549,
    ''' since CL403 is empty.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Empty here, unlike the 2x class whose CL403 calls PocketStrategy.
    ''' </summary>
    Public Sub CL403()
    End Sub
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
    Public Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    ''' <summary>
    ''' True in 237 hides 557 and False shows it; the corner-rounding check runs either way.
    ''' </summary>
    Public Sub CL237()
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Public Sub CL557()
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Public Sub CL217()
        CheckForZeroValue(Me, 217)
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
    ''' Reads 601 before the reset so the import gets the chosen path, then CL5001 refreshes
    ''' Only1Pass and strategy.
    ''' </summary>
    Public Sub CL601()
        Dim filepath As String
        filepath = GetValue(601)
        ResetTechnologyFileListLorvalor(Me, 601)
        ImportDataFromTechFile(Me, filepath, 601)
        CL5001()
    End Sub
    ''' <summary>
    ''' Requires MachineDynlist from DoDefaults and a 5024 value from 1 to Count.
    ''' </summary>
    Sub CL5024()
        If MachineDynlist.Count <> 0 Then
            Dim Expertpath As String
            Expertpath = MachineDynlist(CType(GetValue(5024), Integer) - 1).Name
            SetExpertSystemPath(Me, Expertpath, MemoMachineName)
        End If
    End Sub
    ''' <summary>
    ''' CL5337, CL5338 and CL5341 each pass only Me to their strategy helper, so they do not depend
    ''' on OperationType or Only1Pass.
    ''' </summary>
    Sub CL5337()
        Pocket4axisCoreStrategy(Me)
    End Sub
    Sub CL5338()
        Pocket4axisSlugStrategy(Me)
    End Sub
    Sub CL5341()
        Pocket4axisClearanceStrategy(Me)
    End Sub
    ''' <summary>
    ''' CL5148–CL5157 and CL5093–CL5102 all make the same OffsetChanged call.
    ''' </summary>
    Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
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
    ''' <summary>
    ''' Like the strategy methods above, passes only Me and no stored state.
    ''' </summary>
    Public Sub CL5460()
        ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub
End Class
''' <summary>
''' Keeps no fields; DoDefaults only runs CheckInsertStopValidation, and CL7, CL613 and CL213 have
''' empty bodies.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumStopInsert_332
    Inherits BaseTech
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
        CheckInsertStopValidation(Me)
    End Sub
    Public Sub CL7()
    End Sub
    Public Sub CL613()
    End Sub
    Public Sub CL213()
    End Sub
End Class
''' <summary>
''' Same fields and DoDefaults sequence as the pocket classes, but with no CL403, CL217 or CL182,
''' and with CL594, CL5223 and CL5344 added.
''' </summary>
Public Class espTechEDM_LorvalorMillenniumTurnContour_608
    Inherits BaseTech
    Private Only1Pass As Boolean
    Private OperationType As Short
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6
    Private IsLandAndTaper As Boolean
    Private MemoMachineName As String
    Private MachineDynlist As List(Of NameValuePair)
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Type first, then land-and-taper only for Contour2Axis, then Only1Pass, then Initialization,
    ''' since each step takes the earlier values.
    ''' </summary>
    Public Overrides Sub DoDefaults()
        Dim path As String
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else : IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        'Checking GP to reset CT code to default and hide GP in operation
        CL237()
        ' Both checks always run; "CMD File" gets False only when both return True.
        If ProcessCMDFileCTLorvalorFanucOrMill(Me) And SequentialGOPModeCTLorvalorFanucOrMill(Me) Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If

        'Setting data from machine data.csv to technology parameter.
        MachineDynlist = SetMachineListLorvalor(Me, MemoMachineName)
        SetTechnologyFileListLorvalor(Me)
        ' Value 1 in 5024 selects index 0; the path step is skipped for an empty machine list.
        If MachineDynlist.Count <> 0 Then
            path = MachineDynlist(CType(GetValue(5024), Integer) - 1).Name
            SetExpertSystemPath(Me, path, MemoMachineName)
        End If

        SetHiddenStatus(618, True)
    End Sub
    Public Sub CL549()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL297()
        PlanesValidation(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Passes the stored Only1Pass along with OperationType; CL5001 is where that flag is
    ''' refreshed.
    ''' </summary>
    Public Sub CL594()
        ContourTypeChange(Me, OperationType, Only1Pass)
    End Sub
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
    ''' Passes only Me, so the cut-off check does not depend on the stored fields.
    ''' </summary>
    Public Sub CL5223()
        CheckForCutOffDistance(Me)
    End Sub
    ''' <summary>
    ''' Refreshes Only1Pass before PrimaryStrategyChange so CL549 and CL594 later receive the new
    ''' value.
    ''' </summary>
    Public Sub CL5001()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5335()
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL179()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL185()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL228()
        EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227()
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226()
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    Public Sub CL237()
        If GetValue(237) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    Public Sub CL557()
        CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    ''' <summary>
    ''' The path is captured before the list reset, then CL5001 refreshes strategy from the imported
    ''' data.
    ''' </summary>
    Public Sub CL601()
        Dim filepath As String
        filepath = GetValue(601)
        ResetTechnologyFileListLorvalor(Me, 601)
        ImportDataFromTechFile(Me, filepath, 601)
        CL5001()
    End Sub
    ''' <summary>
    ''' Requires DoDefaults to have filled MachineDynlist first.
    ''' </summary>
    Sub CL5024()
        If MachineDynlist.Count <> 0 Then
            Dim Expertpath As String
            Expertpath = MachineDynlist(CType(GetValue(5024), Integer) - 1).Name
            SetExpertSystemPath(Me, Expertpath, MemoMachineName)
        End If
    End Sub
    ''' <summary>
    ''' CL5148–CL5157 and CL5093–CL5102 all make the same OffsetChanged call with the stored
    ''' OperationType.
    ''' </summary>
    Sub CL5148()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5149()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5150()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5151()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5152()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5153()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5154()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5155()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5156()
        OffsetChanged(Me, OperationType)
    End Sub
    Sub CL5157()
        OffsetChanged(Me, OperationType)
    End Sub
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
    ''' <summary>
    ''' Like CL5223, passes only Me and uses none of the stored fields.
    ''' </summary>
    Sub CL5344()
        FeatureExtension(Me)
    End Sub
End Class
