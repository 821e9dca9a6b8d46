' Drives a three-row wire-cutting settings view: row 0 is the upper taper, row 1 the cylindrical
' land and row 2 the lower taper. LoadVisionData is the entry point. It reads stored quality
' targets, filters them by mode and machine, and then fills the rows in one of three ways: the
' request-mode cascade, user-mode strategy grids, or existing quality targets. Each request-mode
' step takes the row's current selection and loads its children from a repository, from piece
' height down to cut settings, strategy and cuts. While _online is False, each step restores saved
' values from DalvoViaDefaultData and raises one pending warning when a value cannot be matched.
' InitService must run before any repository call, and ParentPresenter must be set before either.
Imports System.ComponentModel
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers
Imports BRIVORIO.TALRINIX.Repositories
Imports BRIVORIO.TALRINIX.Data
Imports BRIVORIO.TALRINIX.Models

Partial Public Class Vision5Presenter
    Inherits Presenter(Of IVision5ControlView)
#Region "Private inner class"
    ''' <summary>
    ''' Signature of the private QualityTarget event: it takes no arguments and returns nothing.
    ''' </summary>
    Private Delegate Sub QualityTargetEventHandler()
#End Region
#Region "Fields"
    ''' <summary>
    ''' Created lazily by SetupServices. Every repository lookup in this class goes through it, so
    ''' it is Nothing until InitService has run.
    ''' </summary>
    Private _talvevioServiceFacade As ServiceFacade
    ''' <summary>
    ''' Holds the shared quality-target lists and the per-row lists, which are indexed 0 to 2 by
    ''' rowIndex like the view rows.
    ''' </summary>
    Private _model As Vision5Model
    ''' <summary>
    ''' Saved settings shared with the caller. The offline pass reads defaults from it, and
    ''' UpdateLoadedCutType, UseFinishQualityChanged and RetrieveVisionData write back into the same
    ''' object.
    ''' </summary>
    Private _defaultData As DalvoViaDefaultData
    ''' <summary>
    ''' Cut type captured at construction. UpdateLoadedCutType restores it when finish quality is
    ''' switched off after it was forced to LandTaper.
    ''' </summary>
    Private _initialCutType As DalvoViaEnums.ExpertSystemCutType
    ''' <summary>
    ''' Machine, workpiece and wire snapshot of the quality target chosen in the first enabled row.
    ''' The other rows' lists are filtered by it. While it is Nothing, CreateUpdatedQTList does
    ''' nothing.
    ''' </summary>
    Private _commonQualityTargetInfo As QualityTargetCommonInfo
    ''' <summary>
    ''' True while QualityTargetNameChanged re-applies a chosen target. SetQualityTargetItem,
    ''' LoadUIForExistingEntries, WireMaterialChanged and QualityTargetNameChanged return early
    ''' while it is set, and StrategyElementChanged takes its quality-target path.
    ''' </summary>
    Private _loadindQualityTarget As Boolean
    Private _qualityTargetListInitialized As Boolean
    ''' <summary>
    ''' Set around the SetCurrentStrategyItem calls inside StrategyElementChanged, so that a
    ''' strategy change fired back by the view returns at once instead of rebuilding the cuts again.
    ''' </summary>
    Private _updatingStrategy As Boolean
    ''' <summary>
    ''' Becomes True after the first LoadVisionData. From then on BuildDatasource skips rebuilding
    ''' the global combo lists, and UseFinishQualityChanged is allowed to trigger a reload.
    ''' </summary>
    Private _visionReady As Boolean
    ''' <summary>
    ''' False selects the path that restores saved values from _defaultData and warns on a miss.
    ''' True selects first-item picks and clears warnings. InitService copies it from the parent,
    ''' and LoadVisionData sets it True when it ends.
    ''' </summary>
    Private _online As Boolean
    ''' <summary>
    ''' Lets only one warning show at a time: the first Warn* call sets it, and later ones do
    ''' nothing until ClearWarnings resets it.
    ''' </summary>
    Private _dataWarningPending As Boolean
    ''' <summary>
    ''' ResetDataSourceToNew sets this False, so the quality warning it has just raised is not
    ''' hidden by the ClearWarnings calls made during the reload.
    ''' </summary>
    Private _canClearWarning As Boolean = True

    'Events
    Private Event QualityTarget As QualityTargetEventHandler

    'Private flags needed for initialization
    Dim _mapper As FileDataMapper
    Private _parentPresenter As DalvoViaMainPresenter
    ''' <summary>
    ''' True only while LoadVisionData runs. UseFinishQualityChanged ignores changes fired during
    ''' that time.
    ''' </summary>
    Private _loadInitiated As Boolean
    ''' <summary>
    ''' Each *Ready flag pairs with a view list. SetItemsSource lowers the flag while the list is
    ''' rebound, and the matching Changed handler returns early while it is False, so rebinding does
    ''' not start the cascade twice.
    ''' </summary>
    Private _controlReady As Boolean
    Private _machineReady As Boolean
    Private _workpieceReady As Boolean
    Private _wireMaterialReady As Boolean
    Private _wireDiameterReady As Boolean
    Private _pieceHeightReady As Boolean
    Private _toleranceReady As Boolean
    Private _technologyPriorityReady As Boolean
    Private _taperAngleReady As Boolean
    Private _variocutReady As Boolean
    Private _sandblastReady As Boolean
    Private _nozzleTypeReady As Boolean
    Private _formToleranceReady As Boolean
    Private _strategyReady As Boolean
    Private _sandblastElementReady As Boolean
    Private _optionReady As Boolean
    Private _qualityTargetReady As Boolean
    Private _useFinishQualityReady As Boolean
    Private _eliminateUndercutsReady As Boolean
    Private _offsetCornerBlendReady As Boolean
    Private _offsetWirePathReady As Boolean
    Private _processingThread As Threading.Thread
    ''' <summary>
    ''' Cut setting chosen per row. LoadStrategyElement stores it through SetCurrentCutItemByIndex,
    ''' and callers read it back through GetCurrentCutItemByIndex or the three properties.
    ''' </summary>
    Private _upperCutItem As CutItem
    Private _cylindricalCutItem As CutItem
    Private _lowerCutItem As CutItem
#End Region

#Region "Properties"
    ''' <summary>
    ''' Must be assigned before InitService, LoadVisionData or any Changed handler runs. They all
    ''' dereference it for mode, source, database and warnings.
    ''' </summary>
    Public Property ParentPresenter As DalvoViaMainPresenter
        Get
            Return _parentPresenter
        End Get
        Set(ByVal value As DalvoViaMainPresenter)
            _parentPresenter = value
        End Set
    End Property
    Public ReadOnly Property DefaultData As DalvoViaDefaultData
        Get
            Return _defaultData
        End Get
    End Property
#End Region
#Region "Constructor"
    ''' <summary>
    ''' Does not create the service facade; InitService does that. The cut type is copied here
    ''' before anything can change _defaultData.CutType.
    ''' </summary>
    Public Sub New(ByVal currentView As IVision5ControlView, ByVal defaultData As DalvoViaDefaultData)
        MyBase.New(currentView)
        _model = New Vision5Model()
        _defaultData = defaultData
        _initialCutType = _defaultData.CutType
        _mapper = New FileDataMapper()
    End Sub

    ''' <summary>
    ''' Creates the facade on first use and reconfigures it on later calls with the new database
    ''' flag. It returns True in every case.
    ''' </summary>
    Private Function SetupServices(ByVal isUserDatabase As Boolean) As Boolean
        If _talvevioServiceFacade Is Nothing Then
            _talvevioServiceFacade = New ServiceFacade
            _talvevioServiceFacade.SetupService(isUserDatabase)
        Else
            _talvevioServiceFacade.SetupService(isUserDatabase)
        End If
        Return True
    End Function

