' Builds and drives the settings grid of a Windows Forms user control that edits vision settings
' for three sections, with row index 0 as upper taper, 1 as cylindrical and 2 as lower taper. The
' constructor creates a Vision5Presenter that holds the section settings and quality targets. The
' settingsDatagrid events map a row to its section through GetSettingsInfoByIndex and pass column
' changes to presenter methods chosen by the parent presenter's current edition mode. The
' Init...Cell factories build cells for each edition mode, and the technology mode decides which
' combos and groups are enabled. UpdateRelatedGridItemsState and InitGridsDataSource first
' re-invoke themselves on the UI thread when called from another thread.
Imports System.Linq.Dynamic

Partial Public Class NewVisionGui
    Inherits System.Windows.Forms.UserControl
    Implements IVision5ControlView

#Region "Members"
    ''' <summary>
    ''' Each control instance gets its own new view model when it is constructed.
    ''' </summary>
    Public Property ViewModel As New Vision5ViewModel
    Public Property ParentPresenter As DalvoViaMainPresenter
        Get
            Return _parentPresenter
        End Get
        Set(ByVal value As DalvoViaMainPresenter)
            _parentPresenter = value
        End Set
    End Property
    Public ReadOnly Property Presenter As Vision5Presenter
        Get
            Return _presenter
        End Get
    End Property
    ''' <summary>
    ''' Three slots, one per section index as used by GetSettingsInfoByIndex (0 upper taper, 1
    ''' cylindrical, 2 lower taper).
    ''' </summary>
    Dim RowsLoaded() As Boolean = {False, False, False}
    Dim IsCustomOffsetGridData() As Boolean = {False, False, False}
    ''' <summary>
    ''' Dynamic LINQ expression over items exposing Option and NumberOfCut: Option 1 gives 'None', 2
    ''' 'R-Module', 4 'SF-Module', and any other value falls through to 'R &amp; SF-Module'. The cut
    ''' count is then appended, so Option=2 with NumberOfCut=3 yields "R-Module (3 Cuts)" and
    ''' NumberOfCut=1 yields "(1 Cut)".
    ''' </summary>
    Dim exprSandBlast As String = "iif(Option=1,'None',iif(option=2,'R-Module',iif(Option=4,'SF-Module','R & SF-Module')))+ ' (' + NumberOfCut + iif(NumberOfCut=1,' Cut',' Cuts') + ')'"
#End Region

    Public Sub New(ByVal defaultData As DalvoViaDefaultData)
        InitializeComponent()
        ' The presenter receives this control as its view, so it must be created after
        ' InitializeComponent has built the controls it may touch.
        _presenter = New Vision5Presenter(Me, defaultData)
        _dataMapper = New FileDataMapper()
    End Sub
    Public Sub IntializeVision()
        InitializeUI()
    End Sub
    Public Sub UpdateRelatedGridItemsState()
        ' Called from a non-UI thread, the method re-runs itself through Invoke and returns, so
        ' the control updates below only ever happen on the UI thread.
        If Me.InvokeRequired Then
            Me.Invoke(New UpdateRelatedGridItemsStateDelegate(AddressOf UpdateRelatedGridItemsState))
            Exit Sub
        End If
        Dim bEnable As Boolean
        ' bEnable is True only in RequestMode; the sand blast and options combos of a section use
        ' it, and a disabled section forces them off whatever the mode.
        bEnable = If(_presenter.ParentPresenter.CurrentTechnologyMode.ModeType = Managers.DalvoViaEnums.VisionSettingsMode.RequestMode, True, False)
        cbSandBlastUT.Enabled = If(_presenter.UpperTaperSettings.IsEnabled, bEnable, False)
        cbOptionsUT.Enabled = If(_presenter.UpperTaperSettings.IsEnabled, bEnable, False)
        cbStrategyUT.Enabled = If(_presenter.UpperTaperSettings.IsEnabled, bEnable, False)

        cbSandBlastCyl.Enabled = If(_presenter.CylindricalSettings.IsEnabled, bEnable, False)
        cbOptionsCyl.Enabled = If(_presenter.CylindricalSettings.IsEnabled, bEnable, False)
        cbStrategyCyl.Enabled = If(_presenter.CylindricalSettings.IsEnabled, bEnable, False)

        cbSandBlastLT.Enabled = If(_presenter.LowerTaperSettings.IsEnabled, bEnable, False)
        cbOptionsLT.Enabled = If(_presenter.LowerTaperSettings.IsEnabled, bEnable, False)
        cbStrategyLT.Enabled = If(_presenter.LowerTaperSettings.IsEnabled, bEnable, False)

        ' These lines override the strategy settings above: a strategy combo ends up enabled only
        ' when its section is enabled and the mode is UserMode. For example, in RequestMode an
        ' enabled upper taper gets cbSandBlastUT and cbOptionsUT on but cbStrategyUT off.
        cbStrategyUT.Enabled = If(_presenter.UpperTaperSettings.IsEnabled AndAlso _presenter.ParentPresenter.CurrentTechnologyMode.ModeType = Managers.DalvoViaEnums.VisionSettingsMode.UserMode, True, False)
        cbStrategyCyl.Enabled = If(_presenter.CylindricalSettings.IsEnabled AndAlso _presenter.ParentPresenter.CurrentTechnologyMode.ModeType = Managers.DalvoViaEnums.VisionSettingsMode.UserMode, True, False)
        cbStrategyLT.Enabled = If(_presenter.LowerTaperSettings.IsEnabled AndAlso _presenter.ParentPresenter.CurrentTechnologyMode.ModeType = Managers.DalvoViaEnums.VisionSettingsMode.UserMode, True, False)
        ' bEnable is reused for the Variocut group, which is enabled in UserMode or when no mode
        ' is set, and disabled in RequestMode.
        bEnable = If(_presenter.ParentPresenter.CurrentTechnologyMode.ModeType = Managers.DalvoViaEnums.VisionSettingsMode.UserMode Or _presenter.ParentPresenter.CurrentTechnologyMode.ModeType = Managers.DalvoViaEnums.VisionSettingsMode.None, True, False)
        gbVariocut.Enabled = bEnable
    End Sub

    Public Sub InitGridsDataSource()
        ' Same UI-thread marshalling as UpdateRelatedGridItemsState.
        If Me.InvokeRequired Then
            Me.Invoke(New InitGridsDataSourceDelegate(AddressOf InitGridsDataSource))
            Exit Sub
        End If
        ' All five bound controls of each of the three sections are detached, so none of them
        ' shows data from an earlier binding until new sources are assigned.
        offsetsGridUT.DataSource = Nothing
        upperTaperCutSettingGrid.DataSource = Nothing
        cbStrategyUT.DataSource = Nothing
        cbSandBlastUT.DataSource = Nothing
        cbOptionsUT.DataSource = Nothing

        offsetsGridCyl.DataSource = Nothing
        cylindricalCutSettingGrid.DataSource = Nothing
        cbStrategyCyl.DataSource = Nothing
        cbSandBlastCyl.DataSource = Nothing
        cbOptionsCyl.DataSource = Nothing

        offsetsGridLT.DataSource = Nothing
        lowerTaperCutSettingGrid.DataSource = Nothing
        cbStrategyLT.DataSource = Nothing
        cbSandBlastLT.DataSource = Nothing
        cbOptionsLT.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' Returns a fresh style on every call, so a caller can change it without affecting other
    ''' cells.
    ''' </summary>
    Public Function createCellTemplate() As DataGridViewCellStyle
        Dim style As DataGridViewCellStyle
        style = New DataGridViewCellStyle
        style.Alignment = DataGridViewContentAlignment.MiddleLeft
        style.Padding = New Padding(4)
        Return style
    End Function
    Private Sub AddQualityTargetDataFromSettingInfo(ByVal settingInfo As VisionSettingInfo)
        ' A target is looked up by name, and nothing is added when one with the setting's
        ' QualityTargetName already exists. This keeps the list free of duplicate names.
        If (From p In _presenter.QualityTargets Where p.Name = settingInfo.QualityTargetName).Count = 0 Then
            Dim quality As BRIVORIO.TALRINIX.Entities.QualityTargetData = GetQualityTargetFromSetting(settingInfo)
            ' A null target or one with an empty name is not added.
            If (quality IsNot Nothing AndAlso Not String.IsNullOrEmpty(quality.Name)) Then
                _presenter.QualityTargets.Add(quality)
            End If
        End If
    End Sub
    Public Function InitQualityTargetNameCell(ByVal eMode As Managers.DalvoViaEnums.EditionMode) As DataGridViewCell
        ' For existing entries the cell becomes a combo over the presenter's quality targets
        ' showing Name. Mode None gives an empty plain text cell, and the new-entry modes give an
        ' empty advanced text cell highlighted with the grid's selection color.
        If (eMode = Managers.DalvoViaEnums.EditionMode.UserExisting Or eMode = Managers.DalvoViaEnums.EditionMode.RequestExisting) Then
            If (_presenter.QualityTargets IsNot Nothing AndAlso _presenter.QualityTargets.Count <> 0) Then
            End If
            Return GridHelpers.CreateComboboxCell(_presenter.QualityTargets, "Name", Nothing)
        ElseIf (eMode = Managers.DalvoViaEnums.EditionMode.None) Then
            Return GridHelpers.CreateTextboxCell(String.Empty)
        Else
            Return GridHelpers.CreateAdvancedTextboxCell(String.Empty, Me.settingsDatagrid.DefaultCellStyle.SelectionBackColor, System.Drawing.SystemColors.Window)
        End If
    End Function
    Public Function InitDataParamsCell(ByVal eMode As Managers.DalvoViaEnums.EditionMode, ByVal paramType As Managers.DalvoViaEnums.DataParameter, _
                                   ByVal rIndex As Integer) As DataGridViewCell
        ' The cell type depends only on eMode. RequestNew gets a combo cell showing Description,
        ' with its items supplied elsewhere. The existing modes get a grey Control-colored text
        ' cell. UserNew gets the same grey cell with padding 5 and the string "-" as its value.
        ' Any other mode gets an empty Window-colored text cell.
        Select Case eMode
            Case Managers.DalvoViaEnums.EditionMode.RequestNew
                Dim comboCell As New DataGridViewComboBoxCell
                comboCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                comboCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                comboCell.Style.Padding = New Padding(4)
                comboCell.DisplayMember = "Description"
                Return comboCell
            Case Managers.DalvoViaEnums.EditionMode.UserExisting, Managers.DalvoViaEnums.EditionMode.RequestExisting
                Dim txtCell As New DataGridViewAdvancedTextBoxCell
                txtCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                txtCell.Style.BackColor = SystemColors.Control
                txtCell.Style.SelectionBackColor = SystemColors.Control
                txtCell.Style.Padding = New Padding(4)
                txtCell.Style.Padding = New Padding(4)
                Return txtCell
            Case Managers.DalvoViaEnums.EditionMode.UserNew
                Dim txtCell As New DataGridViewAdvancedTextBoxCell
                txtCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                txtCell.Style.SelectionBackColor = SystemColors.Control
                txtCell.Style.BackColor = SystemColors.Control
                txtCell.Style.Padding = New Padding(5)
                txtCell.ValueType = GetType(String)
                txtCell.Value = "-"
                Return txtCell
            Case Else
                Dim txtCell As New DataGridViewTextBoxCell
                txtCell.Style.BackColor = SystemColors.Window
                txtCell.Style.SelectionBackColor = SystemColors.Window
                txtCell.Style.Padding = New Padding(4)
                txtCell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                txtCell.Value = String.Empty
                Return txtCell
        End Select
    End Function

    Public Sub EnableDisableSingleRow(ByVal dgvr As System.Windows.Forms.DataGridViewRow, ByVal bReadOnly As Boolean)
        dgvr.ReadOnly = bReadOnly
    End Sub
    Public Sub SetUserDefinedGrid(ByVal isLoaded As Boolean, ByVal rIndex As Integer) Implements IVision5ControlView.SetUserDefinedGrid
        Dim lCuts As New List(Of Cut)
        ' When isLoaded is True, the ten cuts 0 to 9 all take defaults: spool W1, zero speed and
        ' zero offset.
        If isLoaded Then
            'Create default list
            For i = 0 To 9
                Dim c As New Cut
                c.CutNumber = i
                c.SpoolNumber = "W1"
                c.StepSpeed = 0
                c.Offset = 0
                lCuts.Add(c)
            Next
        Else
            ' A cut count of -1 means the section has no offset data, so the else branch below
            ' builds the same ten defaults.
            Dim cutsCount = GetOffsetInfoByIndex(rIndex).NumberOfCuts
            If cutsCount <> -1 Then
                For i = 0 To 9
                    ' Cut indexes up to and including cutsCount are taken from the offset info,
                    ' and the rest get defaults. For example, cutsCount 3 fills cuts 0 to 3 from
                    ' data and cuts 4 to 9 with W1, 0, 0.
                    If i <= cutsCount Then
                        Dim c As New Cut
                        c.CutNumber = i
                        ' A power of 1 selects spool W1, and any other power selects W2.
                        c.SpoolNumber = If(GetOffsetInfoByIndex(rIndex).Powers(i) = 1, "W1", "W2")
                        Dim dValue As Double = 0
                        ' A feed rate or offset that parses as a Double is assigned from the raw
                        ' entry, and one that does not parse becomes 0.
                        If Double.TryParse(GetOffsetInfoByIndex(rIndex).Feedrates(i), dValue) Then
                            c.StepSpeed = GetOffsetInfoByIndex(rIndex).Feedrates(i)
                        Else
                            c.StepSpeed = dValue
                        End If
                        Dim offsetVal As Double = 0
                        If Double.TryParse(GetOffsetInfoByIndex(rIndex).Offsets(i), offsetVal) Then
                            c.Offset = GetOffsetInfoByIndex(rIndex).Offsets(i)
                        Else
                            c.Offset = offsetVal
                        End If
                        lCuts.Add(c)
                    Else
                        Dim c As New Cut
                        c.CutNumber = i
                        c.SpoolNumber = "W1"
                        c.StepSpeed = 0
                        c.Offset = 0
                        lCuts.Add(c)
                    End If
                Next
            Else
                For i = 0 To 9
                    Dim c As New Cut
                    c.CutNumber = i
                    c.SpoolNumber = "W1"
                    c.StepSpeed = 0
                    c.Offset = 0
                    lCuts.Add(c)
                Next
            End If
        End If
    End Sub
    Private Sub SetQualityTargetFromInput(ByVal rIndex As Integer)

        Dim qtFromInput As New BRIVORIO.TALRINIX.Entities.QualityTargetData
    End Sub
    Private Function GetSettingsInfoByIndex(ByVal index As Integer) As VisionSettingInfo
        ' Any index other than 0 or 1, including out-of-range ones, resolves to the lower taper
        ' settings.
        If index = 0 Then
            Return _presenter.UpperTaperSettings
        ElseIf index = 1 Then
            Return _presenter.CylindricalSettings
        Else
            Return _presenter.LowerTaperSettings
        End If
    End Function

    Private Sub SetRowsDatasources(ByVal eMode As Managers.DalvoViaEnums.EditionMode)

        Try
            Me.settingsDatagrid.SuspendLayout()

            Me.settingsDatagrid.ResumeLayout()

        Catch exc As Exception

        End Try
    End Sub

    Private Sub DataGridViewQuality_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles settingsDatagrid.CellClick
        ' Clicks on the column header row (RowIndex -1) are ignored.
        If Not (e.RowIndex = -1) Then
            Try
                ' For a row whose section is enabled, one click starts editing and opens the
                ' combo list, so the user does not need a second click.
                If GetSettingsInfoByIndex(e.RowIndex).IsEnabled Then
                    settingsDatagrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                    settingsDatagrid.BeginEdit(True)
                    ' TryCast yields Nothing when the cell being edited is not a combo cell, so
                    ' the list drops down only for combo columns.
                    Dim comboBox1 As DataGridViewComboBoxEditingControl = TryCast(settingsDatagrid.EditingControl, DataGridViewComboBoxEditingControl)
                    If comboBox1 IsNot Nothing Then
                        comboBox1.DroppedDown = True
                    End If
                End If
            Catch exc As Exception

            End Try
        End If
    End Sub
    ''' <summary>
    ''' Because a handler is attached, the DataGridView does not show its default error dialog, and
    ''' data errors in this grid go no further.
    ''' </summary>
    Private Sub DataGridViewQuality_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles settingsDatagrid.DataError
    End Sub
    Private Sub DataGridViewQuality_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles settingsDatagrid.CellValueChanged
        Try
            If Not e.RowIndex = -1 Then
                ' Edits in a row whose section is disabled are not forwarded to the presenter.
                If Not GetSettingsInfoByIndex(e.RowIndex).IsEnabled Then
                    Return
                End If
                ' In RequestNew mode every editable column reports to its own presenter handler,
                ' and the quality target name column saves the typed value. In the existing modes
                ' only the quality target name column is reported, as a selection change.
                Select Case _presenter.ParentPresenter.CurrentEditionMode
                    Case Managers.DalvoViaEnums.EditionMode.RequestNew
                        Select Case e.ColumnIndex
                            Case settingsDatagrid.Columns("clPieceHeight").Index
                                _presenter.PieceHeightChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clTolerance").Index
                                _presenter.ToleranceChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clTechnologyPriority").Index
                                _presenter.TechnologyPriorityChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clTaperAngle").Index
                                _presenter.TaperAngleChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clVariocut").Index
                                _presenter.VariocutChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clSandBlast").Index
                                _presenter.SandBlastChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clNozzleType").Index
                                _presenter.NozzleTypeChanged(e.RowIndex)
                            Case settingsDatagrid.Columns("clFormTolerance").Index
                                _presenter.FormToleranceChanged(e.RowIndex, Nothing)
                            Case settingsDatagrid.Columns("clQualityTargetName").Index
                                _presenter.SaveQualityTargetNameValue(e.RowIndex)
                        End Select
                    Case Managers.DalvoViaEnums.EditionMode.UserExisting, Managers.DalvoViaEnums.EditionMode.RequestExisting
                        Select Case e.ColumnIndex
                            Case settingsDatagrid.Columns("clQualityTargetName").Index
                                _presenter.QualityTargetNameChanged(e.RowIndex)
                        End Select
                    Case Managers.DalvoViaEnums.EditionMode.UserNew
                        ' In UserNew mode a cleared cell is set to an empty string. Assigning that
                        ' value raises CellValueChanged again, but the second pass finds a
                        ' non-Nothing value and stops.
                        If settingsDatagrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value Is Nothing Then
                            settingsDatagrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value = String.Empty
                        End If

                End Select

            End If
        Catch exc As Exception

        End Try
    End Sub
    Public Sub InitSandBlast(ByVal rIndex As Integer)

    End Sub
    Private Sub DataGridViewQuality_CurrentCellDirtyStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles settingsDatagrid.CurrentCellDirtyStateChanged
        ' Committing as soon as the cell becomes dirty makes CellValueChanged fire when a combo
        ' selection changes, not only when the user leaves the cell. The presenter therefore sees
        ' each choice at once.
        If Me.settingsDatagrid.IsCurrentCellDirty Then
            Me.settingsDatagrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub

End Class
