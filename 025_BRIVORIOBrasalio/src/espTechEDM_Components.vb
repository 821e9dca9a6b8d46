#Region " Option Statements "

Option Strict On
Option Explicit On
Option Infer Off

#End Region

#Region " Imports Statements "

Imports System.Diagnostics
Imports System.Math
Imports ValvaFen
Imports EspritConstants


#End Region

Partial Public Class espTechEDM_LorvalorFanucTurnFace_623 ' inherits from Base Tech [do not modify or remove this]
    Inherits BaseTech

    ' --------------------------------------------------
    ' User defined Member Variables and constants
    ' --------------------------------------------------

#Region " Member Variables and constants "
    ''' <summary>
    ''' Only1Pass is a cached result of SetOnly1Pass. Any handler that changes an input to it must
    ''' recompute it before passing it on. Other handlers use the value from the last recompute.
    ''' </summary>
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    ''' <summary>
    ''' OperationType codes. DoDefaults compares against 0, Contour2Axis, as a literal.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean

    Dim MemoMachineName As String                       ' Used for memorization of the machine name
    Dim MachineDynlist As List(Of NameValuePair)          ' Used for memorization of the dynamic list associated to the ID #1
#End Region

    ' --------------------------------------------------
    ' Automatically generated Member Functions - do not modify!
    ' --------------------------------------------------

#Region " Methods that must be included "

    ' DoBeforeProcessOperationRules will be called before the master machining rules are processed.
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    ' DoBeforeRebuild will be called before the operation is rebuilt.
    Public Overrides Sub DoBeforeRebuild()

    End Sub

    ' DoAfterRebuild will be called after the operation is rebuilt.
    Public Overrides Sub DoAfterRebuild()

    End Sub

    ' DoDefaults will be called during the default process.
    Public Overrides Sub DoDefaults()

        ' OperationType must be set first, because IsLandAndTaper, Only1Pass, Initialization and
        ' every CL handler below take it as input.
        OperationType = WireEDM.SetOperationType(Me)
        ' 0 is Contour2Axis, the only type for which land and taper is evaluated. Every other type
        ' forces it to False before Only1Pass is derived from it.
        If OperationType = Contour2Axis Then
            'Sets IsLandAndTaper
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        'Initialise the Dependency Variable Only1Pass
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        'Initialisation
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)

        'Condition for Setting Hidden parameters  of "Pause Before the next Cut" 
        'to Disable in the Commentary File
        CL237()
        'Process Commentary properties in hidden parameters
        If (WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me) And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me)) Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If
        'Load Lorvalor or TalvevioLorvalor or NORRATO Machine List to Dynamic List
        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)
        ' Start the Expert System with the good tecparams.tec file
        If MachineDynlist.Count <> 0 Then
            ' 5024 holds a 1-based position in MachineDynlist, so a stored 3 selects element 2. It
            ' must lie in 1..Count, or the index throws ArgumentOutOfRangeException.
            Dim temp As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name             ' Priviously selected technological file
            WireEDM.SetExpertSystemPath(Me, temp, MemoMachineName)
        End If

        'Disabling #618 always
        SetHiddenStatus(618, True)
    End Sub

#End Region

    ' --------------------------------------------------
    ' Automatically generated member functions for parameters information 
    ' modify all but leave the function name and 
    ' signature unchanged.
    ' --------------------------------------------------

#Region " Member Functions and parameter status for specific parameters "

