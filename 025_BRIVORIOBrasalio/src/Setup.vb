''' <summary>
''' Contour setup. DoDefaults caches OperationType, IsLandAndTaper and Only1Pass in instance fields,
''' and every CL handler passes these cached values to the shared helpers. A handler that runs
''' before DoDefaults sees the field defaults: 0, which equals Contour2Axis, and False.
''' </summary>
Public Class espTechEDM_GenericContour4x_378
    Inherits BaseTech

    ''' <summary>
    ''' Set by DoDefaults and recomputed by CL5001 and CL5224. Every other handler reads whatever
    ''' the most recent of those calls left.
    ''' </summary>
    Dim Only1Pass As Boolean
    ''' <summary>
    ''' Operation type code, 0 to 6 as listed below. Only Contour2Axis is compared in this class;
    ''' the other constants name the codes the helpers receive. The three classes that hold a copy
    ''' of this list use the same values.
    ''' </summary>
    Dim OperationType As Short
    'operationType
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    ''' <summary>
    ''' True only when the operation type is Contour2Axis and SetIsLandAndTaper returns True. For
    ''' every other type DoDefaults forces it to False.
    ''' </summary>
    Dim IsLandAndTaper As Boolean


    Public Overrides Sub DoBeforeProcessOperationRules()   'OK
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Order matters here. OperationType decides whether IsLandAndTaper is evaluated, both feed
    ''' SetOnly1Pass, and Initialization needs all three. Computing Only1Pass earlier would hand it
    ''' a stale IsLandAndTaper.
    ''' </summary>
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            ' Land-and-taper is evaluated only for two-axis contours. The Else branch clears any
            ' value left from an earlier DoDefaults call with a different type.
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        ' Without CUT20 the technology chooser, parameter 601, is hidden instead of being filled
        ' with a file list.
        If CheckIfCUT20(Me) = True Then
            SetTechnologyFileListCUT20(Me)
        Else
            SetHiddenStatus(601, True)  'choose Tec
        End If
    End Sub
    Public Sub CL549() 'Void AdjustTaper() 
        ' Corner blend, look-ahead and offset are refreshed in this order. The pocket setups run
        ' the same handler without LookAhead.
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        LookAhead(Me)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5227() 'Void ReadSkipCutOff()  5227
        ' The cut-off distance is checked only after the secondary stop fields are updated. CL90
        ' runs the same two steps.
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL594() 'Void ReadSwichTechno()
        ' After the contour type changes, CL5245 reapplies the cut-off strategy and rechecks the
        ' cut-off distance.
        ContourTypeChange(Me, OperationType, Only1Pass)
        CL5245()
    End Sub
    ''' <summary>
    ''' Only1Pass is recomputed after the cut-off strategy is reapplied and before
    ''' ShowHideRetractBetweenCuts receives it. This way the retract fields use the current pass
    ''' state rather than the one cached by DoDefaults.
    ''' </summary>
    Public Sub CL5224() 'Void ReadCutOff()
        SkimCutOff(Me, OperationType)
        CL5245()
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        ShowHideRetractBetweenCuts(Me, OperationType, Only1Pass, IsLandAndTaper)
    End Sub
    Public Sub CL5236() 'Void SetRetractFinalCut() 
        ' Once the final-cut retract is handled, parameter 5232 is checked for zero. CL5235 does
        ' the same for 5231. The pocket setups skip these zero checks.
        RetractFinalCut(Me, OperationType)
        CheckForZeroValue(Me, 5232)
    End Sub
    Public Sub CL5235() 'Void SetRetractSkipCut() 
        RetractBetweenCuts(Me, OperationType, True)
        CheckForZeroValue(Me, 5231)
    End Sub
    Public Sub CL5231() 'Void SetSkipRetractHigher() 
        ' RetractLength runs before the validity check, so 5231 is checked with whatever value
        ' RetractLength leaves. CL5232 only runs the check.
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232() 'Void SetRetractLowerHigher() 
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub


    Public Sub CL5237() 'Void SetExitMove()  
        ExitMove(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Changes to the neck or the over value run the same exit error check.
    ''' </summary>
    Public Sub CL5238() 'Void SetExitNeck()  
        CheckForExitError(Me, OperationType)
    End Sub
    Public Sub CL5239() 'Void SetExitOver()  
        CheckForExitError(Me, OperationType)
    End Sub
    ''' <summary>
    ''' Shared step for CL594, CL5224 and CL5001. The cut-off strategy is set before the cut-off
    ''' distance is checked, using the cached IsLandAndTaper.
    ''' </summary>
    Public Sub CL5245() 'ShowHideCutOff() 
        SetCutoffStrategy(Me, OperationType, IsLandAndTaper)
        CheckForCutOffDistance(Me)
    End Sub

    'Contour4x_378
    Public Sub CL90() 'Void SetSecondaryStopDistance() 
        SecondaryStop(Me, OperationType)
        CheckForCutOffDistance(Me)
    End Sub
    Public Sub CL5223() 'Void SetCutOffDistance() 
        CheckForCutOffDistance(Me)
    End Sub
    ''' <summary>
    ''' Also run by CL601 after a technology import. Only1Pass is refreshed first because
    ''' PrimaryStrategyChange receives it. OffsetChanged runs last, after the cut-off fields are
    ''' set.
    ''' </summary>
    Public Sub CL5001() 'Void ReadPrimaryStrategy() 
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        CL5245()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5335() '()
        ' Rounding is applied first, then checked. CL5336 runs only the check.
        InternalCornerRounding(Me, OperationType)
        CheckForInternalCornerRounding(Me)
    End Sub
    Public Sub CL5336()
        CheckForInternalCornerRounding(Me)
    End Sub

    'Contour4x_378
    Public Sub CL228() 'SetEntryMovement() 
        EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227() 'Void SetEntryDistance() 
        ' The entry error check runs before EntryExitDistance. CL226 keeps the same order for the
        ' radius.
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226() 'Void SetEntryRadius() 
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub

    'for macro
    Public Sub CL185() '(Void CheckErrorLead()
        ' CL185, CL179, CL297, CL178 and CL184 all run the same plane validation for the cached
        ' type, whichever of these fields changed.
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179() 'Void CheckErrorRetract()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297() 'Void CheckSafeDistance() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178() 'Void CheckSmallBar()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184() 'Void CheckErrorTangent() 
        PlanesValidation(Me, OperationType)
    End Sub

    'Contour2x_376
    Public Sub CL182() 'Void CheckDistance2Lead() 
        CheckForZeroValue(Me, 182)
    End Sub
    ' and older Versions of 376
    Public Sub CL601() 'Void ReadTechnology()
        ' The value of parameter 601 is used as the chain name, and 601 is also passed on to
        ' ImportDataFromCUT20Tec. CL5001 then recomputes Only1Pass and the strategy fields after
        ' the import.
        Dim ChainName As String = GetValue(601)
        ImportDataFromCUT20Tec(Me, ChainName, 601)
        CL5001()
    End Sub
    Public Sub CL5148() 'Void SetTrimCuts()
        ' This handler and the ones that follow, up to CL5102, only rerun OffsetChanged with the
        ' cached type.
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149() 'Void SetTrimLower() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150() 'Void SetTrimEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151() 'Void SetTrimStart() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152() 'Void SetAR1Start() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153() 'Void SetAR2End() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154() 'Void SetAR3Start() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155() 'Void SetAR4End() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156() 'Void SetSquaringEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157() 'Void SetSquaringStart() 
        OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093() 'Void SetForceCuts1to5()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094() 'Void SetForceLowerCut1()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095() 'Void SetForceClearing1()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096() 'Void SetForceClearing2() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097() 'Void SetForceClearing3() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098() 'Void SetForceClearing4() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099() 'Void SetForceClearing5() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100() 'Void SetForceIsland1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101() 'Void SetForceLowerIsla() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102() 'Void SetChamferCutEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5344() 'Void SetExtension() 
        ' FeatureExtension takes no operation type, so it runs the same way for every type.
        FeatureExtension(Me)
    End Sub

End Class

''' <summary>
''' Every member is empty, so drill setups get no defaults or parameter checks from this class.
''' </summary>
Public Class espTechEDM_GenericDrill_374
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Public Overrides Sub DoBeforeProcessOperationRules()   'OK
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
    End Sub
    Public Sub CL7() 'Void GetSetupData() 
    End Sub
    Public Sub CL613() 'Void UpdateGraphics() 
    End Sub
    Public Sub CL639() 'Void PostTechConstant() 
    End Sub
    Public Sub CL638() 'Void PostTechPatan() 
    End Sub
    Public Sub CL637() 'Void PostTechPline() 
    End Sub
    Public Sub CL636() 'Void PostTechCline() 
    End Sub
    Public Sub CL635() 'Void PostTechParc() 
    End Sub
    Public Sub CL634() 'Void PostTechCarc() 
    End Sub
    Public Sub CL633() 'Void PostTechTaper() 
    End Sub
    Public Sub CL632() 'Void PostTechExtTurn() 
    End Sub
    Public Sub CL631() 'Void PostTechEndTurn() 
    End Sub
    Public Sub CL640() 'Void PostTechEndMacro() 
    End Sub
    Public Sub CL105() 'Void SetRefDiameter() 
    End Sub
    Public Sub CL103() 'Void SetThicknessChain() 
    End Sub
    Public Sub CL396() 'Void GetTecGroupChain() 
    End Sub
    Public Sub CL443() 'Void ChooseTechnologies() 
    End Sub
    Public Sub CL172() 'Void SetLowPowerStart() 
    End Sub
    Public Sub CL176() 'Void SetLowPowerFacet() 
    End Sub
    Public Sub CL191() 'Void CheckNoTool() 
    End Sub
    Public Sub CL194() 'Void CheckEndEnd() 
    End Sub
    Public Sub CL212() 'Void SetUseTaper() 
    End Sub
    Public Sub CL229() 'Void SetUseExit() 
    End Sub

End Class

''' <summary>
''' Every member is empty, so insert setups get no defaults or parameter checks from this class.
''' </summary>
Public Class espTechEDM_GenericInsert_373
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Public Overrides Sub DoBeforeProcessOperationRules()   'OK
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
    End Sub
    Public Sub CL281() 'Void UpdateStockRadius() 
    End Sub
    Public Sub CL7() 'Void GetSetupData() 
    End Sub
    Public Sub CL294() 'Void SetStockWidth() U-Material
    End Sub
    Public Sub CL295() 'Void SetStockHeight() O-Material
    End Sub
    Public Sub CL613() 'Void UpdateGraphics() 
    End Sub
    Public Sub CL639() 'Void PostTechConstant() 
    End Sub
    Public Sub CL638() 'Void PostTechPatan() 
    End Sub
    Public Sub CL637() 'Void PostTechPline() 
    End Sub
    Public Sub CL636() 'Void PostTechCline() 
    End Sub
    Public Sub CL635() 'Void PostTechParc() 
    End Sub
    Public Sub CL634() 'Void PostTechCarc() 
    End Sub
    Public Sub CL633() 'Void PostTechTaper() 
    End Sub
    Public Sub CL632() 'Void PostTechExtTurn() 
    End Sub
    Public Sub CL631() 'Void PostTechEndTurn() 
    End Sub
    Public Sub CL191() 'Void CheckNoTool() 
    End Sub
    Public Sub CL214() 'Void SetStock() 
    End Sub
    Public Sub CL212() 'Void SetUseTaper() 
    End Sub
    Public Sub CL213() 'Void SetTaperAngle() Drahttangente
    End Sub
    Public Sub CL534() 'Void CheckStockGeometry() 
    End Sub
End Class

''' <summary>
''' Every member is empty, so manual setups get no defaults or parameter checks from this class.
''' </summary>
Public Class espTechEDM_GenericManual_375
    Inherits BaseTech
    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()
    End Sub
    Public Sub CL544()
    End Sub
    Public Sub CL281()
    End Sub
    Public Sub CL7()
    End Sub
    Public Sub CL294()
    End Sub
    Public Sub CL297()
    End Sub
    Public Sub CL295()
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
    Public Sub CL179()
    End Sub
    Public Sub CL178()
    End Sub
    Public Sub CL185()
    End Sub
    Public Sub CL184()
    End Sub
    Public Sub CL191()
    End Sub
    Public Sub CL214()
    End Sub
    Public Sub CL534()
    End Sub
    Public Sub CL543()
    End Sub
    Public Sub CL535()
    End Sub
End Class

''' <summary>
''' Two-axis pocket setup. It keeps the same cached state and DoDefaults sequence as the contour
''' setup. It leaves out LookAhead, the cut-off handlers and the zero checks after retract edits,
''' and adds CL403 and CL217.
''' </summary>
Public Class espTechEDM_GenericPocket2x_376
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    'operationType
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Same order as in the contour setup: type first, then IsLandAndTaper, then Only1Pass, then
    ''' Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        If CheckIfCUT20(Me) = True Then
            SetTechnologyFileListCUT20(Me)
        Else
            SetHiddenStatus(601, True)  'choose Tec
        End If
    End Sub
    Public Sub CL549() 'Void AdjustTaper()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5236() 'Void SetRetractFinalCut() 
        RetractFinalCut(Me, OperationType)
    End Sub
    Public Sub CL5235() 'Void SetRetractSkipCut() 
        RetractBetweenCuts(Me, OperationType, True)
    End Sub
    Public Sub CL5231() 'Void SetSkipRetractHigher() 
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232() 'Void SetRetractLowerHigher() 
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub


    Public Sub CL5237() 'Void SetExitMove()  
        ExitMove(Me, OperationType)
    End Sub

    ''' <summary>
    ''' Unlike the contour setup, no cut-off refresh follows the strategy change.
    ''' </summary>
    Public Sub CL5001() 'Void ReadPrimaryStrategy() 
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    'Pocket2x_376
    Public Sub CL403() 'Void ReadPocketStrategy() 
        ' In this call Only1Pass comes before OperationType, the reverse of the other helper
        ' calls. Both are the cached values from the last DoDefaults or CL5001.
        PocketStrategy(Me, Only1Pass, OperationType)
    End Sub

    Public Sub CL5335() '()
        InternalCornerRounding(Me, OperationType)
    End Sub

    'espTechGeneric
    Public Sub CL228() 'SetEntryMovement() 
        EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227() 'Void SetEntryDistance() 
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226() 'Void SetEntryRadius() 
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    'Pocket2x_376
    Public Sub CL217() 'Void SetRoughingStart()
        ' Zero check on the roughing start value, parameter 217.
        CheckForZeroValue(Me, 217)
    End Sub
    'espTechGeneric
    Public Sub CL185() '(Void CheckErrorLead() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179() 'Void CheckErrorRetract() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297() 'Void CheckSafeDistance()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178() 'Void CheckSmallBar() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184() 'Void CheckErrorTangent() 
        PlanesValidation(Me, OperationType)
    End Sub
    'espTechGeneric_376
    Public Sub CL182() 'Void CheckDistance2Lead()  
        CheckForZeroValue(Me, 182)
    End Sub
    'espTechGeneric_376
    ' and older Versions of 376
    Public Sub CL601() 'Void ReadTechnology()
        ' As in the contour setup, the import is followed by CL5001, so Only1Pass and the strategy
        ' fields are recomputed.
        Dim ChainName As String = GetValue(601)
        ImportDataFromCUT20Tec(Me, ChainName, 601)
        CL5001()
    End Sub
    'Contour2x_376
    Public Sub CL5148() 'Void SetTrimCuts() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149() 'Void SetTrimLower() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150() 'Void SetTrimEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151() 'Void SetTrimStart() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152() 'Void SetAR1Start() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153() 'Void SetAR2End() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154() 'Void SetAR3Start() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155() 'Void SetAR4End() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156() 'Void SetSquaringEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157() 'Void SetSquaringStart() 
        OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093() 'Void SetForceCuts1to5()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094() 'Void SetForceLowerCut1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095() 'Void SetForceClearing1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096() 'Void SetForceClearing2() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097() 'Void SetForceClearing3() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098() 'Void SetForceClearing4() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099() 'Void SetForceClearing5() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100() 'Void SetForceIsland1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101() 'Void SetForceLowerIsla() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102() 'Void SetChamferCutEnd() 
        OffsetChanged(Me, OperationType)
    End Sub

End Class
''' <summary>
''' Only DoDefaults does work in this class, running CheckInsertStopValidation when defaults are
''' applied. The taper-angle handler CL213 is empty.
''' </summary>
Public Class espTechEDM_GenericStopInsert_372
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Public Overrides Sub DoBeforeProcessOperationRules()   'OK
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
        CheckInsertStopValidation(Me)
    End Sub
    Public Sub CL7() 'Void GetSetupData() 
    End Sub
    Public Sub CL613() 'Void UpdateGraphics() 
    End Sub
    Public Sub CL213() 'Void SetTaperAngle() Drahttangente
    End Sub

End Class

''' <summary>
''' Four-axis pocket setup. It follows the two-axis pocket setup, except that CL403 is empty and
''' there are extra handlers for the advanced core, slug, clear-corner and overall strategies.
''' </summary>
Public Class espTechEDM_GenericPocket4x_596
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Dim Only1Pass As Boolean
    Dim OperationType As Short
    'operationType
    Const Contour2Axis As Short = 0
    Const Contour4Axis As Short = 1
    Const Pocket2Axis As Short = 2
    Const Pocket4Axis As Short = 3
    Const TurnWhileBurn As Short = 4
    Const TurnContour As Short = 5
    Const TurnFace As Short = 6
    Dim IsLandAndTaper As Boolean

    Public Overrides Sub DoBeforeProcessOperationRules()
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    ''' <summary>
    ''' Same order as in the contour setup: type first, then IsLandAndTaper, then Only1Pass, then
    ''' Initialization.
    ''' </summary>
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
        OperationType = SetOperationType(Me)
        If OperationType = Contour2Axis Then
            IsLandAndTaper = SetIsLandAndTaper(Me)
        Else
            IsLandAndTaper = False
        End If
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        Initialization(Me, OperationType, Only1Pass, IsLandAndTaper)
        If CheckIfCUT20(Me) = True Then
            SetTechnologyFileListCUT20(Me)
        Else
            SetHiddenStatus(601, True)  'choose Tec
        End If
    End Sub
    Public Sub CL549() 'Void AdjustTaper()
        OffsetCornerBlend(Me, OperationType, Only1Pass)
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5236() 'Void SetRetractFinalCut() 
        RetractFinalCut(Me, OperationType)
    End Sub
    Public Sub CL5235() 'Void SetRetractSkipCut() 
        RetractBetweenCuts(Me, OperationType, True)
    End Sub
    Public Sub CL5231() 'Void SetSkipRetractHigher() 
        RetractLength(Me, OperationType)
        CheckRetractLengthValidity(Me, 5231, OperationType)
    End Sub
    Public Sub CL5232() 'Void SetRetractLowerHigher() 
        CheckRetractLengthValidity(Me, 5232, OperationType)
    End Sub


    Public Sub CL5237() 'Void SetExitMove()  
        ExitMove(Me, OperationType)
    End Sub

    Public Sub CL5001() 'Void ReadPrimaryStrategy() 
        Only1Pass = SetOnly1Pass(Me, OperationType, IsLandAndTaper)
        PrimaryStrategyChange(Me, OperationType, Only1Pass, IsLandAndTaper)
        OffsetChanged(Me, OperationType)
    End Sub
    'Pocket4x_596
    Public Sub CL403() 'Void ReadPocketStrategy()  The logic was moved to ShowHidePocket4axisAdvancedStrategy
    End Sub

    Public Sub CL5335() '()
        InternalCornerRounding(Me, OperationType)
    End Sub

    'espTechGeneric
    Public Sub CL228() 'SetEntryMovement() 
        EntryMove(Me, OperationType)
    End Sub
    Public Sub CL227() 'Void SetEntryDistance() 
        CheckForEntryError(Me, OperationType)
        EntryExitDistance(Me, OperationType)
    End Sub
    Public Sub CL226() 'Void SetEntryRadius() 
        CheckForEntryError(Me, OperationType)
        EntryExitRadius(Me, OperationType)
    End Sub
    'Pocket2x_376
    Public Sub CL217() 'Void SetRoughingStart()
        CheckForZeroValue(Me, 217)
    End Sub
    'espTechGeneric
    Public Sub CL185() '(Void CheckErrorLead() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL179() 'Void CheckErrorRetract() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL297() 'Void CheckSafeDistance()
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL178() 'Void CheckSmallBar() 
        PlanesValidation(Me, OperationType)
    End Sub
    Public Sub CL184() 'Void CheckErrorTangent() 
        PlanesValidation(Me, OperationType)
    End Sub
    'espTechGeneric_376
    Public Sub CL182() 'Void CheckDistance2Lead()  
        CheckForZeroValue(Me, 182)
    End Sub
    'Pocket4x_596
    Public Sub CL5337() 'Void ShowHidePocket4axisAdvancedCoreStrategy()
        ' The advanced-strategy handlers here and CL5460 pass only the setup, not OperationType or
        ' Only1Pass, so their results do not depend on the cached state.
        Pocket4axisCoreStrategy(Me)
    End Sub
    Public Sub CL5338() 'Void ShowHidePocket4axisAdvancedSlugCuttingStrategy()
        Pocket4axisSlugStrategy(Me)
    End Sub
    Public Sub CL5341() 'Void ShowHidePocket4axisAdvancedClearCornerStrategy()
        Pocket4axisClearanceStrategy(Me)
    End Sub
    'espTechGeneric_376
    ' and older Versions of 376
    Public Sub CL601() 'Void ReadTechnology()
        Dim ChainName As String = GetValue(601)
        ' As in the other setups, the import is followed by CL5001, which recomputes Only1Pass and
        ' the strategy fields.
        ImportDataFromCUT20Tec(Me, ChainName, 601)
        CL5001()
    End Sub
    'Contour2x_376
    Public Sub CL5148() 'Void SetTrimCuts() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5149() 'Void SetTrimLower() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5150() 'Void SetTrimEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5151() 'Void SetTrimStart() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5152() 'Void SetAR1Start() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5153() 'Void SetAR2End() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5154() 'Void SetAR3Start() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5155() 'Void SetAR4End() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5156() 'Void SetSquaringEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5157() 'Void SetSquaringStart() 
        OffsetChanged(Me, OperationType)
    End Sub

    Public Sub CL5093() 'Void SetForceCuts1to5()
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5094() 'Void SetForceLowerCut1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5095() 'Void SetForceClearing1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5096() 'Void SetForceClearing2() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5097() 'Void SetForceClearing3() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5098() 'Void SetForceClearing4() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5099() 'Void SetForceClearing5() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5100() 'Void SetForceIsland1() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5101() 'Void SetForceLowerIsla() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5102() 'Void SetChamferCutEnd() 
        OffsetChanged(Me, OperationType)
    End Sub
    Public Sub CL5460() 'ShowHidePocket4axisAdvancedStrategy
        ShowHidePocket4axisAdvancedStrategy(Me)
    End Sub

End Class


''' <summary>
''' Every member is empty, so custom setups get no defaults or parameter checks from this class.
''' </summary>
Public Class espTechEDM_GenericCustom_379
    Inherits BaseTech
    'Void GenericProgramInfo(ProgramInfo PROGRAM) 
    Public Overrides Sub DoBeforeProcessOperationRules()   'OK
    End Sub
    Public Overrides Sub DoBeforeRebuild()  'in dieser Routine werden sie Parameter umbenannt,z.B. alte Datenbankversion aus Esprit
    End Sub
    Public Overrides Sub DoAfterRebuild()
    End Sub
    Public Overrides Sub DoDefaults()  'überprüfen von Parameter für die Defaultwerte
    End Sub
    Public Sub CL7() 'Void GetSetupData() 
    End Sub
    Public Sub CL613() 'Void UpdateGraphics() 
    End Sub
    Public Sub CL639() 'Void PostTechConstant() 
    End Sub
    Public Sub CL638() 'Void PostTechPatan() 
    End Sub
    Public Sub CL637() 'Void PostTechPline() 
    End Sub
    Public Sub CL636() 'Void PostTechCline() 
    End Sub
    Public Sub CL635() 'Void PostTechParc() 
    End Sub
    Public Sub CL634() 'Void PostTechCarc() 
    End Sub
    Public Sub CL633() 'Void PostTechTaper() 
    End Sub
    Public Sub CL632() 'Void PostTechExtTurn() 
    End Sub
    Public Sub CL631() 'Void PostTechEndTurn() 
    End Sub
    Public Sub CL655() 'Void PostTechStartCut() 
    End Sub
    Public Sub CL654() 'Void PostTechCutOff() 
    End Sub
    Public Sub CL653() 'Void PostTechWaitBlade() 
    End Sub
    Public Sub CL652() 'Void PostTechStartBlade() 
    End Sub
    Public Sub CL651() 'Void PostTechCoolantOn() 
    End Sub
    Public Sub CL650() 'Void PostTechStartProcess() 
    End Sub
    Public Sub CL649() 'Void PostTechStLaser() 
    End Sub
    Public Sub CL648() 'Void PostTechAuxillary() 
    End Sub
    Public Sub CL647() 'Void PostTechCoolantOff() 
    End Sub
    Public Sub CL646() 'Void PostTechEndFacet() 
    End Sub
    Public Sub CL645() 'Void PostTechHoleEnd() 
    End Sub
    Public Sub CL644() 'Void PostTechReturnZ() 
    End Sub
    Public Sub CL643() 'Void PostTechRetractX() 
    End Sub
    Public Sub CL642() 'Void PostTechApproachX() 
    End Sub
    Public Sub CL641() 'Void PostTechPlungeZ() 
    End Sub
    Public Sub CL640() 'Void PostTechEndMacro() 
    End Sub
    Public Sub CL670() 'Void PostTechWireCutting() 
    End Sub
    Public Sub CL669() 'Void PostTechRemoveCutoff() 
    End Sub
    Public Sub CL668() 'Void PostTechWaitJaw() 
    End Sub
    Public Sub CL667() 'Void PostTechStopToDelivery() 
    End Sub
    Public Sub CL666() 'Void PostTechStopToMMS() 
    End Sub
    Public Sub CL665() 'Void PostTechCutoffCampaign() 
    End Sub
    Public Sub CL664() 'Void PostTechZeroIndex() 
    End Sub
    Public Sub CL663() 'Void PostTechMovePart() 
    End Sub
    Public Sub CL662() 'Void PostTechWaitIndexing() 
    End Sub
    Public Sub CL661() 'Void PostTechPositionJaw() 
    End Sub
    Public Sub CL660() 'Void PostPushToReference() 
    End Sub
    Public Sub CL659() 'Void PostTechBringContact() 
    End Sub
    Public Sub CL658() 'Void PostTechMoveYBefore() 
    End Sub
    Public Sub CL657() 'Void PostTechMoveZBefore() 
    End Sub
    Public Sub CL656() 'Void PostTechMoveAAging() 
    End Sub
    Public Sub CL1807() 'Void PostSetIFSChain() 
    End Sub
    Public Sub CL1806() 'Void PostTechIFSClose() 
    End Sub
    Public Sub CL1805() 'Void PostTechIFSOpen() 
    End Sub
    Public Sub CL1804() 'Void PostTechIFSWash() 
    End Sub
    Public Sub CL1803() 'Void PostTechStartOffChain() 
    End Sub
    Public Sub CL1802() 'Void PostTechStartOnChain() 
    End Sub
    Public Sub CL1801() 'Void PostTechSkiveTool() 
    End Sub
    Public Sub CL1800() 'Void PostTechMeasureWear() 
    End Sub
    Public Sub CL1809() 'Void PostTechThroughTool() 
    End Sub
    Public Sub CL1808() 'Void PostTechEndTechForm() 
    End Sub
    Public Sub CL513() 'Void SelectSolidEdge() 
    End Sub

End Class
