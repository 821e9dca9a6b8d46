' Hosts a modal dialog that lets the user choose a database, control, technology mode, source,
' machine, wire and workpiece, and hands the chosen offsets back to the caller. The form acts as
' the view for DalvoViaMainPresenter: it forwards each combo-box change to the presenter, and the
' presenter drives the form back through the IDalvoViaView members to fill lists and toggle
' controls. Control lists load on a background worker started when the form is first shown, so
' view members that may be reached from that thread marshal to the UI thread. Only one of the two
' vision user controls is hosted at a time. Pressing OK pulls the upper, cylindrical and lower
' offsets from whichever vision presenter is active into OutputValues1 to OutputValues3, raises
' ValueProvided and closes with DialogResult.OK.
Imports BRIVORIO.TALRINIX.Managers
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums
Imports BRIVORIO.TALRINIX.IxriRia

Public Class TalvevioExpertMain
  Implements IDalvoViaView


  ''' <summary>
  ''' Shared across all instances of the form and replaced by an empty table on every close.
  ''' </summary>
  Public Shared ht As New Hashtable
  Dim WithEvents _oldVisionUserControl As OldVisionGui
  Dim WithEvents _newVisionUserControl As NewVisionGui
  Private Event ExpertSystemLaunch()
  Public Event ValueProvided()
  Private _presenter As DalvoViaMainPresenter
  Private _defaultData As DalvoViaDefaultData
  ''' <summary>
  ''' Declared with upper bound 2, so it holds three entries, indices 0 to 2. UpdateExistingQT
  ''' writes into it by index.
  ''' </summary>
  Public currentQtd As Entities.QualityTargetData() = New BRIVORIO.TALRINIX.Entities.QualityTargetData(2) {}
  ''' <summary>
  ''' Filled from the active vision presenter's UpperOffsets; OutputValues2 and OutputValues3 take
  ''' the cylindrical and lower offsets. All three are set only when OK succeeds and are read by
  ''' ValueProvided subscribers.
  ''' </summary>
  Public OutputValues1() As ArrayList
  Public OutputValues2() As ArrayList
  Public OutputValues3() As ArrayList
  Public DataIsLoaded As Boolean = False
  Private userQualityTargetIsValid As Boolean = False
  Private _online As Boolean = False
  Private _datasourceInitialized As Boolean = False
  Private dataReady As Boolean = False
  Private DataNotProcessed As Boolean = True

  Public ReadOnly Property DefaultData() As DalvoViaDefaultData
    Get
      Return Me._defaultData
    End Get
  End Property

  Private Sub InitWatchedFiles()
    FileSystemWatcherAV.Path = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases)
  End Sub