#End Region
#Region "Public methods"
    ''' <summary>
    ''' Chooses the database. Offline, it uses the saved default data's type. Online, it uses the
    ''' parent's current database. Any type other than DalvoViaDefaultDatabase counts as a user
    ''' database, so DalvoViaDefaultDatabase gives False and every other type gives True.
    ''' </summary>
    Public Sub InitService()
        Dim isUncdbDatabase As Boolean = False
        _online = _parentPresenter.IsOnline
        If Not _online Then
            isUncdbDatabase = If(_defaultData.DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, False, True)
        Else
            isUncdbDatabase = If(_parentPresenter.CurrentDatabase.DatabaseType = DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, False, True)
        End If
        SetupServices(isUncdbDatabase)
    End Sub

    ''' <summary>
    ''' Returns the repository children of entity. When entity is Nothing, for example because no
    ''' row matched the view text, the children of Guid.Empty are requested instead.
    ''' </summary>
    Private Function GetUpdatedListAfterChange(Of T As DataItem)(ByVal repository As IRepository(Of T), ByVal entity As DataItem) As IEnumerable(Of T)
        Dim itm As DataItem = entity
        If itm Is Nothing Then
            Return repository.GetByParentId(Guid.Empty)
        Else
            Return repository.GetByParentId(itm.Id)
        End If
    End Function

    ''' <summary>
    ''' The flag is passed ByRef, so the actual field is lowered while the view rebinds and raised
    ''' afterwards. If the setter throws, the flag stays False and its handler keeps ignoring
    ''' changes.
    ''' </summary>
    Private Sub SetItemsSource(Of T As DataItem)(ByVal items As IEnumerable(Of T), ByRef flag As Boolean, ByVal rowIndex As Integer, ByVal setterMethod As Action(Of IEnumerable(Of T), Integer))
        flag = False
        setterMethod.Invoke(items, rowIndex)
        flag = True
    End Sub

    ''' <summary>
    ''' Same flag bracketing as the row overload, for lists that are not tied to a row.
    ''' </summary>
    Private Sub SetItemsSource(Of T As DataItem)(ByVal items As IEnumerable(Of T), ByRef flag As Boolean, ByVal setterMethod As Action(Of IEnumerable(Of T)))
        flag = False
        setterMethod.Invoke(items)
        flag = True
    End Sub

    ''' <summary>
    ''' Offline, a defaultValue of -1 or less means nothing is saved and the first value is used.
    ''' Otherwise the given match is used, or a warning is raised and the first value is used. For
    ''' example, defaultValue 3 with match Nothing warns and picks values(0). Online, currentValue
    ''' is left unchanged and only notifyMethod runs.
    ''' </summary>
    Private Sub LoadDefaultByValue(Of T As DataItem)(ByVal defaultValue As Integer, ByRef currentValue As T, ByVal match As T, ByVal values As IEnumerable(Of T), ByVal notifyMethod As Action)
        'set current value according to defaults, otherwise assign first element
        If Not _online Then
            If defaultValue > -1 Then
                If match IsNot Nothing Then
                    currentValue = match
                Else
                    WarnDataNotFound()
                    currentValue = values.FirstOrDefault()
                End If
            Else
                currentValue = values.FirstOrDefault()
            End If

        Else
            ClearWarnings()
            notifyMethod.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' String variant of the method above: Nothing or an empty string means no saved default.
    ''' </summary>
    Private Sub LoadDefaultByValue(Of T As DataItem)(ByVal defaultValue As String, ByRef currentValue As T, ByVal match As T, ByVal values As IEnumerable(Of T), ByVal notifyMethod As Action)
        'set current value according to defaults, otherwise assign first element
        If Not _online Then
            If Not String.IsNullOrEmpty(defaultValue) Then
                If match IsNot Nothing Then
                    currentValue = match
                Else
                    WarnDataNotFound()
                    currentValue = values.FirstOrDefault()
                End If
            Else
                currentValue = values.FirstOrDefault()
            End If

        Else
            ClearWarnings()
            notifyMethod.Invoke()
        End If
    End Sub

    ''' <summary>
    ''' Offline, this follows the same rules as LoadDefaultByValue but pushes the choice through
    ''' setterMethod for one row. Online, a match is used only when the parent allows missing values
    ''' to reload; otherwise the first value is used. An empty list passes Nothing to the setter.
    ''' </summary>
    Private Sub LoadDefaultRowIndexByValue(Of T As DataItem)(ByVal rowIndex As Integer, ByVal defaultValue As String, ByVal match As T, ByVal setterMethod As Action(Of Integer, T), ByVal values As IEnumerable(Of T))
        If Not _online Then
            If Not String.IsNullOrEmpty(defaultValue) Then
                If match IsNot Nothing Then
                    setterMethod.Invoke(rowIndex, match)
                Else
                    WarnDataNotFound()
                    setterMethod.Invoke(rowIndex, values.FirstOrDefault())
                End If
            Else
                setterMethod.Invoke(rowIndex, values.FirstOrDefault())
            End If
        Else
            ClearWarnings()
            If match Is Nothing Then
                setterMethod.Invoke(rowIndex, values.FirstOrDefault())
            Else
                If _parentPresenter.AllowMissingValuesReload Then
                    setterMethod.Invoke(rowIndex, match)
                Else
                    setterMethod.Invoke(rowIndex, values.FirstOrDefault())
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Integer variant: any defaultValue of -1 or less counts as no saved default, and the
    ''' remaining branches match the string version.
    ''' </summary>
    Private Sub LoadDefaultRowIndexByValue(Of T As DataItem)(ByVal rowIndex As Integer, ByVal defaultValue As Integer, ByVal match As T, ByVal setterMethod As Action(Of Integer, T), ByVal values As IEnumerable(Of T))
        If Not _online Then
            If defaultValue > -1 Then
                If match IsNot Nothing Then
                    setterMethod.Invoke(rowIndex, match)
                Else
                    WarnDataNotFound()
                    setterMethod.Invoke(rowIndex, values.FirstOrDefault())
                End If
            Else
                setterMethod.Invoke(rowIndex, values.FirstOrDefault())
            End If
        Else
            ClearWarnings()
            If match Is Nothing Then
                setterMethod.Invoke(rowIndex, values.FirstOrDefault())
            Else
                If _parentPresenter.AllowMissingValuesReload Then
                    setterMethod.Invoke(rowIndex, match)
                Else
                    setterMethod.Invoke(rowIndex, values.FirstOrDefault())
                End If
            End If
        End If
    End Sub

#Region "Mode requests and updates"

#Region "Request mode values update"

#Region "Predicates"

    ''' <summary>
    ''' Uses Equals, so strings compare by exact case and Double values by exact bits. For example,
    ''' 0.1 + 0.2 does not equal 0.3.
    ''' </summary>
    Private Function StringComparePredicate(ByVal p As String, ByVal q As String) As Boolean
        Return p.Equals(q)
    End Function

    Private Function IntegerComparePredicate(ByVal p As Integer, ByVal q As Integer) As Boolean
        Return p.Equals(q)
    End Function

    Private Function DoubleComparePredicate(ByVal p As Double, ByVal q As Double) As Boolean
        Return p.Equals(q)
    End Function

#End Region
    ''' <summary>
    ''' Skipped until the wire-material list is ready and while a quality target is being
    ''' re-applied. Otherwise it rebuilds the global settings and reruns the whole load.
    ''' </summary>
    Public Sub WireMaterialChanged()
        If _wireMaterialReady = True And _loadindQualityTarget = False Then
            BuildDatasource()
            LoadVisionThread()
        End If
    End Sub

    ''' <summary>
    ''' For pocket loads that are not cylindrical, finish quality is forced to Yes and locked. A
    ''' cylindrical pocket leaves the choice editable, and every other load type locks it.
    ''' UseFinishQualities must already be built.
    ''' </summary>
    Private Sub InitializeFinishQualitySetting()
        If LoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket Then
            If CutType <> DalvoViaEnums.ExpertSystemCutType.Cylindrical Then
                View.CurrentUseFinishQuality = _model.UseFinishQualities.Where(Function(p) p.IsYes).FirstOrDefault()
                View.UpdateFinishQualitySettingState(False)
            Else
                View.UpdateFinishQualitySettingState(True)
            End If
        Else
            View.UpdateFinishQualitySettingState(False)
        End If
    End Sub
    ''' <summary>
    ''' The order matters. UpdateLoadedCutType reads the finish-quality selection, so the combos
    ''' must exist first. InitializeCutSettings then enables rows from the cut type that step may
    ''' have changed, for example Cylindrical forced to LandTaper.
    ''' </summary>
    Private Sub BuildDatasource()

        'build offset menu settings
        If Not _visionReady Then
            BuildOffsetCornerBlend()
            BuildEliminateUndercut()
            BuildOffsetWirePath()
            BuildUseFinishQuality()
            BuildBaseVariocut()
        End If

        InitializeFinishQualitySetting()
        UpdateLoadedCutType()
        InitializeCutSettings(_defaultData.CutType)
    End Sub

    Public Sub WireDiameterChanged()
    End Sub

    ''' <summary>
    ''' Runs the full load. The warning for an existing entry with no targets is raised before the
    ''' parent is told whether targets exist. At the end, _online and _visionReady become True, so
    ''' every later handler takes the online branch.
    ''' </summary>
    Public Sub LoadVisionData()

        LoadVisionDataFromFile()

        ' An empty list counts the same as Nothing. Both report no quality targets to the parent.
        Dim isQualityAvailable As Boolean = If(_model.QualityTargets IsNot Nothing AndAlso _model.QualityTargets.Count > 0, True, False)

        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry AndAlso Not isQualityAvailable Then
            WarnQualityDataNotFound()
        End If
        _parentPresenter.UpdateTechnologyTypeState(isQualityAvailable)

        ' Lets UseFinishQualityChanged ignore combo changes fired while the view reloads. It is
        ' cleared again after both branches.
        _loadInitiated = True

        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.NewEntry Then
            View.LoadVision()
            LoadByMode()
        Else
            ' Offline, an existing entry loads only when every enabled row's saved target name is
            ' still present. Otherwise the parent source is reset to a new entry and the rows are
            ' filled by mode.
            If CanLoadExistingQualityTargets() Then
                View.LoadVision()
                LoadUIForExistingEntries()
            Else
                WarnQualityDataNotFound()
                ResetDataSourceToNew()
            End If

        End If

        _loadInitiated = False
        _online = True
        _visionReady = True
    End Sub

    ''' <summary>
    ''' Keeps the quality warning visible. ClearWarnings is disabled while LoadByMode runs its
    ''' online-style clears, then enabled again.
    ''' </summary>
    Private Sub ResetDataSourceToNew()
        _canClearWarning = False
        _parentPresenter.ResetSourceToNew()
        View.LoadVision()
        LoadByMode()
        _canClearWarning = True
    End Sub

    ''' <summary>
    ''' Only RequestMode and UserMode fill rows. Any other mode leaves the rows as LoadVision left
    ''' them.
    ''' </summary>
    Private Sub LoadByMode()
        Select Case _parentPresenter.CurrentTechnologyMode.ModeType
            Case DalvoViaEnums.VisionSettingsMode.RequestMode
                LoadUIForRequestMode()

            Case DalvoViaEnums.VisionSettingsMode.UserMode
                LoadUIForUserMode()
        End Select
    End Sub