#Region "CL No & Condition"

    '549 - OffsetWire
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    '297 - Offset
    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '5227 - Secondary Last Cut Off Seq
    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    '594 - Last Cut Off Seq
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' A change to 594 reruns the 5245 handler so the cut-off strategy and distance check
        ' reflect the new contour type.
        CL5245()
    End Sub

    '5224 - Last Cut Off Strategy
    Public Sub CL5224()
        WireEDM.SkimCutOff(Me, OperationType)
        CL5245()
        ' Recomputed after SkimCutOff and CL5245 so ShowHideRetractBetweenCuts gets Only1Pass for
        ' the new 5224 value, not the cached one.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)

    End Sub

    '5236 - Retract Final Cut
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' After the final retract setting changes, its length 5232 is checked for zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    '5235 - Retract Between Cut
    Public Sub CL5235()

        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' After the between-cuts retract setting changes, its length 5231 is checked for zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    '5231 - Retract Length
    Public Sub CL5231()
        ' RetractLength runs before the validity check, so the check sees the adjusted values.
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    '5232 - Final Retract Length
    Public Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    '5237
    Public Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    '5238 - CutOverCutLength
    Public Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    '5239 - ExitCutDistance
    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    '5245 - Cut Off Distance
    Public Sub CL5245()
        ' The strategy is set before the distance check so the check sees the values the strategy
        ' just applied.
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    '90 - *Last Cut Off Over Cut length, 5359 - *LastSkim-CutOverCutLength
    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    '5223 - *LastCutOffDistance, 5332 - *Offset for cut at Angles (internal corners), 5333 - *Offset for cut at Angles (external corners)
    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    '5001 - Primary Cut Strategy
    Public Sub CL5001()
        ' Only1Pass must be refreshed before PrimaryStrategyChange, which takes it as an argument.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        WireEDM.OffsetChanged(Me, OperationType)
    End Sub

    '5335 - InternalCornerRounding
    Public Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    '5336 - IntersectionalRoundOffLength
    Public Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)

    End Sub

#Region " Uncond Entry and Retract "

    '179 - UncondentryLLRad
    Public Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ' 178 - UncondentryLRRad
    Public Sub CL178()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ' 185 - UncondRetractLLRad
    Public Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    ' 184 - UncondRetractLRRad
    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

#End Region

#Region " Cond Entry and Retract "

    '228 - Entry Angle condition
    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    '227 - Entry Cut length
    Public Sub CL227()
        ' The entry error check runs before EntryExitDistance, the reverse of the retract
        ' handlers' order.
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    '226 - Entry Radius
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub

#End Region

    '237
    Public Sub CL237()
        ' 557 is hidden while 237 is true and shown otherwise. The corner rounding check runs in
        ' both cases.
        If CBool(GetValue(237)) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    '557
    Public Sub CL557()
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

    '5024 - Machine Name
    Public Sub CL5024()

        If MachineDynlist.Count <> 0 Then
            ' Same 1-based lookup as in DoDefaults. MachineDynlist is filled only by DoDefaults,
            ' so that must have run before this handler is reached.
            Dim temp As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name             ' Priviously selected technological file
            WireEDM.SetExpertSystemPath(Me, temp, MemoMachineName)
        End If

    End Sub


    ' TURN_FACE SPECIFIC FUNCTIONS ----------------------------------------------------------

    '5401
    Public Sub CL5401() ' Number of operation
        ' Changing the number of operations refreshes Only1Pass before AllCutInOneDirection uses
        ' it.
        WireEDM.TurnFaceGetNumberOfOperation(Me)

        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' Same sequence as CL5401, triggered by the index angle instead of the operation count.
    ''' </summary>
    Public Sub CL5402()
        WireEDM.TurnFaceGetIndexAngle(Me)
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.AllCutInOneDirection(Me, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' 5148 to 5157 and 5093 to 5102 all rerun OffsetChanged, so editing any one of them re-derives
    ''' the offsets.
    ''' </summary>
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

    '******************************************************************************************
    '*  Call Name: CL5344 - Feature Extension
    '*  Parameter #: 5344
    '*
    '*  Description: Propagates the outer Correction to the other correction value
    '*
    '******************************************************************************************
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub

#End Region

#End Region

End Class

Partial Public Class espTechEDM_LorvalorFanucTurnWhileBurn_579 ' inherits from Base Tech [do not modify or remove this]
    Inherits BaseTech

    ' --------------------------------------------------
    ' User defined Member Variables and constants
    ' --------------------------------------------------

#Region " Member Variables and constants "
    ''' <summary>
    ''' Only1Pass is a cached result of SetOnly1Pass. Any handler that changes an input to it must
    ''' recompute it before passing it on. Other handlers use the value from the last recompute.
    ''' </summary>
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    ''' <summary>
    ''' OperationType codes. DoDefaults compares against 0, Contour2Axis, as a literal.
    ''' </summary>
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean
    Dim MemoMachineName As String                       ' Used for memorization of the machine name
    Dim MachineDynlist As List(Of NameValuePair)          ' Used for memorization of the dynamic list associated to the ID #1
