' Presenter for a settings view with three rows (0 upper taper, 1 cylindrical, 2 lower taper). It
' loads the Ra, Tkm and Te lists and the quality targets through VisionDataManager, hands the
' machine, workpiece and wire material lists to the parent presenter, and picks each current
' selection from the values stored in the shared DalvoViaDefaultData. The cut type decides which
' rows are enabled, and those flags live on the shared settings objects. ControlChanged is the
' full reload path: it runs BuildDataSources and then LoadVisionData, then forces _online to True
' so that later passes select first items instead of stored values. ParentPresenter must be set
' before any loading call.
Imports System.ComponentModel
Imports BRIVORIO.UI.Framework
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers

''' <summary>
''' Presenter for the vision settings page. Rows 0, 1 and 2 are the upper taper, cylindrical and
''' lower taper settings held in DalvoViaDefaultData, and the selections made here are written
''' back there.
''' </summary>
Public Class VisionPresenter
    Inherits Presenter(Of IVisionControlView)

#Region "Variables"
    ''' <summary>
    ''' Cut type captured from the defaults when the presenter is built. UpdateLoadedCutType
    ''' restores it when finish quality is switched off.
    ''' </summary>
    Private _initialCutType As DalvoViaEnums.ExpertSystemCutType = DalvoViaEnums.ExpertSystemCutType.Cylindrical
    ''' <summary>
    ''' Shared data object. The row, offset and cut-type properties below read and write straight
    ''' through it, so any other holder of the same instance sees every change made here.
    ''' </summary>
    Private _defaultData As DalvoViaDefaultData
    Private _parentPresenter As DalvoViaMainPresenter

    'Control state flags
    Private _online As Boolean = False
    ''' <summary>
    ''' Each of these Ready flags is set False just before its list is handed over and True right
    ''' after. The matching change handler returns early while its flag is False, so calls made
    ''' during binding do nothing.
    ''' </summary>
    Private _machineReady As Boolean
    Private _workpieceReady As Boolean
    Private _wireDiameterReady As Boolean
    Private _wireMaterialReady As Boolean
    Private _offsetWirePathReady As Boolean
    Private _eliminateUndercutReady As Boolean
    Private _useFinishQualityReady As Boolean
    Private _automaticQTAReady As Boolean
    ''' <summary>
    ''' Chooses whether OffsetWirePathChanged calls RefreshVision(False) or LoadOffsetsInfo when the
    ''' path is switched to Yes.
    ''' </summary>
    Private _offsetWirePathInitialized As Boolean
    Private _variocutReady As Boolean
    Private _offsetCornerBlendReady As Boolean
    ''' <summary>
    ''' Machine, workpiece, wire diameter and wire material taken from the target last chosen in the
    ''' first enabled row. CreateUpdatedQTList does nothing while this is Nothing, and
    ''' UpdateQualityTargetLists filters the later rows by its workpiece and wire material.
    ''' </summary>
    Private _commonQualityTargetInfo As QualityTargetCommonInfo
    ''' <summary>
    ''' True only inside ControlChanged. UseFinishQualityChanged checks it so that it does not start
    ''' its own LoadVisionData while ControlChanged is about to run one.
    ''' </summary>
    Private _isFullReload As Boolean = True
    ''' <summary>
    ''' True while QualityTargetNameChanged pushes a selection back to the view. Any
    ''' QualityTargetNameChanged call made during that push returns at once, and so do
    ''' SetQualityTargetItem and LoadUIForExistingEntries.
    ''' </summary>
    Private _loadindQualityTarget As Boolean
    Private _qualityTargetReady As Boolean
    Private _raReady As Boolean
    Private _tkmReady As Boolean
    Private _teReady As Boolean
    Private _highSpeedReady As Boolean
    Private _highQualityReady As Boolean


    'Normal Members
    Private _model As New VisionModel
    ''' <summary>
    ''' Created lazily by HighSpeedList and HighQualityList. These lists are separate from
    ''' _model.HighSpeeds and _model.HighQualities, which are used for the per-row combos.
    ''' </summary>
    Private _highSpeedList As List(Of YesNoItem)
    Private _highQualityList As List(Of YesNoItem)
    Private _cutType As DalvoViaEnums.ExpertSystemCutType
    ''' <summary>
    ''' Filled lazily from DataHelpers.GetOffsetCutsList on the first read of OffsetCutsNameList,
    ''' unless a list has already been assigned.
    ''' </summary>
    Private _cutsNameList As List(Of StrategyItem)
#End Region

    ''' <summary>
    ''' The same instance passed to the constructor. RetrieveVisionData writes the view's selections
    ''' back into it.
    ''' </summary>
    Public ReadOnly Property DefaultData As DalvoViaDefaultData
        Get
            Return _defaultData
        End Get
    End Property

    ''' <summary>
    ''' Most loading methods use _parentPresenter without a null check, so this must be assigned
    ''' before BuildDataSources, ControlChanged or Reload run.
    ''' </summary>
    Public Property ParentPresenter As DalvoViaMainPresenter
        Get
            Return _parentPresenter
        End Get
        Set(value As DalvoViaMainPresenter)
            _parentPresenter = value
        End Set
    End Property

#Region "Constructors"
    ''' <summary>
    ''' Only stores the defaults and records the initial cut type. No lists are loaded here; that
    ''' happens later in BuildDataSources.
    ''' </summary>
    Public Sub New(view As IVisionControlView, defaultData As DalvoViaDefaultData)
        MyBase.New(view)
        _defaultData = defaultData
        InitializeModel(_defaultData)
    End Sub