#Region "Constructor"
  Public Sub New()
    ' Every shorter constructor chains to the full one with Pocket load and Cylindrical cut types.
    ' This one also uses metric units, three fresh DBParams and the default database.
    Me.New(ExpertSystemLoadType.Pocket, ExpertSystemCutType.Cylindrical, Unit.Metric, New DBParams() {New DBParams(), New DBParams(), New DBParams()}, DatabaseType.DalvoViaDefaultDatabase)
  End Sub
  Public Sub New(UnitType As DalvoViaEnums.Unit)
    Me.New(ExpertSystemLoadType.Pocket, ExpertSystemCutType.Cylindrical, UnitType, New DBParams() {New DBParams(), New DBParams(), New DBParams()}, DatabaseType.DalvoViaDefaultDatabase)
  End Sub

  Public Sub New(UnitType As DalvoViaEnums.Unit, db As DBParams(), LaunchType As DatabaseType)
    Me.new(ExpertSystemLoadType.Pocket, ExpertSystemCutType.Cylindrical, UnitType, db, LaunchType)
  End Sub

  Public Sub New(db As DBParams())
    ' The unit and database type come from the first entry, so db must hold at least three entries
    ' because the full constructor reads db(0) to db(2).
    Me.new(ExpertSystemLoadType.Pocket, ExpertSystemCutType.Cylindrical, db(0).GetUnit(), db, db(0).GetDatabaseType())
  End Sub

  Public Sub New(ByVal loadType As ExpertSystemLoadType, ByVal cutType As ExpertSystemCutType, UnitType As Unit, db As DBParams(), LaunchType As DatabaseType)
    ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.

    Try
      InitializeComponent()

      InitCulture()
      _defaultData = New DalvoViaDefaultData(db(0), db(1), db(2))
      _defaultData.LoadType = loadType
      _defaultData.CutType = cutType


      ' The vision controls must exist before SetupPresenters, which reads their Presenter
      ' properties to link them to the main presenter.
      InitVisionControls()
      SetupPresenters()

    Catch ex As Exception
      MessageBox.Show(ex.ToString)
    End Try

  End Sub

  Private Sub SetupPresenters()
    ' Links the presenters both ways: each vision presenter gets the main presenter as parent, and
    ' the main presenter keeps both so it can switch between them.
    _presenter = New DalvoViaMainPresenter(Me, _defaultData)

    _oldVisionUserControl.Presenter.ParentPresenter = _presenter
    _newVisionUserControl.Presenter.ParentPresenter = _presenter
    _presenter.OldVisionPresenter = _oldVisionUserControl.Presenter
    _presenter.NewVisionPresenter = _newVisionUserControl.Presenter

  End Sub
  Private Sub InitializeVisionUI()
    ' Called from the background worker's DoWork, so it runs off the UI thread.
    _presenter.Intitialize()
  End Sub
  Private Sub InitCulture()
    My.Resources.Culture = mGlobalRes.SeylSpecRes.GetCurrentEspritLangauge()
    ' InvariantCulture is read-only, so a clone is made before its number format is changed. The
    ' result always uses "." as the decimal mark and no group separator, whatever the user's
    ' locale.
    mGlobalRes.mCi = CType(System.Globalization.CultureInfo.InvariantCulture.Clone(), System.Globalization.CultureInfo)
    mGlobalRes.mCi.NumberFormat.NumberDecimalSeparator = "."
    mGlobalRes.mCi.NumberFormat.NumberGroupSeparator = ""
  End Sub
  Private Sub InitVisionControls()
    ' Both controls are created up front and share the same default data, so switching vision
    ' reuses the same instances.
    _oldVisionUserControl = New OldVisionGui(_defaultData)
    _oldVisionUserControl.Dock = DockStyle.Fill

    _newVisionUserControl = New NewVisionGui(_defaultData)
    _newVisionUserControl.Dock = DockStyle.Fill

  End Sub

  ''' <summary>
  ''' Formats a value with given its digits after point
  ''' </summary>
  ''' <param name="db">Value to format.</param>
  Public Shared Function FormatValue(db As Object, Optional ByVal sd As Int32 = 6) As String

    ' Builds a composite format with sd zeros after the point. For example, sd = 3 gives
    ' "{0:0.000}", so 1.23456 becomes "1.235".
    Dim format As String = "{0:0."
    Dim y As Integer
    For y = 0 To sd - 1
      format = format + "0"
    Next y
    format = format + "}"

    Dim myFormatedValue As String = ""

    'Convert number to string.
    If db.GetType Is GetType(Double) Then
      Dim test As Double = CType(db, Double)
      myFormatedValue = test.ToString("r", mGlobalRes.mCi)
      myFormatedValue = String.Format(mGlobalRes.mCi, format, db)
    Else

      ' Any other type is turned into a string and parsed with the "." culture. With the default
      ' sd, "2.5" gives "2.500000", and text that does not parse raises a FormatException.
      Dim myValue As Double = System.Double.Parse(CStr(db), mGlobalRes.mCi)
      myFormatedValue = String.Format(mGlobalRes.mCi, format, myValue)
    End If
    Return myFormatedValue
  End Function