#End Region
#End Region

    ''' <summary>
    ''' Checks only offline. For each enabled row, the saved QualityTargetName must match a list
    ''' entry ignoring case, so "A" matches "a". One missing name returns False. Online, the result
    ''' is True without checking.
    ''' </summary>
    Private Function CanLoadExistingQualityTargets() As Boolean
        Dim enableQualityTargets As Boolean = True
        If Not _online Then
            If UpperTaperSettings.IsEnabled = True Then
                If _model.UpperQualityTargets.AsQueryable().Count(Function(p) p.Name.Equals(GetSettingInfoByIndex(0).QualityTargetName, StringComparison.OrdinalIgnoreCase)) = 0 Then
                    Return False
                End If
            End If
            If CylindricalSettings.IsEnabled = True Then
                If _model.CylindricalQualityTargets.AsQueryable().Count(Function(p) p.Name.Equals(GetSettingInfoByIndex(1).QualityTargetName, StringComparison.OrdinalIgnoreCase)) = 0 Then
                    Return False
                End If
            End If
            If LowerTaperSettings.IsEnabled = True Then
                If _model.LowerQualityTargets.AsQueryable().Count(Function(p) p.Name.Equals(GetSettingInfoByIndex(2).QualityTargetName, StringComparison.OrdinalIgnoreCase)) = 0 Then
                    Return False
                End If
            End If

        Else
            Return True
        End If

        Return enableQualityTargets
    End Function

    ''' <summary>
    ''' Fills only the first level, piece heights, for each enabled row. The following levels are
    ''' filled by PieceHeightChanged and the handlers chained after it.
    ''' </summary>
    Private Sub LoadUIForRequestMode()
        If UpperTaperSettings.IsEnabled = True Then
            SetPieceHeight(0)
        End If
        If CylindricalSettings.IsEnabled = True Then
            SetPieceHeight(1)
        End If
        If LowerTaperSettings.IsEnabled = True Then
            SetPieceHeight(2)
        End If
    End Sub

    ''' <summary>
    ''' Narrows the three lists to targets that share machine, workpiece and wire with the current
    ''' choice before each enabled row selects its target.
    ''' </summary>
    Private Sub LoadUIForExistingEntries()
        'update quality targets according to the intersection of the three sets
        CreateUpdatedQTList()
        If _loadindQualityTarget = True Then
            Return
        End If
        If UpperTaperSettings.IsEnabled = True Then
            SetQualityTargetItem(0)
        End If
        If CylindricalSettings.IsEnabled = True Then
            SetQualityTargetItem(1)
        End If
        If LowerTaperSettings.IsEnabled = True Then
            SetQualityTargetItem(2)
        End If
    End Sub

    ''' <summary>
    ''' In user mode the rows get strategy grids and cuts directly, with none of the repository
    ''' cascade.
    ''' </summary>
    Private Sub LoadUIForUserMode()
        'load grids according to data
        If UpperTaperSettings.IsEnabled = True Then
            SetUserModeGrid(0)
        End If
        If CylindricalSettings.IsEnabled = True Then
            SetUserModeGrid(1)
        End If
        If LowerTaperSettings.IsEnabled = True Then
            SetUserModeGrid(2)
        End If
    End Sub

    ''' <summary>
    ''' Blanks every dependent list and the cut grid for one row and disables OK, so an incomplete
    ''' row cannot be confirmed.
    ''' </summary>
    Private Sub ClearGridData(ByVal rowIndex As Integer)

        View.SetSandblastElements(Nothing, rowIndex)
        View.SetOptions(Nothing, rowIndex)
        View.SetStrategies(Nothing, rowIndex)
        View.LoadGridsData(rowIndex, Nothing)
        _parentPresenter.UpdateOKButtonState(False)
    End Sub

    ''' <summary>
    ''' Selects and applies a quality target for one row and resolves its cut settings. Any
    ''' exception ends the method, leaving the row as far as it got.
    ''' </summary>
    Private Sub SetQualityTargetItem(ByVal rowIndex As Integer)
        Try

            Dim settingInfo As VisionSettingInfo
            If _loadindQualityTarget Then
                Return
            End If

            ' The list is rebound with the ready flag lowered, so the view's selection change does
            ' not re-enter while the list is replaced.
            _qualityTargetReady = False
            View.SetQualityTargets(GetQualityTargetListByIndex(rowIndex), rowIndex)
            _qualityTargetReady = True

            settingInfo = GetSettingInfoByIndex(rowIndex)
            Dim qList As BindingList(Of QualityTargetData) = GetQualityTargetListByIndex(rowIndex)

            ' Offline with a saved name, the matching target is used, otherwise the first one with
            ' a warning. Cut settings are then resolved through GetCutSettingsForQualityTarget,
            ' and the row is cleared if none are found.
            If Not _online Then
                If qList.Count > 0 AndAlso Not String.IsNullOrEmpty(settingInfo.QualityTargetName) Then
                    Dim qd = qList.Where(Function(p) p.Name.Equals(settingInfo.QualityTargetName, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
                    If qd IsNot Nothing Then
                        settingInfo.QualityTarget = qd
                    Else
                        WarnDataNotFound()
                        settingInfo.QualityTarget = qList.FirstOrDefault()
                    End If
                    _model.CutSettings(rowIndex) = GetCutSettingsForQualityTarget(settingInfo.QualityTarget)

                    If _model.CutSettings(rowIndex) IsNot Nothing AndAlso _model.CutSettings(rowIndex).Count > 0 Then
                        View.SetCurrentQualityTarget(rowIndex, settingInfo.QualityTarget, _model.CutSettings(rowIndex).First())
                        _parentPresenter.UpdateOKButtonState(True)
                    Else
                        View.SetCurrentQualityTarget(rowIndex, settingInfo.QualityTarget, Nothing)
                        ClearGridData(rowIndex)
                    End If
                Else
                    ' Offline with no saved name or an empty list, the first target is taken. OK
                    ' is enabled even if the cut settings come back Nothing.
                    settingInfo.QualityTarget = qList.FirstOrDefault()
                    _model.CutSettings(rowIndex) = GetCutSettingsForQualityTarget(settingInfo.QualityTarget)
                    View.SetCurrentQualityTarget(rowIndex, settingInfo.QualityTarget, If(_model.CutSettings(rowIndex) IsNot Nothing, _model.CutSettings(rowIndex).FirstOrDefault(), Nothing))
                    _parentPresenter.UpdateOKButtonState(True)
                End If
            Else
                ' Online, the first target is applied. A target whose parameter chain finds no cut
                ' settings raises the quality warning rather than the missing-data one.
                ClearWarnings()
                If _loadindQualityTarget = False Then
                    settingInfo.QualityTarget = qList.FirstOrDefault()
                    _model.CutSettings(rowIndex) = GetCutSettingsForQualityTarget(settingInfo.QualityTarget)
                    If _model.CutSettings(rowIndex) IsNot Nothing AndAlso _model.CutSettings(rowIndex).Count > 0 Then
                        View.SetCurrentQualityTarget(rowIndex, settingInfo.QualityTarget, _model.CutSettings(rowIndex).First())
                    Else
                        WarnQualityDataNotFound()
                        View.SetCurrentQualityTarget(rowIndex, settingInfo.QualityTarget, Nothing)
                    End If
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Request mode only. Piece heights are the children of the parent's current wire material, and
    ''' each row gets its own list. The saved default is matched by Description, which
    ''' UpdateCurrentDefaults fills with the target's plain piece-height text.
    ''' </summary>
    Private Sub SetPieceHeight(ByVal rowIndex As Integer)
        Try
            If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
                Return
            End If
            _model.PieceHeights(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.PieceHeightRepository, _parentPresenter.CurrentWireMaterial).ToList()
            SetItemsSource(_model.PieceHeights(rowIndex), _pieceHeightReady, rowIndex, AddressOf View.SetPieceHeights)
            LoadDefaultRowIndexByValue(rowIndex, _
                                                   GetSettingInfoByIndex(rowIndex).PieceHeight, _
                                                   _model.PieceHeights(rowIndex).Where(Function(p) p.Description.Equals(GetSettingInfoByIndex(rowIndex).PieceHeight)).FirstOrDefault(), _
                                                   AddressOf View.SetCurrentPieceHeight, _
                                                   _model.PieceHeights(rowIndex))
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' The strategy list is the offset-cut count list. Offline, a saved NumberOfCuts greater than 0
    ''' is selected, or a warning is raised and the cuts are rebuilt. Zero selects the first item.
    ''' The row then shows the saved target name.
    ''' </summary>
    Private Sub SetUserModeGrid(ByVal rowIndex As Integer)
        Try
            'update technology offset values
            _model.StrategyItems(rowIndex) = DataHelpers.GetOffsetCutsList()
            SetItemsSource(_model.StrategyItems(rowIndex), _strategyReady, rowIndex, AddressOf View.SetStrategies)
            If Not _online Then
                If GetOffsetInfoByIndex(rowIndex).NumberOfCuts > 0 Then
                    Dim res = _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue.Equals(GetOffsetInfoByIndex(rowIndex).NumberOfCuts)).FirstOrDefault()
                    If res IsNot Nothing Then
                        View.SetCurrentStrategyItem(rowIndex, res)
                    Else
                        WarnDataNotFound()
                        StrategyElementChanged(rowIndex)
                    End If
                Else
                    View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).First())
                End If
            Else
                ClearWarnings()
                StrategyElementChanged(rowIndex)
            End If
            View.SetCurrentQualityTarget(rowIndex, GetSettingInfoByIndex(rowIndex).QualityTargetName, Nothing)
        Catch ex As Exception

        End Try

    End Sub

#End Region
#Region "Settings info"

    ''' <summary>
    ''' These six properties return the live objects in _defaultData. Edits such as IsEnabled in
    ''' InitializeCutSettings change the saved settings directly.
    ''' </summary>
    Public ReadOnly Property UpperTaperSettings As VisionSettingInfo
        Get
            Return _defaultData.UpperTaperSettings
        End Get
    End Property

    Public ReadOnly Property CylindricalSettings As VisionSettingInfo
        Get
            Return _defaultData.CylindricalSettings
        End Get
    End Property

    Public ReadOnly Property LowerTaperSettings As VisionSettingInfo
        Get
            Return _defaultData.LowerTaperSettings
        End Get
    End Property

    Public ReadOnly Property UpperOffsets As VisionOffsetInfo
        Get
            Return _defaultData.UpperOffsets
        End Get
    End Property

    Public ReadOnly Property CylindricalOffsets As VisionOffsetInfo
        Get
            Return _defaultData.CylindricalOffsets
        End Get
    End Property

    Public ReadOnly Property LowerOffsets As VisionOffsetInfo
        Get
            Return _defaultData.LowerOffsets
        End Get
    End Property

#End Region
#Region "Fill ComboBoxes"


    ''' <summary>
    ''' Offline, this selects the Yes/No item whose IsYes equals the saved flag. Online, it selects
    ''' the first item. BuildEliminateUndercut and BuildOffsetWirePath below follow the same
    ''' pattern.
    ''' </summary>
    Public Sub BuildUseFinishQuality()
        _useFinishQualityReady = False
        _model.UseFinishQualities = DataHelpers.GetYesNoList()
        View.SetUseFinishQuality(_model.UseFinishQualities)
        _useFinishQualityReady = True
        If Not _online Then
            View.CurrentUseFinishQuality = _model.UseFinishQualities.Where(Function(p) p.IsYes.Equals(_defaultData.UseFinishQuality)).FirstOrDefault()
        Else
            View.CurrentUseFinishQuality = _model.UseFinishQualities.FirstOrDefault()
        End If
    End Sub

    Public Sub BuildOffsetCornerBlend()
        _offsetCornerBlendReady = False
        _model.OffsetCornerBlends = DataHelpers.GetOffsetCornerBlendList()
        View.SetOffsetCornerBlends(_model.OffsetCornerBlends)
        _offsetCornerBlendReady = True
        If Not _online Then
            ' DefaultIfEmpty makes a saved value that is missing from the list fall back to the
            ' first item instead of Nothing.
            View.CurrentOffsetCornerBlend = _model.OffsetCornerBlends.Where(Function(p) p.ItemValue = DefaultData.OffsetCornerBlend).DefaultIfEmpty(_model.OffsetCornerBlends.FirstOrDefault()).FirstOrDefault()
        Else
            View.CurrentOffsetCornerBlend = _model.OffsetCornerBlends.FirstOrDefault()
        End If

    End Sub
    Public Sub BuildEliminateUndercut()
        _eliminateUndercutsReady = False
        _model.EliminateUndercuts = DataHelpers.GetYesNoList()
        View.SetEliminateUndercuts(_model.EliminateUndercuts)
        _eliminateUndercutsReady = True
        If Not _online Then
            View.CurrentEliminateUndercuts = _model.EliminateUndercuts.Where(Function(p) p.IsYes.Equals(_defaultData.EliminateUndercut)).FirstOrDefault()
        Else
            View.CurrentEliminateUndercuts = _model.EliminateUndercuts.FirstOrDefault()
        End If
    End Sub

    Public Sub BuildOffsetWirePath()
        _offsetWirePathReady = False
        _model.OffsetWirePaths = DataHelpers.GetYesNoList()
        View.SetOffsetWirePaths(_model.OffsetWirePaths)
        _offsetWirePathReady = True
        If Not _online Then
            View.CurrentOffsetWirePath = _model.OffsetWirePaths.Where(Function(p) p.IsYes.Equals(_defaultData.OffsetWirePath)).FirstOrDefault()
        Else
            View.CurrentOffsetWirePath = _model.OffsetWirePaths.FirstOrDefault()
        End If
    End Sub

    ''' <summary>
    ''' _variocutReady is the same flag that guards the per-row VariocutChanged(rowIndex), so
    ''' rebinding this global list also briefly blocks that handler.
    ''' </summary>
    Public Sub BuildBaseVariocut()
        _model.OldVariocuts = DataHelpers.GetVariocutList()
        _variocutReady = False
        View.SetOldVariocuts(_model.OldVariocuts)
        _variocutReady = True
        If Not _online AndAlso Not String.IsNullOrEmpty(_defaultData.Variocut) Then
            View.CurrentOldVariocut = _model.OldVariocuts.Where(Function(p) p.ItemValue.Equals(_defaultData.Variocut)).FirstOrDefault()
        Else
            View.CurrentOldVariocut = _model.OldVariocuts.FirstOrDefault()
        End If
    End Sub

    Public Sub SetUseFinishQuality()
    End Sub

    ''' <summary>
    ''' Request-mode cascade step. It finds the selected piece height by matching the view's text to
    ''' Description, then loads its tolerances. When no row matches, the Guid.Empty children are
    ''' loaded. The saved tolerance is matched by Description.
    ''' </summary>
    Public Sub PieceHeightChanged(ByVal rowIndex As Integer)
        If Not _pieceHeightReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If

        Dim piece As PieceHeight = _model.PieceHeights(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentPieceHeight(rowIndex).ToString())).FirstOrDefault()
        _model.Tolerances(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.ToleranceRepository, piece).ToList()
        SetItemsSource(_model.Tolerances(rowIndex), _toleranceReady, rowIndex, AddressOf View.SetTolerances)
        LoadDefaultRowIndexByValue(Of Tolerance)(rowIndex, _
                                                 GetSettingInfoByIndex(rowIndex).Tolerance, _
                                                 _model.Tolerances(rowIndex).Where(Function(p) p.Description.Equals(GetSettingInfoByIndex(rowIndex).Tolerance)).FirstOrDefault(), _
                                                 AddressOf View.SetCurrentTolerance, _
                                                 _model.Tolerances(rowIndex))

    End Sub

    ''' <summary>
    ''' Next step: tolerance to technology priorities. The saved priority is matched by ItemValue,
    ''' because UpdateCurrentDefaults stores the mapper's value rather than the name.
    ''' </summary>
    Public Sub ToleranceChanged(ByVal rowIndex As Integer)
        If Not _toleranceReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If

        Dim currentTolerance As Tolerance = _model.Tolerances(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentTolerance(rowIndex).ToString())).FirstOrDefault()

        _model.TechnologyPriorities(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.TechnologyPriorityRepository, currentTolerance).ToList()
        SetItemsSource(_model.TechnologyPriorities(rowIndex), _technologyPriorityReady, rowIndex, AddressOf Me.View.SetTechnologyPriorities)
        LoadDefaultRowIndexByValue(Of TechnologyPriority)(rowIndex, _
                                                          GetSettingInfoByIndex(rowIndex).TechnologyPriority, _
                                                          _model.TechnologyPriorities(rowIndex).Where(Function(p) p.ItemValue.Equals(GetSettingInfoByIndex(rowIndex).TechnologyPriority)).FirstOrDefault(), _
                                                          AddressOf View.SetCurrentTechnologyPriority, _
                                                          _model.TechnologyPriorities(rowIndex))
    End Sub

    ''' <summary>
    ''' Next step: technology priority to taper angles. The saved angle is matched by Description,
    ''' like piece height and tolerance.
    ''' </summary>
    Public Sub TechnologyPriorityChanged(ByVal rowIndex As Integer)
        If Not _technologyPriorityReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If
        Dim priority As TechnologyPriority = _model.TechnologyPriorities(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentTechnologyPriority(rowIndex).ToString())).FirstOrDefault()
        _model.TaperAngles(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.TaperAngleRepository, priority).ToList()
        SetItemsSource(_model.TaperAngles(rowIndex), _taperAngleReady, rowIndex, AddressOf Me.View.SetTaperAngles)
        LoadDefaultRowIndexByValue(Of TaperAngle)(rowIndex, _
                                                  GetSettingInfoByIndex(rowIndex).TaperAngle, _
                                                  _model.TaperAngles(rowIndex).Where(Function(p) p.Description.Equals(GetSettingInfoByIndex(rowIndex).TaperAngle)).FirstOrDefault(), _
                                                  AddressOf Me.View.SetCurrentTaperAngle, _
                                                  _model.TaperAngles(rowIndex))

    End Sub

    ''' <summary>
    ''' Next step: taper angle to variocuts. The saved variocut is matched by ItemValue.
    ''' </summary>
    Public Sub TaperAngleChanged(ByVal rowIndex As Integer)
        If Not _taperAngleReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If
        Dim angle As TaperAngle = _model.TaperAngles(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentTaperAngle(rowIndex).ToString())).FirstOrDefault()
        _model.Variocuts(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.VariocutRepository, angle).ToList()
        SetItemsSource(_model.Variocuts(rowIndex), _variocutReady, rowIndex, AddressOf Me.View.SetVariocuts)
        LoadDefaultRowIndexByValue(Of Variocut)(rowIndex, _
                                                GetSettingInfoByIndex(rowIndex).Variocut, _
                                                _model.Variocuts(rowIndex).Where(Function(p) p.ItemValue.Equals(GetSettingInfoByIndex(rowIndex).Variocut)).FirstOrDefault(), _
                                                AddressOf Me.View.SetCurrentVariocut, _
                                                _model.Variocuts(rowIndex))


    End Sub

    ''' <summary>
    ''' Next step: variocut to sandblast choices. The saved sandblast is matched by ItemValue.
    ''' </summary>
    Public Sub VariocutChanged(ByVal rowIndex As Integer)
        If Not _variocutReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If
        Dim vario As Variocut = _model.Variocuts(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentVariocut(rowIndex).ToString())).FirstOrDefault()
        _model.SandBlasts(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.SandBlastRepository, vario).ToList()
        SetItemsSource(_model.SandBlasts(rowIndex), _sandblastReady, rowIndex, AddressOf Me.View.SetSandBlasts)
        LoadDefaultRowIndexByValue(Of SandBlast)(rowIndex, _
                                                 GetSettingInfoByIndex(rowIndex).Sandblast, _
                                                 _model.SandBlasts(rowIndex).Where(Function(p) p.ItemValue.Equals(GetSettingInfoByIndex(rowIndex).Sandblast)).FirstOrDefault(), _
                                                 AddressOf Me.View.SetCurrentSandblast, _
                                                 _model.SandBlasts(rowIndex))


    End Sub

    ''' <summary>
    ''' Next step: sandblast to nozzle types. The saved nozzle position is matched by ItemValue.
    ''' </summary>
    Public Sub SandBlastChanged(ByVal rowIndex As Integer)
        If Not _sandblastReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If

        Dim sand As SandBlast = _model.SandBlasts(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentSandblast(rowIndex).ToString())).FirstOrDefault()
        _model.NozzlePositions(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.NozzleTypeRepository, sand).ToList()
        SetItemsSource(_model.NozzlePositions(rowIndex), _nozzleTypeReady, rowIndex, AddressOf Me.View.SetNozzleTypes)
        LoadDefaultRowIndexByValue(Of NozzleType)(rowIndex, _
                                                  GetSettingInfoByIndex(rowIndex).NozzlePosition, _
                                                  _model.NozzlePositions(rowIndex).Where(Function(p) p.ItemValue.Equals(GetSettingInfoByIndex(rowIndex).NozzlePosition)).FirstOrDefault(), _
                                                  AddressOf Me.View.SetCurrentNozzleType, _
                                                  _model.NozzlePositions(rowIndex))


    End Sub

    ''' <summary>
    ''' Last repository level before cut settings: nozzle type to form tolerances, with the saved
    ''' value matched by ItemValue.
    ''' </summary>
    Public Sub NozzleTypeChanged(ByVal rowIndex As Integer)
        If Not _nozzleTypeReady Then
            Return
        End If
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.RequestMode Then
            Return
        End If

        Dim nozzle As NozzleType = _model.NozzlePositions(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentNozzleType(rowIndex).ToString())).FirstOrDefault()
        _model.FormTolerances(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.FormToleranceRepository, nozzle).ToList()
        SetItemsSource(_model.FormTolerances(rowIndex), _formToleranceReady, rowIndex, AddressOf Me.View.SetFormTolerances)
        LoadDefaultRowIndexByValue(Of FormTolerance)(rowIndex, _
                                                     GetSettingInfoByIndex(rowIndex).FormTolerance, _
                                                     _model.FormTolerances(rowIndex).Where(Function(p) p.ItemValue.Equals(GetSettingInfoByIndex(rowIndex).FormTolerance)).FirstOrDefault(), _
                                                     AddressOf Me.View.SetCurrentFormTolerance, _
                                                     _model.FormTolerances(rowIndex))


    End Sub


    ''' <summary>
    ''' In request mode, cut settings come from the supplied cutSetting alone, from the selected
    ''' form tolerance for a new entry, or from the quality-target chain for an existing entry.
    ''' Sandblast elements are then built from those cut settings. In other modes only the strategy
    ''' list is rebuilt.
    ''' </summary>
    Public Sub FormToleranceChanged(ByVal rowIndex As Integer, Optional ByVal cutSetting As CutItem = Nothing)
        If _parentPresenter.CurrentTechnologyMode.ModeType = DalvoViaEnums.VisionSettingsMode.RequestMode Then
            If Not _formToleranceReady Then
                Return
            End If

            If cutSetting Is Nothing Then

                If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.NewEntry Then
                    ' If no form tolerances were loaded but earlier cut settings exist, the
                    ' earlier cut settings are kept and processing continues with them.
                    If _model.FormTolerances(rowIndex) Is Nothing Then
                        If _model.CutSettings(rowIndex) Is Nothing Then
                            WarnDataNotFound()
                            Return
                        End If

                    Else
                        Dim tolerance As FormTolerance = _model.FormTolerances(rowIndex).Where(Function(r) r.Description.Equals(View.GetCurrentFormTolerance(rowIndex).ToString())).FirstOrDefault()
                        _model.CutSettings(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.CutSettingRepository, tolerance).ToList()
                        View.SetCurrentQualityTarget(rowIndex, GetSettingInfoByIndex(rowIndex).QualityTargetName, cutSetting)
                    End If
                Else
                    _model.CutSettings(rowIndex) = GetCutSettingsForQualityTarget(GetSettingInfoByIndex(rowIndex).QualityTarget)
                    If _model.CutSettings(rowIndex) IsNot Nothing AndAlso _model.CutSettings(rowIndex).Count > 0 Then
                        _parentPresenter.UpdateOKButtonState(True)
                    Else
                        WarnDataNotFound()
                        _parentPresenter.UpdateOKButtonState(False)
                    End If
                End If


            Else
                Dim list As New List(Of CutItem)
                list.Add(cutSetting)
                _model.CutSettings(rowIndex) = list
            End If


            If _model.CutSettings(rowIndex) Is Nothing Then
                ClearGridData(rowIndex)
                Return
            End If

            ' Distinct Sandblast values across the row's cut settings. For example, values 0, 1
            ' and 1 give two elements, so the selector is enabled. A single value locks it.
            _model.SandBlastElements(rowIndex) = DataHelpers.GetSandBlastItems(_model.CutSettings(rowIndex).Select(Function(q) q.Sandblast).Distinct().ToArray())
            If _model.SandBlastElements(rowIndex) IsNot Nothing AndAlso _model.SandBlastElements(rowIndex).Count > 1 Then
                View.UpdateSandBlastElementSettingState(rowIndex, True)
            Else
                View.UpdateSandBlastElementSettingState(rowIndex, False)
            End If

            SetItemsSource(_model.SandBlastElements(rowIndex), _sandblastElementReady, rowIndex, AddressOf Me.View.SetSandblastElements)

            LoadDefaultRowIndexByValue(Of SandBlastElement)(rowIndex, _
                                                            GetSettingInfoByIndex(rowIndex).SandblastElement, _
                                                            _model.SandBlastElements(rowIndex).Where(Function(p) p.ItemValue.ToString().Equals(GetSettingInfoByIndex(rowIndex).SandblastElement)).FirstOrDefault(), _
                                                            AddressOf Me.View.SetCurrentSandBlastElement, _
                                                            _model.SandBlastElements(rowIndex))
        Else
            _model.StrategyItems(rowIndex) = DataHelpers.GetOffsetCutsList()

            SetItemsSource(_model.StrategyItems(rowIndex), _strategyReady, rowIndex, AddressOf Me.View.SetStrategies)
            StrategyElementChanged(rowIndex)
        End If
    End Sub
    ''' <summary>
    ''' Keeps only the cut settings with the chosen sandblast and offers their distinct OptionInfo
    ''' values. The selector is enabled only when more than one remains.
    ''' </summary>
    Public Sub SandBlastElementChanged(ByVal rowIndex As Integer)
        If Not _sandblastElementReady Then
            Return
        End If
        Dim sandElement As SandBlastElement = View.GetCurrentSandBlastElement(rowIndex)
        _model.OptionElements(rowIndex) = DataHelpers.GetOptionsItems(_model.CutSettings(rowIndex).Where(Function(q) q.Sandblast.Equals(sandElement.ItemValue)).Select(Function(q) q.OptionInfo).Distinct().ToArray())
        If _model.OptionElements(rowIndex) IsNot Nothing AndAlso _model.OptionElements(rowIndex).Count > 1 Then
            View.UpdateOptionElementSettingState(rowIndex, True)
        Else
            View.UpdateOptionElementSettingState(rowIndex, False)
        End If
        SetItemsSource(_model.OptionElements(rowIndex), _optionReady, rowIndex, AddressOf Me.View.SetOptions)

        LoadDefaultRowIndexByValue(Of OptionElement)(rowIndex, _
                                                     GetSettingInfoByIndex(rowIndex).OptionElement, _
                                                     _model.OptionElements(rowIndex).Where(Function(p) p.ItemValue.ToString().Equals(GetSettingInfoByIndex(rowIndex).OptionElement)).FirstOrDefault(), _
                                                     AddressOf Me.View.SetCurrentOptionElement, _
                                                     _model.OptionElements(rowIndex))


    End Sub

    ''' <summary>
    ''' The cut setting is the one matching both the chosen sandblast and the chosen option. With
    ''' finish quality on, the cylindrical row 1 is limited to the one-cut strategy. Otherwise the
    ''' strategy follows the saved value, then the cut setting's NumberOfCuts, then the last list
    ''' item.
    ''' </summary>
    Public Sub OptionElementChanged(ByVal rowIndex As Integer)
        If Not _optionReady Then
            Return
        End If
        Dim sandElement As SandBlastElement = View.GetCurrentSandBlastElement(rowIndex)
        Dim opElement As OptionElement = View.GetCurrentOptionElement(rowIndex)
        Dim cutSetting As CutItem = _model.CutSettings(rowIndex).Where(
                Function(q) q.Sandblast = sandElement.ItemValue AndAlso q.OptionInfo = opElement.ItemValue).
                FirstOrDefault()
        View.SetCurrentCutSetting(rowIndex, cutSetting)
        If View.CurrentUseFinishQuality.IsYes Then
            If rowIndex = 1 Then
                _model.StrategyItems(rowIndex) = DataHelpers.GetOffsetCutsList().Where(Function(p) p.ItemValue = 1).ToList()
            Else
                _model.StrategyItems(rowIndex) = DataHelpers.GetOffsetCutsList()

            End If
        Else
            _model.StrategyItems(rowIndex) = DataHelpers.GetOffsetCutsList()

        End If

        SetItemsSource(_model.StrategyItems(rowIndex), _strategyReady, rowIndex, AddressOf Me.View.SetStrategies)

        If Not _online Then
            If Not String.IsNullOrEmpty(GetSettingInfoByIndex(rowIndex).Strategy) Then
                Dim res = _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue.ToString().Equals(GetSettingInfoByIndex(rowIndex).Strategy)).FirstOrDefault()
                If res IsNot Nothing Then
                    View.SetCurrentStrategyItem(rowIndex, res)
                Else
                    WarnDataNotFound()
                    ' When the cut setting's NumberOfCuts is not in the list, for example 4 with
                    ' only one entry for row 1, DefaultIfEmpty selects the list's last item.
                    View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue = cutSetting.NumberOfCuts).DefaultIfEmpty(_model.StrategyItems(rowIndex).Last()).FirstOrDefault())
                End If
            Else
                View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue = cutSetting.NumberOfCuts).DefaultIfEmpty(_model.StrategyItems(rowIndex).Last()).FirstOrDefault())
            End If
        Else
            ClearWarnings()
            View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue = cutSetting.NumberOfCuts).DefaultIfEmpty(_model.StrategyItems(rowIndex).Last()).FirstOrDefault())
        End If

    End Sub

    ''' <summary>
    ''' For existing entries or during a target re-apply, cuts are rebuilt from the quality target's
    ''' stored cuts. Failing that, user mode gets one default W1 cut, and any other mode goes to
    ''' LoadStrategyElement. New entries go to LoadStrategyElement directly.
    ''' </summary>
    Public Sub StrategyElementChanged(ByVal rowIndex As Integer, Optional ByVal cutSetting As CutItem = Nothing)

        If Not _strategyReady Or _updatingStrategy Then
            Return
        End If
        If _loadindQualityTarget Or _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
            Dim qTarget As String = View.GetCurrentQualityTarget(rowIndex)
            If String.IsNullOrEmpty(qTarget) Then
                Return
            End If
            Dim qtList As BindingList(Of QualityTargetData) = GetQualityTargetListByIndex(rowIndex)
            Dim qt = qtList.Where(Function(p) p.Name.Equals(qTarget, StringComparison.OrdinalIgnoreCase)).FirstOrDefault()
            If qt IsNot Nothing AndAlso qt.Cuts IsNot Nothing AndAlso qt.Cuts.Count > 0 Then

                Dim cList As List(Of Cut) = New List(Of Cut)()
                Dim offsetIndex As Integer = 0
                ' Cut numbers restart at 0 in stored order. For example, three stored cuts become
                ' CutNumber 0, 1 and 2, and the strategy item with value 3 is selected.
                For Each q As QualityTargetCut In qt.Cuts
                    Dim c As Cut = New Cut()
                    With c
                        .CutNumber = offsetIndex
                        .SpoolNumber = q.Spool
                        .StepSpeed = q.Speed
                        .Offset = q.Offset
                    End With
                    cList.Add(c)
                    offsetIndex += 1
                Next
                _model.Cuts(rowIndex) = cList
                _updatingStrategy = True
                View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue = cList.Count).FirstOrDefault())
                _updatingStrategy = False
            Else
                If _parentPresenter.CurrentTechnologyMode.ModeType = DalvoViaEnums.VisionSettingsMode.UserMode Then

                    Dim cList As List(Of Cut) = New List(Of Cut)()
                    Dim offsetIndex As Integer = 0
                    Dim defaultCut = New Cut()
                    With defaultCut
                        .CutNumber = 0
                        .SpoolNumber = "W1"
                        .StepSpeed = 0
                        .Offset = 0
                    End With
                    cList.Add(defaultCut)
                    _model.Cuts(rowIndex) = cList
                    _updatingStrategy = True
                    View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue = cList.Count).FirstOrDefault())
                    _updatingStrategy = False
                Else
                    LoadStrategyElement(rowIndex, cutSetting)
                End If
            End If
            If View.CurrentUseFinishQuality.IsYes = True Then
                ' With finish quality on, the taper rows 0 and 2 show all cuts plus the
                ' finish-quality offset layout. The cylindrical row shows only cut 0.
                If rowIndex Mod 2 = 0 Then
                    View.LoadGridsData(rowIndex, _model.Cuts(rowIndex))
                    View.UpdateOffsetGridForUseFinishQuality(rowIndex)

                Else
                    View.LoadGridsData(rowIndex, _model.Cuts(rowIndex).Where(Function(p) p.CutNumber = 0).ToList())
                End If
            Else
                View.LoadGridsData(rowIndex, _model.Cuts(rowIndex))
            End If

        Else
            LoadStrategyElement(rowIndex, cutSetting)
        End If
        If Not _online Then
            View.AutoSizeGrid()

        End If
    End Sub


    ''' <summary>
    ''' Compares each cut with the saved feedrates and offsets within 0.000001. For example, 2.5
    ''' against 2.5000005 still counts as equal. More cuts than saved entries is a mismatch; fewer
    ''' is not. A Nothing array skips its own check.
    ''' </summary>
    Private Function CutsAreIdentical(ByVal rowIndex As Integer)
        Dim result As Boolean = True
        Dim offsetIndex As Integer
        Dim offsetInfo As VisionOffsetInfo = GetOffsetInfoByIndex(rowIndex)
        offsetIndex = 0
        For Each currentCut As Cut In _model.Cuts(rowIndex)
            If offsetInfo.Feedrates IsNot Nothing AndAlso (offsetIndex >= offsetInfo.Feedrates.Length OrElse Math.Abs(currentCut.StepSpeed - offsetInfo.Feedrates(offsetIndex)) > 0.000001) Then
                Return False
            End If
            If offsetInfo.Offsets IsNot Nothing AndAlso (offsetIndex >= offsetInfo.Offsets.Length OrElse Math.Abs(currentCut.Offset - offsetInfo.Offsets(offsetIndex)) > 0.000001) Then
                Return False
            End If
            offsetIndex += 1
        Next

        Return result
    End Function

    ''' <summary>
    ''' Outside user mode, this resolves the cut setting from the argument or the current sandblast
    ''' and option, records it for the row and loads its cuts. Offline, the strategy count is
    ''' aligned to the loaded cuts and compared with the saved ones. User mode builds the cuts
    ''' locally.
    ''' </summary>
    Private Sub LoadStrategyElement(ByVal rowIndex As Integer, ByVal cutSetting As CutItem)
        If _parentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.UserMode Then
            Dim currentCutSetting As CutItem = cutSetting
            If currentCutSetting Is Nothing Then
                Dim sandElement As SandBlastElement = View.GetCurrentSandBlastElement(rowIndex)
                Dim opElement As OptionElement = View.GetCurrentOptionElement(rowIndex)
                currentCutSetting = _model.CutSettings(rowIndex).Where(Function(q) q.Sandblast = sandElement.ItemValue AndAlso q.OptionInfo = opElement.ItemValue).FirstOrDefault()
            End If
            If currentCutSetting Is Nothing Then
                Return
            End If
            SetCurrentCutItemByIndex(rowIndex, currentCutSetting)
            _model.Cuts(rowIndex) = GetUpdatedListAfterChange(_talvevioServiceFacade.CutRepository, currentCutSetting).ToList()
            If Not _online Then
                Dim numberOfCuts = View.GetCurrentStrategyItem(rowIndex).ItemValue
                ' Keeps the strategy combo consistent with the cuts actually loaded. For example,
                ' a saved 5 with 3 loaded cuts switches the combo to 3.
                If numberOfCuts <> _model.Cuts(rowIndex).Count Then
                    View.SetCurrentStrategyItem(rowIndex, _model.StrategyItems(rowIndex).Where(Function(p) p.ItemValue = _model.Cuts(rowIndex).Count).FirstOrDefault())
                End If
            End If


            If View.CurrentUseFinishQuality.IsYes = True Then
                If rowIndex Mod 2 = 0 Then
                    View.LoadGridsData(rowIndex, _model.Cuts(rowIndex))
                    View.UpdateOffsetGridForUseFinishQuality(rowIndex)
                Else
                    View.LoadGridsData(rowIndex, _model.Cuts(rowIndex).Where(Function(p) p.CutNumber = 0).ToList())
                End If
            Else
                View.LoadGridsData(rowIndex, _model.Cuts(rowIndex))
            End If

            If Not _online Then
                Dim result As Boolean = CutsAreIdentical(rowIndex)
                If Not result Then
                    WarnDataMismatch()
                End If
            Else
                ClearWarnings()
            End If
        Else
            _model.Cuts(rowIndex) = CreateCutsForUserMode(rowIndex)
            View.LoadGridsData(rowIndex, _model.Cuts(rowIndex))
        End If
    End Sub

    ''' <summary>
    ''' Online, it creates ItemValue blank cuts on spool W1 for the selected strategy. Offline, it
    ''' rebuilds the saved cuts: a power of 1 gives W1 and anything else W2, and feedrates or
    ''' offsets that do not parse become 0. Zero saved cuts yields one blank cut.
    ''' </summary>
    Private Function CreateCutsForUserMode(ByVal rowIndex As Integer) As List(Of Cut)
        Dim cutList As List(Of Cut) = New List(Of Cut)()
        Dim newCut As Cut
        Dim offsetIndex As Integer
        If _online Then
            Dim strategyItem = View.GetCurrentStrategyItem(rowIndex)
            Dim itemCount = strategyItem.ItemValue
            For offsetIndex = 0 To itemCount - 1 Step 1

                newCut = New Cut()
                newCut.CutNumber = offsetIndex

                newCut.SpoolNumber = "W1"
                newCut.StepSpeed = 0.0
                newCut.Offset = 0.0
                cutList.Add(newCut)
            Next
        Else
            Dim count = GetOffsetInfoByIndex(rowIndex).NumberOfCuts
            Dim dCount As Double
            If count > 0 Then
                For offsetIndex = 0 To count - 1 Step 1
                    If offsetIndex <= count Then
                        newCut = New Cut()
                        newCut.CutNumber = offsetIndex
                        ' For example, saved powers {1, 2} give spools W1 then W2.
                        newCut.SpoolNumber = IIf(GetOffsetInfoByIndex(rowIndex).Powers(offsetIndex).ToString() = 1, "W1", "W2")
                        dCount = 0.0
                        If Double.TryParse(GetOffsetInfoByIndex(rowIndex).Feedrates(offsetIndex), dCount) Then
                            newCut.StepSpeed = GetOffsetInfoByIndex(rowIndex).Feedrates(offsetIndex)
                        Else
                            newCut.StepSpeed = dCount
                        End If
                        dCount = 0.0
                        If Double.TryParse(GetOffsetInfoByIndex(rowIndex).Offsets(offsetIndex), dCount) Then
                            newCut.Offset = GetOffsetInfoByIndex(rowIndex).Offsets(offsetIndex)
                        Else
                            newCut.Offset = dCount
                        End If
                        cutList.Add(newCut)
                    Else
                        newCut = New Cut()
                        newCut.CutNumber = offsetIndex
                        newCut.SpoolNumber = "W1"
                        newCut.StepSpeed = 0.0
                        newCut.Offset = 0.0
                        cutList.Add(newCut)
                    End If
                Next
            Else
                newCut = New Cut()
                newCut.CutNumber = 0
                newCut.SpoolNumber = "W1"
                newCut.StepSpeed = 0.0
                newCut.Offset = 0.0
                cutList.Add(newCut)
            End If
        End If
        Return cutList
    End Function

    ''' <summary>
    ''' Lowers the machine, workpiece and wire ready flags together, so their handlers ignore
    ''' changes until the flags are raised again.
    ''' </summary>
    Private Sub ResetComonInitializers()
        _machineReady = False
        _workpieceReady = False
        _wireMaterialReady = False
        _wireDiameterReady = False
    End Sub

    ''' <summary>
    ''' Replaces the snapshot with a new object rather than editing the old one in place.
    ''' </summary>
    Private Sub UpdateCommonQualityTargetInfo(ByVal data As QualityTargetData)
        _commonQualityTargetInfo = New QualityTargetCommonInfo()
        _commonQualityTargetInfo.Machine = data.MachineName
        _commonQualityTargetInfo.MachineIndex = data.MachineIndex
        _commonQualityTargetInfo.Workpiece = data.WorkpieceName
        _commonQualityTargetInfo.WireDiameter = data.WireDiameter
        _commonQualityTargetInfo.WireMaterial = data.WireMaterial
        _commonQualityTargetInfo.WireDiameter2 = data.WireDiameter2
        _commonQualityTargetInfo.WireMaterial2 = data.WireMaterial2
    End Sub

    ''' <summary>
    ''' Online only. The snapshot is refreshed when any of the seven fields differs ignoring case.
    ''' The result is True whenever online and False offline. Or evaluates every comparison, so all
    ''' seven are checked.
    ''' </summary>
    Private Function LoadQualityDataCommonSettings(ByVal data As QualityTargetData) As Boolean

        Dim updated As Boolean = False
        If _online Then
            If _commonQualityTargetInfo Is Nothing Then
                UpdateCommonQualityTargetInfo(data)
                updated = True
            ElseIf Not _commonQualityTargetInfo.Machine.Equals(data.MachineName, StringComparison.OrdinalIgnoreCase) Or
            Not _commonQualityTargetInfo.MachineIndex.Equals(data.MachineIndex, StringComparison.OrdinalIgnoreCase) Or
            Not _commonQualityTargetInfo.Workpiece.Equals(data.WorkpieceName, StringComparison.OrdinalIgnoreCase) Or
            Not _commonQualityTargetInfo.WireMaterial.Equals(data.WireMaterial, StringComparison.OrdinalIgnoreCase) Or
            Not _commonQualityTargetInfo.WireDiameter.Equals(data.WireDiameter, StringComparison.OrdinalIgnoreCase) Or
            Not _commonQualityTargetInfo.WireMaterial2.Equals(data.WireMaterial2, StringComparison.OrdinalIgnoreCase) Or
            Not _commonQualityTargetInfo.WireDiameter2.Equals(data.WireDiameter2, StringComparison.OrdinalIgnoreCase) Then
                UpdateCommonQualityTargetInfo(data)
                updated = True
            Else
                updated = True
            End If
        End If
        Return updated
    End Function

    ''' <summary>
    ''' Only the first enabled row drives the filtering. When the upper row is on, only a change in
    ''' row 0 refreshes the snapshot, refilters the lists and resets rows 1 and 2 to their first
    ''' targets. Returns True when a refilter happened.
    ''' </summary>
    Private Function RebuildTargetDependencies(ByVal rowIndex As Integer) As Boolean

        If UpperTaperSettings.IsEnabled Then
            If rowIndex = 0 Then
                Dim qtName As String = View.GetCurrentQualityTarget(rowIndex)
                LoadQualityDataCommonSettings(_model.UpperQualityTargets.Where(Function(p) p.Name.Equals(qtName)).FirstOrDefault())
                CreateUpdatedQTList()
                If CylindricalSettings.IsEnabled Then
                    View.SetCurrentQualityTarget(1, _model.CylindricalQualityTargets.First(), Nothing)
                End If
                If LowerTaperSettings.IsEnabled Then
                    View.SetCurrentQualityTarget(2, _model.LowerQualityTargets.First(), Nothing)
                End If
                Return True

            End If

        ElseIf CylindricalSettings.IsEnabled Then
            If rowIndex = 1 Then
                Dim qtName As String = View.GetCurrentQualityTarget(rowIndex)
                LoadQualityDataCommonSettings(_model.CylindricalQualityTargets.Where(Function(p) p.Name.Equals(qtName)).FirstOrDefault())
                CreateUpdatedQTList()
                If LowerTaperSettings.IsEnabled Then
                    View.SetCurrentQualityTarget(2, _model.LowerQualityTargets.First(), Nothing)
                End If
                Return True
            End If


        Else
            ' With neither upper nor cylindrical enabled, the lower row drives the filter, but the
            ' name is looked up in _model.UpperQualityTargets.
            Dim qtName As String = View.GetCurrentQualityTarget(rowIndex)

            LoadQualityDataCommonSettings(_model.UpperQualityTargets.Where(Function(p) p.Name.Equals(qtName.ToString())).FirstOrDefault())
            CreateUpdatedQTList()
            Return True
        End If
        Return False
    End Function

    ''' <summary>
    ''' Copies the target's parameters into the row's saved settings. Piece height, tolerance and
    ''' taper angle stay as plain text to match Description in the cascade; the others go through
    ''' the mapper to values that match ItemValue.
    ''' </summary>
    Private Sub UpdateCurrentDefaults(ByVal rowIndex As Integer, ByVal data As QualityTargetData)
        With GetSettingInfoByIndex(rowIndex)
            .PieceHeight = data.PieceHeight
            .Tolerance = data.Tolerance
            .TechnologyPriority = _mapper.GetTechnologyPriorityValueFromName(data.TechnologyPriority)
            .TaperAngle = data.TaperAngle
            .Variocut = _mapper.GetVariocutValueFromName(data.Variocut)
            .Sandblast = _mapper.GetSandblastValueFromName(data.SandBlast)
            .NozzlePosition = _mapper.GetNozzleValueFromName(data.NozzleType)
            .FormTolerance = _mapper.GetFormToleranceValueFromName(data.FormTolerance)
        End With

    End Sub

    ''' <summary>
    ''' Acts only for existing entries. The chosen target becomes the row's saved default. The
    ''' Try/Finally clears _loadindQualityTarget even if MachineChanged or the view throws, so later
    ''' handlers are not left blocked.
    ''' </summary>
    Public Sub QualityTargetNameChanged(ByVal rowIndex As Integer)
        If _loadindQualityTarget Then
            Return
        End If
        If _online Then
            ClearWarnings()
        End If
        Dim result As Boolean = RebuildTargetDependencies(rowIndex)
        Dim qList As BindingList(Of QualityTargetData) = GetQualityTargetListByIndex(rowIndex)

        If _parentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
            GetSettingInfoByIndex(rowIndex).QualityTarget = qList.Where(Function(p) p.Name.Equals(View.GetCurrentQualityTarget(rowIndex).ToString())).FirstOrDefault()

            If GetSettingInfoByIndex(rowIndex).QualityTarget IsNot Nothing Then
                GetSettingInfoByIndex(rowIndex).QualityTargetName = GetSettingInfoByIndex(rowIndex).QualityTarget.Name
                UpdateCurrentDefaults(rowIndex, GetSettingInfoByIndex(rowIndex).QualityTarget)
            End If
            _formToleranceReady = True
            _loadindQualityTarget = True
            Try
                If result AndAlso _online Then
                    MachineChanged()
                End If
                View.SetCurrentQualityTarget(rowIndex, GetSettingInfoByIndex(rowIndex).QualityTarget, Nothing)

            Finally
                _loadindQualityTarget = False
            End Try
        End If


    End Sub


    ''' <summary>
    ''' 0 is upper and 1 is cylindrical; every other index, for example 5, falls to the lower taper.
    ''' </summary>
    Private Function GetSettingInfoByIndex(ByVal index As Integer) As VisionSettingInfo
        If index = 0 Then
            Return UpperTaperSettings

        ElseIf index = 1 Then
            Return CylindricalSettings
        Else
            Return LowerTaperSettings
        End If
    End Function

    ''' <summary>
    ''' Same index mapping as GetSettingInfoByIndex, for offset info.
    ''' </summary>
    Private Function GetOffsetInfoByIndex(ByVal index As Integer) As VisionOffsetInfo
        If index = 0 Then
            Return UpperOffsets

        ElseIf index = 1 Then
            Return CylindricalOffsets
        Else
            Return LowerOffsets
        End If
    End Function

    Public Sub ItemChanged(ByVal rowIndex As Integer)

    End Sub

    ''' <summary>
    ''' With finish quality on, every cut type except TaperLand and LandTaper becomes LandTaper; for
    ''' example, Cylindrical enables rows 1 and 2. With it off, the initial type is restored and
    ''' both taper rows are disabled, before InitializeCutSettings re-enables rows by type.
    ''' </summary>
    Private Sub UpdateLoadedCutType()
        If View.CurrentUseFinishQuality.IsYes Then
            If _defaultData.CutType <> DalvoViaEnums.ExpertSystemCutType.TaperLand AndAlso _defaultData.CutType <> DalvoViaEnums.ExpertSystemCutType.LandTaper Then
                _defaultData.CutType = DalvoViaEnums.ExpertSystemCutType.LandTaper
            End If
        Else
            If _defaultData.CutType <> _initialCutType Then
                _defaultData.CutType = _initialCutType
                UpperTaperSettings.IsEnabled = False
                LowerTaperSettings.IsEnabled = False
            End If

        End If
    End Sub

    ''' <summary>
    ''' Ignored before the combo exists, while offline and during a load. Otherwise the flag is
    ''' saved, the rows are re-enabled and, once the first load has finished, everything reloads.
    ''' </summary>
    Public Sub UseFinishQualityChanged()
        If Not _useFinishQualityReady Or Not _online Or _loadInitiated Then
            Return
        End If
        _defaultData.UseFinishQuality = View.CurrentUseFinishQuality.IsYes
        UpdateLoadedCutType()
        InitializeCutSettings(_defaultData.CutType)
        If _online AndAlso _visionReady Then
            LoadVisionThread()
        End If
    End Sub

    Public Sub OffsetCornerBlendChanged()
    End Sub

    Public Sub EliminateUndercutsChanged()
    End Sub

    Public Sub OffsetWirePathChanged()
    End Sub

    Public Sub VariocutChanged()
    End Sub

    ''' <summary>
    ''' Maps each cut type to its enabled rows. For example, TaperLand enables rows 0 and 1. A type
    ''' not listed leaves the settings flags as they were, but the offsets are still made to match
    ''' them.
    ''' </summary>
    Private Sub InitializeCutSettings(ByVal cuttingType As DalvoViaEnums.ExpertSystemCutType)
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

        UpperOffsets.IsEnabled = UpperTaperSettings.IsEnabled
        CylindricalOffsets.IsEnabled = CylindricalSettings.IsEnabled
        LowerOffsets.IsEnabled = LowerTaperSettings.IsEnabled

    End Sub

    ''' <summary>
    ''' Copies the global combo choices into the saved defaults before the view collects its row
    ''' data.
    ''' </summary>
    Public Sub RetrieveVisionData()
        DefaultData.OffsetCornerBlend = View.CurrentOffsetCornerBlend.ItemValue
        DefaultData.OffsetWirePath = View.CurrentOffsetWirePath.IsYes
        DefaultData.EliminateUndercut = View.CurrentEliminateUndercuts.IsYes
        DefaultData.UseFinishQuality = View.CurrentUseFinishQuality.IsYes
        DefaultData.Variocut = View.CurrentOldVariocut.ItemValue

        View.RetrieveVisionData()
    End Sub

    ''' <summary>
    ''' The view builds the targets from the parent's current control, machine and wire context.
    ''' After saving, the list is reloaded without the mode and machine filter that
    ''' LoadVisionDataFromFile applies.
    ''' </summary>
    Public Sub SaveQualityTargets()
        Dim qualityTartgets = View.RetrieveQualityTargets(_parentPresenter.CurrentControl.Description, _
                                               _parentPresenter.CurrentMachine.Description, _
                                               _parentPresenter.CurrentMachine.ItemValue, _
                                               _parentPresenter.CurrentWorkpiece.Description, _
                                               _parentPresenter.CurrentWireMaterial.Wire1, _
                                               _parentPresenter.CurrentWireMaterial.WireDiameter1, _
                                               _parentPresenter.CurrentWireMaterial.Wire2, _
                                               _parentPresenter.CurrentWireMaterial.WireDiameter2)


        If qualityTartgets IsNot Nothing Then
            VisionDataManager.SaveQualityTargetData(qualityTartgets, _model.QualityTargets.Select(Function(p) p.Name), False)
            _model.QualityTargets = New BindingList(Of QualityTargetData)(VisionDataManager.LoadQualityTargetData(False, "", DalvoViaEnums.QTLoadType.Read))
            _parentPresenter.UpdateTechnologyTypeState(If(_model.QualityTargets IsNot Nothing AndAlso _model.QualityTargets.Count > 0, True, False))
        End If

    End Sub

    ''' <summary>
    ''' Looks up a single cut setting through a one-element Id list and returns Nothing when no item
    ''' is found.
    ''' </summary>
    Public Function GetCutItemById(ByVal Id As Guid) As CutItem
        Dim guidList As New List(Of Guid)()
        guidList.Add(Id)
        Return _talvevioServiceFacade.CutSettingRepository.GetItemsById(guidList).FirstOrDefault()
    End Function

    Public Property UseFinishQuality As Boolean
        Get
            Return _defaultData.UseFinishQuality
        End Get
        Set(ByVal value As Boolean)
            _defaultData.UseFinishQuality = value

        End Set
    End Property

#End Region

#Region "Public properties"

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

#End Region

#Region "Quality targets and cut"

    ''' <summary>
    ''' Indexes other than 0, 1 and 2 return Nothing, unlike GetSettingInfoByIndex, which maps them
    ''' to the lower row.
    ''' </summary>
    Private Function GetQualityTargetListByIndex(ByVal rowIndex As Integer) As BindingList(Of QualityTargetData)

        Select Case rowIndex
            Case 0
                Return _model.UpperQualityTargets
            Case 1
                Return _model.CylindricalQualityTargets

            Case 2
                Return _model.LowerQualityTargets

            Case Else
                Return Nothing
        End Select
    End Function

    ''' <summary>
    ''' With the upper row on, it gets the full list and the later rows get targets matching the
    ''' snapshot's workpiece, wire materials and diameters. Equals is case-sensitive here and the
    ''' machine is not compared. The lower row filters from the upper list, else the cylindrical
    ''' list, else takes the full list.
    ''' </summary>
    Private Sub UpdateQualityTargetLists(ByVal data As QualityTargetCommonInfo)
        If UpperTaperSettings.IsEnabled = True Then
            _model.UpperQualityTargets = _model.QualityTargets

        End If

        If CylindricalSettings.IsEnabled = True Then
            If UpperTaperSettings.IsEnabled = True Then
                Dim wire1 As Double = 0
                Dim wire2 As Double = 0
                Double.TryParse(data.WireDiameter, wire1)
                Double.TryParse(data.WireDiameter2, wire2)
                _model.CylindricalQualityTargets = New BindingList(Of QualityTargetData)(_model.UpperQualityTargets.
                        Where(Function(p) p.WorkpieceName.Equals(data.Workpiece) AndAlso _
                            p.WireMaterial.Equals(data.WireMaterial) AndAlso _
                            p.WireMaterial2.Equals(data.WireMaterial2) AndAlso _
                                                                                    p.WireDiameter.Equals(data.WireDiameter) AndAlso _
                                                                     p.WireDiameter2.Equals(data.WireDiameter2)).ToList())
            Else
                _model.CylindricalQualityTargets = _model.QualityTargets
            End If

        End If
        If LowerTaperSettings.IsEnabled = True Then
            If UpperTaperSettings.IsEnabled = True Then
                Dim wire1 As Double = 0
                Dim wire2 As Double = 0
                Double.TryParse(data.WireDiameter, wire1)
                Double.TryParse(data.WireDiameter2, wire2)
                _model.LowerQualityTargets = New BindingList(Of QualityTargetData)(_model.UpperQualityTargets.
                        Where(Function(p) p.WorkpieceName.Equals(data.Workpiece) AndAlso _
                            p.WireMaterial.Equals(data.WireMaterial) AndAlso _
                            p.WireMaterial2.Equals(data.WireMaterial2) AndAlso _
                                                                                    p.WireDiameter.Equals(data.WireDiameter) AndAlso _
                                                                     p.WireDiameter2.Equals(data.WireDiameter2)).ToList())
            ElseIf CylindricalSettings.IsEnabled = True Then
                Dim wire1 As Double = 0
                Dim wire2 As Double = 0
                Double.TryParse(data.WireDiameter, wire1)
                Double.TryParse(data.WireDiameter2, wire2)
                _model.LowerQualityTargets = New BindingList(Of QualityTargetData)(_model.CylindricalQualityTargets.
                        Where(Function(p) p.WorkpieceName.Equals(data.Workpiece) AndAlso _
                            p.WireMaterial.Equals(data.WireMaterial) AndAlso _
                            p.WireMaterial2.Equals(data.WireMaterial2) AndAlso _
                                                                                    p.WireDiameter.Equals(data.WireDiameter) AndAlso _
                                                                     p.WireDiameter2.Equals(data.WireDiameter2)).ToList())
            Else
                _model.LowerQualityTargets = _model.QualityTargets
            End If
        End If
    End Sub

    ''' <summary>
    ''' Nothing loads without a current machine. A target is kept when its mode matches and its
    ''' machine name, its machine index, or any machine name in the model list matches. All three
    ''' rows then share one list instance.
    ''' </summary>
    Private Sub LoadVisionDataFromFile()
        If ParentPresenter.CurrentMachine Is Nothing Then
            Return
        End If
        Dim modelMachineList As IEnumerable(Of String) = _model.Machines.Select(Function(q) q.Description).ToList()
        _model.QualityTargets = New BindingList(Of QualityTargetData)(VisionDataManager.LoadQualityTargetData(False, "", DalvoViaEnums.QTLoadType.Read).
                Where(Function(q) q.Mode = ParentPresenter.CurrentTechnologyMode.ModeType AndAlso
                      ((q.MachineName.Equals(ParentPresenter.CurrentMachine.Description) OrElse
                      q.MachineIndex.Equals(ParentPresenter.CurrentMachine.ItemValue.ToString()) OrElse
                      modelMachineList.Contains(q.MachineName)) = True)).ToList)

        _model.UpperQualityTargets = _model.QualityTargets
        _model.CylindricalQualityTargets = _model.QualityTargets
        _model.LowerQualityTargets = _model.QualityTargets
    End Sub

    ''' <summary>
    ''' Needs the snapshot. Only the rows from the first enabled one onward are pushed to the view.
    ''' In the lower-only case, row 2 receives _model.UpperQualityTargets, which
    ''' UpdateQualityTargetLists leaves untouched when the upper row is off.
    ''' </summary>
    Private Sub CreateUpdatedQTList()
        If _commonQualityTargetInfo Is Nothing Then
            Return
        End If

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
            View.SetQualityTargets(_model.UpperQualityTargets, 2)
        End If
    End Sub

    Public ReadOnly Property QualityTargets As BindingList(Of QualityTargetData)
        Get
            Return _model.QualityTargets
        End Get
    End Property
    ''' <summary>
    ''' Runs on the caller's thread. OK is enabled first, and steps inside LoadVisionData such as
    ''' ClearGridData may disable it again.
    ''' </summary>
    Public Sub Reload()
        LoadVisionThread()
    End Sub

    Private Sub LoadVisionThread()
        _parentPresenter.UpdateOKButtonState(True)
        LoadVisionData()
    End Sub


    ''' <summary>
    ''' Returns and sets the upper row's current cut item.
    ''' </summary>
    Public Property UpperQualityTarget As CutItem
        Get
            Return _upperCutItem
        End Get
        Set(ByVal value As CutItem)
            _upperCutItem = value
        End Set
    End Property

    Public Property CylindricalCutItem As CutItem
        Get
            Return _cylindricalCutItem
        End Get
        Set(ByVal value As CutItem)
            _cylindricalCutItem = value
        End Set
    End Property

    Public Property LowerCutItem As CutItem
        Get
            Return _lowerCutItem
        End Get
        Set(ByVal value As CutItem)
            _lowerCutItem = value
        End Set
    End Property

    ''' <summary>
    ''' Indexes other than 0 and 1 return the lower cut item, whereas SetCurrentCutItemByIndex
    ''' ignores every index other than 0, 1 and 2.
    ''' </summary>
    Public Function GetCurrentCutItemByIndex(ByVal rowIndex As Integer) As CutItem
        Select Case rowIndex
            Case 0
                Return _upperCutItem
            Case 1
                Return _cylindricalCutItem
            Case Else
                Return _lowerCutItem

        End Select
    End Function


    Public Sub SetCurrentCutItemByIndex(ByVal rowIndex As Integer, ByVal value As CutItem)
        Select Case rowIndex
            Case 0
                _upperCutItem = value
            Case 1
                _cylindricalCutItem = value

            Case 2
                _lowerCutItem = value

        End Select
    End Sub

    ''' <summary>
    ''' Walks the hierarchy from the target's names, each level taking the first child with that
    ''' name under the previous level's Id. A miss at any level returns Nothing, and callers treat
    ''' Nothing and an empty list as no cut data.
    ''' </summary>
    Private Function GetCutSettingsForQualityTarget(ByVal qtd As QualityTargetData) As IEnumerable(Of CutItem)
        Dim cutSettings As List(Of CutItem)
        If qtd Is Nothing Then
            Return Nothing
        End If
        Dim machineList As List(Of Machine) = _talvevioServiceFacade.MachineRepository.GetAllItems().ToList()
        Dim foundMachine As Machine = machineList.Where(Function(p) p.Description.Equals(qtd.MachineName)).FirstOrDefault()
        If foundMachine Is Nothing Then
            Return Nothing
        End If
        Dim foundWorkpiece As Workpiece = _talvevioServiceFacade.WorkpieceRepository.GetFirstByParentId(qtd.WorkpieceName, foundMachine.Id)
        If foundWorkpiece Is Nothing Then
            Return Nothing
        End If

        ' The wire key joins two materials and two diameters, with empty diameters written as "0".
        ' For example, "A", "", "0.25" and "" give "A;;0.25;0".
        Dim sWireMaterial As String = "{0};{1};{2};{3}"
        Dim sWire As String = String.Format(sWireMaterial, qtd.WireMaterial, qtd.WireMaterial2,
                                        If(qtd.WireDiameter = String.Empty, "0", qtd.WireDiameter),
                                        If(qtd.WireDiameter2 = String.Empty, "0", qtd.WireDiameter2))
        Dim foundWireMaterial As WireMaterial = _talvevioServiceFacade.WireMaterialRepository.GetFirstByParentId(sWire, foundWorkpiece.Id)
        If foundWireMaterial Is Nothing Then
            Return Nothing
        End If
        Dim foundPieceHeight As PieceHeight = _talvevioServiceFacade.PieceHeightRepository.GetFirstByParentId(qtd.PieceHeight, foundWireMaterial.Id)
        If foundPieceHeight Is Nothing Then
            Return Nothing
        End If
        Dim foundTolerance As Tolerance = _talvevioServiceFacade.ToleranceRepository.GetFirstByParentId(qtd.Tolerance, foundPieceHeight.Id)
        If foundTolerance Is Nothing Then
            Return Nothing
        End If
        Dim priority As TechnologyPriority = _talvevioServiceFacade.TechnologyPriorityRepository.GetFirstByParentId(qtd.TechnologyPriority, foundTolerance.Id)
        If priority Is Nothing Then
            Return Nothing
        End If
        Dim taper As TaperAngle = _talvevioServiceFacade.TaperAngleRepository.GetFirstByParentId(qtd.TaperAngle, priority.Id)
        If taper Is Nothing Then
            Return Nothing
        End If

        Dim foundVariocut As Variocut = _talvevioServiceFacade.VariocutRepository.GetFirstByParentId(qtd.Variocut, taper.Id)
        If foundVariocut Is Nothing Then
            Return Nothing
        End If
        Dim foundSandBlast As SandBlast = _talvevioServiceFacade.SandBlastRepository.GetFirstByParentId(qtd.SandBlast, foundVariocut.Id)
        If foundSandBlast Is Nothing Then
            Return Nothing
        End If


        Dim nozzle As NozzleType = _talvevioServiceFacade.NozzleTypeRepository.GetFirstByParentId(qtd.NozzleType, foundSandBlast.Id)
        If nozzle Is Nothing Then
            Return Nothing
        End If
        Dim ft As FormTolerance = _talvevioServiceFacade.FormToleranceRepository.GetFirstByParentId(qtd.FormTolerance, nozzle.Id)
        If ft Is Nothing Then
            Return Nothing
        End If

        cutSettings = _talvevioServiceFacade.CutSettingRepository.GetByParentId(ft.Id).ToList()
        If cutSettings Is Nothing Then
            Return Nothing
        End If

        Return cutSettings
    End Function

#End Region

    ''' <summary>
    ''' The three Warn methods share _dataWarningPending. If WarnDataNotFound fires first, a later
    ''' WarnDataMismatch shows nothing until ClearWarnings runs.
    ''' </summary>
    Private Sub WarnDataNotFound()
        If Not _dataWarningPending Then
            _dataWarningPending = True
            _parentPresenter.ShowWarning(My.Resources.Resources.MissingDataWarning)
        End If
    End Sub

    Private Sub WarnQualityDataNotFound()
        If Not _dataWarningPending Then
            _dataWarningPending = True
            _parentPresenter.ShowWarning(My.Resources.Resources.MismatchQualityWarning)
        End If
    End Sub

    Private Sub WarnDataMismatch()
        If Not _dataWarningPending Then
            _dataWarningPending = True
            _parentPresenter.ShowWarning(My.Resources.Resources.MismatchWarning)
        End If
    End Sub

    ''' <summary>
    ''' Does nothing while ResetDataSourceToNew holds _canClearWarning False, so the pending warning
    ''' and its message both stay.
    ''' </summary>
    Private Sub ClearWarnings()
        If _canClearWarning Then
            _dataWarningPending = False
            _parentPresenter.HideWarning()
        End If

    End Sub

    ''' <summary>
    ''' The stored name is what CanLoadExistingQualityTargets and SetQualityTargetItem match,
    ''' ignoring case, on the next offline load.
    ''' </summary>
    Public Sub SaveQualityTargetNameValue(ByVal rowIndex As Integer)
        Dim qName As String = View.GetCurrentQualityTarget(rowIndex)
        GetSettingInfoByIndex(rowIndex).QualityTargetName = qName
    End Sub

End Class