#End Region

    Private Sub InitializeModel(defaults As DalvoViaDefaultData)
        _initialCutType = defaults.CutType
    End Sub


    ''' <summary>
    ''' Throws ArgumentNullException before touching the model if any of the three lists is missing.
    ''' A failed read therefore leaves the previously loaded lists in place. The high speed and high
    ''' quality yes/no lists are recreated on every call.
    ''' </summary>
    Public Sub LoadDatasourceFromFile()
        Dim visionParams = VisionDataManager.ReadVisionDataParametersFromFile(False)
        If (visionParams.RaItems Is Nothing Or visionParams.TkmItems Is Nothing Or visionParams.TeItems Is Nothing) Then
            Throw New ArgumentNullException("Ra,Tkm,Te data")
        End If

        _model.RaItems = visionParams.RaItems
        _model.TkmItems = visionParams.TkmItems
        _model.TeItems = visionParams.TeItems
        _model.HighSpeeds = DataHelpers.GetYesNoList()
        _model.HighQualities = DataHelpers.GetYesNoList()

        LoadQualityTargetDataFromFile()

    End Sub

    Private Sub LoadQualityTargetDataFromFile()
        ' Keeps only targets whose Mode equals the parent's current technology mode and whose
        ' Control equals the current control's description. For example, targets saved for another
        ' control are dropped.
        _model.QualityTargets = New BindingList(Of QualityTargetData)(VisionDataManager.LoadQualityTargetData(True, "", DalvoViaEnums.QTLoadType.Read).Where(Function(q) q.Mode = ParentPresenter.CurrentTechnologyMode.ModeType AndAlso q.Control.Equals(ParentPresenter.CurrentControl.Description)).ToList)

        ' All three rows start out referencing the same BindingList. Only UpdateQualityTargetLists
        ' later replaces the lower rows with filtered copies.
        _model.UpperQualityTargets = _model.QualityTargets
        _model.CylindricalQualityTargets = _model.QualityTargets
        _model.LowerQualityTargets = _model.QualityTargets
    End Sub

    ''' <summary>
    ''' Order matters here. BuildUseFinishQuality must set View.CurrentUseFinishQuality before
    ''' InitializeFinishQualitySetting and UpdateLoadedCutType read it. The cut type must be settled
    ''' before InitializeCutSettings enables the rows from it.
    ''' </summary>
    Public Sub BuildDataSources()
        'Load resources
        LoadDatasourceFromFile()

        BuildMachines()
        BuildWorkpieces()
        BuildWireMaterials()

        BuildUseFinishQuality()
        InitializeFinishQualitySetting()
        UpdateLoadedCutType()
        InitializeCutSettings(_defaultData.CutType)
        InitializeExtraSettings()

    End Sub

