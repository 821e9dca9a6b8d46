' Sets up and refreshes the parameter page of a wire EDM technology (BaseTech) for each operation
' type, and lists registry subkey names. Initialization maps an operation-type code to one
' per-operation routine. Each routine first unlocks every parameter, then runs a fixed chain of
' rule routines that set values, choices and visibility, then runs WireEDMErrorChecking
' validations, then runs the visibility routines. The DalvoVia routines follow the same pattern
' for their own parameter set, and they also toggle the Automation tab. The change handlers at the
' end re-run a subset of the same rules when one setting changes. Most routines share the
' IsInitialization flag, which Initialization holds True while a routine runs.
Partial Public Class WireEDM

    ''' <summary>
    ''' Operation-type codes 0 to 6. Initialization, SetCutoffStrategy and PrimaryStrategyChange
    ''' compare their OperationType argument against these; a code outside this set matches no case
    ''' in any of them.
    ''' </summary>
    Private Const Contour2Axis As Short = 0
    Private Const Contour4Axis As Short = 1
    Private Const Pocket2Axis As Short = 2
    Private Const Pocket4Axis As Short = 3
    Private Const TurnWhileBurn As Short = 4
    Private Const TurnContour As Short = 5
    Private Const TurnFace As Short = 6

    ''' <summary>
    ''' Codes compared with the result of DefineFeaturesType in FilterType, which selects a
    ''' different list of allowed values for parameter 594 for each code.
    ''' </summary>
    Private Const FeatureIsNothing As Short = 0
    Private Const ClosedFeatures As Short = 1
    Private Const OpenFeatures As Short = 2
    Private Const ClosedAndOpenFeatures As Short = 3

    ''' <summary>
    ''' Codes 0 to 2 for the CT variants; they sit beside the registry paths below that carry the
    ''' same variant names.
    ''' </summary>
    Private Const CTLorvalor As Short = 0
    Private Const CTFanuc As Short = 1
    Private Const CTMillennium As Short = 2

    ''' <summary>
    ''' Paths relative to HKEY_LOCAL_MACHINE, which is the form GetRegKeys expects for its KeyName
    ''' argument.
    ''' </summary>
    Private Const CTLorvalorRegistryPath As String = "SOFTWARE\Lorvalor Robofil\CTExpertCT"
    Private Const CTFanucRegistryPath As String = "SOFTWARE\Lorvalor Robofil\CTExpert18i"
    Private Const CTMillenniumRegistryPath As String = "SOFTWARE\Lorvalor Robofil\CTExpert180i"
    Private Const CUT20RegistryPath As String = "Software\D.P.Technology\ESPRIT\AddInSettings\ESPRIT.CUT20Technology"


    ''' <summary>
    ''' Returns the names of the direct subkeys of KeyName under HKEY_LOCAL_MACHINE. The list is
    ''' empty, not Nothing, when the key does not exist, so callers can loop over the result without
    ''' a null check.
    ''' </summary>
    Public Shared Function GetRegKeys(ByVal KeyName As String) As List(Of String)
        Dim KeyList As List(Of String)
        Dim RegKey As Microsoft.Win32.RegistryKey = Nothing

        KeyList = New List(Of String)
        ' The one-argument OpenSubKey opens the key read-only and returns Nothing for a missing
        ' path. Security exceptions from it are not caught here.
        RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        If RegKey Is Nothing Then
            Return KeyList
        End If

        ' The Finally block closes the key even if GetSubKeyNames throws. The exception still
        ' propagates, and no partial list is returned.
        Try
            For Each SubKeyName As String In RegKey.GetSubKeyNames()
                KeyList.Add(SubKeyName)
            Next
        Finally
            RegKey.Close()
        End Try

        Return KeyList
    End Function