#End Region


  ''' <summary>
  ''' On failure the error is shown, ValueProvided is not raised and the form stays open.
  ''' </summary>
  Private Sub OnExpertSystemLaunch() Handles Me.ExpertSystemLaunch

    dataReady = False
    ' The event is raised synchronously from buttonOk_Click, so dataReady is final by the time
    ' that handler checks it.
    Try
      _presenter.RetrieveData()

      ' The offsets come from whichever vision presenter matches the control selected in
      ' cbControl.
      If Not _presenter.CurrentControl.IsOldVision Then

        OutputValues1 = _presenter.NewVisionPresenter.UpperOffsets.OutputValues
        OutputValues2 = _presenter.NewVisionPresenter.CylindricalOffsets.OutputValues
        OutputValues3 = _presenter.NewVisionPresenter.LowerOffsets.OutputValues
      Else
        OutputValues1 = _presenter.OldVisionPresenter.UpperOffsets.OutputValues
        OutputValues2 = _presenter.OldVisionPresenter.CylindricalOffsets.OutputValues
        OutputValues3 = _presenter.OldVisionPresenter.LowerOffsets.OutputValues
      End If
      dataReady = True

    Catch ex As Exception

      MessageBox.Show(My.Resources.ExportError, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
    End Try
    If dataReady Then
      RaiseEvent ValueProvided()
    End If
  End Sub

  Private Sub cbTechnologyType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMode.SelectedIndexChanged
    Try
      _presenter.TechnologyModeChanged()
    Catch ex As Exception
      MessageBox.Show(ex.Message, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try

  End Sub

  Public Sub UpdateTechnologyTypeDependenciesState() Implements IDalvoViaView.UpdateTechnologyTypeDependenciesState

    ' UpdateTechnologyTypeItems sets btnSave again with the same rule, so the result depends only
    ' on whether the source is NewEntry.
    btnSave.Enabled = _presenter.CurrentTechnologySource.TechnologyType = UpdateType.NewEntry
    UpdateTechnologyTypeItems()
  End Sub
  Public Sub UpdateMachineSelectionState(enable As Boolean) Implements IDalvoViaView.UpdateMachineSelectionState
    cbMachines.Enabled = enable
  End Sub
  Public Sub UpdateWireSelectionState(enable As Boolean) Implements IDalvoViaView.UpdateWireSelectionState
    cbWireType.Enabled = enable
  End Sub
  Public Sub UpdateWireEditionState(enable As Boolean) Implements IDalvoViaView.UpdateWireEditionState
    btnEditWire.Enabled = enable
  End Sub
  Public Sub UpdateWorkpieceSelectionState(enable As Boolean) Implements IDalvoViaView.UpdateWorkpieceSelectionState
    cbWorkpieceMaterial.Enabled = enable
  End Sub
  Public Sub UpdateWorkpieceEditionState(enable As Boolean) Implements IDalvoViaView.UpdateWorkpieceEditionState
    btnEditMaterial.Enabled = enable
  End Sub
  Public Sub UpdateSavingState(enable As Boolean) Implements IDalvoViaView.UpdateSavingState
    btnSave.Enabled = enable
  End Sub
  Public Sub UpdateSourceSelectionState(enable As Boolean) Implements IDalvoViaView.UpdateSourceSelectionState
    cbSource.Enabled = enable
  End Sub
  Public Sub UpdateUIStateOnDatabaseChange(enable As Boolean) Implements IDalvoViaView.UpdateUIStateOnDatabaseChange
    btnReset.Enabled = enable
    btnAddMachines.Enabled = enable
  End Sub
  Public Sub UpdateUIStateOnVisionControlChanged() Implements IDalvoViaView.UpdateUIStateOnVisionControlChanged

    ' Machine selection is offered only for the new vision, while material and wire editing are
    ' offered only for the old vision.
    cbMachines.Enabled = Not CurrentControl.IsOldVision
    btnEditMaterial.Enabled = CurrentControl.IsOldVision
    btnEditWire.Enabled = CurrentControl.IsOldVision

    ' Adding machines also requires a user-defined database. With any other database type the
    ' button stays off in both visions.
    If CurrentDatabase.DatabaseType = DatabaseType.UserDefinedDatabase Then
      btnAddMachines.Enabled = Not CurrentControl.IsOldVision
    Else
      btnAddMachines.Enabled = False
    End If
  End Sub

  Public Sub UpdateTechnologyTypeItems()
    ' For a new entry, material, wire and saving are enabled, and the edit buttons are on only for
    ' a user database in the old vision.
    If _presenter.CurrentTechnologySource.TechnologyType = UpdateType.NewEntry Then
        cbWorkpieceMaterial.Enabled = True
        cbWireType.Enabled = True
        btnSave.Enabled = True

        If (Not _presenter.CurrentDatabase.IsUserDatabase) Then
            btnEditMaterial.Enabled = False
            btnEditWire.Enabled = False
        Else
            If _presenter.CurrentControl.IsOldVision Then
                btnEditMaterial.Enabled = True
                btnEditWire.Enabled = True
            Else

                btnEditMaterial.Enabled = False
                btnEditWire.Enabled = False
            End If
        End If

    Else
        ' For an existing entry, the edit buttons follow only whether the database is a user
        ' database. Material, wire and saving are disabled in either vision.
        If (_presenter.CurrentDatabase.IsUserDatabase) Then
            btnEditMaterial.Enabled = True
            btnEditWire.Enabled = True
        Else
            btnEditMaterial.Enabled = False
            btnEditWire.Enabled = False
        End If


        If _presenter.CurrentControl.IsOldVision Then
            cbWorkpieceMaterial.Enabled = False
            cbWireType.Enabled = False
            btnSave.Enabled = False
        Else
            cbWorkpieceMaterial.Enabled = False
            cbWireType.Enabled = False
            btnSave.Enabled = False
        End If

    End If
  End Sub

  Private Sub btnEditMaterial_Click(sender As Object, e As EventArgs) Handles btnEditMaterial.Click
    Using myEditItems As EditItems = New EditItems(DalvoViaEnums.EditType.Material)
      If myEditItems.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        ' After a confirmed edit, the control-change handler is rerun so the lists reload. It does
        ' nothing while the presenter is offline.
        cbControl_SelectedIndexChanged(sender, e)
      End If
    End Using
  End Sub
  Private Sub btnEditWire_Click(sender As Object, e As EventArgs) Handles btnEditWire.Click
    Using myEditItems As EditItems = New EditItems(DalvoViaEnums.EditType.Wire)
      If myEditItems.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
        cbControl_SelectedIndexChanged(sender, e)
      End If
    End Using
  End Sub

  Private Sub btnAddMachines_Click(sender As Object, e As EventArgs) Handles btnAddMachines.Click
      Using Import As New ImportData
          If Import.ShowDialog() = DialogResult.OK Then
              ' FinalizeTasks runs before ControlChanged so the reload sees the imported machines.
              ' This call is not gated on IsOnline.
              Import.FinalizeTasks()
              _presenter.ControlChanged()
          End If


      End Using
  End Sub


#Region "Controls"
  Protected Overrides Sub OnClosing(e As System.ComponentModel.CancelEventArgs)
    ' Clears the shared table for the next use of the form.
    ht = New Hashtable
    MyBase.OnClosing(e)
  End Sub

  Public Sub LoadVisionUserControl(ByVal isOldVision As Boolean) Implements IDalvoViaView.LoadVisionUserControl
    If isOldVision Then

      If _oldVisionUserControl Is Nothing Then
        ' The control is checked before hosting because LoadVisionUserControl is driven by the
        ' presenter, not by the constructor.
        Throw New ArgumentNullException("OldVisionControl")
      End If


      SetCurrentVisionControl(_oldVisionUserControl)

    Else
      If _newVisionUserControl Is Nothing Then
        Throw New ArgumentNullException("NewVisionControl")
      End If


      SetCurrentVisionControl(_newVisionUserControl)

    End If

  End Sub

  Private Sub SetCurrentVisionControl(currentControl As Control)
    ' Clearing first keeps exactly one vision control in the panel. The removed control stays
    ' referenced in its field and can be shown again.
    VisionControlPanel.Controls.Clear()
    VisionControlPanel.Controls.Add(currentControl)
    ' Re-centres the form after the hosted control changes.
    Me.CenterToScreen()

  End Sub

  Private Sub cbDatabases_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbDatabases.SelectedIndexChanged
    ' Selection changes reach the presenter only while it reports online. Changes made while it is
    ' offline are ignored.
    If _presenter.IsOnline Then
      _presenter.DatabaseChanged()
    End If
  End Sub
  Private Sub cbControl_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbControl.SelectedIndexChanged
    If _presenter.IsOnline Then
      _presenter.ControlChanged()
    End If
  End Sub
  Private Sub cbMachines_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbMachines.SelectedIndexChanged
    If _presenter.IsOnline Then
        _presenter.MachineChanged()

    End If
  End Sub
  Private Sub cbWorkpieceMaterial_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbWorkpieceMaterial.SelectedIndexChanged
    If _presenter.IsOnline Then
      _presenter.WorkpieceChanged()
    End If
  End Sub
  Private Sub cbWireType_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbWireType.SelectedIndexChanged
    If _presenter.IsOnline Then
      _presenter.WireMaterialChanged()
    End If
  End Sub
  Private Sub cbWireDiameter_SelectedIndexChanged(sender As Object, e As EventArgs)
    If _presenter.IsOnline Then
      _presenter.WireDiameterChanged()
    End If
  End Sub

  Private Sub buttonOk_Click(sender As System.Object, e As EventArgs) Handles btnOK.Click
    ' Runs OnExpertSystemLaunch synchronously. If data retrieval failed, the form stays open with
    ' no dialog result set.
    RaiseEvent ExpertSystemLaunch()
    If Not dataReady Then
      Return
    End If
    Me.DialogResult = DialogResult.OK
    Me.Close()
  End Sub
  Private Sub buttonCancel_Click(sender As System.Object, e As EventArgs) Handles btnCancel.Click
    Me.DialogResult = DialogResult.Cancel
    Me.Close()
  End Sub

  Private Sub ResetDatasources()
    cbMachines.DataSource = Nothing
    cbWireType.DataSource = Nothing
    cbWorkpieceMaterial.DataSource = Nothing
  End Sub

  Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles btnHelp.Click
    Try
      ' Opens the help topic through hh with a "file::/topic" path. Any failure, such as a missing
      ' help file, is silently ignored.
      Dim EspritHelp1 As New EspritHelp("esprit.chm")
      Dim HelpPath As String = EspritHelp1.FullHelpPath & "::/esprit/" & "topic_EDM_Expert_System_DalvoVia.html"

      Dim psi As New ProcessStartInfo("hh", HelpPath)
      Process.Start(psi)
    Catch ex As Exception
    End Try
  End Sub

  Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
    _presenter.SaveQualityTargets()
  End Sub

#End Region

  Private Sub TalvevioExpertMain_Shown(sender As Object, e As EventArgs) Handles Me.Shown

    ' Starts list loading only once the form is visible. The panels stay disabled until
    ' RunWorkerCompleted enables them.
    BackgroundWorkerInitPageItems.RunWorkerAsync()

  End Sub

  Private Sub BackgroundWorkerInitPageItems_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerInitPageItems.DoWork
    ' Cancellation is checked once, before the work starts. A request made during initialisation
    ' does not stop it.
    If BackgroundWorkerInitPageItems.CancellationPending Then
      e.Cancel = True
    Else
      InitializeVisionUI()
    End If
  End Sub

  ''' <summary>
  ''' This fires even when initialisation threw; the error is then shown and the panels stay
  ''' disabled.
  ''' </summary>
  Private Sub BackgroundWorkerInitPageItems_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerInitPageItems.RunWorkerCompleted

    ' The busy image is hidden whether or not initialisation failed.
    PictureBox1.Visible = False
    If e.Error IsNot Nothing Then
      MessageBox.Show(e.Error.Message, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End If

    VisionControlPanel.Enabled = True
    pnParameters.Enabled = True
    VisionControlPanel.Enabled = True
    panelWarning.Enabled = True


  End Sub

  Private Sub btnEditQuality_Click(sender As System.Object, e As EventArgs) Handles btnEditQuality.Click
    ' The dialog receives the current vision flag, mode type, and the machine's description and
    ' item value as text, so a machine must be selected.
    Using myEditQuality As EditQualityTarget = New EditQualityTarget(_presenter.CurrentControl.IsOldVision, _presenter.CurrentTechnologyMode.ModeType, _presenter.CurrentMachine.Description, CStr(_presenter.CurrentMachine.ItemValue))
    If myEditQuality.ShowDialog() = System.Windows.Forms.DialogResult.OK Then

      If _presenter.CurrentControl.IsOldVision Then
        If _presenter.CurrentTechnologySource.TechnologyType = UpdateType.ExistingEntry Then

        End If
      Else
        If _presenter.CurrentTechnologySource.TechnologyType = UpdateType.ExistingEntry Then

        End If
      End If
    End If
    End Using
  End Sub

  Private Sub FileSystemWatcherAV_Changed(sender As Object, e As System.IO.FileSystemEventArgs) Handles FileSystemWatcherAV.Changed
    If _presenter.CurrentTechnologySource.TechnologyType = UpdateType.ExistingEntry Then

      If _presenter.CurrentControl.IsOldVision Then
        If _oldVisionUserControl IsNot Nothing Then

        End If
      Else
        If _newVisionUserControl IsNot Nothing Then
        End If
      End If

    End If
  End Sub

  Private Sub btnReset_Click(sender As Object, e As EventArgs) Handles btnReset.Click
    ' The reset runs only after the user answers Yes.
    If MessageBox.Show(My.Resources.ResetDatabase _
                       , My.Resources.DalvoViaMessage _
                       , MessageBoxButtons.YesNo _
                       , MessageBoxIcon.Exclamation) = Windows.Forms.DialogResult.Yes Then
      ' The whole form is disabled while the reset runs on the worker thread, which stops further
      ' input until RunWorkerCompleted re-enables it.
      Me.Enabled = False
      BackgroundWorkerResetProc.RunWorkerAsync()

    End If
  End Sub

  Private Sub BackgroundWorkerResetProc_DoWork(sender As System.Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerResetProc.DoWork
      ' Runs on the worker thread. Any exception is passed to RunWorkerCompleted through e.Error
      ' rather than thrown here.
      Methods.DatabaseTools.ResetDatabase()
  End Sub

  ''' <summary>
  ''' RunWorkerCompleted runs even if the reset threw, so the form is always re-enabled. After a
  ''' successful reset the control-change handler reloads the lists, but only when the presenter is online.
  ''' </summary>
  Private Sub BackgroundWorkerResetProc_RunWorkerCompleted(sender As System.Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerResetProc.RunWorkerCompleted
    Me.Enabled = True
    If e.Error IsNot Nothing Then
      MessageBox.Show(e.Error.Message, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
      Return
    End If
    cbControl_SelectedIndexChanged(sender, e)
  End Sub

    ''' <summary>
    ''' True only while UpdateExistingQT is reloading the machine, so code reached from that reload
    ''' can tell it came from a quality-target update.
    ''' </summary>
    Dim updatingQtd As Boolean = False

    ''' <summary>
    ''' Index of the last updated quality target. It keeps its value after the update finishes; -1
    ''' means no update has happened yet.
    ''' </summary>
    Dim UpdatedQtdIndex As Integer = -1

    ''' <summary>
    ''' Handles QTUpdated from the new vision control only. The update applies only when the
    ''' target's machine name matches the current machine, ignoring case, so "m1" matches machine
    ''' "M1".
    ''' </summary>
    Private Sub UpdateExistingQT(ByVal iIndex As Integer, ByVal vQtd As Entities.QualityTargetData) Handles _newVisionUserControl.QTUpdated

        If vQtd IsNot Nothing AndAlso _
            _presenter.CurrentMachine.Description.Equals(vQtd.MachineName, StringComparison.OrdinalIgnoreCase) = True Then
            updatingQtd = True
            UpdatedQtdIndex = iIndex
            ' iIndex must lie in 0 to 2 to fit currentQtd.
            currentQtd(iIndex) = vQtd

            ' The machine-change handler runs synchronously, so updatingQtd is still True
            ' throughout the reload.
            cbMachines_SelectedIndexChanged(New Object, New EventArgs)

            updatingQtd = False
        End If

    End Sub