#Region "UI Loading"
    ''' <summary>
    ''' Only enabled rows are filled, so disabled rows keep whatever the view last showed.
    ''' </summary>
    Private Sub LoadUIForRequestMode()
        If UpperTaperSettings.IsEnabled Then LoadUIForRequestModeItem(0)
        If CylindricalSettings.IsEnabled Then LoadUIForRequestModeItem(1)
        If LowerTaperSettings.IsEnabled Then LoadUIForRequestModeItem(2)
    End Sub
    ''' <summary>
    ''' The filtered lists are rebuilt and pushed first, so that SetQualityTargetItem picks from the
    ''' narrowed lists. It returns after that step if a target selection is in progress.
    ''' </summary>
    Private Sub LoadUIForExistingEntries()
        CreateUpdatedQTList()
        If _loadindQualityTarget Then Exit Sub

        If UpperTaperSettings.IsEnabled Then SetQualityTargetItem(0)
        If CylindricalSettings.IsEnabled Then SetQualityTargetItem(1)
        If LowerTaperSettings.IsEnabled Then SetQualityTargetItem(2)

    End Sub
    ''' <summary>
    ''' User mode shows only the stored target name, and only while offline. Online, nothing in the
    ''' rows is touched.
    ''' </summary>
    Private Sub LoadUIForUserMode()
        If UpperTaperSettings.IsEnabled Then SetUserModeGrid(0)
        If CylindricalSettings.IsEnabled Then SetUserModeGrid(1)
        If LowerTaperSettings.IsEnabled Then SetUserModeGrid(2)
    End Sub
    Private Sub SetUserModeGrid(rowIndex As Integer)
        If Not _online Then
            View.SetCurrentQualityTarget(rowIndex, GetSettingsInfoByIndex(rowIndex).QualityTargetName)
        End If
    End Sub
    ''' <summary>
    ''' Offline, it selects the target whose Name equals the stored QualityTargetName and falls back
    ''' to the first entry. Online, it always takes the first entry. The choice is also written back
    ''' into the row's settings, so the row list must hold at least one entry.
    ''' </summary>
    Private Sub SetQualityTargetItem(rowIndex As Integer)
        If _loadindQualityTarget Then Return
        _qualityTargetReady = False
        View.SetQualityTargets(GetQualityTargetsByIndex(rowIndex), rowIndex)
        _qualityTargetReady = True
        Dim currentQt = GetQualityTargetsByIndex(rowIndex)

        If Not _online Then
            Dim firstQt As QualityTargetData = (From qt In currentQt Where qt.Name.Equals(GetSettingsInfoByIndex(rowIndex).QualityTargetName)).FirstOrDefault
            If firstQt IsNot Nothing Then
                GetSettingsInfoByIndex(rowIndex).QualityTarget = firstQt
                View.SetCurrentQualityTarget(rowIndex, firstQt)
            Else
                GetSettingsInfoByIndex(rowIndex).QualityTarget = currentQt(0)
                View.SetCurrentQualityTarget(rowIndex, currentQt(0))
            End If
        Else
            GetSettingsInfoByIndex(rowIndex).QualityTarget = currentQt(0)
            View.SetCurrentQualityTarget(rowIndex, currentQt(0))
        End If

    End Sub
    ''' <summary>
    ''' Fills all five per-row lists, each picking its stored value while offline. It then shows the
    ''' stored target name when offline.
    ''' </summary>
    Private Sub LoadUIForRequestModeItem(rowIndex As Integer)
        SetRa(rowIndex)
        SetTkm(rowIndex)
        SetTe(rowIndex)
        SetHighSpeeds(rowIndex)
        SetHighQualities(rowIndex)
        If Not _online Then
            View.SetCurrentQualityTarget(rowIndex, GetSettingsInfoByIndex(rowIndex).QualityTargetName)
        End If

    End Sub

    ''' <summary>
    ''' Finish quality is editable only for a Pocket load with a Cylindrical cut. Example: Pocket
    ''' with TaperIn forces the selection to the Yes item and locks the setting. A non-Pocket load
    ''' locks the setting but keeps its current selection.
    ''' </summary>
    Private Sub InitializeFinishQualitySetting()
        If LoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket Then
            If CutType <> DalvoViaEnums.ExpertSystemCutType.Cylindrical Then
                View.CurrentUseFinishQuality = (From s In _model.UseFinishQualities Where s.IsYes).FirstOrDefault
                View.UpdateFinishQualitySettingState(False)
            Else
                View.UpdateFinishQualitySettingState(True)
            End If

        Else
            View.UpdateFinishQualitySettingState(False)
        End If
    End Sub

#Region "Extra Settings"
    ''' <summary>
    ''' The machine list is fetched only once and reused, unlike workpieces and wire materials.
    ''' Offline with a stored name, it selects the machine with that Description, or warns and takes
    ''' the first one. Online or with no stored name, it clears warnings and takes the first.
    ''' </summary>
    Public Sub BuildMachines()

        If _model.Machines Is Nothing Then _model.Machines = DataHelpers.GetOldVisionMachines()

        _machineReady = False
        _parentPresenter.SetMachines(_model.Machines)
        _machineReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.Machine) Then
            Dim firstMachine As Machine = (From s In _model.Machines Where s.Description.Equals(_defaultData.Machine)).FirstOrDefault
            If firstMachine IsNot Nothing Then
                _parentPresenter.CurrentMachine = firstMachine
            Else
                WarnDataNotFound()
                _parentPresenter.CurrentMachine = _model.Machines.FirstOrDefault
            End If
        Else
            ClearWarnings()
            _parentPresenter.CurrentMachine = _model.Machines.FirstOrDefault
        End If


    End Sub
    Public Sub BuildWorkpieces()
        ' Fetched again on every call because the list depends on whether the parent's current
        ' database is a user database. The selection rules then match BuildMachines.
        _model.Workpieces = DataHelpers.GetOldVisionWorkpieces(_parentPresenter.CurrentDatabase.IsUserDatabase)
        _workpieceReady = False
        _parentPresenter.SetWorkpieces(_model.Workpieces)
        _workpieceReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.Workpiece) Then
            Dim firstWorkpiece As Workpiece = (From w In _model.Workpieces Where w.Description.Equals(_defaultData.Workpiece)).FirstOrDefault
            If firstWorkpiece IsNot Nothing Then
                _parentPresenter.CurrentWorkpiece = firstWorkpiece
            Else
                WarnDataNotFound()
                _parentPresenter.CurrentWorkpiece = _model.Workpieces.FirstOrDefault
            End If
        Else
            ClearWarnings()
            _parentPresenter.CurrentWorkpiece = _model.Workpieces.FirstOrDefault
        End If
    End Sub
    Public Sub BuildWireMaterials()
        ' Also fetched again each call according to the database kind, with the same stored-name
        ' matching and warning fallback as workpieces.
        _model.WireMaterials = DataHelpers.GetOldVisionWireMaterials(_parentPresenter.CurrentDatabase.IsUserDatabase)
        _wireMaterialReady = False
        _parentPresenter.SetWireMaterials(_model.WireMaterials)
        _wireMaterialReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.WireMaterial) Then
            Dim firstWireMaterial As WireMaterial = (From w In _model.WireMaterials Where w.Description.Equals(_defaultData.WireMaterial)).FirstOrDefault
            If firstWireMaterial IsNot Nothing Then
                _parentPresenter.CurrentWireMaterial = firstWireMaterial
            Else
                WarnDataNotFound()
                _parentPresenter.CurrentWireMaterial = _model.WireMaterials.FirstOrDefault
            End If
        Else
            ClearWarnings()
            _parentPresenter.CurrentWireMaterial = _model.WireMaterials.FirstOrDefault
        End If
    End Sub

    ''' <summary>
    ''' Each of these recreates its list, binds it under its Ready flag and picks a current item.
    ''' None of them show a warning when nothing matches.
    ''' </summary>
    Public Sub InitializeExtraSettings()
        SetAutomaticQTA()
        SetEliminateUndercuts()
        SetOffsetWirePath()
        SetOffsetCornerBlend()
        SetVariocut()
    End Sub

    Private Sub SetAutomaticQTA()
        _model.AutomaticQTAs = DataHelpers.GetYesNoList()
        _automaticQTAReady = False
        View.SetAutomaticQTAs(_model.AutomaticQTAs)
        _automaticQTAReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.AutomaticQTA) Then
            ' Matches the stored value against IsYes. When nothing matches, FirstOrDefault gives
            ' Nothing as the current item.
            View.CurrentAutomaticQTA = (From q In _model.AutomaticQTAs Where q.IsYes.Equals(_defaultData.AutomaticQTA)).FirstOrDefault
        Else
            View.CurrentAutomaticQTA = _model.AutomaticQTAs.FirstOrDefault
        End If
    End Sub
    Private Sub SetOffsetWirePath()
        _model.OffsetWirePaths = DataHelpers.GetYesNoList()
        _offsetWirePathReady = False
        View.SetOffsetWirePaths(_model.OffsetWirePaths)
        _offsetWirePathReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.OffsetWirePath) Then
            ' For TaperLandTaper, the stored value is ignored and the No item is forced, with the
            ' setting locked. This happens only on the offline path with a stored value; otherwise
            ' the first item is taken.
            If _defaultData.CutType = DalvoViaEnums.ExpertSystemCutType.TaperLandTaper Then
                View.CurrentOffsetWirePath = (From s In _model.OffsetWirePaths Where Not s.IsYes).FirstOrDefault
                View.UpdateOffsetWirePathSettingState(False, False)
            Else
                View.CurrentOffsetWirePath = (From s In _model.OffsetWirePaths Where s.IsYes.Equals(_defaultData.OffsetWirePath)).FirstOrDefault
            End If

        Else
            View.CurrentOffsetWirePath = _model.OffsetWirePaths.FirstOrDefault
        End If
    End Sub
    ''' <summary>
    ''' Must run before InitializeFinishQualitySetting and UpdateLoadedCutType, because both read
    ''' the current item it sets.
    ''' </summary>
    Private Sub BuildUseFinishQuality()
        _model.UseFinishQualities = DataHelpers.GetYesNoList()
        _useFinishQualityReady = False
        View.SetUseFinishQualities(_model.UseFinishQualities)
        _useFinishQualityReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.UseFinishQuality) Then
            View.CurrentUseFinishQuality = (From s In _model.UseFinishQualities Where s.IsYes.Equals(_defaultData.UseFinishQuality)).FirstOrDefault
        Else
            View.CurrentUseFinishQuality = _model.UseFinishQualities.FirstOrDefault
        End If
    End Sub
    Private Sub SetEliminateUndercuts()
        _model.EliminateUndercuts = DataHelpers.GetYesNoList()
        _eliminateUndercutReady = False
        View.SetEliminateUndercuts(_model.EliminateUndercuts)
        _eliminateUndercutReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.EliminateUndercut) Then
            View.CurrentEliminateUndercut = (From s In _model.EliminateUndercuts Where s.IsYes.Equals(_defaultData.EliminateUndercut)).FirstOrDefault
        Else
            View.CurrentEliminateUndercut = _model.EliminateUndercuts.FirstOrDefault
        End If
    End Sub
    ''' <summary>
    ''' This list comes from GetOffsetCornerBlendList, so the stored value is matched against
    ''' ItemValue rather than IsYes. Variocut below works the same way.
    ''' </summary>
    Private Sub SetOffsetCornerBlend()
        _model.OffsetCornerBlends = DataHelpers.GetOffsetCornerBlendList()
        _offsetCornerBlendReady = False
        View.SetOffsetCornerBlend(_model.OffsetCornerBlends)
        _offsetCornerBlendReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.OffsetCornerBlend) Then
            View.CurrentOffsetCornerBlend = (From s In _model.OffsetCornerBlends Where s.ItemValue.Equals(_defaultData.OffsetCornerBlend)).FirstOrDefault
        Else
            View.CurrentOffsetCornerBlend = _model.OffsetCornerBlends.FirstOrDefault
        End If
    End Sub
    Private Sub SetVariocut()
        _model.Variocuts = DataHelpers.GetOldVariocutList
        _variocutReady = False
        View.SetVariocuts(_model.Variocuts)
        _variocutReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.Variocut) Then
            View.CurrentVariocut = (From s In _model.Variocuts Where s.ItemValue.Equals(_defaultData.Variocut)).FirstOrDefault
        Else
            View.CurrentVariocut = _model.Variocuts.FirstOrDefault
        End If
    End Sub