#Region "Initialization"

    ''' <summary>
    ''' Entry point for a full page setup. Example: OperationType 2 goes to
    ''' InitializationPocket2axis, which takes no IsLandAndTaper argument, so that flag is dropped
    ''' for pockets. An unmatched code runs no routine, but the flag is still toggled.
    ''' </summary>
    Public Shared Sub Initialization(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        ' Raised before dispatch and lowered after it, so code that reads IsInitialization can
        ' tell a full setup apart from a single-parameter change.
        IsInitialization = True

        Select Case OperationType
            Case Contour2Axis
                InitializationContour2axis(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
            Case Contour4Axis
                InitializationContour4axis(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
            Case Pocket2Axis
                InitializationPocket2axis(BaseTech, OperationType, Only1Pass)
            Case Pocket4Axis
                InitializationPocket4axis(BaseTech, OperationType, Only1Pass)
            Case TurnWhileBurn
                InitializationTurnWhileBurn(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
            Case TurnContour
                InitializationTurnContour(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
            Case TurnFace
                InitializationTurnface(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
        End Select

        IsInitialization = False
    End Sub

    ''' <summary>
    ''' Full setup for 2-axis contours. The rule routines run before the error checks, so the checks
    ''' see the values those rules have just set.
    ''' </summary>
    Public Shared Sub InitializationContour2axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        ' Clears every lock first, so each setup starts from the same unlocked state no matter
        ' which routine locked parameters before.
        UnLockAll(BaseTech)

        EntryMove(BaseTech, OperationType)

        DataFromFeature(BaseTech)

        InternalCornerRounding(BaseTech, OperationType)

        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)

        ' ContourTypeChange also runs FilterType, SetStrategy, SkimCutOff, RotateEntryPoint,
        ' Direction, BurnToExitPoint and ShowHideFeatureExtension. The last two of these run again
        ' below, after the cut-off and land/primary rules have changed values.
        ContourTypeChange(BaseTech, OperationType, Only1Pass)

        CutOffStrategy(BaseTech, OperationType, IsLandAndTaper)

        PrimaryStop(BaseTech, OperationType)

        SecondaryStop(BaseTech, OperationType)

        FirstRoughCutOn(BaseTech, OperationType, IsLandAndTaper)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)

        SetLandStrategy(BaseTech, IsLandAndTaper)

        SetPrimaryStrategy(BaseTech, IsLandAndTaper)

        SuppressPrimaryRough(BaseTech)

        SuppressLandRough(BaseTech)

        ' Validations start here. They come after every value-setting routine above.
        WireEDMErrorChecking.CheckForCutOffDistance(BaseTech)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(BaseTech)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 179)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        WireEDMErrorChecking.CutOffStrategyWarning(BaseTech, OperationType)

        ' Runs after the checks, so the burn-to-exit and retract visibility rules see the final
        ' strategy values.
        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)

        ' In this routine the two retract-length checks run after ShowHideRetractBetweenCuts. In
        ' the 4-axis routine they run before BurnToExitPoint.
        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        ' Feature-extension visibility is decided last, after all strategies are set.
        ShowHideFeatureExtension(BaseTech)
    End Sub

    ''' <summary>
    ''' Full setup for 4-axis contours. It adds LookAhead, SkimCutOff, RotateEntryPoint and
    ''' Direction, and it drops FirstRoughCutOn and the land/primary strategy and suppression
    ''' routines used for 2-axis.
    ''' </summary>
    Public Shared Sub InitializationContour4axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        UnLockAll(BaseTech)

        EntryMove(BaseTech, OperationType)

        DataFromFeature(BaseTech)

        InternalCornerRounding(BaseTech, OperationType)

        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)

        ContourTypeChange(BaseTech, OperationType, Only1Pass)

        ' LookAhead runs only in this 4-axis routine.
        LookAhead(BaseTech)

        CutOffStrategy(BaseTech, OperationType, IsLandAndTaper)

        PrimaryStop(BaseTech, OperationType)

        SecondaryStop(BaseTech, OperationType)

        ' SkimCutOff, RotateEntryPoint and Direction already ran inside ContourTypeChange. They
        ' run again here, after the cut-off and stop rules.
        SkimCutOff(BaseTech, OperationType)

        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        Direction(BaseTech)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)

        WireEDMErrorChecking.CheckForCutOffDistance(BaseTech)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(BaseTech)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 182)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        WireEDMErrorChecking.CutOffStrategyWarning(BaseTech, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        ' The 4-axis order is checks, then burn-to-exit, then retract visibility, then feature
        ' extension.
        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)

        ShowHideFeatureExtension(BaseTech)
    End Sub

    ''' <summary>
    ''' Full setup for 2-axis pockets. There is no IsLandAndTaper argument, so False is passed to
    ''' ShowHideRetractBetweenCuts below.
    ''' </summary>
    Public Shared Sub InitializationPocket2axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        UnLockAll(BaseTech)

        ' Reports open features right after unlocking, using the code that DefineFeaturesType
        ' returns.
        WireEDMErrorChecking.OutputPocketOpenFeatureWarning(BaseTech, DefineFeaturesType(BaseTech))

        InternalCornerRounding(BaseTech, OperationType)

        PocketStrategy(BaseTech, Only1Pass, OperationType)

        PocketEntryExitStrategy(BaseTech, OperationType)

        ' InternalCornerRounding runs both before and after the pocket strategy and entry/exit
        ' routines, so its second pass works on the values they set.
        InternalCornerRounding(BaseTech, OperationType)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)

        PocketOffsetType(BaseTech)

        PocketClearance(BaseTech)

        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(BaseTech)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 179)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 217)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ' False is the land-and-taper flag, fixed for pockets.
        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, False)
    End Sub

    ''' <summary>
    ''' Same sequence as the 2-axis pocket. It adds a reset of parameter 403 and two 4-axis-only
    ''' routines at the end.
    ''' </summary>
    Public Shared Sub InitializationPocket4axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        UnLockAll(BaseTech)
        ' Set to 0 right after unlocking and before any rule routine runs.
        BaseTech.SetValue(403, 0)

        WireEDMErrorChecking.OutputPocketOpenFeatureWarning(BaseTech, DefineFeaturesType(BaseTech))

        InternalCornerRounding(BaseTech, OperationType)

        PocketStrategy(BaseTech, Only1Pass, OperationType)

        PocketEntryExitStrategy(BaseTech, OperationType)

        InternalCornerRounding(BaseTech, OperationType)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)

        PocketOffsetType(BaseTech)

        PocketClearance(BaseTech)

        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(BaseTech)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 179)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 217)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ' The core strategy runs after burn-to-exit. The advanced-strategy visibility runs last,
        ' after retract visibility.
        Pocket4axisCoreStrategy(BaseTech)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, False)

        ShowHidePocket4axisAdvancedStrategy(BaseTech)
    End Sub

    ''' <summary>
    ''' Full setup for turn-while-burn. It calls FilterType directly instead of going through
    ''' ContourTypeChange, so SkimCutOff and RotateEntryPoint are not run.
    ''' </summary>
    Public Shared Sub InitializationTurnWhileBurn(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        UnLockAll(BaseTech)
        ' Fixed values written before any rule routine reads them.
        BaseTech.SetValue(5224, 3)
        BaseTech.SetValue(549, 1)

        ' Rebuilds the choices for 594 from the current features. For this operation type
        ' FilterType offers 3 and 4 when the features are closed.
        FilterType(BaseTech, OperationType)

        EntryMove(BaseTech, OperationType)

        SetStrategy(BaseTech, OperationType)

        Direction(BaseTech)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 182)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)

        ' Four-slot array (0 to 3) that offers values 1 to 4 for parameter 3418, replacing
        ' whatever list was there before.
        Dim TempEnumeration(3) As Integer
        TempEnumeration(0) = 1
        TempEnumeration(1) = 2
        TempEnumeration(2) = 3
        TempEnumeration(3) = 4

        BaseTech.SetEnumeration(3418, TempEnumeration)

        ' The orientation limits and profile synchronization run after all strategy and
        ' burn-to-exit rules.
        TWBOrientationAngleLimitation(BaseTech)

        TWBOrientationProfilesSynchronization(BaseTech)

        ShowHideFeatureExtension(BaseTech)
    End Sub

    ''' <summary>
    ''' Full setup for turn contours. There are no cut-off or stop routines, so
    ''' CheckForCutOffDistance and CutOffStrategyWarning are not run.
    ''' </summary>
    Public Shared Sub InitializationTurnContour(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        UnLockAll(BaseTech)

        EntryMove(BaseTech, OperationType)

        DataFromFeature(BaseTech)

        InternalCornerRounding(BaseTech, OperationType)

        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)

        ContourTypeChange(BaseTech, OperationType, Only1Pass)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(BaseTech)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 179)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Full setup for turn-face. It uses SetPrimaryStrategyTurnFace in place of the land/primary
    ''' strategy routines and AllCutInOneDirection.
    ''' </summary>
    Public Shared Sub InitializationTurnface(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        UnLockAll(BaseTech)
        ' Locks 5001 immediately after the global unlock, so this operation starts with that one
        ' parameter locked.
        BaseTech.SetLockedStatus(5001, True)

        EntryMove(BaseTech, OperationType)

        DataFromFeature(BaseTech)

        InternalCornerRounding(BaseTech, OperationType)

        OffsetCornerBlend(BaseTech, OperationType, Only1Pass)

        ContourTypeChange(BaseTech, OperationType, Only1Pass)

        CutOffStrategy(BaseTech, OperationType, IsLandAndTaper)

        PrimaryStop(BaseTech, OperationType)

        SecondaryStop(BaseTech, OperationType)

        FirstRoughCutOn(BaseTech, OperationType, IsLandAndTaper)

        SetPrimaryStrategyTurnFace(BaseTech)

        WireEDMErrorChecking.CheckForCutOffDistance(BaseTech)

        WireEDMErrorChecking.CheckForEntryError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForExitError(BaseTech, OperationType)

        WireEDMErrorChecking.CheckForInternalCornerRounding(BaseTech)

        WireEDMErrorChecking.CheckForZeroValue(BaseTech, 179)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        WireEDMErrorChecking.CutOffStrategyWarning(BaseTech, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5231, OperationType)

        WireEDMErrorChecking.CheckRetractLengthValidity(BaseTech, 5232, OperationType)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

#End Region

#Region "DalvoVia Initialization"

#Region "DalvoVia Contour 2axis and 4axis Initialization"
    ''' <summary>
    ''' Setup for the DalvoVia 2-axis page. It raises IsInitialization itself instead of relying on
    ''' Initialization.
    ''' </summary>
    Public Shared Sub InitializationDalvoVia2axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short)
        UnLockAll(BaseTech)
        ' Set after UnLockAll and cleared before ShowHideFeatureExtension, so the unlock and the
        ' final visibility routine run with the flag in whatever state the caller left it.
        IsInitialization = True
        ' The first argument of SetTabStatus is always the negation of ShowAutomationDalvoVia.
        If ShowAutomationDalvoVia(BaseTech) = True Then
            BaseTech.SetTabStatus(False, "Automation")
        Else
            BaseTech.SetTabStatus(True, "Automation")
        End If

        ' The direction is set before the DalvoVia automation routines, then the entry/exit, cut
        ' type, corner and machining routines follow.
        Direction(BaseTech)

        DalvoViaAECI(BaseTech)

        DalvoViaAEFA(BaseTech)

        DalvoViaAEFAReset(BaseTech)

        DalvoViaAEFASetBit(BaseTech)

        DalvoViaAEFASetPort(BaseTech)

        DalvoViaAEFASetPulse(BaseTech)

        DalvoViaAEFAWaitBit(BaseTech)

        DalvoViaAEFAWaitPulse(BaseTech)

        DalvoViaAERP(BaseTech)

        DalvoViaAESF(BaseTech)

        DalvoViaWaitBitTimeOut(BaseTech)

        DalvoViaWaitPortTimeOut(BaseTech)

        DalvoViaEntryStrategy(BaseTech)

        DalvoViaExitStrategy(BaseTech, OperationType)

        DalvoViaEntryType(BaseTech)

        DalvoViaExitType(BaseTech)

        DalvoViaCutType(BaseTech)

        DalvoViaDataFromFeature(BaseTech)

        DalvoViaInternalCorner(BaseTech)

        DalvoViaExternalCorner(BaseTech)

        DalvoViaThreadHole(BaseTech)

        DalvoViaTypeOfMachining(BaseTech, OperationType)
        
        ' Lowered before the feature-extension visibility runs.
        IsInitialization = False

        ShowHideFeatureExtension(BaseTech)

    End Sub

    ''' <summary>
    ''' Same as the 2-axis DalvoVia setup without DalvoViaCutType and DalvoViaDataFromFeature, with
    ''' PlanesValidation added before the flag is lowered.
    ''' </summary>
    Public Shared Sub InitializationDalvoVia4axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short)
        UnLockAll(BaseTech)
        IsInitialization = True
        If ShowAutomationDalvoVia(BaseTech) = True Then
            BaseTech.SetTabStatus(False, "Automation")
        Else
            BaseTech.SetTabStatus(True, "Automation")
        End If

        Direction(BaseTech)

        DalvoViaAECI(BaseTech)

        DalvoViaAEFA(BaseTech)

        DalvoViaAEFAReset(BaseTech)

        DalvoViaAEFASetBit(BaseTech)

        DalvoViaAEFASetPort(BaseTech)

        DalvoViaAEFASetPulse(BaseTech)

        DalvoViaAEFAWaitBit(BaseTech)

        DalvoViaAEFAWaitPulse(BaseTech)

        DalvoViaAERP(BaseTech)

        DalvoViaAESF(BaseTech)

        DalvoViaWaitBitTimeOut(BaseTech)

        DalvoViaWaitPortTimeOut(BaseTech)

        DalvoViaEntryStrategy(BaseTech)

        DalvoViaExitStrategy(BaseTech, OperationType)

        DalvoViaEntryType(BaseTech)

        DalvoViaExitType(BaseTech)

        DalvoViaInternalCorner(BaseTech)

        DalvoViaExternalCorner(BaseTech)

        DalvoViaThreadHole(BaseTech)

        DalvoViaTypeOfMachining(BaseTech, OperationType)

        ' Plane validation runs while IsInitialization is still True.
        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        IsInitialization = False

        ShowHideFeatureExtension(BaseTech)

    End Sub