#End Region

    ' --------------------------------------------------
    ' Automatically generated Member Functions - do not modify!
    ' --------------------------------------------------

#Region " Methods that must be included "

    ' DoBeforeProcessOperationRules will be called before the master machining rules are processed.
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    ' DoBeforeRebuild will be called before the operation is rebuilt.
    Public Overrides Sub DoBeforeRebuild()

    End Sub

    ' DoAfterRebuild will be called after the operation is rebuilt.
    Public Overrides Sub DoAfterRebuild()

    End Sub

    ' DoDefaults will be called during the default process
    ' This Tech is applicable for the Regular and the Turning operation. 
    Public Overrides Sub DoDefaults()


        'Set OperationType
        OperationType = WireEDM.SetOperationType(Me)

        ' 0 is Contour2Axis, the only type for which land and taper is evaluated. Every other type
        ' forces it to False before Only1Pass is derived from it.
        If OperationType = Contour2Axis Then
            'Sets IsLandAndTaper
            IsLandAndTaper = WireEDM.SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If

        'Initialise the Dependency Variable Only1Pass
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        'Initialisation
        WireEDM.Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        'Condition for Setting Hidden parameters  of "Pause Before the next Cut" 
        'to Disable in the Commentary File
        CL237()
        'Process Commentary properties in hidden parameters
        If (WireEDM.ProcessCMDFileCTLorvalorFanucOrMill(Me) And WireEDM.SequentialGOPModeCTLorvalorFanucOrMill(Me)) Then
            SetGroupStatus(False, "CMD File")
        Else
            SetGroupStatus(True, "CMD File")
        End If
        'Load Lorvalor or TalvevioLorvalor or NORRATO Machine List to Dynamic List
        MachineDynlist = WireEDM.SetMachineListLorvalor(Me, MemoMachineName)
        ' Start the Expert System with the good tecparams.tec file
        If MachineDynlist.Count <> 0 Then
            Dim temp As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name             ' Priviously selected technological file
            WireEDM.SetExpertSystemPath(Me, temp, MemoMachineName)
        End If

        'Disabling #618 always
        SetHiddenStatus(618, True)
    End Sub

#End Region

#Region " Member Functions and parameter status for specific parameters "

#Region "CL No & Condition"

    '549 - OffsetWire
    Public Sub CL549()
        WireEDM.OffsetCornerBlend(Me, OperationType, Only1Pass)
        ' This class follows the corner blend with LookAhead, where the turn face class calls
        ' OffsetChanged.
        WireEDM.LookAhead(Me)
    End Sub

    '5227 - Secondary Last Cut Off Seq
    Public Sub CL5227()
        WireEDM.SecondaryStop(Me, OperationType)
    End Sub

    '594 - Last Cut Off Seq
    Public Sub CL594()
        WireEDM.ContourTypeChange(Me, OperationType, Only1Pass)
        ' A change to 594 reruns the 5245 handler so the cut-off strategy and distance check
        ' reflect the new contour type.
        CL5245()
    End Sub

    '5236 - Retract Final Cut
    Public Sub CL5236()
        WireEDM.RetractFinalCut(Me, OperationType)
        ' After the final retract setting changes, its length 5232 is checked for zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5232)
    End Sub

    '5235 - Retract Between Cut
    Public Sub CL5235()

        WireEDM.RetractBetweenCuts(Me, OperationType, True)
        ' After the between-cuts retract setting changes, its length 5231 is checked for zero.
        WireEDMErrorChecking.CheckForZeroValue(Me, 5231)
    End Sub

    '5231 - Retract Length
    Public Sub CL5231()
        ' RetractLength runs before the validity check, so the check sees the adjusted values.
        WireEDM.RetractLength(Me, OperationType)
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub

    '5232 - Final Retract Length
    Public Sub CL5232()
        WireEDMErrorChecking.CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub

    '5237
    Public Sub CL5237()
        WireEDM.ExitMove(Me, OperationType)
    End Sub

    '5238 - CutOverCutLength
    Public Sub CL5238()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    '5239 - ExitCutDistance
    Public Sub CL5239()
        WireEDMErrorChecking.CheckForExitError(Me, OperationType)
    End Sub

    '5245 - Cut Off Distance
    Public Sub CL5245()
        ' The strategy is set before the distance check so the check sees the values the strategy
        ' just applied.
        WireEDM.SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    '90 - *Last Cut Off Over Cut length, 5359 - *LastSkim-CutOverCutLength
    Public Sub CL90()
        WireEDM.SecondaryStop(Me, OperationType)
        WireEDMErrorChecking.CheckForCutOffDistance(Me)
    End Sub

    '5223 - *LastCutOffDistance, 5332 - *Offset for cut at Angles (internal corners), 5333 - *Offset for cut at Angles (external corners)
    Public Sub CL5223()
        WireEDMErrorChecking.CheckForCutOffDistance(Me)

    End Sub

    '5001 - Primary Cut Strategy
    Public Sub CL5001()
        ' Only1Pass must be refreshed before PrimaryStrategyChange, which takes it as an argument.
        Only1Pass = WireEDM.SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        WireEDM.PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' Here the primary strategy change reruns the cut-off strategy and distance check. The
        ' turn face class reruns OffsetChanged instead.
        CL5245()
    End Sub

    '5335 - InternalCornerRounding
    Public Sub CL5335()
        WireEDM.InternalCornerRounding(Me, OperationType)
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)
    End Sub

    '5336 - IntersectionalRoundOffLength
    Public Sub CL5336()
        WireEDMErrorChecking.CheckForInternalCornerRounding(Me)

    End Sub