#End Region


    ''' <summary>
    ''' Maps the cut type onto the three row flags. Example: LandTaper enables cylindrical and lower
    ''' only. A cut type not listed leaves the flags as they were.
    ''' </summary>
    Private Sub InitializeCutSettings(cuttingType As DalvoViaEnums.ExpertSystemCutType)
        Select Case cuttingType
            Case DalvoViaEnums.ExpertSystemCutType.Cylindrical
                UpperTaperSettings.IsEnabled = False
                CylindricalSettings.IsEnabled = True
                LowerTaperSettings.IsEnabled = False
            Case DalvoViaEnums.ExpertSystemCutType.TaperIn
                UpperTaperSettings.IsEnabled = True
                CylindricalSettings.IsEnabled = False
                LowerTaperSettings.IsEnabled = False
            Case DalvoViaEnums.ExpertSystemCutType.TaperOut
                UpperTaperSettings.IsEnabled = False
                CylindricalSettings.IsEnabled = False
                LowerTaperSettings.IsEnabled = True
            Case DalvoViaEnums.ExpertSystemCutType.TaperLand
                UpperTaperSettings.IsEnabled = True
                CylindricalSettings.IsEnabled = True
                LowerTaperSettings.IsEnabled = False
            Case DalvoViaEnums.ExpertSystemCutType.LandTaper
                UpperTaperSettings.IsEnabled = False
                CylindricalSettings.IsEnabled = True
                LowerTaperSettings.IsEnabled = True
            Case DalvoViaEnums.ExpertSystemCutType.TaperLandTaper
                UpperTaperSettings.IsEnabled = True
                CylindricalSettings.IsEnabled = True
                LowerTaperSettings.IsEnabled = True
        End Select

        ' The taper offsets also require finish quality to be off, while cylindrical offsets
        ' follow their row alone. Example: TaperLand with UseFinisQuality True enables the upper
        ' settings but disables the upper offsets.
        UpperOffsets.IsEnabled = UpperTaperSettings.IsEnabled AndAlso Not UseFinisQuality
        CylindricalOffsets.IsEnabled = CylindricalSettings.IsEnabled
        LowerOffsets.IsEnabled = LowerTaperSettings.IsEnabled AndAlso Not UseFinisQuality
    End Sub