#End Region

#Region "DalvoVia Pocket 2axis (also called Open)"

    ''' <summary>
    ''' Setup for the DalvoVia 2-axis pocket page. This routine does not change IsInitialization and
    ''' does not call Direction or ShowHideFeatureExtension.
    ''' </summary>
    Public Shared Sub InitializationDalvoViaPocket2axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short)


        UnLockAll(BaseTech)

        If ShowAutomationDalvoVia(BaseTech) = True Then
            BaseTech.SetTabStatus(False, "Automation")
        Else
            BaseTech.SetTabStatus(True, "Automation")
        End If

        ' Three-slot list (indices 0 to 2) that replaces the allowed values of 5052.
        Dim TempEnumeration(2) As Integer

        TempEnumeration(0) = 1            'No Automation
        TempEnumeration(1) = 2            'Thread Only
        TempEnumeration(2) = 3            'Thread and Machining

        BaseTech.SetEnumeration(5052, TempEnumeration)

        ' DalvoViaCutType runs after the 5052 list is replaced, so it works with the restricted
        ' choices.
        DalvoViaCutType(BaseTech)

        DalvoViaAECI(BaseTech)

        DalvoViaAEFA(BaseTech)

        DalvoViaAEFAReset(BaseTech)

        DalvoViaAEFASetBit(BaseTech)

        DalvoViaAEFASetPort(BaseTech)

        DalvoViaAEFASetPulse(BaseTech)

        DalvoViaAEFAWaitBit(BaseTech)

        DalvoViaAEFAWaitPulse(BaseTech)

        DalvoViaAERP(BaseTech)

        DalvoViaAESF(BaseTech)

        DalvoViaWaitBitTimeOut(BaseTech)

        DalvoViaWaitPortTimeOut(BaseTech)

        DalvoViaEntryStrategy(BaseTech)

        DalvoViaEntryType(BaseTech)

        ' The exit strategy runs last here, after the entry type; in the contour routines it comes
        ' before the entry type.
        DalvoViaExitStrategy(BaseTech, OperationType)


    End Sub