#Region " Cond Entry and Retract "

    '228 - Entry Angle condition
    Public Sub CL228()
        WireEDM.EntryMove(Me, OperationType)
    End Sub

    '227 - Entry Cut length
    Public Sub CL227()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitDistance(Me, OperationType)
    End Sub

    '226 - Entry Radius
    Public Sub CL226()
        WireEDMErrorChecking.CheckForEntryError(Me, OperationType)
        WireEDM.EntryExitRadius(Me, OperationType)
    End Sub
#End Region
    '237
    Public Sub CL237()
        ' 557 is hidden while 237 is true and shown otherwise. The corner rounding check runs in
        ' both cases.
        If CBool(GetValue(237)) Then
            SetHiddenStatus(557, True)
        Else
            SetHiddenStatus(557, False)
        End If
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub
    '557
    Public Sub CL557()
        WireEDMErrorChecking.CheckForLorvalorAutoCornerRounding(Me)
    End Sub

#Region " Uncond Entry and Retract "

    '185 - UncondRetractLLRad
    Public Sub CL185()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '179 - UncondentryLLRad
    Public Sub CL179()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '297
    Public Sub CL297()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

    '184 - UncondRetractLRRad
    Public Sub CL184()
        WireEDMErrorChecking.PlanesValidation(Me, OperationType)
    End Sub

#End Region

    '182
    Public Sub CL182()
        WireEDMErrorChecking.CheckForZeroValue(Me, 182)
    End Sub

    '5024 - Machine Name
    Public Sub CL5024()

        If MachineDynlist.Count <> 0 Then
            ' Same 1-based lookup as in DoDefaults. MachineDynlist is filled only by DoDefaults,
            ' so this handler depends on DoDefaults having run first.
            Dim temp As String = MachineDynlist(CInt(GetValue(5024)) - 1).Name             ' Priviously selected technological file
            WireEDM.SetExpertSystemPath(Me, temp, MemoMachineName)
        End If

    End Sub

#Region " TURN_WHILE_BURN SPECIFIC FUNCTIONS "

    ' TURN_WHILE_BURN SPECIFIC FUNCTIONS ------------------------------------------------------

    '3418 - Synchro Start Angle
    Public Sub CL3418()
        ' The start angle change reruns the orientation profile synchronization.
        WireEDM.TWBOrientationProfilesSynchronization(Me)
    End Sub

    ' TURN_WHILE_BURN SPECIFIC FUNCTIONS ------------------------------------------------------

    '3254 - Slope Change Angle
    Public Sub CL3254()
        ' The slope change angle goes through the orientation angle limitation.
        WireEDM.TWBOrientationAngleLimitation(Me)
    End Sub

#End Region
    '******************************************************************************************
    '*  Call Name: CL5344 - Feature Extension
    '*  Parameter #: 5344
    '*
    '*  Description: Propagates the outer Correction to the other correction value
    '*
    '******************************************************************************************
    Public Sub CL5344()
        WireEDM.FeatureExtension(Me)
    End Sub