#End Region

    ''' <summary>
    ''' The first pass takes _online from the parent, so an offline parent lets stored defaults
    ''' drive the selections. _online is then forced True, which makes later rebuilds pick first
    ''' items and lets UseFinishQualityChanged run.
    ''' </summary>
    Public Sub ControlChanged()
        _isFullReload = True
        _online = _parentPresenter.IsOnline

        BuildDataSources()
        LoadVisionData()

        _online = True
        _isFullReload = False
    End Sub

    ''' <summary>
    ''' Reloads the targets and tells the parent whether any exist before the view loads. New
    ''' entries are filled according to the mode, and modes other than Request and User fill
    ''' nothing. Existing entries go through the filtered-list path.
    ''' </summary>
    Private Sub LoadVisionData()
        LoadQualityTargetDataFromFile()
        _parentPresenter.UpdateTechnologyTypeState(_model.QualityTargets IsNot Nothing AndAlso _model.QualityTargets.Count > 0)
        View.LoadVision()

        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then CreateUpdatedQTList()
        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.NewEntry Then
            Select Case _parentPresenter.CurrentTechnologyMode.ModeType
                Case DalvoViaEnums.VisionSettingsMode.RequestMode : LoadUIForRequestMode()
                Case DalvoViaEnums.VisionSettingsMode.UserMode : LoadUIForUserMode()
            End Select
        Else
            LoadUIForExistingEntries()
        End If
    End Sub
    Public ReadOnly Property TechnologyType As DalvoViaEnums.UpdateType
        Get
            Return _parentPresenter.CurrentTechnologySource.TechnologyType
        End Get
    End Property

    Public Sub MachineChanged()
        'Nothing to do here. Machine, Workpiece and WireMaterial should not request a vision reload.
        'They are just used at Quality Target generation
    End Sub

    Public Sub WorkpieceChanged()

    End Sub

    Public Sub WireMaterialChanged()

    End Sub

    Public Sub WireDiameterChanged()

    End Sub

    Public Sub VariocutChanged()

    End Sub
    ''' <summary>
    ''' Returns while the list is being bound. Yes enables both the path and undercut settings, then
    ''' refreshes if the path was initialized, otherwise loads the offsets info. No disables both
    ''' settings.
    ''' </summary>
    Public Sub OffsetWirePathChanged()
        If Not _offsetWirePathReady Then Return
        If View.CurrentOffsetWirePath.IsYes Then
            View.UpdateOffsetWirePathSettingState(True, True)


            View.UpdatEliminateUndercutSettingState(True)
            If _offsetWirePathInitialized Then
                View.RefreshVision(False)
            Else
                View.LoadOffsetsInfo()
            End If
        Else
            View.UpdateOffsetWirePathSettingState(False, True)
            View.UpdatEliminateUndercutSettingState(False)
        End If

    End Sub
    Public Sub OffsetCornerBlendChanged()

    End Sub
    Public Sub EliminateUndercutsChanged()
        If Not _eliminateUndercutReady Then Exit Sub

    End Sub

    Public Sub AutomaticQualitytargetAssocChanged()
        If Not _automaticQTAReady Then Exit Sub

    End Sub

    ''' <summary>
    ''' With finish quality Yes, any cut type other than TaperLand or LandTaper becomes LandTaper;
    ''' for example, Cylindrical becomes LandTaper. With No, a changed cut type is reset to
    ''' _initialCutType and both taper rows are disabled. It reads the view's current item, so that
    ''' item must already be set.
    ''' </summary>
    Private Sub UpdateLoadedCutType()
        If View.CurrentUseFinishQuality.IsYes Then
            If _defaultData.CutType <> DalvoViaEnums.ExpertSystemCutType.TaperLand AndAlso _defaultData.CutType <> DalvoViaEnums.ExpertSystemCutType.LandTaper Then _defaultData.CutType = DalvoViaEnums.ExpertSystemCutType.LandTaper
        Else
            If _defaultData.CutType <> _initialCutType Then
                _defaultData.CutType = _initialCutType
                UpperTaperSettings.IsEnabled = False
                LowerTaperSettings.IsEnabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Does nothing until the first ControlChanged sets _online, or while the list is being bound.
    ''' It stores the flag, settles the cut type and re-enables the rows, then reloads unless a full
    ''' reload is running.
    ''' </summary>
    Public Sub UseFinishQualityChanged()
        If Not _useFinishQualityReady Or Not _online Then Exit Sub

        _defaultData.UseFinishQuality = View.CurrentUseFinishQuality.IsYes

        UpdateLoadedCutType()
        InitializeCutSettings(_defaultData.CutType)

        If _online AndAlso Not _isFullReload Then LoadVisionData()
    End Sub

#Region "Public Properties"
    ''' <summary>
    ''' Nothing until LoadDatasourceFromFile has run. TkmList and TeList follow the same rule.
    ''' </summary>
    Public ReadOnly Property RaList As List(Of RaItem)
        Get
            Return _model.RaItems
        End Get
    End Property
    Public ReadOnly Property TkmList As List(Of TkmItem)
        Get
            Return _model.TkmItems
        End Get
    End Property
    Public ReadOnly Property TeList As List(Of TeItem)
        Get
            Return _model.TeItems
        End Get
    End Property
    ''' <summary>
    ''' Acts only when the value actually changes. UseFinishQualityChanged then sets the flag again
    ''' from the view's current selection.
    ''' </summary>
    Public Sub ChangeFinishQuality(enabled As Boolean)
        If _defaultData.UseFinishQuality <> enabled Then
            _defaultData.UseFinishQuality = enabled
            UseFinishQualityChanged()
        End If
    End Sub

    ''' <summary>
    ''' Read by InitializeCutSettings to decide whether the upper and lower offsets are enabled.
    ''' </summary>
    Public ReadOnly Property UseFinisQuality As Boolean
        Get
            Return _defaultData.UseFinishQuality
        End Get
    End Property
    ''' <summary>
    ''' Created on first read, so it never returns Nothing unless Nothing is assigned.
    ''' HighQualityList behaves the same.
    ''' </summary>
    Public Property HighSpeedList As List(Of YesNoItem)
        Get
            If _highSpeedList Is Nothing Then
                _highSpeedList = DataHelpers.GetYesNoList
            End If
            Return _highSpeedList
        End Get
        Set(value As List(Of YesNoItem))
            _highSpeedList = value
        End Set
    End Property

    Public Property HighQualityList As List(Of YesNoItem)
        Get
            If _highQualityList Is Nothing Then
                _highQualityList = DataHelpers.GetYesNoList
            End If
            Return _highQualityList
        End Get
        Set(value As List(Of YesNoItem))
            _highQualityList = value
        End Set
    End Property
    Public ReadOnly Property LoadType As DalvoViaEnums.ExpertSystemLoadType
        Get
            Return _defaultData.LoadType
        End Get
    End Property
    Public ReadOnly Property CutType As DalvoViaEnums.ExpertSystemCutType
        Get
            Return _defaultData.CutType
        End Get
    End Property
    ''' <summary>
    ''' Any index other than 0 or 1 maps to the lower row; for example, 5 returns
    ''' LowerQualityTargets.
    ''' </summary>
    Public Function GetQualityTargetsByIndex(rowIndex As Integer) As BindingList(Of QualityTargetData)
        Select Case rowIndex
            Case 0 : Return _model.UpperQualityTargets
            Case 1 : Return _model.CylindricalQualityTargets
            Case Else : Return _model.LowerQualityTargets
        End Select
    End Function

    Public Property OffsetCutsNameList As List(Of StrategyItem)
        Get
            If _cutsNameList Is Nothing Then
                _cutsNameList = DataHelpers.GetOffsetCutsList
            End If
            Return _cutsNameList
        End Get
        Set(value As List(Of StrategyItem))
            _cutsNameList = value
        End Set
    End Property

    ''' <summary>
    ''' These return the shared objects themselves, so setting IsEnabled on them changes the shared
    ''' data. The offset properties below work the same way.
    ''' </summary>
    Public ReadOnly Property UpperTaperSettings As VisionSettingInfo
        Get
            Return _defaultData.UpperTaperSettings
        End Get
    End Property
    Public ReadOnly Property UpperOffsets As VisionOffsetInfo
        Get
            Return _defaultData.UpperOffsets
        End Get
    End Property
    Public ReadOnly Property CylindricalSettings As VisionSettingInfo
        Get
            Return _defaultData.CylindricalSettings
        End Get
    End Property
    Public ReadOnly Property CylindricalOffsets As VisionOffsetInfo
        Get
            Return _defaultData.CylindricalOffsets
        End Get
    End Property
    Public ReadOnly Property LowerTaperSettings As VisionSettingInfo
        Get
            Return _defaultData.LowerTaperSettings
        End Get
    End Property
    Public ReadOnly Property LowerOffsets As VisionOffsetInfo
        Get
            Return _defaultData.LowerOffsets
        End Get
    End Property