#Region "KeyPreview"
    Private Sub TalvevioExpertMain_KeyPress(sender As Object, e As KeyPressEventArgs) Handles MyBase.KeyPress
        ' Escape closes the form without setting a dialog result here.
        If e.KeyChar = Convert.ToChar(Keys.Escape) Then
            Me.Close()
        End If
        ' A typed comma is swallowed and replaced with a period, matching the "." decimal
        ' separator used by mGlobalRes.mCi. For keys from child controls to reach this handler,
        ' the form's KeyPreview must be on.
        If e.KeyChar = ","c Then
            e.Handled = True
            SendKeys.Send(".")
        End If
    End Sub
#End Region

  Private Sub QualityTargetUpdated(isValid As Boolean) Handles _newVisionUserControl.QualityTargetChanged, _oldVisionUserControl.QualityTargetChanged
    ' For a new entry, OK is always enabled whatever the validity flag says. For every other
    ' source type, OK follows isValid.
    Select Case _presenter.CurrentTechnologySource.TechnologyType
      Case UpdateType.NewEntry
        btnOK.Enabled = True
      Case UpdateType.ExistingEntry
        btnOK.Enabled = isValid
      Case Else
        btnOK.Enabled = isValid
    End Select
  End Sub

#Region "IDalvoViaView"
  ''' <summary>
  ''' The getter reads the selected item from the combo box. The setter passes DataHelpers the combo
  ''' box, the new value and the matching presenter change method as a callback.
  ''' </summary>
  Public Property CurrentDatabase As DatabaseItem Implements IDalvoViaView.CurrentDatabase
    Get
      Return DataHelpers.GetCurrentEntity(Of DatabaseItem)(Me.cbDatabases)
    End Get
    Set(value As DatabaseItem)
      DataHelpers.SetCurrentEntity(Me.cbDatabases, value, Sub() _presenter.DatabaseChanged())
    End Set
  End Property

  Public Property CurrentControl As ControlItem Implements IDalvoViaView.CurrentControl
    Get
      Return DataHelpers.GetCurrentEntity(Of ControlItem)(Me.cbControl)
    End Get
    Set(value As ControlItem)
      DataHelpers.SetCurrentEntity(Me.cbControl, value, Sub() _presenter.ControlChanged())
    End Set
  End Property

  Public Property CurrentTechnologyMode As ModeItem Implements IDalvoViaView.CurrentTechnologyMode
    Get
      Return DataHelpers.GetCurrentEntity(Of ModeItem)(Me.cbMode)
    End Get
    Set(value As ModeItem)
      DataHelpers.SetCurrentEntity(Me.cbMode, value, Sub() _presenter.TechnologyModeChanged())
    End Set
  End Property

  Public Property CurrentTechnologySource As SourceItem Implements IDalvoViaView.CurrentTechnologySource
    Get
      Return DataHelpers.GetCurrentEntity(Of SourceItem)(Me.cbSource)
    End Get
    Set(value As SourceItem)
      DataHelpers.SetCurrentEntity(Me.cbSource, value, Sub() _presenter.TechnologySourceChanged())
    End Set
  End Property

  Public Property CurrentMachine As Machine Implements IDalvoViaView.CurrentMachine
    Get
      Return DataHelpers.GetCurrentEntity(Of Machine)(Me.cbMachines)
    End Get
    Set(value As Machine)
      DataHelpers.SetCurrentEntity(Me.cbMachines, value, Sub() _presenter.MachineChanged())
    End Set
  End Property

  Public Sub SetTechnologyModes(items As IEnumerable(Of ModeItem)) Implements IDalvoViaView.SetTechnologyModes
    ' Every list is bound with "Description" as the member shown in the combo box.
    DataHelpers.SetCurrentEntities(items, Me.cbMode, "Description", "")
  End Sub

  Public Sub SetTechnologySources(items As IEnumerable(Of SourceItem)) Implements IDalvoViaView.SetTechnologySources
    DataHelpers.SetCurrentEntities(items, Me.cbSource, "Description", "")
  End Sub


  Public Sub SetDatabases(items As IEnumerable(Of DatabaseItem)) Implements IDalvoViaView.SetDatabases
    DataHelpers.SetCurrentEntities(items, Me.cbDatabases, "Description", "")
  End Sub

  Public Sub SetControls(items As IEnumerable(Of ControlItem)) Implements IDalvoViaView.SetControls
    DataHelpers.SetCurrentEntities(items, Me.cbControl, "Description", "")
  End Sub

  Public Sub SetMachines(items As IEnumerable(Of Machine)) Implements IDalvoViaView.SetMachines
    DataHelpers.SetCurrentEntities(items, Me.cbMachines, "Description", "")
  End Sub

  Public Sub SetWireMaterials(items As IEnumerable(Of WireMaterial)) Implements IDalvoViaView.SetWireMaterials
    DataHelpers.SetCurrentEntities(items, Me.cbWireType, "Description", "")
  End Sub

  Public Sub SetWorkpieces(items As IEnumerable(Of Workpiece)) Implements IDalvoViaView.SetWorkpieces
    DataHelpers.SetCurrentEntities(items, Me.cbWorkpieceMaterial, "Description", "")
  End Sub
  Public Property CurrentWireMaterial As WireMaterial Implements IDalvoViaView.CurrentWireMaterial
    Get
      Return DataHelpers.GetCurrentEntity(Of WireMaterial)(Me.cbWireType)
    End Get
    Set(value As WireMaterial)
      DataHelpers.SetCurrentEntity(Me.cbWireType, value, Sub() _presenter.WireMaterialChanged())
    End Set
  End Property
  Public Property CurrentWorkpiece As Workpiece Implements IDalvoViaView.CurrentWorkpiece
    Get
      Return DataHelpers.GetCurrentEntity(Of Workpiece)(Me.cbWorkpieceMaterial)
    End Get
    Set(value As Workpiece)
      DataHelpers.SetCurrentEntity(Me.cbWorkpieceMaterial, value, Sub() _presenter.WorkpieceChanged())
    End Set
  End Property