#End Region

#Region "DalvoVia Pocket 4axis"

    ''' <summary>
    ''' Setup for the DalvoVia 4-axis pocket page. It has the same 403 reset and core/advanced
    ''' strategy routines as InitializationPocket4axis, and it makes no exit-strategy call.
    ''' </summary>
    Public Shared Sub InitializationDalvoViaPocket4axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short)


        UnLockAll(BaseTech)
        ' Reset to 0 before the tab toggle and the automation routines.
        BaseTech.SetValue(403, 0)
        If ShowAutomationDalvoVia(BaseTech) = True Then
            BaseTech.SetTabStatus(False, "Automation")
        Else
            BaseTech.SetTabStatus(True, "Automation")
        End If

        DalvoViaAECI(BaseTech)

        DalvoViaAEFA(BaseTech)

        DalvoViaAEFAReset(BaseTech)

        DalvoViaAEFASetBit(BaseTech)

        DalvoViaAEFASetPort(BaseTech)

        DalvoViaAEFASetPulse(BaseTech)

        DalvoViaAEFAWaitBit(BaseTech)

        DalvoViaAEFAWaitPulse(BaseTech)

        DalvoViaAERP(BaseTech)

        DalvoViaAESF(BaseTech)

        DalvoViaWaitBitTimeOut(BaseTech)

        DalvoViaWaitPortTimeOut(BaseTech)

        DalvoViaEntryStrategy(BaseTech)

        DalvoViaEntryType(BaseTech)

        ' The core strategy runs before PlanesValidation. The advanced-strategy visibility comes
        ' last.
        Pocket4axisCoreStrategy(BaseTech)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)

        ShowHidePocket4axisAdvancedStrategy(BaseTech)

    End Sub