#End Region

    ''' <summary>
    ''' Same sequence as LoadVisionData, but the view is refreshed with RefreshVision(True) instead
    ''' of LoadVision. The machine, workpiece and other lists are not rebuilt.
    ''' </summary>
    Public Sub Reload()
        LoadQualityTargetDataFromFile()
        _parentPresenter.UpdateTechnologyTypeState(_model.QualityTargets IsNot Nothing AndAlso _model.QualityTargets.Count > 0)

        View.RefreshVision(True)

        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then CreateUpdatedQTList()
        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.NewEntry Then
            Select Case _parentPresenter.CurrentTechnologyMode.ModeType
                Case DalvoViaEnums.VisionSettingsMode.RequestMode : LoadUIForRequestMode()
                Case DalvoViaEnums.VisionSettingsMode.UserMode : LoadUIForUserMode()
            End Select
        Else
            LoadUIForExistingEntries()
        End If

    End Sub
    ''' <summary>
    ''' Requires LoadDatasourceFromFile to have run first. Offline, it matches the stored Ra by
    ''' Description and falls back to the first item with a warning; otherwise it takes the first
    ''' item and clears warnings.
    ''' </summary>
    Private Sub SetRa(rowindex As Integer)
        If _model.RaItems Is Nothing Then Throw New InvalidOperationException("Ra items not loaded")
        View.SetRaItems(rowindex, _model.RaItems)
        If Not _online AndAlso Not String.IsNullOrEmpty(GetSettingsInfoByIndex(rowindex).Ra) Then
            Dim ra As RaItem = (From r In _model.RaItems Where r.Description.Equals(GetSettingsInfoByIndex(rowindex).Ra)).FirstOrDefault
            If ra IsNot Nothing Then
                View.SetCurrentRa(rowindex, ra)
            Else
                WarnDataNotFound()
                View.SetCurrentRa(rowindex, _model.RaItems.FirstOrDefault)
            End If
        Else
            ClearWarnings()
            View.SetCurrentRa(rowindex, _model.RaItems.FirstOrDefault)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as SetRa, keyed on the stored Tkm description.
    ''' </summary>
    Private Sub SetTkm(rowindex As Integer)
        If _model.TkmItems Is Nothing Then Throw New InvalidOperationException("Tkm items not loaded")
        View.SetTkmItems(rowindex, _model.TkmItems)
        If Not _online AndAlso Not String.IsNullOrEmpty(GetSettingsInfoByIndex(rowindex).Tkm) Then
            Dim tkm As TkmItem = (From r In _model.TkmItems Where r.Description.Equals(GetSettingsInfoByIndex(rowindex).Tkm)).FirstOrDefault
            If tkm IsNot Nothing Then
                View.SetCurrentTkm(rowindex, tkm)
            Else
                WarnDataNotFound()
                View.SetCurrentTkm(rowindex, _model.TkmItems.FirstOrDefault)
            End If
        Else
            ClearWarnings()
            View.SetCurrentTkm(rowindex, _model.TkmItems.FirstOrDefault)
        End If
    End Sub
    ''' <summary>
    ''' Same pattern as SetRa, keyed on the stored Te description.
    ''' </summary>
    Private Sub SetTe(rowindex As Integer)
        If _model.TeItems Is Nothing Then Throw New InvalidOperationException("Te items not loaded")
        View.SetTeItems(rowindex, _model.TeItems)
        If Not _online AndAlso Not String.IsNullOrEmpty(GetSettingsInfoByIndex(rowindex).Te) Then
            Dim te As TeItem = (From r In _model.TeItems Where r.Description.Equals(GetSettingsInfoByIndex(rowindex).Te)).FirstOrDefault
            If te IsNot Nothing Then
                View.SetCurrentTe(rowindex, te)
            Else
                WarnDataNotFound()
                View.SetCurrentTe(rowindex, _model.TeItems.FirstOrDefault)
            End If
        Else
            ClearWarnings()
            View.SetCurrentTe(rowindex, _model.TeItems.FirstOrDefault)
        End If
    End Sub
    Private Sub SetHighSpeeds(rowindex As Integer)
        If _model.HighSpeeds Is Nothing Then Throw New InvalidOperationException("HighQuality items not set")
        View.SetHighSpeedItems(rowindex, _model.HighSpeeds)
        If Not _online AndAlso Not String.IsNullOrEmpty(GetSettingsInfoByIndex(rowindex).HighSpeed) Then
            Dim hs As YesNoItem
            Dim tevalue = GetSettingsInfoByIndex(rowindex).HighSpeed

            ' The stored value is a string, so it must equal ItemValue.ToString exactly for an
            ' item to match.
            hs = (From r In _model.HighSpeeds Where r.ItemValue.ToString.Equals(GetSettingsInfoByIndex(rowindex).HighSpeed)).FirstOrDefault
            If hs IsNot Nothing Then
                View.SetCurrentHighSpeed(rowindex, hs)
            Else
                WarnDataNotFound()
                View.SetCurrentHighSpeed(rowindex, _model.HighSpeeds.FirstOrDefault)
            End If
        Else
            ClearWarnings()
            View.SetCurrentHighSpeed(rowindex, _model.HighSpeeds.FirstOrDefault)
        End If

    End Sub

    ''' <summary>
    ''' Same matching as SetHighSpeeds: the stored string is compared with each item's
    ''' ItemValue.ToString.
    ''' </summary>
    Private Sub SetHighQualities(rowindex As Integer)
        If _model.HighQualities Is Nothing Then Throw New InvalidOperationException("High Quality items not loaded")
        View.SetHighQualityItems(rowindex, _model.HighQualities)
        If Not _online AndAlso Not String.IsNullOrEmpty(GetSettingsInfoByIndex(rowindex).HighQuality) Then
            Dim hs As YesNoItem = (From r In _model.HighQualities Where r.ItemValue.ToString.Equals(GetSettingsInfoByIndex(rowindex).HighQuality)).FirstOrDefault
            If hs IsNot Nothing Then
                View.SetCurrentHighQuality(rowindex, hs)
            Else
                WarnDataNotFound()
                View.SetCurrentHighQuality(rowindex, _model.HighQualities.FirstOrDefault)
            End If
        Else
            ClearWarnings()
            View.SetCurrentHighQuality(rowindex, _model.HighQualities.FirstOrDefault)
        End If
    End Sub

    ''' <summary>
    ''' Works only for existing entries, and only when the changed row is the first enabled row. It
    ''' then rebuilds the common info and the later rows' lists and selects their first entries.
    ''' Example: with TaperLandTaper, a change in row 1 returns False.
    ''' </summary>
    Private Function RebuildTargetDependencies(rowIndex As Integer) As Boolean
        If _parentPresenter.CurrentTechnologySource.TechnologyType <> DalvoViaEnums.UpdateType.ExistingEntry Then Return False
        If UpperTaperSettings.IsEnabled Then
            If rowIndex = 0 Then
                Dim currentQT = CStr(View.GetCurrentQualityTarget(rowIndex))
                ' Looked up in UpperQualityTargets even when the upper row is off. That list still
                ' holds the full list from the last load, because it is only ever reassigned from
                ' QualityTargets.
                Dim firstQt As QualityTargetData = (From qt In _model.UpperQualityTargets Where qt.Name.Equals(currentQT.ToString)).FirstOrDefault()
                LoadQualityDataCommonSettings(firstQt)
                CreateUpdatedQTList()
                If CylindricalSettings.IsEnabled Then View.SetCurrentQualityTarget(1, _model.CylindricalQualityTargets.First)
                If LowerTaperSettings.IsEnabled Then View.SetCurrentQualityTarget(2, _model.LowerQualityTargets.First)
                Return True
            End If
        ElseIf CylindricalSettings.IsEnabled Then
            If rowIndex = 1 Then
                Dim currentQT = CStr(View.GetCurrentQualityTarget(rowIndex))
                Dim firstQt As QualityTargetData = (From qt In _model.UpperQualityTargets Where qt.Name.Equals(currentQT.ToString)).FirstOrDefault()
                LoadQualityDataCommonSettings(firstQt)
                CreateUpdatedQTList()

                If LowerTaperSettings.IsEnabled Then View.SetCurrentQualityTarget(2, _model.LowerQualityTargets.First)
                Return True
            End If
        Else
            Dim currentQT = CStr(View.GetCurrentQualityTarget(rowIndex))
            Dim firstQt As QualityTargetData = (From qt In _model.UpperQualityTargets Where qt.Name.Equals(currentQT.ToString)).FirstOrDefault()
            LoadQualityDataCommonSettings(firstQt)
            CreateUpdatedQTList()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Exceptions are swallowed and only reset the guard, so a failure does not leave later calls
    ''' blocked. For existing entries, it stores the chosen target, syncs the parent's workpiece and
    ''' wire material when the lists were rebuilt online, and echoes the selection back to the view
    ''' under the guard.
    ''' </summary>
    Public Sub QualityTargetNameChanged(rowIndex As Integer)
        Try

            If _loadindQualityTarget Then Exit Sub
            Dim rebuildInfo As Boolean = RebuildTargetDependencies(rowIndex)
            Dim updatedQTList As BindingList(Of QualityTargetData) = GetQualityTargetsByIndex(rowIndex)
            If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
                Dim currentName = View.GetCurrentQualityTarget(rowIndex).ToString
                Dim selectedQT As QualityTargetData = (From qt In updatedQTList Where qt.Name.Equals(currentName)).FirstOrDefault()
                If selectedQT IsNot Nothing Then
                    GetSettingsInfoByIndex(rowIndex).QualityTarget = selectedQT
                    _loadindQualityTarget = True
                    If rebuildInfo AndAlso _online Then

                        ' Selects by description from the common info. If no description matches,
                        ' the parent receives Nothing.
                        _parentPresenter.CurrentWorkpiece = (From w In _model.Workpieces Where w.Description = _commonQualityTargetInfo.Workpiece).FirstOrDefault
                        _parentPresenter.CurrentWireMaterial = (From w In _model.WireMaterials Where w.Description = _commonQualityTargetInfo.WireMaterial).FirstOrDefault
                    End If

                    View.SetCurrentQualityTarget(rowIndex, selectedQT)
                    _loadindQualityTarget = False
                End If
            End If
        Catch ex As Exception
            _loadindQualityTarget = False
        End Try
    End Sub
    ''' <summary>
    ''' Runs only when online and given a target. It keeps the current info unless machine,
    ''' workpiece, wire material or diameter differ, ignoring case; for example, "ABC" and "abc"
    ''' count as the same. It returns True in every case where it runs.
    ''' </summary>
    Private Function LoadQualityDataCommonSettings(data As QualityTargetData) As Boolean
        Dim commonInfoChanged As Boolean = False
        If _online AndAlso data IsNot Nothing Then

            If _commonQualityTargetInfo Is Nothing Then
                _commonQualityTargetInfo = New QualityTargetCommonInfo()
                _commonQualityTargetInfo.Machine = data.MachineName
                _commonQualityTargetInfo.Workpiece = data.WorkpieceName
                _commonQualityTargetInfo.WireDiameter = data.WireDiameter
                _commonQualityTargetInfo.WireMaterial = data.WireMaterial
                commonInfoChanged = True
            Else
                If Not _commonQualityTargetInfo.Machine.Equals(data.MachineName, StringComparison.OrdinalIgnoreCase) Or Not _commonQualityTargetInfo.Workpiece.Equals(data.WorkpieceName, StringComparison.OrdinalIgnoreCase) Or Not _commonQualityTargetInfo.WireMaterial.Equals(data.WireMaterial, StringComparison.OrdinalIgnoreCase) Or Not _commonQualityTargetInfo.WireDiameter.Equals(data.WireDiameter, StringComparison.OrdinalIgnoreCase) Then
                    _commonQualityTargetInfo = New QualityTargetCommonInfo()
                    _commonQualityTargetInfo.Machine = data.MachineName
                    _commonQualityTargetInfo.Workpiece = data.WorkpieceName
                    _commonQualityTargetInfo.WireDiameter = data.WireDiameter
                    _commonQualityTargetInfo.WireMaterial = data.WireMaterial
                    commonInfoChanged = True
                Else
                    commonInfoChanged = True
                End If
            End If
        End If

        Return commonInfoChanged
    End Function

    ''' <summary>
    ''' Copies six selections into the shared defaults before the view copies its own, so every
    ''' current item must be set.
    ''' </summary>
    Public Sub RetrieveVisionData()
        DefaultData.AutomaticQTA = View.CurrentAutomaticQTA.IsYes
        DefaultData.OffsetCornerBlend = View.CurrentOffsetCornerBlend.ItemValue
        DefaultData.OffsetWirePath = View.CurrentOffsetWirePath.IsYes
        DefaultData.EliminateUndercut = View.CurrentEliminateUndercut.IsYes
        DefaultData.UseFinishQuality = View.CurrentUseFinishQuality.IsYes
        DefaultData.Variocut = View.CurrentVariocut.ItemValue
        View.RetrieveVisionData()
    End Sub

    Public Sub SaveQualityTargets()
        ' The new entry takes the parent's current control, machine and workpiece descriptions and
        ' the wire material's Wire1, with an empty string as the last argument.
        Dim newentry = View.RetrieveQualityTargets(_parentPresenter.CurrentControl.Description, _parentPresenter.CurrentMachine.Description, _parentPresenter.CurrentWorkpiece.Description, _parentPresenter.CurrentWireMaterial.Wire1, String.Empty)
        If newentry IsNot Nothing Then
            VisionDataManager.SaveQualityTargetData(newentry, _model.QualityTargets.Select(Function(p) p.Name), True)
            ' Unlike LoadQualityTargetDataFromFile, this reload is not filtered by mode or
            ' control. The row lists keep their previous references until the next load.
            _model.QualityTargets = New BindingList(Of QualityTargetData)(VisionDataManager.LoadQualityTargetData(True, "", DalvoViaEnums.QTLoadType.Read))
        End If
    End Sub

    ''' <summary>
    ''' Mirrors GetQualityTargetsByIndex: any index other than 0 or 1 returns the lower row's
    ''' settings.
    ''' </summary>
    Public Function GetSettingsInfoByIndex(rowIndex As Integer) As VisionSettingInfo
        Select Case rowIndex
            Case 0 : Return UpperTaperSettings
            Case 1 : Return CylindricalSettings
            Case Else : Return LowerTaperSettings
        End Select
    End Function

    ''' <summary>
    ''' Does nothing until common info exists. It pushes the lists from the first enabled row
    ''' downward; for example, with the upper row off, only rows 1 and 2 are sent.
    ''' </summary>
    Private Sub CreateUpdatedQTList()
        If _commonQualityTargetInfo Is Nothing Then Exit Sub

        If UpperTaperSettings.IsEnabled Then
            UpdateQualityTargetLists(_commonQualityTargetInfo)
            View.SetQualityTargets(_model.UpperQualityTargets, 0)
            View.SetQualityTargets(_model.CylindricalQualityTargets, 1)
            View.SetQualityTargets(_model.LowerQualityTargets, 2)

        ElseIf CylindricalSettings.IsEnabled Then
            UpdateQualityTargetLists(_commonQualityTargetInfo)
            View.SetQualityTargets(_model.CylindricalQualityTargets, 1)
            View.SetQualityTargets(_model.LowerQualityTargets, 2)
        Else
            UpdateQualityTargetLists(_commonQualityTargetInfo)
            View.SetQualityTargets(_model.LowerQualityTargets, 2)
        End If
    End Sub
    ''' <summary>
    ''' The first enabled row gets the full list. Each later enabled row gets the upper list (or the
    ''' cylindrical list if upper is off) filtered by workpiece and wire material, compared
    ''' case-sensitively. Disabled rows keep their old lists.
    ''' </summary>
    Private Sub UpdateQualityTargetLists(data As QualityTargetCommonInfo)
        If UpperTaperSettings.IsEnabled Then
            _model.UpperQualityTargets = _model.QualityTargets
        End If

        If CylindricalSettings.IsEnabled Then
            If UpperTaperSettings.IsEnabled Then
                _model.CylindricalQualityTargets = New BindingList(Of QualityTargetData)((From q In _model.UpperQualityTargets Where q.WorkpieceName.Equals(data.Workpiece) AndAlso q.WireMaterial.Equals(data.WireMaterial)).ToList)
            Else
                _model.CylindricalQualityTargets = _model.QualityTargets
            End If
        End If

        If LowerTaperSettings.IsEnabled Then
            If UpperTaperSettings.IsEnabled Then
                _model.LowerQualityTargets = New BindingList(Of QualityTargetData)((From q In _model.UpperQualityTargets Where q.WorkpieceName.Equals(data.Workpiece) AndAlso q.WireMaterial.Equals(data.WireMaterial)).ToList)
            ElseIf CylindricalSettings.IsEnabled Then
                _model.LowerQualityTargets = New BindingList(Of QualityTargetData)((From q In _model.CylindricalQualityTargets Where q.WorkpieceName.Equals(data.Workpiece) AndAlso q.WireMaterial.Equals(data.WireMaterial)).ToList)
            Else
                _model.LowerQualityTargets = _model.QualityTargets
            End If
        End If
    End Sub

#Region "UIMessage"
    ''' <summary>
    ''' The warning is shown by the parent. A later ClearWarnings in the same loading pass, as in
    ''' the default branches above, hides it again.
    ''' </summary>
    Private Sub WarnDataNotFound()
        _parentPresenter.ShowWarning(My.Resources.MissingDataWarning)
    End Sub
    Private Sub ClearWarnings()
        _parentPresenter.HideWarning()
    End Sub

#End Region

End Class