#End Region

#End Region

End Class

''' <summary>
''' Holds no state and sets nothing, either on defaults or when a listed parameter changes.
''' </summary>
Public Class espTechEDM_LorvalorInsert_364 ' inherits from Base Tech [do not modify or remove this]
    Inherits BaseTech

    ' --------------------------------------------------
    ' User defined Member Variables and constants
    ' --------------------------------------------------

#Region " Member Variables and constants "

#End Region

    ' --------------------------------------------------
    ' Automatically generated Member Functions - do not modify!
    ' --------------------------------------------------

#Region " Methods that must be included "

    ' DoBeforeProcessOperationRules will be called before the master machining rules are processed.
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    ' DoBeforeRebuild will be called before the operation is rebuilt.
    Public Overrides Sub DoBeforeRebuild()

    End Sub

    ' DoAfterRebuild will be called after the operation is rebuilt.
    Public Overrides Sub DoAfterRebuild()

    End Sub

    ' DoDefaults will be called during the default process.
    Public Overrides Sub DoDefaults()

    End Sub

#End Region

#Region " Member Functions and parameter status for specific parameters "

    ' [Cut: AllCuts,OutsideOnly,InsideOnly; Applicability: All]
    Public Sub CL281()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL294()
    End Sub

    Public Sub CL300()
    End Sub

    Public Sub CL296()
    End Sub

    Public Sub CL613()
    End Sub

    Public Sub CL639()
    End Sub

    Public Sub CL638()
    End Sub

    Public Sub CL637()
    End Sub

    Public Sub CL636()
    End Sub

    Public Sub CL635()
    End Sub

    Public Sub CL634()
    End Sub

    Public Sub CL633()
    End Sub

    Public Sub CL632()
    End Sub

    Public Sub CL631()
    End Sub

    Public Sub CL122()
    End Sub

    Public Sub CL213()
    End Sub

    Public Sub CL245()
    End Sub

#End Region

End Class

''' <summary>
''' Holds no state and sets nothing, either on defaults or when a listed parameter changes.
''' </summary>
Public Class espTechEDM_LorvalorManual_360 ' inherits from Base Tech [do not modify or remove this]
    Inherits BaseTech

    ' --------------------------------------------------
    ' User defined Member Variables and constants
    ' --------------------------------------------------

#Region " Member Variables and constants "

#End Region

    ' --------------------------------------------------
    ' Automatically generated Member Functions - do not modify!
    ' --------------------------------------------------

#Region " Methods that must be included "

    ' DoBeforeProcessOperationRules will be called before the master machining rules are processed.
    Public Overrides Sub DoBeforeProcessOperationRules()

    End Sub

    ' DoBeforeRebuild will be called before the operation is rebuilt.
    Public Overrides Sub DoBeforeRebuild()

    End Sub

    ' DoAfterRebuild will be called after the operation is rebuilt.
    Public Overrides Sub DoAfterRebuild()

    End Sub

    ' DoDefaults will be called during the default process.
    Public Overrides Sub DoDefaults()

    End Sub

#End Region

#Region " Member Functions and parameter status for specific parameters "

    Public Sub CL544()
    End Sub

    ' [Cut: AllCuts,OutsideOnly,InsideOnly; Applicability: All]
    Public Sub CL281()
    End Sub

    Public Sub CL7()
    End Sub

    Public Sub CL294()
    End Sub

    Public Sub CL298()
    End Sub

    Public Sub CL295()
    End Sub

    Public Sub CL296()
    End Sub

    Public Sub CL613()
    End Sub

    Public Sub CL639()
    End Sub

    Public Sub CL638()
    End Sub

    Public Sub CL637()
    End Sub

    Public Sub CL636()
    End Sub

    Public Sub CL635()
    End Sub

    Public Sub CL634()
    End Sub

    Public Sub CL633()
    End Sub

    Public Sub CL632()
    End Sub

    Public Sub CL631()
    End Sub

    Public Sub CL5054()
    End Sub

    Public Sub CL184()
    End Sub

    Public Sub CL185()
    End Sub

    Public Sub CL176()
    End Sub

    Public Sub CL179()
    End Sub

    Public Sub CL534()
    End Sub

    Public Sub CL543()
    End Sub

#End Region

End Class