#End Region

#Region "DalvoVia Turn While Burn"

    ''' <summary>
    ''' Setup for the DalvoVia turn-while-burn page. It uses the TWB-specific entry and exit
    ''' strategy routines, and it calls exit before entry.
    ''' </summary>
    Public Shared Sub InitializationDalvoViaTurnWhileBurn(ByRef BaseTech As BaseTech, ByVal OperationType As Short)

        UnLockAll(BaseTech)

        IsInitialization = True

        If ShowAutomationDalvoVia(BaseTech) = True Then
            BaseTech.SetTabStatus(False, "Automation")
        Else
            BaseTech.SetTabStatus(True, "Automation")
        End If

        'Use it to update the enumeration of 594.
        Dim TempEnumeration(1) As Integer
        ' Restricts 594 to 3 and 4, the same pair FilterType offers for turn-while-burn with
        ' closed features. Here the restriction is applied whatever the feature type is.
        TempEnumeration(0) = 3
        TempEnumeration(1) = 4

        BaseTech.SetEnumeration(594, TempEnumeration)
        'End of Enumeration Update : 594

        Direction(BaseTech)

        DalvoViaAECI(BaseTech)

        DalvoViaAEFA(BaseTech)

        DalvoViaAEFAReset(BaseTech)

        DalvoViaAEFASetBit(BaseTech)

        DalvoViaAEFASetPort(BaseTech)

        DalvoViaAEFASetPulse(BaseTech)

        DalvoViaAEFAWaitBit(BaseTech)

        DalvoViaAEFAWaitPulse(BaseTech)

        DalvoViaAERP(BaseTech)

        DalvoViaAESF(BaseTech)

        DalvoViaWaitBitTimeOut(BaseTech)

        DalvoViaWaitPortTimeOut(BaseTech)

        DalvoViaTWBExitStrategy(BaseTech)

        DalvoViaTWBEntryStrategy(BaseTech)

        DalvoViaInternalCorner(BaseTech)

        DalvoViaExternalCorner(BaseTech)

        DalvoViaThreadHole(BaseTech)

        ' Lowered before the orientation and feature-extension routines run.
        IsInitialization = False

        TWBOrientationAngleLimitation(BaseTech)

        TWBOrientationProfilesSynchronization(BaseTech)

        ShowHideFeatureExtension(BaseTech)

    End Sub

