' Coordinates a settings view with two vision sub-presenters, chosen by whether the current
' control is an old vision control or not. Intitialize must run first: it fills the model with
' modes, sources and databases, pushes them to the view, applies stored defaults once, and then
' marks the presenter online. Ready flags are cleared while the view's lists are being filled, so
' change handlers that fire during filling return early. RetrieveData writes the current
' selections back into the default data object, which Intitialize and DatabaseChanged read to
' restore them. A generic base class holds the view, which is fixed at construction.
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums

Public Class DalvoViaMainPresenter
	Inherits Presenter(Of IDalvoViaView)

	Private _isOldVision As Boolean = False

	''' <summary>
	''' Set to True only at the end of Intitialize. While it is False, defaults are applied and
	''' TechnologyModeChanged and TechnologySourceChanged do nothing.
	''' </summary>
	Private _online As Boolean = False  'store when view is fully loaded
	Private _defaultState As DalvoViaDefaultData   'store default values if any
	Private _model As DalvoViaModel = New DalvoViaModel()  'store current collections and also current values

	Private _databaseReady As Boolean    'store when view is  loaded but when data are not yet available after database load, so we don't trigger on database changed, control changed
	Private _technologyTypeReady As Boolean
	''' <summary>
	''' Starts False, so ControlChanged returns early until DatabaseChanged has filled the control
	''' list at least once.
	''' </summary>
	Private _visionControlReady As Boolean
	''' <summary>
	''' True only while UpdateTechnologyTypeState forces the source back to new entry, so
	''' TechnologySourceChanged does not reload the sub-presenter during that change.
	''' </summary>
	Private _resetingSource As Boolean
	Private _hasWarnings As Boolean

	''' <summary>
	''' Derived from the current mode and source by UpdateEditionMode, but it can also be
	''' overwritten through CurrentEditionMode.
	''' </summary>
	Private _editionMode As EditionMode

	'allows vision presenter load or reload missing values when the value has been changed in another control (pages are shared between VisionPresenter and MaterialPresenter)
	'for example a wire diameter has been changed then we must reload surface selection and workpiece based on the new wire diameter
	Private _allowMissingDataReload As Boolean

	''' <summary>
	''' defaultData may be Nothing; Intitialize replaces it with an empty default object.
	''' </summary>
	Public Sub New(mainView As IDalvoViaView, defaultData As DalvoViaDefaultData)
		MyBase.New(mainView)
		_defaultState = defaultData
	End Sub

	''' <summary>
	''' Maps two choices to four modes: request mode with a new entry gives RequestNew, and any
	''' other mode with an existing entry gives UserExisting. Both the current mode and the current
	''' source must be non-null.
	''' </summary>
	Private Sub UpdateEditionMode()
		If CurrentTechnologyMode.ModeType = VisionSettingsMode.RequestMode Then
			If CurrentTechnologySource.TechnologyType = UpdateType.NewEntry Then
				_editionMode = EditionMode.RequestNew
			Else
				_editionMode = EditionMode.RequestExisting
			End If
		Else
			If CurrentTechnologySource.TechnologyType = UpdateType.NewEntry Then
				_editionMode = EditionMode.UserNew
			Else
				_editionMode = EditionMode.UserExisting
			End If
		End If
	End Sub

	Public ReadOnly Property DefaultData As DalvoViaDefaultData
		Get
			Return Me._defaultState
		End Get
	End Property

	''' <summary>
	''' Typed as Object, and the setter converts with CBool, so a value that cannot convert to
	''' Boolean throws.
	''' </summary>
	Public Property AllowMissingValuesReload As Object
		Get
			Return _allowMissingDataReload
		End Get
		Set(value As Object)
			_allowMissingDataReload = CBool(value)
		End Set
	End Property


	''' <summary>
	''' Must be called before the change handlers do any work, because it fills the model lists that
	''' they search.
	''' </summary>
	Public Sub Intitialize()

		If _defaultState Is Nothing Then
			_defaultState = New DalvoViaDefaultData()
		End If


		_model.TechnologySources = DataHelpers.GetTechnologySources()
		_model.TechnologyModes = DataHelpers.GetModeTypes()
		_model.Databases = DataHelpers.GetDatabases()

		_technologyTypeReady = False
		_databaseReady = False
		View.SetTechnologyModes(_model.TechnologyModes)
		View.SetTechnologySources(_model.TechnologySources)
		View.SetDatabases(_model.Databases)
		_databaseReady = True
		_technologyTypeReady = True

		' Only the first call applies defaults. FirstOrDefault returns Nothing when no item
		' matches the stored value, which is why the edition mode is updated only when both mode
		' and source were found.
		If Not _online Then
			View.CurrentTechnologyMode = _model.TechnologyModes.Where(Function(p) p.ModeType = _defaultState.ModeType).FirstOrDefault()
			View.CurrentTechnologySource = _model.TechnologySources.Where(Function(p) p.TechnologyType = _defaultState.TechnologyType).FirstOrDefault()
			If View.CurrentTechnologyMode IsNot Nothing AndAlso View.CurrentTechnologySource IsNot Nothing Then
				UpdateEditionMode()
			End If
			View.CurrentDatabase = _model.Databases.Where(Function(p) p.DatabaseType = _defaultState.DatabaseType).FirstOrDefault()
		End If
		_online = True
	End Sub

	''' <summary>
	''' Unlike UpdateTechnologyTypeState, this does not set _resetingSource, so a source-changed
	''' callback from the view is not suppressed here.
	''' </summary>
	Public Sub ResetSourceToNew()
		View.CurrentTechnologySource = _model.TechnologySources.Where(Function(p) p.TechnologyType = UpdateType.NewEntry).FirstOrDefault()
		View.UpdateSavingState(True)
		UpdateEditionMode()
	End Sub

	Public Sub DatabaseChanged()
		Try
			If Not _databaseReady Then
				Return
			End If

			View.UpdateUIStateOnDatabaseChange(If(View.CurrentDatabase.IsUserDatabase, True, False))
			' The control list is reloaded on every database change, not only on the first one.
			_model.VisionControls = DataHelpers.GetVisionControls()
			_visionControlReady = False
			'need to fetch last selection. if no db is used  then retrieve selection from User.st else from R:...
			View.SetControls(_model.VisionControls)
			_visionControlReady = True

			' On first load, the stored control is matched by the string form of Index, so "2"
			' selects the item with Index 2. With no stored control, or once online,
			' ControlChanged runs directly.
			If Not _online Then
				If Not String.IsNullOrEmpty(_defaultState.Control) Then
					View.CurrentControl = _model.VisionControls.Where(Function(p) p.Index.ToString().Equals(_defaultState.Control)).FirstOrDefault()
				Else
					ControlChanged()
				End If
			Else
				ControlChanged()
			End If

		Catch ex As Exception
			ShowWarning(ex.Message)
		End Try
	End Sub


	''' <summary>
	''' Loads the user control that matches the control type, then forwards the event to that type's
	''' sub-presenter. Both sub-presenters must be assigned through OldVisionPresenter and
	''' NewVisionPresenter beforehand.
	''' </summary>
	Public Sub ControlChanged()
		If Not _visionControlReady Then
			Return
		End If
		View.UpdateUIStateOnVisionControlChanged()

		'choose user control based enum value value
		'switch user control state
		'load the new user control with its presenter
		'get data

		View.LoadVisionUserControl(View.CurrentControl.IsOldVision)
		If View.CurrentControl.IsOldVision Then
			_visionPresenter.ControlChanged()
		Else
			_vision5Presenter.ControlChanged()
		End If
		View.UpdateTechnologyTypeDependenciesState()
	End Sub

	''' <summary>
	''' This handler and the ones that follow send the event only to the sub-presenter for the
	''' current control type.
	''' </summary>
	Public Sub MachineChanged()
		If (View.CurrentControl.IsOldVision) Then
			_visionPresenter.MachineChanged()
		Else
			_vision5Presenter.MachineChanged()
		End If
	End Sub

	Public Sub WorkpieceChanged()
		If (View.CurrentControl.IsOldVision) Then
			_visionPresenter.WorkpieceChanged()
		Else
			_vision5Presenter.WorkpieceChanged()
		End If
	End Sub

	Public Sub WireMaterialChanged()
		If (View.CurrentControl.IsOldVision) Then
			_visionPresenter.WireMaterialChanged()
		Else
			_vision5Presenter.WireMaterialChanged()
		End If
		' The caption is rebuilt after the sub-presenter has handled the new wire.
		UpdateWireCaption()
	End Sub

	''' <summary>
	''' Builds one bracket per wire, with each diameter formatted to three decimals with grouping.
	''' For example, Wire1 "A" at 0.25 alone gives "[ A, 0.250 ]". Adding Wire2 "B" at 1234.5 gives
	''' "[ A, 0.250 ] - [ B, 1,234.500 ]" in an English culture. The presence of a second wire is
	''' judged only by Wire2 being non-empty.
	''' </summary>
	Private Sub UpdateWireCaption()
		Dim finalText As String = String.Empty
		Dim dFormat As String = "##,#0.000"

		If Not String.IsNullOrEmpty(CurrentWireMaterial.Wire2) Then
			Dim nFormat = "[ {0}, {1} ] - [ {2}, {3} ]"
			Dim values = New Object(3) {CurrentWireMaterial.Wire1,
										CDbl(CurrentWireMaterial.WireDiameter1).ToString(dFormat),
										CurrentWireMaterial.Wire2,
										CDbl(CurrentWireMaterial.WireDiameter2).ToString(dFormat)}
			finalText = String.Format(nFormat, values)
		Else
			Dim nFormatS = "[ {0}, {1} ]"
			finalText = String.Format(nFormatS, CurrentWireMaterial.Wire1, CDbl(CurrentWireMaterial.WireDiameter1).ToString(dFormat))
		End If

		View.UpdateWireCaption(finalText)
	End Sub

	Public Sub WireDiameterChanged()
		If (View.CurrentControl.IsOldVision) Then
			_visionPresenter.WireDiameterChanged()
		Else
			_vision5Presenter.WireDiameterChanged()
		End If
	End Sub

	''' <summary>
	''' A mode change is handled exactly like a source change.
	''' </summary>
	Public Sub TechnologyModeChanged()
		If Not _online Then
			Return
		End If
		TechnologySourceChanged()
	End Sub

	Public Sub TechnologySourceChanged()

		If Not _online Or _resetingSource Then
			Return
		End If

		' Missing-value reload is allowed only for new entries, and only for the duration of the
		' Reload call below; it is cleared again at the end.
		_allowMissingDataReload = CurrentTechnologySource.TechnologyType = UpdateType.NewEntry
		UpdateEditionMode()

		'need to reload correctly the vision user control, 
		'inside  the control the quality grid values need to be updated according to the source
		If View.CurrentControl.IsOldVision Then
			_visionPresenter.Reload()
		Else
			_vision5Presenter.Reload()
		End If
		View.UpdateTechnologyTypeDependenciesState()
		_allowMissingDataReload = False
	End Sub

	Private _visionPresenter As VisionPresenter
	Private _vision5Presenter As Vision5Presenter

	Public Property OldVisionPresenter As VisionPresenter
		Get
			Return _visionPresenter
		End Get
		Set(ByVal value As VisionPresenter)
			_visionPresenter = value
		End Set
	End Property


	Public Property NewVisionPresenter As Vision5Presenter
		Get
			Return _vision5Presenter
		End Get
		Set(ByVal value As Vision5Presenter)
			_vision5Presenter = value
		End Set
	End Property

	Public Property CurrentEditionMode As EditionMode
		Get
			Return _editionMode
		End Get
		Set(ByVal value As EditionMode)
			_editionMode = value
		End Set
	End Property

	Public Property CurrentTechnologyMode As ModeItem
		Get
			Return View.CurrentTechnologyMode
		End Get
		Set(ByVal value As ModeItem)
			View.CurrentTechnologyMode = value
		End Set
	End Property

	Public Property CurrentTechnologySource As SourceItem
		Get
			Return View.CurrentTechnologySource
		End Get
		Set(ByVal value As SourceItem)
			View.CurrentTechnologySource = value
		End Set
	End Property

	Public Property CurrentDatabase As DatabaseItem
		Get
			Return View.CurrentDatabase
		End Get
		Set(ByVal value As DatabaseItem)
			View.CurrentDatabase = value
		End Set
	End Property

	Public Property CurrentControl As ControlItem
		Get
			Return View.CurrentControl
		End Get
		Set(ByVal value As ControlItem)
			View.CurrentControl = value
		End Set
	End Property

	Public Property CurrentMachine As Machine
		Get
			Return View.CurrentMachine
		End Get
		Set(ByVal value As Machine)
			View.CurrentMachine = value
		End Set
	End Property

	Public Property CurrentWorkpiece As Workpiece
		Get
			Return View.CurrentWorkpiece
		End Get
		Set(ByVal value As Workpiece)
			View.CurrentWorkpiece = value
		End Set
	End Property

	Public Property CurrentWireMaterial As WireMaterial
		Get
			Return View.CurrentWireMaterial
		End Get
		Set(ByVal value As WireMaterial)
			View.CurrentWireMaterial = value
		End Set
	End Property

	Public Sub SetMachines(items As IEnumerable(Of Machine))
		View.SetMachines(items)
	End Sub

	Public Sub SetWorkpieces(items As IEnumerable(Of Workpiece))
		View.SetWorkpieces(items)
	End Sub

	Public Sub SetWireMaterials(items As IEnumerable(Of WireMaterial))
		View.SetWireMaterials(items)
	End Sub

	''' <summary>
	''' Copies every current selection into DefaultData as text, so a later Intitialize or
	''' DatabaseChanged can restore it. All current selections must be non-null. The sub-presenter
	''' then adds its own data before UpdateChanges runs with the control type.
	''' </summary>
	Public Sub RetrieveData()
		DefaultData.DatabaseType = View.CurrentDatabase.DatabaseType
		DefaultData.TechnologyType = View.CurrentTechnologySource.TechnologyType
		DefaultData.ModeType = View.CurrentTechnologyMode.ModeType
		DefaultData.Control = View.CurrentControl.Index.ToString()
		DefaultData.Machine = View.CurrentMachine.Description
		DefaultData.MachineIndex = View.CurrentMachine.ItemValue.ToString()
		DefaultData.Workpiece = View.CurrentWorkpiece.Description
		DefaultData.WireMaterial = View.CurrentWireMaterial.Wire1
		DefaultData.WireDiameter = CStr(View.CurrentWireMaterial.WireDiameter1)
		DefaultData.WireMaterial2 = View.CurrentWireMaterial.Wire2
		DefaultData.WireDiameter2 = CStr(View.CurrentWireMaterial.WireDiameter2)

		'need to reload correctly the vision user control, 
		'inside  the control the quality grid values need to be updated according to the source
		If View.CurrentControl.IsOldVision Then
			_visionPresenter.RetrieveVisionData()
		Else
			_vision5Presenter.RetrieveVisionData()
		End If
		DefaultData.UpdateChanges(View.CurrentControl.IsOldVision)
	End Sub

	''' <summary>
	''' Quality targets are saved through the sub-presenter only when the source is not an existing
	''' entry.
	''' </summary>
	Public Sub SaveQualityTargets()
		If View.CurrentTechnologySource.TechnologyType <> UpdateType.ExistingEntry Then
			If View.CurrentControl.IsOldVision Then
				_visionPresenter.SaveQualityTargets()
			Else
				_vision5Presenter.SaveQualityTargets()
			End If
		End If
	End Sub

	Public ReadOnly Property IsOnline As Boolean
		Get
			Return _online
		End Get
	End Property

	''' <summary>
	''' Disabling forces the source to new entry, with _resetingSource set so that the reload in
	''' TechnologySourceChanged is skipped.
	''' </summary>
	Public Sub UpdateTechnologyTypeState(enable As Boolean)
		'in this case when source is set to user, we must reset to new
		If Not enable Then
			_resetingSource = True
			View.CurrentTechnologySource =
				_model.TechnologySources.Where(Function(p) p.TechnologyType = UpdateType.NewEntry).FirstOrDefault()
			UpdateEditionMode()
			_resetingSource = False

		End If

		View.UpdateTechnologyTypeState(enable)

		' Saving, wire selection and workpiece selection are enabled only when the resulting
		' source is a new entry.
		View.UpdateSavingState(View.CurrentTechnologySource.TechnologyType = UpdateType.NewEntry)
		View.UpdateWireSelectionState(View.CurrentTechnologySource.TechnologyType = UpdateType.NewEntry)
		View.UpdateWorkpieceSelectionState(View.CurrentTechnologySource.TechnologyType = UpdateType.NewEntry)
	End Sub

	Public Sub ShowWarning(message As String)
		View.ShowWarning(message)
		_hasWarnings = True
	End Sub

	Public Sub HideWarning()
		View.HideWarning()
		_hasWarnings = False
	End Sub

	Public Sub NotifyOfInvalidDatabaseFormat()

		View.NotifyOfInvalidDatabaseFormat()
	End Sub

	'Occurs when database format does not match visioncontrol type
	Public Sub SwitchToDefaultDatabase()
		If View.CurrentDatabase.DatabaseType <> DatabaseType.DalvoViaDefaultDatabase Then
			View.CurrentDatabase =
				_model.Databases.Where(Function(p) p.DatabaseType = DatabaseType.DalvoViaDefaultDatabase).
					FirstOrDefault()
		Else
			View.CurrentControl =
				_model.VisionControls.Where(Function(p) p.IsOldVision = True).FirstOrDefault()
		End If
	End Sub

	Public Sub UpdateMachineVersion()

		View.UpdateMachineVersion()
	End Sub

	''' <summary>
	''' Selects the first old-vision control. The result is Nothing if the list has none.
	''' </summary>
	Public Sub SwitchToDifferentVision()
		View.CurrentControl =
			_model.VisionControls.Where(Function(p) p.IsOldVision = True).FirstOrDefault()
	End Sub

	Public Sub EnableDisableQualitySaving(enable As Boolean)
		View.UpdateSavingState(enable)
	End Sub

	Public Sub UpdateOKButtonState(enable As Boolean)
		View.UpdateOKState(enable)
	End Sub
End Class

''' <summary>
''' Holds the view for derived presenters. The setter is private, so the view is fixed by the
''' constructor.
''' </summary>
Public Class Presenter(Of T As IView)

	Private _view As T

	Protected Property View As T
		Get
			Return _view
		End Get
		Private Set(value As T)
			_view = value
		End Set
	End Property

	Public Sub New(view As T)
		_view = view
	End Sub

End Class