#End Region

  Private Sub cbSource_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbSource.SelectedIndexChanged
    Try
      _presenter.TechnologySourceChanged()
    Catch ex As Exception
      MessageBox.Show(ex.Message, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)

    End Try
  End Sub

  Private Delegate Sub UpdateTechnologyTypeStateDelegate(enable As Boolean)
  Public Sub UpdateTechnologyTypeState(enable As Boolean) Implements IDalvoViaView.UpdateTechnologyTypeState
    ' May be called from the initialisation worker thread, so the call is re-invoked on the thread
    ' that owns cbSource before the Enabled property is touched.
    If Me.cbSource.InvokeRequired Then
      cbSource.Invoke(New UpdateTechnologyTypeStateDelegate(AddressOf UpdateTechnologyTypeState), enable)
    Else
      Me.cbSource.Enabled = enable
    End If

  End Sub

  Public Sub UpdateMachineVersion() Implements IDalvoViaView.UpdateMachineVersion

    ' The old vision shows no version. With no machine selected, the new vision leaves the label
    ' unchanged.
    If CurrentControl.IsOldVision Then
      lblVersion.Text = "-"
    ElseIf CurrentMachine IsNot Nothing Then

      lblVersion.Text = CurrentMachine.Version
    End If
  End Sub


  Public Sub UpdateWireCaption(caption As String) Implements IDalvoViaView.UpdateWireCaption
    ' The caption text is always updated, but it is shown only for the new vision.
    If _presenter.CurrentControl.IsOldVision Then
      lblWireCaption.Visible = False

    Else
        lblWireCaption.Visible = True

    End If

    lblWireCaption.Text = caption
  End Sub

  Private Delegate Sub HideWarningDelegate()
  Public Sub HideWarning() Implements IDalvoViaView.HideWarning
    ' Marshals to the UI thread when called from elsewhere, such as the initialisation worker.
    ' ShowWarning does the same.
    If Me.InvokeRequired Then
      Me.Invoke(New HideWarningDelegate(AddressOf HideWarning))
    Else
      lblWarning.Text = String.Empty
      panelWarning.Visible = False
    End If
  End Sub

  Private Delegate Sub ShowWarningDelegate(message As String)
  Public Sub ShowWarning(message As String) Implements IDalvoViaView.ShowWarning
    If Me.InvokeRequired Then
      Me.Invoke(New ShowWarningDelegate(AddressOf ShowWarning), message)
    Else
      panelWarning.Visible = True
      lblWarning.Text = message
    End If
  End Sub


    Public Sub NotifyOfInvalidDatabaseFormat() Implements IDalvoViaView.NotifyOfInvalidDatabaseFormat
        ' Yes resets the database synchronously on the calling thread, unlike the reset button,
        ' which uses a worker. No switches the presenter to the default database.
        Dim myDialog = MessageBox.Show(My.Resources.OldDatabaseFormat _
                           , My.Resources.DalvoViaMessage _
                           , MessageBoxButtons.YesNo _
                           , MessageBoxIcon.Exclamation)

        If myDialog = System.Windows.Forms.DialogResult.Yes Then
            Methods.DatabaseTools.ResetDatabase()
        Else
            _presenter.SwitchToDefaultDatabase()
        End If


    End Sub

  Public Sub UpdateOKState(enable As Boolean) Implements IDalvoViaView.UpdateOKState
    ' Lets the presenter set the OK button directly, apart from the validity rule in
    ' QualityTargetUpdated.
    btnOK.Enabled = enable
  End Sub

End Class