#End Region

#End Region

#Region "Parameter Changes"

    ''' <summary>
    ''' Rebuilds the allowed values of parameter 594 from the code DefineFeaturesType returns and
    ''' the edit state. In edit mode a stored value outside the normal pair is kept in the list and
    ''' reported as invalid. Outside edit mode, feedback for 594 is switched off.
    ''' </summary>
    Public Shared Sub FilterType(ByRef BaseTech As BaseTech, ByVal OperationType As Short)
        ' Two slots (0 and 1). A features code that matches no case leaves both at 0, and that
        ' two-zero list is still applied at the end.
        Dim TempEnumeration(1) As Integer

        Select Case DefineFeaturesType(BaseTech)
            Case FeatureIsNothing
                ' ReDim without Preserve allocates four fresh slots for the full 1 to 4 list.
                ReDim TempEnumeration(3)
                TempEnumeration(0) = 1
                TempEnumeration(1) = 2
                TempEnumeration(2) = 3
                TempEnumeration(3) = 4
                WireEDMErrorChecking.FeatureTypeWarning(BaseTech)

            Case ClosedFeatures
                If BaseTech.IsEdit Then
                    If OperationType <> TurnWhileBurn Then
                        TempEnumeration(0) = 1
                        TempEnumeration(1) = 2
                        ' Both comparisons are evaluated because And does not short-circuit.
                        ' Example: a stored value of 4 fails both, so the list becomes {1, 2, 4}
                        ' and the invalid-type report is raised.
                        If Not CInt(BaseTech.GetValue(594)) = 1 And Not CInt(BaseTech.GetValue(594)) = 2 Then
                            ' Preserve keeps 1 and 2 and adds a third slot for the stored value.
                            ReDim Preserve TempEnumeration(2)
                            TempEnumeration(2) = CInt(BaseTech.GetValue(594))
                            WireEDMErrorChecking.ReturnInvalidTypeOfMachining(BaseTech)
                        End If
                    Else
                        TempEnumeration(0) = 3
                        TempEnumeration(1) = 4
                        If Not CInt(BaseTech.GetValue(594)) = 3 And Not CInt(BaseTech.GetValue(594)) = 4 Then
                            ' Without Preserve the array is cleared, so all three slots are
                            ' refilled with the stored value first. Example: a stored 1 gives {1,
                            ' 3, 4}.
                            ReDim TempEnumeration(2)
                            TempEnumeration(0) = CInt(BaseTech.GetValue(594))
                            TempEnumeration(1) = 3
                            TempEnumeration(2) = 4
                            WireEDMErrorChecking.ReturnInvalidTypeOfMachining(BaseTech)
                        End If
                    End If
                Else
                    ' Outside edit mode the stored value is not compared. Only the pair for the
                    ' operation type is offered.
                    If OperationType <> TurnWhileBurn Then
                        TempEnumeration(0) = 1
                        TempEnumeration(1) = 2
                    Else
                        TempEnumeration(0) = 3
                        TempEnumeration(1) = 4
                    End If
                    BaseTech.SetFeedBackOff(594)
                End If

            Case OpenFeatures
                ' For open features, the stored value is kept only in edit mode. Outside edit mode
                ' the else branch runs even when the stored value is 1 or 2. Example: editing with
                ' a stored 2 gives {2, 3, 4}.
                If BaseTech.IsEdit And Not CInt(BaseTech.GetValue(594)) = 3 And Not CInt(BaseTech.GetValue(594)) = 4 Then
                    ReDim TempEnumeration(2)
                    TempEnumeration(0) = CInt(BaseTech.GetValue(594))
                    TempEnumeration(1) = 3
                    TempEnumeration(2) = 4
                    WireEDMErrorChecking.ReturnInvalidTypeOfMachining(BaseTech)
                Else
                    TempEnumeration(0) = 3
                    TempEnumeration(1) = 4
                    BaseTech.SetFeedBackOff(594)
                    WireEDMErrorChecking.CheckFeaturesValidity(BaseTech)
                End If

            Case ClosedAndOpenFeatures
                ' Mixed features get all four values and a validity check.
                ReDim TempEnumeration(3)
                TempEnumeration(0) = 1
                TempEnumeration(1) = 2
                TempEnumeration(2) = 3
                TempEnumeration(3) = 4
                BaseTech.SetFeedBackOff(594)
                WireEDMErrorChecking.CheckFeaturesValidity(BaseTech)
        End Select

        ' Applied in every case, replacing the previous list for 594.
        BaseTech.SetEnumeration(594, TempEnumeration)
    End Sub

    ''' <summary>
    ''' Runs after a plane setting changes. It re-applies the land and primary strategies and
    ''' land-rough suppression, then validates the planes. SuppressPrimaryRough is not re-run here.
    ''' </summary>
    Public Shared Sub PlaneChange(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        SetLandStrategy(BaseTech, IsLandAndTaper)

        SetPrimaryStrategy(BaseTech, IsLandAndTaper)

        SuppressLandRough(BaseTech)

        WireEDMErrorChecking.PlanesValidation(BaseTech, OperationType)
    End Sub

    ''' <summary>
    ''' Re-runs the rules that depend on the contour type. The 2-axis, 4-axis, turn-contour and
    ''' turn-face initializations also call it.
    ''' </summary>
    Public Shared Sub ContourTypeChange(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        ' Runs first, so the choices for 594 are rebuilt before the strategy, skim, entry,
        ' direction and burn-to-exit routines run.
        FilterType(BaseTech, OperationType)

        SetStrategy(BaseTech, OperationType)

        SkimCutOff(BaseTech, OperationType)

        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        Direction(BaseTech)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)

        ShowHideFeatureExtension(BaseTech)
    End Sub

    ''' <summary>
    ''' Turn-while-burn version of a contour type change. It re-runs only the direction and
    ''' burn-to-exit rules.
    ''' </summary>
    Public Shared Sub ContourTypeChangeTurnWhileBurn(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        Direction(BaseTech)

        BurnToExitPoint(BaseTech, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' Re-applies the cut-off rules for the three operation types that have them; any other type
    ''' does nothing.
    ''' </summary>
    Public Shared Sub SetCutoffStrategy(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal IsLandAndTaper As Boolean)
        Select Case OperationType
            Case Contour2Axis
                SetCutoffStrategy2axis(BaseTech, OperationType, IsLandAndTaper)
            Case Contour4Axis
                SetCutoffStrategy4axis(BaseTech, OperationType, IsLandAndTaper)
            Case TurnFace
                SetCutoffStrategyTurnFace(BaseTech, OperationType, IsLandAndTaper)
        End Select
    End Sub

    ''' <summary>
    ''' Same four routines, in the same order, as the 2-axis initialization uses for cut-off.
    ''' </summary>
    Public Shared Sub SetCutoffStrategy2axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal IsLandAndTaper As Boolean)
        CutOffStrategy(BaseTech, OperationType, IsLandAndTaper)

        PrimaryStop(BaseTech, OperationType)

        SecondaryStop(BaseTech, OperationType)

        FirstRoughCutOn(BaseTech, OperationType, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' The 4-axis version has no FirstRoughCutOn step.
    ''' </summary>
    Public Shared Sub SetCutoffStrategy4axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal IsLandAndTaper As Boolean)
        CutOffStrategy(BaseTech, OperationType, IsLandAndTaper)

        PrimaryStop(BaseTech, OperationType)

        SecondaryStop(BaseTech, OperationType)
    End Sub

    ''' <summary>
    ''' For turn-face only the primary stop is re-evaluated.
    ''' </summary>
    Public Shared Sub SetCutoffStrategyTurnFace(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal IsLandAndTaper As Boolean)
        PrimaryStop(BaseTech, OperationType)
    End Sub

    ''' <summary>
    ''' Runs after the land strategy changes. Suppression runs after SetLandStrategy so it sees the
    ''' new strategy. Retract visibility is decided last.
    ''' </summary>
    Public Shared Sub LandStrategyChange(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        SetLandStrategy(BaseTech, IsLandAndTaper)

        SuppressLandRough(BaseTech)

        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Sends a primary-strategy change to the rule set for the operation type, then always
    ''' re-evaluates retract visibility, even for unmatched codes.
    ''' </summary>
    Public Shared Sub PrimaryStrategyChange(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        Select Case OperationType
            Case Contour2Axis
                PrimaryStrategyChange2axis(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
            Case Contour4Axis
                PrimaryStrategyChange4axis(BaseTech, OperationType, Only1Pass)
            ' Both pocket types share one handler. The turn-while-burn and turn-contour types
            ' share another.
            Case Pocket2Axis, Pocket4Axis
                PrimaryStrategyChangePocket(BaseTech, OperationType, Only1Pass)
            Case TurnWhileBurn, TurnContour
                PrimaryStrategyChangeTurn(BaseTech, OperationType, Only1Pass)
            Case TurnFace
                SetPrimaryStrategyTurnFace(BaseTech)
        End Select

        ShowHideRetractBetweenCuts(BaseTech, OperationType, Only1Pass, IsLandAndTaper)
    End Sub

    ''' <summary>
    ''' Re-applies the primary strategy and its rough suppression before the entry rotation and
    ''' cut-direction rules, which follow the strategy.
    ''' </summary>
    Public Shared Sub PrimaryStrategyChange2axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean, ByVal IsLandAndTaper As Boolean)
        SetPrimaryStrategy(BaseTech, IsLandAndTaper)

        SuppressPrimaryRough(BaseTech)

        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' 4-axis contours have no primary-strategy setter here. Only the entry rotation and cut
    ''' direction are re-run.
    ''' </summary>
    Public Shared Sub PrimaryStrategyChange4axis(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        RotateEntryPoint(BaseTech, OperationType, Only1Pass)

        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)
    End Sub

    ''' <summary>
    ''' For the turn types only the cut-direction rule depends on the primary strategy.
    ''' </summary>
    Public Shared Sub PrimaryStrategyChangeTurn(ByRef BaseTech As BaseTech, ByVal OperationType As Short, ByVal Only1Pass As Boolean)
        AllCutInOneDirection(BaseTech, OperationType, Only1Pass)
    End Sub

#End Region

End Class
