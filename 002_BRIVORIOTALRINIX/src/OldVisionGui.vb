' Shows and edits vision settings for a presenter in two grids, each with three rows in a fixed
' order: row 0 upper taper, row 1 cylindrical, row 2 lower taper. The settings grid holds Ra, Tkm,
' Te, high speed, high quality and a quality target name per row, and the offsets grid holds a
' number of cuts and up to ten offset values per row. The presenter pushes data in through the
' interface members (LoadVision, LoadOffsetsInfo, the Set... and SetCurrent... methods) and reads
' edits back into its setting and offset objects through RetrieveVisionData and
' RetrieveQualityTargets. Grid events forward user edits to the presenter or raise
' ProvidedParamsChanged and QualityTargetChanged. Grid rows must exist before cells are replaced
' and values loaded, so the build, cell setup and value steps always run in that order.
Imports BRIVORIO.Gui
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers
Imports SupportClass
Partial Public Class OldVisionGui
	Implements IVisionControlView
#Region "Declarations"
	''' <summary>
	''' Created in the constructor with this view; nearly every grid helper reads the row enable
	''' flags and the finish quality state through it.
	''' </summary>
	Private _presenter As VisionPresenter
	''' <summary>
	''' Backing store for the ParentPresenter property only; the grid code reads the parent through
	''' _presenter.ParentPresenter instead.
	''' </summary>
	Private _parentPresenter As DalvoViaMainPresenter
	Private _uifullyloaded As Boolean = False
	''' <summary>
	''' Set only while SetCellValue clears a cell to Nothing, so the settings grid CellValueChanged
	''' handler ignores that intermediate value and does not call ToString on it.
	''' </summary>
	Private _initializingCells As Boolean = False
	Private _finishQualityLoaded As Boolean
	Private _databindingsSet As Boolean
	Private mDefaultButtonHeight As Integer = 0
	''' <summary>
	''' Becomes True at the end of the first InitializeVisionUI and is handed to
	''' SetupSettingsGridRowDatasource as its isLoaded argument.
	''' </summary>
	Private _visionLoaded As Boolean = False
	''' <summary>
	''' One flag per offsets row, indexed 0 to 2 like the rows. When a flag is True,
	''' UpdateOffsetGridRow leaves that row's cells alone and SetupOffsetsGridRowItemSource resets
	''' the row to the first cut count instead of loading stored offsets.
	''' </summary>
	Public RowsOWPLoaded() As Boolean = {False, False, False}
#End Region

	''' <summary>
	''' The designer controls are created first and the presenter is then built with this view and
	''' the default data; both grids stay empty until LoadVision and LoadOffsetsInfo run.
	''' </summary>
	Public Sub New(defaultData As DalvoViaDefaultData)
		' This call is required by the Windows Form Designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		_presenter = New VisionPresenter(Me, defaultData)

	End Sub

    ''' <summary>
    ''' DisplayMember and ValueMember are assigned before DataSource so that the binding is created
    ''' with them already in place; a Nothing control makes the call a silent no-op.
    ''' </summary>
    Private Sub SetComboDatasource(control As System.Windows.Forms.ComboBox, datasource As Object, displayMember As String, valueMember As String)
		If (control Is Nothing) Then Return
		control.DisplayMember = displayMember
		control.ValueMember = valueMember
		control.DataSource = datasource
	End Sub

    Public Property ParentPresenter() As DalvoViaMainPresenter
        Get
            Return _parentPresenter
        End Get
        Set(value As DalvoViaMainPresenter)
            _parentPresenter = value
        End Set
    End Property
    Public ReadOnly Property Presenter() As VisionPresenter
        Get
            Return _presenter
        End Get
    End Property

#Region "Events"
	''' <summary>
	''' Raised by this view only; UserQualityTargetUpdated is also handled by this class itself in
	''' OnUserQualityTargetChanged, which turns it into QualityTargetChanged.
	''' </summary>
	Public Event VisionLoaded()
	''' <summary>
	''' Carries the changed table, the new display value, an id (always empty where this view raises
	''' it) and the grid row index of the change.
	''' </summary>
	Public Event ProvidedParamsChanged(ByVal table As DalvoViaEnums.Table, NewValueName As String, NewValueID As String, rIndex As Integer)
	Public Event QualityTargetChanged(ByVal valid As Boolean)
	Public Event UserQualityTargetUpdated()

	Private QualityTargetLoaded As Boolean = False
	''' <summary>
	''' Guards SetupOffsetGridTemplates so the three offset rows are added only once; later calls
	''' only relabel them.
	''' </summary>
	Private owpGridInitialized As Boolean = False
	Private savedTargetNames As String() = {"", "", ""}

#End Region

	Private OutputValues() As List(Of ArrayList)
	Private rowTemplateSet As Boolean = False

	''' <summary>
	''' Shared default cell style for both grids: middle-left alignment and 4 pixels of padding, the
	''' same values InitDataParamsCell gives its combo cells.
	''' </summary>
	Public Function createCellTemplate() As DataGridViewCellStyle
		Dim cellst As New DataGridViewCellStyle
		cellst.Alignment = DataGridViewContentAlignment.MiddleLeft
		cellst.Padding = New Padding(4)
		Return cellst
	End Function

	''' <summary>
	''' Row template for both grids with a fixed height of 30 pixels; SetupOffsetGridTemplates sums
	''' these heights for the Contour2 load type.
	''' </summary>
	Public Function CreateRowTemplate() As DataGridViewRow
		Dim nrow As New DataGridViewRow
		nrow.Height = 30
		Return nrow
	End Function

	''' <summary>
	''' Adds a target built from the setting to the list the presenter returns for this row, but
	''' only when no entry of that name is already in it and the setting carries a non-empty name.
	''' Example: the list already holds a target named A and the setting's name is A, so the count
	''' is 1 and nothing is added.
	''' </summary>
	Private Sub AddQualityTargetDataFromSettingInfo(rowIndex As Integer, settingInfo As VisionSettingInfo)
        Dim qtd As QualityTargetData
		Dim tqts = _presenter.GetQualityTargetsByIndex(rowIndex)
		Dim qtsRes = (From p In tqts.AsQueryable() Where p.Name = settingInfo.QualityTargetName).Count

		If (qtsRes = 0) Then
            qtd = Me.GetQualityTargetFromSetting(settingInfo)
			'check to see if the setting is initialized
			If (qtd IsNot Nothing AndAlso Not String.IsNullOrEmpty(qtd.Name)) Then
				'add to list
				tqts.Add(qtd)
			End If
		End If
	End Sub

	''' <summary>
	''' Builds the quality target name cell of a settings row from the edition mode. Both
	''' existing-entry modes get a combo listing the row's targets, None gets a plain empty textbox,
	''' and every other mode gets an advanced textbox for typing a new name. A disabled row in an
	''' existing mode yields Nothing.
	''' </summary>
	Public Function InitQualityTargetNameCell(ByVal rowIndex As Integer, editionMode As DalvoViaEnums.EditionMode) As DataGridViewCell
		'This is probably already in the list and the user should be forced to select it, or this is the user's change and he's permitted to press save
        If (editionMode = DalvoViaEnums.EditionMode.RequestExisting Or editionMode = DalvoViaEnums.EditionMode.UserExisting) Then
			Dim cutsetting = GetCutSettingByIndex(rowIndex)
			If Not cutsetting.IsEnabled Then Return Nothing
			'check if foreach cut setting there is an existing quality target in combo;

            'get targets by rowindex
            Dim tqts = _presenter.GetQualityTargetsByIndex(rowIndex)
            ' An empty target list is seeded from all three row settings, so the combo offers
            ' every name the upper, cylindrical and lower settings currently hold, without
            ' duplicates.
            If tqts Is Nothing OrElse tqts.Count = 0 Then
                AddQualityTargetDataFromSettingInfo(rowIndex, _presenter.UpperTaperSettings)
                AddQualityTargetDataFromSettingInfo(rowIndex, _presenter.CylindricalSettings)
                AddQualityTargetDataFromSettingInfo(rowIndex, _presenter.LowerTaperSettings)

                'add an empty one on top
                If (tqts.Count = 0) Then
                    ' Reached only when none of the three settings contributed a named target, so
                    ' in that case the combo holds just this blank item.
                    Dim emptyDt = New QualityTargetData
                    emptyDt.Name = String.Empty
                    tqts.Insert(0, emptyDt)
                End If
            End If

            'populate combo with the quality targets
            Dim cell = GridHelpers.CreateComboboxCell(tqts, "Name", Nothing)

			Return cell
		ElseIf (editionMode = DalvoViaEnums.EditionMode.None) Then
			' None is the mode chosen for disabled rows, so the name cell there is a plain empty
			' textbox.
			Dim cell = GridHelpers.CreateTextboxCell(String.Empty)
			Return cell
		Else
			' New-entry modes: the selection background follows the grid's selection colour and
			' the normal background is the window colour, so the cell looks like an editable text
			' field.
			Dim cell = GridHelpers.CreateAdvancedTextboxCell(String.Empty, Me.settingsDataGrid.DefaultCellStyle.SelectionBackColor, SystemColors.Window)
			Return cell
		End If
	End Function

	''' <summary>
	''' Chooses the cell for one of the five parameter columns from the edition mode alone.
	''' RequestNew gets an empty combo displaying Description; SetSettingsGridCellData fills its
	''' data source later and only in that mode. The existing-entry modes get grey textboxes, and
	''' UserNew gets grey textboxes showing "-". RetrieveQualityTargets classifies an Ra of empty or
	''' "-" as request mode.
	''' </summary>
	Public Function InitDataParamsCell(editionMode As DalvoViaEnums.EditionMode, paramType As DalvoViaEnums.DataParameter) As DataGridViewCell
        Select Case editionMode
            Case DalvoViaEnums.EditionMode.RequestNew
                Dim displayMember As String = "Description"
                Dim cell As New DataGridViewComboBoxCell
                cell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                cell.Style.Alignment = DataGridViewContentAlignment.MiddleLeft
                cell.Style.Padding = New Padding(4)
                cell.DisplayMember = displayMember
                Return cell
            Case DalvoViaEnums.EditionMode.RequestExisting, DalvoViaEnums.EditionMode.UserExisting
                Return GridHelpers.CreateAdvancedTextboxCell(String.Empty, SystemColors.Control, SystemColors.Control)
            Case DalvoViaEnums.EditionMode.UserNew
                Return GridHelpers.CreateAdvancedTextboxCell("-", SystemColors.Control, SystemColors.Control)
            Case Else
                Return GridHelpers.CreateTextboxCell(String.Empty)
        End Select

	End Function

	''' <summary>
	''' Each settings row is read-only while its setting is disabled. The grid must already hold its
	''' three rows, which is why SetupSettingGridTemplates calls this only after adding them.
	''' </summary>
	Public Sub UpdateSettingsGridRowState()
		Me.settingsDataGrid.Rows(0).ReadOnly = Not _presenter.UpperTaperSettings.IsEnabled
		Me.settingsDataGrid.Rows(1).ReadOnly = Not _presenter.CylindricalSettings.IsEnabled
		Me.settingsDataGrid.Rows(2).ReadOnly = Not _presenter.LowerTaperSettings.IsEnabled
	End Sub

	''' <summary>
	''' Without finish quality each offset row follows its own enable flag. With finish quality only
	''' row 1 stays editable and rows 0 and 2 are forced read-only, which matches how
	''' UpdateOffsetGridRow and SetupOffsetsGridRowItemSource treat those rows.
	''' </summary>
	Public Sub EnableDisableOWPRows()
		If Not _presenter.UseFinisQuality Then
			EnableDisableSingleRow(Me.offsetsDataGrid.Rows(0), Not _presenter.UpperOffsets.IsEnabled)
			EnableDisableSingleRow(Me.offsetsDataGrid.Rows(1), Not _presenter.CylindricalOffsets.IsEnabled)
			EnableDisableSingleRow(Me.offsetsDataGrid.Rows(2), Not _presenter.LowerOffsets.IsEnabled)
		Else
			EnableDisableSingleRow(Me.offsetsDataGrid.Rows(0), True)
			EnableDisableSingleRow(Me.offsetsDataGrid.Rows(1), False)
			EnableDisableSingleRow(Me.offsetsDataGrid.Rows(2), True)
		End If
	End Sub

	Public Sub EnableDisableSingleRow(dgvr As DataGridViewRow, bReadOnly As Boolean)
		dgvr.ReadOnly = bReadOnly
	End Sub

    ''' <summary>
    ''' A None mode gives an empty textbox. Other modes give a Double-typed cell starting at 0,
    ''' shown with six decimals and group separators in the culture held by mGlobalRes.mCi. Example:
    ''' 1234.5 shows as "1,234.500000" where that culture groups with commas and uses a dot for
    ''' decimals, and an empty value shows as "0.000000".
    ''' </summary>
    Private Function InitOWPDataParamCell(eMode As DalvoViaEnums.EditionMode) As DataGridViewCell
        Select Case eMode
            Case DalvoViaEnums.EditionMode.None
                Return GridHelpers.CreateTextboxCell(String.Empty)

            Case Else
                Dim tcell As DataGridViewTextBoxCell = GridHelpers.CreateTextboxCell(String.Empty)
                tcell.ValueType = GetType(Double)
                tcell.Style.NullValue = "0.000000"
                tcell.Style.FormatProvider = mGlobalRes.mCi
                tcell.Style.Format = "##,#0.000000"
                tcell.Value = 0
                Return tcell
        End Select
    End Function
    ''' <summary>
    ''' Rebuilds the cells of one offsets row unless the row is marked as loaded. The effective mode
    ''' is None when the row is disabled, and also under finish quality for any row other than 1.
    ''' Example: finish quality is on and row 0 is enabled in RequestNew, so the mode becomes None,
    ''' the number-of-cuts cell becomes a plain textbox and the ten offset cells are left as they
    ''' were.
    ''' </summary>
    Private Sub UpdateOffsetGridRow(eMode As DalvoViaEnums.EditionMode, isDisabled As Boolean, dgvr As DataGridViewRow)

        If RowsOWPLoaded(dgvr.Index) Then
            Exit Sub
        End If

        Dim editMode = If(isDisabled, DalvoViaEnums.EditionMode.None, eMode)
        editMode = If(_presenter.UseFinisQuality AndAlso dgvr.Index <> 1, DalvoViaEnums.EditionMode.None, editMode)
        If editMode = DalvoViaEnums.EditionMode.None Then
            dgvr.Cells("clNumberOfCuts") = InitOWPDataParamCell(editMode)
        Else
            ' In an editable row the number of cuts is picked from the presenter's list, showing
            ' Description and storing ItemValue.
            dgvr.Cells("clNumberOfCuts") = GridHelpers.CreateComboboxCell(_presenter.OffsetCutsNameList, "Description", "ItemValue")
        End If

        ' Under finish quality only row 1 gets fresh offset cells; rows 0 and 2 keep whatever
        ' cells they already had.
        If Not _presenter.UseFinisQuality OrElse dgvr.Index = 1 Then
            dgvr.Cells("clRough") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim1") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim2") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim3") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim4") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim5") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim6") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim7") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim8") = InitOWPDataParamCell(editMode)
            dgvr.Cells("clSkim9") = InitOWPDataParamCell(editMode)
        End If
    End Sub

	''' <summary>
	''' Layout is suspended around all three rows so the grid redraws once instead of after each
	''' cell swap.
	''' </summary>
	Public Sub UpdateOffsetGridRows(eMode As DalvoViaEnums.EditionMode)
		Me.offsetsDataGrid.SuspendLayout()

		UpdateOffsetGridRow(eMode, Not _presenter.UpperOffsets.IsEnabled, Me.offsetsDataGrid.Rows(0))
		UpdateOffsetGridRow(eMode, Not _presenter.CylindricalOffsets.IsEnabled, Me.offsetsDataGrid.Rows(1))
		UpdateOffsetGridRow(eMode, Not _presenter.LowerOffsets.IsEnabled, Me.offsetsDataGrid.Rows(2))

		Me.offsetsDataGrid.ResumeLayout()
	End Sub

	''' <summary>
	''' Widens each column so that its header text plus 32 pixels fits, and never narrows a column.
	''' Example: a header that measures 70 pixels in a 80-pixel column gives 70 + 32 = 102, so the
	''' column becomes 102 pixels wide. The text is measured with the view's font.
	''' </summary>
	Private Sub SetColumnMinWidth(dgv As DataGridView)
		Me.offsetsDataGrid.SuspendLayout()
		Dim g As Graphics
		g = dgv.CreateGraphics()
		Dim dgvc As DataGridViewColumn
		Dim intWidth As Integer
		For Each dgvc In dgv.Columns
			intWidth = CInt(g.MeasureString(dgvc.HeaderText, Me.Font).Width)
			If intWidth + 32 > dgvc.Width Then dgvc.Width = intWidth + 32
		Next
		g.Dispose()
		offsetsDataGrid.ResumeLayout()
	End Sub

	''' <summary>
	''' Because this event is handled, the grid shows no default error dialog; the edit is
	''' cancelled, so a value that cannot be converted, such as text typed into a Double offset
	''' cell, reverts to the previous value.
	''' </summary>
	Private Sub WrongGridColumnFormat(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles offsetsDataGrid.DataError
		offsetsDataGrid.CancelEdit()
	End Sub

	Private Function GetCellValue(rowIndex As Integer, columnName As String) As Object
		Return Me.settingsDataGrid.Rows(rowIndex).Cells(columnName).Value
	End Function
	''' <summary>
	''' The cell is cleared with _initializingCells set, so that intermediate change is ignored. It
	''' is then assigned dVal with the flag off, so a non-Nothing dVal is always a real change and
	''' goes through the normal change handling, even if it equals the old value.
	''' </summary>
	Private Sub SetCellValue(dVal As Object, rowIndex As Integer, colIndex As Integer)
		_initializingCells = True
		Me.settingsDataGrid.Rows(rowIndex).Cells(colIndex).Value = Nothing
		_initializingCells = False
		Me.settingsDataGrid.Rows(rowIndex).Cells(colIndex).Value = dVal
	End Sub

	''' <summary>
	''' The cell receives the text from dVal.ToString rather than the item object, so what appears
	''' is that type's string form.
	''' </summary>
	Private Sub SetValueForCell(dVal As Object, rowIndex As Integer, columnName As String)
		Me.settingsDataGrid.Rows(rowIndex).Cells(columnName).Value = dVal.ToString
	End Sub

	''' <summary>
	''' Works in two passes over the rows. The first pass stops with a warning and returns Nothing,
	''' without building any list, if an enabled, editable row has no target name. The second pass
	''' builds one target per enabled, editable, named row from the context arguments and that row's
	''' cells. Read-only rows are skipped in both passes.
	''' </summary>
	Public Function RetrieveQualityTargets(control As String, machine As String, workpiece As String, wirematerial As String, wirediameter As String) As List(Of QualityTargetData) Implements IVisionControlView.RetrieveQualityTargets
		'check if all necessary data is present
		For i = 0 To settingsDataGrid.Rows.Count - 1
            If (IsSettingEnabledForIndex(i)) Then
                If (Not settingsDataGrid.Rows(i).ReadOnly AndAlso String.IsNullOrEmpty(Convert.ToString(settingsDataGrid.Rows(i).Cells("clQualityTargetName").Value))) Then
                    MessageBox.Show(My.Resources.EnterQTName, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Return Nothing
                End If

            End If
		Next


        Dim listOfQualityTargetData = New List(Of QualityTargetData)
		'for every row n
		For i = 0 To settingsDataGrid.Rows.Count - 1
			'if is enaled
			If (IsSettingEnabledForIndex(i) AndAlso Not String.IsNullOrEmpty(Convert.ToString(settingsDataGrid.Rows(i).Cells("clQualityTargetName").Value)) AndAlso Not settingsDataGrid.Rows(i).ReadOnly) Then
                Dim qualityTargetData = New QualityTargetData()
				'set data to entity
				qualityTargetData.Control = control
				qualityTargetData.MachineName = machine
				qualityTargetData.WorkpieceName = workpiece
				qualityTargetData.WireMaterial = wirematerial
				qualityTargetData.WireDiameter = wirediameter
				qualityTargetData.Name = settingsDataGrid.Rows(i).Cells("clQualityTargetName").Value.ToString
				qualityTargetData.Ra = Convert.ToString(settingsDataGrid.Rows(i).Cells("clRa").Value)
				qualityTargetData.Tkm = Convert.ToString(settingsDataGrid.Rows(i).Cells("clTkm").Value)
				qualityTargetData.Te = Convert.ToString(settingsDataGrid.Rows(i).Cells("clTe").Value)
				' Example: an Ra of "-" (the UserNew placeholder) or an empty Ra gives
				' RequestMode; any other Ra text gives UserMode.
				qualityTargetData.Mode = If(String.IsNullOrEmpty(qualityTargetData.Ra) Or qualityTargetData.Ra = "-", DalvoViaEnums.VisionSettingsMode.RequestMode, DalvoViaEnums.VisionSettingsMode.UserMode)

				If (qualityTargetData.Mode = DalvoViaEnums.VisionSettingsMode.RequestMode) Then
					' In request mode the localized Yes and No texts become "1" and "0" and
					' anything else becomes "-". This is the reverse of the mapping in
					' SetQualityTargetParameters.
					If (settingsDataGrid.Rows(i).Cells("clHighSpeed").Value.ToString = My.Resources.Yes) Then
						qualityTargetData.HighSpeed = "1"
					ElseIf (settingsDataGrid.Rows(i).Cells("clHighSpeed").Value.ToString = My.Resources.No) Then
						qualityTargetData.HighSpeed = "0"
					Else
						qualityTargetData.HighSpeed = "-"
					End If
					If (settingsDataGrid.Rows(i).Cells("clHighQuality").Value.ToString = My.Resources.Yes) Then
						qualityTargetData.HighQuality = "1"
					ElseIf (settingsDataGrid.Rows(i).Cells("clHighQuality").Value.ToString = My.Resources.No) Then
						qualityTargetData.HighQuality = "0"
					Else
						qualityTargetData.HighQuality = "-"
					End If
				Else
					' User-mode targets carry no high speed or high quality choice, so both are
					' stored as "-".
					qualityTargetData.HighSpeed = "-"
					qualityTargetData.HighQuality = "-"
				End If

				'mark the quality target as used
                If _presenter.TechnologyType = DalvoViaEnums.UpdateType.UserEntry Then
					' Set only when the presenter's technology type is UserEntry; other types
					' leave the flag at its default.
					qualityTargetData.isUserTechOnly = True
				End If

				listOfQualityTargetData.Add(qualityTargetData)
				' One notification per collected row, carrying the target name and the row index.
				RaiseEvent ProvidedParamsChanged(DalvoViaEnums.Table.QualityTargetName, qualityTargetData.Name, "", i)
			End If
		Next

		' An empty list means no row qualified, which callers can tell apart from Nothing, the
		' result of a failed name check.
		Return listOfQualityTargetData
	End Function
	''' <summary>
	''' Writes a target into a row. Ra, Tkm and Te are copied as they are, while high speed and high
	''' quality map "1" to the localized Yes, "0" to No and pass any other value through, such as
	''' "-". _initializingCells stays False, so every assignment goes through CellValueChanged, and
	''' the name is written last so its handler runs after the other columns already hold the new
	''' values.
	''' </summary>
	Private Sub SetQualityTargetParameters(qtd As QualityTargetData, rIndex As Integer)
		Me.settingsDataGrid.SuspendLayout()
		Me.settingsDataGrid.Rows(rIndex).Cells("clRa").Value = qtd.Ra
		Me.settingsDataGrid.Rows(rIndex).Cells("clTkm").Value = qtd.Tkm
		Me.settingsDataGrid.Rows(rIndex).Cells("clTe").Value = qtd.Te

		If (qtd.HighSpeed = "0" Or qtd.HighSpeed = "1") Then
			Me.SetValueForCell(If(qtd.HighSpeed = "1", My.Resources.Yes, My.Resources.No), rIndex, "clHighSpeed")
		Else
			Me.SetValueForCell(qtd.HighSpeed, rIndex, "clHighSpeed")
		End If

		If (qtd.HighQuality = "0" Or qtd.HighQuality = "1") Then
			Me.SetValueForCell(If(qtd.HighQuality = "1", My.Resources.Yes, My.Resources.No), rIndex, "clHighQuality")
		Else
			Me.SetValueForCell(qtd.HighQuality, rIndex, "clHighQuality")
		End If


		Me.settingsDataGrid.Rows(rIndex).Cells("clQualityTargetName").Value = qtd.Name
		Me.settingsDataGrid.ResumeLayout()
	End Sub

#Region "additional Events"
	''' <summary>
	''' Attached to the editing combo of the number-of-cuts column, so a new selection reshapes the
	''' row's offset cells right away, before the edit is committed. Any exception, for instance a
	''' SelectedValue that CInt cannot convert, is ignored.
	''' </summary>
	Private Sub UpdateNumberOfCuts(sender As Object, e As EventArgs)
		Try
			Dim cb As DataGridViewComboBoxEditingControl = DirectCast(sender, DataGridViewComboBoxEditingControl)
			If cb.SelectedValue IsNot Nothing Then
				UpdateOffsetGrid(cb.EditingControlRowIndex, 0, CInt(cb.SelectedValue))
			End If
		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' The code treats column 1 as the number of cuts and columns 2 to 11 as the ten offset values,
	''' and column i is editable while i - 1 &lt;= numberOfCut. Example: numberOfCut 3 leaves
	''' columns 2, 3 and 4 editable and turns columns 5 to 11 into grey read-only cells showing "-".
	''' A value of -1 (no selection) and disabled rows are ignored.
	''' </summary>
	Private Sub UpdateOffsetGrid(rIndex As Integer, colIndex As Integer, numberOfCut As Integer)
		If numberOfCut = -1 OrElse Not IsOffsetEnabledForIndex(rIndex) Then Return
		For i = 2 To 11
			If i - 1 > numberOfCut Then
				offsetsDataGrid.Rows(rIndex).Cells(i).ReadOnly = True
				offsetsDataGrid.Rows(rIndex).Cells(i).Style.BackColor = SystemColors.Control
				offsetsDataGrid.Rows(rIndex).Cells(i).Style.SelectionBackColor = SystemColors.Control
				offsetsDataGrid.Rows(rIndex).Cells(i).Style.SelectionForeColor = SystemColors.WindowText
                offsetsDataGrid.Rows(rIndex).Cells(i).Value = "-"
            Else
                offsetsDataGrid.Rows(rIndex).Cells(i).ReadOnly = False
                offsetsDataGrid.Rows(rIndex).Cells(i).Style.BackColor = SystemColors.Window
                offsetsDataGrid.Rows(rIndex).Cells(i).Style.SelectionBackColor = SystemColors.Window
                offsetsDataGrid.Rows(rIndex).Cells(i).Style.SelectionForeColor = SystemColors.WindowText
                Dim TmpDouble As Double = 0
                ' The cell keeps its value if it parses as a number in the current culture;
                ' otherwise, as with the "-" placed in a deactivated cell, it restarts at 0.
                offsetsDataGrid.Rows(rIndex).Cells(i).Value = If(Double.TryParse(CStr(offsetsDataGrid.Rows(rIndex).Cells(i).Value), TmpDouble), TmpDouble, 0.0)

            End If
        Next

	End Sub

	''' <summary>
	''' Reacts only to column 1, the number of cuts, so a committed count change, including one set
	''' by code, reapplies the editable range of that row.
	''' </summary>
	Private Sub DataGridViewOWP_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs) Handles offsetsDataGrid.CellValueChanged
		If e.RowIndex <> -1 AndAlso IsOffsetEnabledForIndex(e.RowIndex) Then
			If e.ColumnIndex = 1 Then
				UpdateOffsetGrid(e.RowIndex, e.ColumnIndex, CInt(offsetsDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value))
			End If
		End If
	End Sub

	''' <summary>
	''' One click on the number-of-cuts cell of an enabled row starts editing and drops the combo
	''' list open. Exceptions from starting the edit are ignored.
	''' </summary>
	Private Sub DataGridViewOWP_CellClick(sender As Object, e As DataGridViewCellEventArgs) Handles offsetsDataGrid.CellClick
		If e.RowIndex = -1 Then Return
		Try
			If IsOffsetEnabledForIndex(e.RowIndex) AndAlso offsetsDataGrid.Columns(e.ColumnIndex).Name = "clNumberOfCuts" Then
				offsetsDataGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
				offsetsDataGrid.BeginEdit(True)
				Dim cb As DataGridViewComboBoxEditingControl
				cb = TryCast(offsetsDataGrid.EditingControl, DataGridViewComboBoxEditingControl)
				cb.ValueMember = "ItemValue"
				cb.DisplayMember = "Description"
				If cb IsNot Nothing Then
					cb.DroppedDown = True
				End If
			End If
		Catch ex As Exception

        End Try
	End Sub


	''' <summary>
	''' These combo handlers only notify the presenter; the matching Current... property setters
	''' hand the same presenter method to DataHelpers.SetCurrentEntity.
	''' </summary>
	Private Sub cbVariocut_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbVariocut.SelectedIndexChanged
		_presenter.VariocutChanged()
	End Sub
	Private Sub cbAutomaticQTA_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbAutomaticQTA.SelectedIndexChanged
		_presenter.AutomaticQualitytargetAssocChanged()
	End Sub
	Private Sub cbEliminatesUndercut_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbEliminatesUndercut.SelectedIndexChanged
		_presenter.EliminateUndercutsChanged()
	End Sub
	Private Sub cbOffsetCornerBlend_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOffsetCornerBlend.SelectedIndexChanged
		_presenter.OffsetCornerBlendChanged()
	End Sub

	''' <summary>
	''' Returns an array with one empty slot per cut, or a zero-length array (upper bound -1) when
	''' the count is 0. Example: four cuts give slots 0 to 3, all Nothing until FillRowResults runs.
	''' </summary>
	Private Function CreateRowOffsets(offsetInfo As VisionOffsetInfo) As ArrayList()
		If offsetInfo.NumberOfCuts <> 0 Then
			Dim rowList(offsetInfo.NumberOfCuts - 1) As ArrayList
			Return rowList
		Else
			Dim rowList(-1) As ArrayList
			Return rowList
		End If

	End Function

	''' <summary>
	''' Fills each cut slot j with three doubles: 0, 0 and the offset in column j + 2. The columns
	''' read are the ones UpdateOffsetGrid keeps editable for that count. Example: two cuts with
	''' offsets 0.01 and 0.005 give {0, 0, 0.01} and {0, 0, 0.005}. A row with zero cuts is left
	''' unchanged.
	''' </summary>
	Private Sub FillRowResults(rowindex As Integer, ByRef outputValues As List(Of ArrayList()))
		Dim cutInfo = GetCutOffsetByIndex(rowindex)
		If cutInfo.NumberOfCuts = 0 Then Return
		For j As Integer = 0 To cutInfo.NumberOfCuts - 1
			Dim cycleTime() As Double = {0, 0, CDbl(offsetsDataGrid.Rows(rowindex).Cells(j + 2).Value)}
			outputValues(rowindex)(j) = New ArrayList(2)
			outputValues(rowindex)(j).AddRange(cycleTime)
		Next
	End Sub

    ''' <summary>
    ''' Copies one settings row into its setting object; a disabled setting is left untouched. High
    ''' speed and high quality map the localized Yes and No to "1" and "0" and keep any other text,
    ''' such as "-". A name cell holding Nothing becomes an empty name.
    ''' </summary>
    Private Sub GetInfoSettings(settingInfo As VisionSettingInfo, index As Integer)
        If Not settingInfo.IsEnabled Then Exit Sub
        settingInfo.Ra = Me.settingsDataGrid.Rows(index).Cells("clRa").Value.ToString()
        settingInfo.Tkm = settingsDataGrid.Rows(index).Cells("clTkm").Value.ToString
        settingInfo.Te = settingsDataGrid.Rows(index).Cells("clTe").Value.ToString

        Dim highSpeedString As String = Me.settingsDataGrid.Rows(index).Cells("clHighSpeed").Value.ToString
        If (highSpeedString = My.Resources.Yes Or highSpeedString = My.Resources.No) Then
            settingInfo.HighSpeed = CStr(IIf(highSpeedString = My.Resources.Yes, "1", "0"))
        Else
            settingInfo.HighSpeed = highSpeedString
        End If

        Dim highQualityString As String = Me.settingsDataGrid.Rows(index).Cells("clHighQuality").Value.ToString

        If (highQualityString = My.Resources.Yes Or highQualityString = My.Resources.No) Then
            settingInfo.HighQuality = CStr(IIf(highQualityString = My.Resources.Yes, "1", "0"))
        Else
            settingInfo.HighQuality = highQualityString
        End If

        Dim targetName As String = String.Empty
        If (Me.settingsDataGrid.Rows(index).Cells("clQualityTargetName").Value IsNot Nothing) Then
            targetName = Me.settingsDataGrid.Rows(index).Cells("clQualityTargetName").Value.ToString()
        End If

        settingInfo.QualityTargetName = targetName
    End Sub


	''' <summary>
	''' The number of cuts is read only when the row's offsets are enabled and the offset wire path
	''' combo is set to yes; otherwise the stored count stays as it was.
	''' </summary>
	Private Sub GetOffsetSettings(cutInfo As VisionOffsetInfo, rowIndex As Integer)
        If Not cutInfo.IsEnabled Or Not CurrentOffsetWirePath.IsYes Then Exit Sub

        cutInfo.NumberOfCuts = CInt(Me.offsetsDataGrid.Rows(rowIndex).Cells("clNumberOfCuts").Value)

    End Sub

	''' <summary>
	''' The order matters: GetOffsetSettings updates each NumberOfCuts before RetrieveOffsetResults
	''' sizes its arrays from those counts.
	''' </summary>
	Public Sub RetrieveVisionData() Implements IVisionControlView.RetrieveVisionData
		GetInfoSettings(_presenter.UpperTaperSettings, 0)
		GetInfoSettings(_presenter.CylindricalSettings, 1)
		GetInfoSettings(_presenter.LowerTaperSettings, 2)

		GetOffsetSettings(_presenter.UpperOffsets, 0)
		GetOffsetSettings(_presenter.CylindricalOffsets, 1)
		GetOffsetSettings(_presenter.LowerOffsets, 2)

		RetrieveOffsetResults()
	End Sub

	''' <summary>
	''' Arrays sized by each row's cut count are always handed to the presenter. They are filled
	''' from the grid only while the offset wire path panel is visible; otherwise their slots stay
	''' Nothing.
	''' </summary>
	Private Sub RetrieveOffsetResults()
		Dim outputvalues As New List(Of ArrayList())
		Dim lvalues As New List(Of ArrayList())

		outputvalues.Add(CreateRowOffsets(_presenter.UpperOffsets))
		outputvalues.Add(CreateRowOffsets(_presenter.CylindricalOffsets))
		outputvalues.Add(CreateRowOffsets(_presenter.LowerOffsets))

		If (PanelOffsetWirePath.Visible) Then
            FillRowResults(0, outputvalues)
            FillRowResults(1, outputvalues)
            FillRowResults(2, outputvalues)
		End If

		_presenter.UpperOffsets.OutputValues = outputvalues(0)
		_presenter.CylindricalOffsets.OutputValues = outputvalues(1)
		_presenter.LowerOffsets.OutputValues = outputvalues(2)
	End Sub

	''' <summary>
	''' The grid reuses its editing control between edits, so each handler is removed before it is
	''' added again; this keeps exactly one subscription per handler however often editing starts.
	''' </summary>
	Private Sub DataGridViewOWP_EditingControlShowing(sender As Object, e As System.Windows.Forms.DataGridViewEditingControlShowingEventArgs) Handles offsetsDataGrid.EditingControlShowing
		Try
			Dim cb As ComboBox = TryCast(e.Control, ComboBox)
			If cb IsNot Nothing Then
				RemoveHandler cb.SelectedIndexChanged, AddressOf UpdateNumberOfCuts
				AddHandler cb.SelectedIndexChanged, AddressOf UpdateNumberOfCuts
				RemoveHandler cb.DropDown, AddressOf cb_DropDown
				AddHandler cb.DropDown, AddressOf cb_DropDown
				RemoveHandler cb.GotFocus, AddressOf cb_GotFocus
				AddHandler cb.GotFocus, AddressOf cb_GotFocus
				cb.BackColor = Color.White
			End If

		Catch ex As Exception

		End Try
	End Sub

	''' <summary>
	''' Keeps the editing combo white when it gains focus, matching the colour set when editing
	''' starts.
	''' </summary>
	Sub cb_GotFocus(sender As Object, e As EventArgs)
		DirectCast(sender, DataGridViewComboBoxEditingControl).BackColor = Color.White
	End Sub

	''' <summary>
	''' Keeps the editing combo white when its list drops down.
	''' </summary>
	Sub cb_DropDown(sender As Object, e As EventArgs)
		DirectCast(sender, DataGridViewComboBoxEditingControl).BackColor = Color.White
	End Sub
#End Region

	Private Sub cbUseFinishQuality_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbUseFinishQuality.SelectedIndexChanged
		_presenter.UseFinishQualityChanged()
	End Sub

	''' <summary>
	''' For UserEntry and ExistingEntry the raised value is True when every enabled row's name cell
	''' holds something other than Nothing; disabled rows do not count, and an empty string counts
	''' as present. Example: rows 0 and 2 enabled with row 2's name Nothing gives False. Any other
	''' technology type always raises True.
	''' </summary>
	Private Sub OnUserQualityTargetChanged() Handles Me.UserQualityTargetUpdated
		If _presenter.TechnologyType = DalvoViaEnums.UpdateType.UserEntry Or
		  _presenter.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
			Dim hasEmptyTarget As Boolean = False
			hasEmptyTarget = If(((Not _presenter.UpperTaperSettings.IsEnabled Or Not Me.settingsDataGrid.Rows(0).Cells("clQualityTargetName").Value Is Nothing) AndAlso
			   (Not _presenter.CylindricalSettings.IsEnabled Or Not Me.settingsDataGrid.Rows(1).Cells("clQualityTargetName").Value Is Nothing) AndAlso
			   (Not _presenter.LowerTaperSettings.IsEnabled Or Not Me.settingsDataGrid.Rows(2).Cells("clQualityTargetName").Value Is Nothing)),
			   True, False)
			RaiseEvent QualityTargetChanged(hasEmptyTarget)
		Else
			RaiseEvent QualityTargetChanged(True)
		End If
	End Sub

	''' <summary>
	''' Returns Nothing for a Nothing setting; otherwise a new target holding the setting's six
	''' quality values and name, with the context fields (control, machine, workpiece, wire) left at
	''' their defaults.
	''' </summary>
	Private Function GetQualityTargetFromSetting(settings As VisionSettingInfo) As QualityTargetData
		Dim qtdata As QualityTargetData = Nothing
		If (settings IsNot Nothing) Then
			qtdata = New QualityTargetData() With {
			 .Ra = settings.Ra,
			 .Tkm = settings.Tkm,
			 .Te = settings.Te,
			 .HighSpeed = settings.HighSpeed,
			 .HighQuality = settings.HighQuality,
			 .Name = settings.QualityTargetName
			}
		End If
		Return qtdata
	End Function

#Region "Load data"


	Public Sub LoadVision() Implements IVisionControlView.LoadVision
		InitializeVisionUI()
	End Sub

	''' <summary>
	''' Rebuilds the settings grid from scratch each time, because SetupSettingGridTemplates clears
	''' and re-adds the rows. Row read-only state is set before the cells are replaced, since
	''' SetupSettingsGridRowItem checks dgvr.ReadOnly when deciding which parameter cells stay
	''' editable.
	''' </summary>
	Private Sub InitializeVisionUI()
		BuildVisionSettingsGrids()
        UpdateSettingsGridRowState()
        SetupSettingsGridRows(_presenter.ParentPresenter.CurrentEditionMode)
        SetupSettingsGridDatasourcesAndValues(_presenter.ParentPresenter.CurrentEditionMode)

        _databindingsSet = True
        _visionLoaded = True

    End Sub

    Private Sub BuildVisionSettingsGrids()
        SetupSettingGridTemplates()
        SetupSettingsGridHeader()
    End Sub

    ''' <summary>
    ''' Row templates and the three offset rows come first, then the column headers.
    ''' </summary>
    Private Sub BuildVisionOffsetsGrid()
        SetupOffsetGridTemplates(Me._presenter.LoadType)
        SetupOffsetGridHeader()
    End Sub

	''' <summary>
	''' Each Current... property reads the selected entity of its combo through DataHelpers, and its
	''' setter selects the given value, passing the presenter's matching change method as the
	''' callback.
	''' </summary>
	Public Property CurrentOffsetCornerBlend() As ImageDataItem Implements IVisionControlView.CurrentOffsetCornerBlend
		Get
			Return DataHelpers.GetCurrentEntity(Of ImageDataItem)(cbOffsetCornerBlend)
		End Get
		Set(value As ImageDataItem)
		    DataHelpers.SetCurrentEntity(cbOffsetCornerBlend, value, Sub() _presenter.OffsetCornerBlendChanged())
		End Set
	End Property
	Public Property CurrentEliminateUndercut() As YesNoItem Implements IVisionControlView.CurrentEliminateUndercut
		Get
			Return DataHelpers.GetCurrentEntity(Of YesNoItem)(cbEliminatesUndercut)
		End Get
		Set(value As YesNoItem)
		    DataHelpers.SetCurrentEntity(cbEliminatesUndercut, value, Sub() _presenter.EliminateUndercutsChanged())
		End Set
	End Property
	''' <summary>
	''' Also read by GetOffsetSettings, whose IsYes check decides whether the number of cuts is read
	''' from the grid.
	''' </summary>
	Public Property CurrentOffsetWirePath() As YesNoItem Implements IVisionControlView.CurrentOffsetWirePath
		Get
			Return DataHelpers.GetCurrentEntity(Of YesNoItem)(cbOffsetWirePath)
		End Get
		Set(value As YesNoItem)
		    DataHelpers.SetCurrentEntity(cbOffsetWirePath, value, Sub() _presenter.OffsetWirePathChanged())
		End Set
    End Property
    Public Property CurrentVariocut() As ImageDataItem Implements IVisionControlView.CurrentVariocut
        Get
            Return DataHelpers.GetCurrentEntity(Of ImageDataItem)(cbVariocut)
        End Get
        Set(value As ImageDataItem)
            DataHelpers.SetCurrentEntity(cbVariocut, value, Sub() _presenter.VariocutChanged())
        End Set
    End Property
    Public Property CurrentUseFinishQuality() As YesNoItem Implements IVisionControlView.CurrentUseFinishQuality
        Get
            Return DataHelpers.GetCurrentEntity(Of YesNoItem)(cbUseFinishQuality)

        End Get
        Set(value As YesNoItem)
            DataHelpers.SetCurrentEntity(cbUseFinishQuality, value, Sub() _presenter.UseFinishQualityChanged(), Nothing)
        End Set
    End Property
    Public Property CurrentAutomaticQTA() As YesNoItem Implements IVisionControlView.CurrentAutomaticQTA
        Get
            Return DataHelpers.GetCurrentEntity(Of YesNoItem)(cbAutomaticQTA)
        End Get
        Set(value As YesNoItem)
            DataHelpers.SetCurrentEntity(cbAutomaticQTA, value, Sub() _presenter.AutomaticQualitytargetAssocChanged())
        End Set
    End Property

#End Region

#Region "Setup default data for Setting Gridview based on mode"

    Private Sub InitializeDefaultsForRequestMode(settingInfo As VisionSettingInfo, rowIndex As Integer)

    End Sub

    Private Sub InitializeDefaultsForExistingMode(settingInfo As VisionSettingInfo, rowIndex As Integer)

    End Sub


    Private Sub InitializeDefaultsForUserMode(settingInfo As VisionSettingInfo, rowIndex As Integer)

    End Sub


#End Region

#Region "Setup Setting grid"


    Private Sub SetupSettingsGridRowDatasource(eMode As DalvoViaEnums.EditionMode, isDisabled As Boolean, isLoaded As Boolean, rowIndex As Integer)
        Return

    End Sub


    Private Sub SetupSettingsGridDatasourcesAndValues(eMode As DalvoViaEnums.EditionMode)
        Me.settingsDataGrid.SuspendLayout()
        SetupSettingsGridRowDatasource(eMode, Not _presenter.UpperTaperSettings.IsEnabled, Me._visionLoaded, 0)
        SetupSettingsGridRowDatasource(eMode, Not _presenter.CylindricalSettings.IsEnabled, Me._visionLoaded, 1)
        SetupSettingsGridRowDatasource(eMode, Not _presenter.LowerTaperSettings.IsEnabled, Me._visionLoaded, 2)
        Me.settingsDataGrid.ResumeLayout()
    End Sub


#Region "Setting Grid Template"

    ''' <summary>
    ''' The row template and default style are set before the rows are cleared and re-added, so the
    ''' new rows take them. Each row's label is empty when its setting is disabled; with finish
    ''' quality on a Pocket load the labels are Finish, Rough and Finish, and otherwise Upper,
    ''' Vertical and Lower.
    ''' </summary>
    Private Sub SetupSettingGridTemplates()
        Me.settingsDataGrid.SuspendLayout()
        Me.settingsDataGrid.RowTemplate = CreateRowTemplate()
        Me.settingsDataGrid.RowsDefaultCellStyle = createCellTemplate()
        Me.settingsDataGrid.Rows.Clear()

        Dim upperTaperRow As New DataGridViewRow()
        upperTaperRow.CreateCells(settingsDataGrid)
        upperTaperRow.Cells(0).Value = If(Not _presenter.UpperTaperSettings.IsEnabled, "", If(_presenter.UseFinisQuality AndAlso _presenter.LoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket, My.Resources.Finish, My.Resources.Upper))

        ' The label cell's selection background is set to the offsets grid's background colour, so
        ' selecting a label does not highlight it.
        upperTaperRow.Cells(0).Style.SelectionBackColor = offsetsDataGrid.DefaultCellStyle.BackColor

        Dim cylindricalRow As New DataGridViewRow()
        cylindricalRow.CreateCells(settingsDataGrid)
        cylindricalRow.Cells(0).Value = If(Not _presenter.CylindricalSettings.IsEnabled, "", If(_presenter.UseFinisQuality AndAlso _presenter.LoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket, My.Resources.Rough, My.Resources.Vertical))
        cylindricalRow.Cells(0).Style.SelectionBackColor = offsetsDataGrid.DefaultCellStyle.BackColor

        Dim lowerTaperRow As New DataGridViewRow()
        lowerTaperRow.CreateCells(settingsDataGrid)
        lowerTaperRow.Cells(0).Value = If(Not _presenter.LowerTaperSettings.IsEnabled, "", If(_presenter.UseFinisQuality AndAlso _presenter.LoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket, My.Resources.Finish, My.Resources.Lower))
        lowerTaperRow.Cells(0).Style.SelectionBackColor = offsetsDataGrid.DefaultCellStyle.BackColor

        Me.settingsDataGrid.Rows.AddRange(upperTaperRow, cylindricalRow, lowerTaperRow)

        ' For load types other than Pocket, finish quality is switched off here. The row labels
        ' above already treat finish quality as off for these load types.
        If _presenter.LoadType <> DalvoViaEnums.ExpertSystemLoadType.Pocket Then
            Me._presenter.ChangeFinishQuality(False)
        End If

        ' After the rows exist, the load type can relabel the middle row: Pocket without finish
        ' quality shows Pocket and Contour4 shows Ruled.
        Select Case _presenter.LoadType
            Case DalvoViaEnums.ExpertSystemLoadType.Contour2
                For Each row As DataGridViewRow In Me.settingsDataGrid.Rows
                    row.Visible = True
                Next

            Case DalvoViaEnums.ExpertSystemLoadType.Pocket
                If Not _presenter.UseFinisQuality Then
                    Me.settingsDataGrid.Rows(1).Cells(0).Value = My.Resources.Pocket
                End If
            Case DalvoViaEnums.ExpertSystemLoadType.Contour4
                Me.settingsDataGrid.Rows(1).Cells(0).Value = My.Resources.Ruled

        End Select

        ' Called again here because the rows were just recreated and lost their read-only state.
        UpdateSettingsGridRowState()

        Me.settingsDataGrid.ResumeLayout()
        rowTemplateSet = True
    End Sub

#End Region

#Region "Setup Setting Grid - Rows"

    ''' <summary>
    ''' Replaces the five parameter cells with cells for the row's effective mode, which is None
    ''' when the row is disabled. In an editable row the code treats columns 1 to 5 as those
    ''' parameters and leaves them writable only for RequestNew. The name cell is replaced last,
    ''' built from the same effective mode.
    ''' </summary>
    Private Sub SetupSettingsGridRowItem(rowIndex As Integer, uType As DalvoViaEnums.EditionMode, dgvr As DataGridViewRow, isDisabled As Boolean)
        Me.settingsDataGrid.SuspendLayout()
        Dim editionMode = If(isDisabled, DalvoViaEnums.EditionMode.None, uType)
        dgvr.Cells("clRa") = InitDataParamsCell(editionMode, DalvoViaEnums.DataParameter.Ra)
        dgvr.Cells("clTkm") = InitDataParamsCell(editionMode, DalvoViaEnums.DataParameter.Tkm)
        dgvr.Cells("clTe") = InitDataParamsCell(editionMode, DalvoViaEnums.DataParameter.Te)
        dgvr.Cells("clHighSpeed") = InitDataParamsCell(editionMode, DalvoViaEnums.DataParameter.HighSpeed)
        dgvr.Cells("clHighQuality") = InitDataParamsCell(editionMode, DalvoViaEnums.DataParameter.HighQuality)

        If Not dgvr.ReadOnly Then
            Select Case uType
                Case DalvoViaEnums.EditionMode.RequestNew
                    For i = 1 To 5
                        dgvr.Cells(i).ReadOnly = False
                    Next
                Case Else
                    For i = 1 To 5
                        dgvr.Cells(i).ReadOnly = True
                    Next
            End Select
        End If
        dgvr.Cells("clQualityTargetName") = InitQualityTargetNameCell(rowIndex, editionMode)
        Me.settingsDataGrid.ResumeLayout()
    End Sub

    ''' <summary>
    ''' The cell replacements for all three rows run inside one layout suspension.
    ''' </summary>
    Private Sub SetupSettingsGridRows(eMode As DalvoViaEnums.EditionMode)
        settingsDataGrid.SuspendLayout()
        SetupSettingsGridRowItem(0, eMode, settingsDataGrid.Rows(0), Not _presenter.UpperTaperSettings.IsEnabled)
        SetupSettingsGridRowItem(1, eMode, settingsDataGrid.Rows(1), Not _presenter.CylindricalSettings.IsEnabled)
        SetupSettingsGridRowItem(2, eMode, settingsDataGrid.Rows(2), Not _presenter.LowerTaperSettings.IsEnabled)
        Me.settingsDataGrid.ResumeLayout()
    End Sub

#End Region


#Region "Setup Setting Grid - Headers"

    ''' <summary>
    ''' The name column header depends on the parent presenter's technology mode: UserMode shows the
    ''' user technology name, every other mode shows the quality target name.
    ''' </summary>
    Public Sub SetupSettingsGridHeader()
        Me.settingsDataGrid.SuspendLayout()
        Me.settingsDataGrid.Columns("clDescription").HeaderText = My.Resources.Description
        Me.settingsDataGrid.Columns("clRa").HeaderText = My.Resources.Ra
        Me.settingsDataGrid.Columns("clTkm").HeaderText = My.Resources.Tkm
        Me.settingsDataGrid.Columns("clTe").HeaderText = My.Resources.Te
        Me.settingsDataGrid.Columns("clHighSpeed").HeaderText = My.Resources.HighSpeed
        Me.settingsDataGrid.Columns("clHighQuality").HeaderText = My.Resources.HighQuality
        If (Me._presenter.ParentPresenter.CurrentTechnologyMode.ModeType <> DalvoViaEnums.VisionSettingsMode.UserMode) Then
            Me.settingsDataGrid.Columns("clQualityTargetName").HeaderText = My.Resources.QualityTargetName
        Else
            Me.settingsDataGrid.Columns("clQualityTargetName").HeaderText = My.Resources.UserTechnologyName
        End If
        Me.settingsDataGrid.ResumeLayout()
    End Sub

#End Region

    ''' <summary>
    ''' Maps a row index to the enable flag of its offsets; any index outside 0 to 2 counts as
    ''' disabled.
    ''' </summary>
    Private Function IsOffsetEnabledForIndex(index As Integer) As Boolean
        Select Case index
            Case 0
                Return _presenter.UpperOffsets.IsEnabled
            Case 1
                Return _presenter.CylindricalOffsets.IsEnabled
            Case 2
                Return _presenter.LowerOffsets.IsEnabled
        End Select
        Return False
    End Function

    ''' <summary>
    ''' Same mapping for the settings; an out-of-range index gives False rather than an error.
    ''' </summary>
    Private Function IsSettingEnabledForIndex(index As Integer) As Boolean
        Select Case index
            Case 0
                Return _presenter.UpperTaperSettings.IsEnabled
            Case 1
                Return _presenter.CylindricalSettings.IsEnabled
            Case 2
                Return _presenter.LowerTaperSettings.IsEnabled
        End Select
        Return False
    End Function
    ''' <summary>
    ''' Unlike the flag helpers, an index outside 0 to 2 throws, so callers must pass a real row
    ''' index.
    ''' </summary>
    Private Function GetCutSettingByIndex(index As Integer) As VisionSettingInfo
        Select Case index
            Case 0
                Return _presenter.UpperTaperSettings
            Case 1
                Return _presenter.CylindricalSettings
            Case 2
                Return _presenter.LowerTaperSettings
        End Select
        Throw New InvalidOperationException("Invalid CutSetting index")
    End Function

    ''' <summary>
    ''' Throws for any index outside 0 to 2, as GetCutSettingByIndex does.
    ''' </summary>
    Private Function GetCutOffsetByIndex(index As Integer) As VisionOffsetInfo
        Select Case index
            Case 0
                Return _presenter.UpperOffsets
            Case 1
                Return _presenter.CylindricalOffsets
            Case 2
                Return _presenter.LowerOffsets
        End Select
        Throw New InvalidOperationException("Invalid Offset index")
    End Function

    ''' <summary>
    ''' Handling the event, even with an empty body, keeps the grid from showing its default error
    ''' dialog for bad settings values.
    ''' </summary>
    Private Sub DataGridViewQuality_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles settingsDataGrid.DataError
        'No need to handle errors for now.
    End Sub

    Private Sub ProcessCellClick(rowIndex As Integer)


    End Sub

    ''' <summary>
    ''' One click on an enabled row starts editing and, when the editor is a combo, opens its list;
    ''' text cells simply enter edit mode. Exceptions, including the one thrown for an invalid row
    ''' index, are ignored.
    ''' </summary>
    Private Sub DataGridViewQuality_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles settingsDataGrid.CellClick
        If e.RowIndex = -1 Then Return
        Try
            If Me.GetCutSettingByIndex(e.RowIndex).IsEnabled Then
                settingsDataGrid.SelectionMode = DataGridViewSelectionMode.CellSelect
                settingsDataGrid.BeginEdit(True)
                Dim cb = TryCast(settingsDataGrid.EditingControl, DataGridViewComboBoxEditingControl)
                If cb IsNot Nothing Then
                    cb.DroppedDown = True
                End If
            End If
        Catch ex As Exception

        End Try

    End Sub


    ''' <summary>
    ''' Commits a pending edit as soon as the cell becomes dirty, so a combo selection raises
    ''' CellValueChanged at once rather than only when the cell loses focus.
    ''' </summary>
    Private Sub DataGridViewQuality_CurrentCellDirtyStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles settingsDataGrid.CurrentCellDirtyStateChanged
        If Me.settingsDataGrid.IsCurrentCellDirty Then
            Me.settingsDataGrid.CommitEdit(DataGridViewDataErrorContexts.Commit)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Header-row changes and changes made while _initializingCells is set are ignored. Ra, Tkm and
    ''' Te changes become ProvidedParamsChanged with the cell text, and high speed or high quality
    ''' changes do nothing here. A name change first informs the presenter and then raises
    ''' UserQualityTargetUpdated, which OnUserQualityTargetChanged turns into QualityTargetChanged.
    ''' Any exception is ignored.
    ''' </summary>
    Private Sub DataGridViewQuality_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles settingsDataGrid.CellValueChanged
        Try
            If e.RowIndex <> -1 AndAlso Not _initializingCells Then
                Select Case e.ColumnIndex
                    Case settingsDataGrid.Columns("clRa").Index
                        RaiseEvent ProvidedParamsChanged(DalvoViaEnums.Table.Ra, settingsDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString(), "", e.RowIndex)
                    Case settingsDataGrid.Columns("clTkm").Index
                        RaiseEvent ProvidedParamsChanged(DalvoViaEnums.Table.Tkm, settingsDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString(), "", e.RowIndex)
                    Case settingsDataGrid.Columns("clTe").Index
                        RaiseEvent ProvidedParamsChanged(DalvoViaEnums.Table.Te, settingsDataGrid.Rows(e.RowIndex).Cells(e.ColumnIndex).Value.ToString(), "", e.RowIndex)
                    Case settingsDataGrid.Columns("clHighSpeed").Index

                    Case settingsDataGrid.Columns("clHighQuality").Index

                    Case settingsDataGrid.Columns("clQualityTargetName").Index
                        _presenter.QualityTargetNameChanged(e.RowIndex)
                        RaiseEvent UserQualityTargetUpdated()

                End Select

            End If
        Catch ex As Exception

        End Try
    End Sub

#Region "Setup OffsetGridView"
    Public Sub SetupOffsetGridHeader()
        Me.offsetsDataGrid.SuspendLayout()
        Me.offsetsDataGrid.Columns("clDescriptionOWP").HeaderText = My.Resources.Description
        Me.offsetsDataGrid.Columns("clNumberOfCuts").HeaderText = My.Resources.NumberOfCuts
        Me.offsetsDataGrid.Columns("clRough").HeaderText = My.Resources.Rough
        Me.offsetsDataGrid.Columns("clSkim1").HeaderText = My.Resources.Skim1
        Me.offsetsDataGrid.Columns("clSkim2").HeaderText = My.Resources.Skim2
        Me.offsetsDataGrid.Columns("clSkim3").HeaderText = My.Resources.Skim3
        Me.offsetsDataGrid.Columns("clSkim4").HeaderText = My.Resources.Skim4
        Me.offsetsDataGrid.Columns("clSkim5").HeaderText = My.Resources.Skim5
        Me.offsetsDataGrid.Columns("clSkim6").HeaderText = My.Resources.Skim6
        Me.offsetsDataGrid.Columns("clSkim7").HeaderText = My.Resources.Skim7
        Me.offsetsDataGrid.Columns("clSkim8").HeaderText = My.Resources.Skim8
        Me.offsetsDataGrid.Columns("clSkim9").HeaderText = My.Resources.Skim9
        Me.offsetsDataGrid.ResumeLayout()
    End Sub
#End Region

#Region "Setup data for offsetGridView"
    ''' <summary>
    ''' Loads stored offsets into one row. Nothing is done for a Nothing or disabled offset, or
    ''' under finish quality for any row other than 1. A count of 0 is raised to 1 and the matching
    ''' list value is selected, where FirstOrDefault gives 0 if none matches. Example: three cuts
    ''' copy Offsets(0), Offsets(1) and Offsets(2) into columns 2, 3 and 4.
    ''' </summary>
    Private Sub SetupOffsetsGridRowItemSource(rowIndex As Integer, offsetInfo As VisionOffsetInfo)
        If offsetInfo Is Nothing OrElse (CBool(IIf(Not offsetInfo.IsEnabled, True, False)) Or CBool(IIf(Me._presenter.UseFinisQuality AndAlso rowIndex <> 1, True, False))) Then Return
        If Not RowsOWPLoaded(rowIndex) Then
            If offsetInfo.NumberOfCuts = 0 Then
                offsetInfo.NumberOfCuts = 1
            End If
            ' Setting the count goes through CellValueChanged and UpdateOffsetGrid, which greys
            ' the unused columns and zeroes unparsable values; the offsets are copied afterwards
            ' so that step does not overwrite them.
            offsetsDataGrid.Rows(rowIndex).Cells("clNumberOfCuts").Value =
                 (From q In _presenter.OffsetCutsNameList.Select(Function(p) CInt(p.ItemValue)) Where (q = offsetInfo.NumberOfCuts)).FirstOrDefault()
            For i = 2 To 2 + offsetInfo.NumberOfCuts - 1
                offsetsDataGrid.Rows(rowIndex).Cells(i).Value = CType(offsetInfo.Offsets(i - 2), Double)
            Next
        Else
            ' A row that is already loaded gets the integer value of the first list item, and its
            ' count is reset to 1.
            offsetsDataGrid.Rows(rowIndex).Cells(1).Value = CInt(_presenter.OffsetCutsNameList.First.ItemValue)
            offsetInfo.NumberOfCuts = 1
        End If
    End Sub

    ''' <summary>
    ''' Rows are loaded in the fixed order 0, 1, 2 inside one layout suspension.
    ''' </summary>
    Private Sub SetupOffsetsGridRowsDatasources()
        Me.offsetsDataGrid.SuspendLayout()
        SetupOffsetsGridRowItemSource(0, _presenter.UpperOffsets)
        SetupOffsetsGridRowItemSource(1, _presenter.CylindricalOffsets)
        SetupOffsetsGridRowItemSource(2, _presenter.LowerOffsets)
        Me.offsetsDataGrid.ResumeLayout()
    End Sub
#End Region

    Public Sub SetupOffsetGridTemplates(eLoadType As DalvoViaEnums.ExpertSystemLoadType)
        ' The rows are added only on the first call. Later calls only relabel them, keeping the
        ' Pocket or Ruled label of row 1 but ignoring the finish-quality setting.
        If Not Me.owpGridInitialized Then
            offsetsDataGrid.SuspendLayout()
            offsetsDataGrid.RowTemplate = CreateRowTemplate()
            offsetsDataGrid.RowsDefaultCellStyle = createCellTemplate()

            Dim upperTaperRow As New DataGridViewRow
            upperTaperRow.CreateCells(offsetsDataGrid)
            ' Under finish quality the three labels are left empty, though Pocket and Contour4
            ' still label row 1 below.
            If Not _presenter.UseFinisQuality Then
                upperTaperRow.Cells(0).Value = IIf(Not _presenter.UpperOffsets.IsEnabled, "", My.Resources.UpperTaper)
            End If
            Dim cylindricalRow As New DataGridViewRow
            cylindricalRow.CreateCells(offsetsDataGrid)
            If Not _presenter.UseFinisQuality Then
                cylindricalRow.Cells(0).Value = IIf(Not _presenter.CylindricalOffsets.IsEnabled, "", My.Resources.Vertical)
            End If

            Dim lowerTaperRow As New DataGridViewRow
            lowerTaperRow.CreateCells(offsetsDataGrid)
            If Not _presenter.UseFinisQuality Then
                lowerTaperRow.Cells(0).Value = IIf(Not _presenter.LowerOffsets.IsEnabled, "", My.Resources.LowerTaper)
            End If
            offsetsDataGrid.Rows.AddRange(upperTaperRow, cylindricalRow, lowerTaperRow)

            Dim currentOwpGridHeight As Integer = 0

            Select Case eLoadType
                Case DalvoViaEnums.ExpertSystemLoadType.Contour2
                    For Each row As DataGridViewRow In offsetsDataGrid.Rows
                        row.Visible = True
                        currentOwpGridHeight += row.Height
                    Next
                    currentOwpGridHeight += offsetsDataGrid.ColumnHeadersHeight
                Case DalvoViaEnums.ExpertSystemLoadType.Pocket
                    offsetsDataGrid.Rows(1).Cells(0).Value = My.Resources.Pocket
                Case DalvoViaEnums.ExpertSystemLoadType.Contour4
                    offsetsDataGrid.Rows(1).Cells(0).Value = My.Resources.Ruled
            End Select
            ' Read-only state and column widths are applied only after the rows exist, and only on
            ' this first pass.
            EnableDisableOWPRows()
            SetColumnMinWidth(offsetsDataGrid)
            owpGridInitialized = True
            offsetsDataGrid.ResumeLayout()
        Else
            'reload the OWP Rows
            offsetsDataGrid.Rows(0).Cells(0).Value = IIf(Not _presenter.UpperOffsets.IsEnabled, "", My.Resources.UpperTaper)
            ' Row 1's label follows the load type: Pocket shows Pocket, Contour4 shows Ruled and
            ' any other load type shows Vertical; a disabled row gets an empty label.
            offsetsDataGrid.Rows(1).Cells(0).Value = IIf(Not _presenter.CylindricalOffsets.IsEnabled, "", If(eLoadType = DalvoViaEnums.ExpertSystemLoadType.Pocket, My.Resources.Pocket, If(eLoadType = DalvoViaEnums.ExpertSystemLoadType.Contour4, My.Resources.Ruled, My.Resources.Vertical)))
            offsetsDataGrid.Rows(2).Cells(0).Value = IIf(Not _presenter.LowerOffsets.IsEnabled, "", My.Resources.LowerTaper)
        End If

    End Sub

    Private Sub cbOffsetWirePath_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOffsetWirePath.SelectedIndexChanged
        _presenter.OffsetWirePathChanged()
    End Sub

    ''' <summary>
    ''' Rebuilds the settings grid through the same path as LoadVision; the offsets grid is not
    ''' touched.
    ''' </summary>
    Public Sub RefreshVision(ByVal reloadOffsetsInfo As Boolean) Implements IVisionControlView.RefreshVision
        InitializeVisionUI()
    End Sub

#Region "Update Setting - According to Mode"
    Public Sub UpdateFinishQualitySettingState(enabled As Boolean) Implements IVisionControlView.UpdateFinishQualitySettingState
        gbUseFinishQuality.Enabled = enabled
    End Sub

#End Region
#Region "Update Offsets - According to Mode"
    ''' <summary>
    ''' Each Set... list method binds its combo through DataHelpers with Description as the display
    ''' member and ItemValue as the value member.
    ''' </summary>
    Public Sub SetAutomaticQTAs(items As IList(Of YesNoItem)) Implements IVisionControlView.SetAutomaticQTAs
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbAutomaticQTA, "Description", "ItemValue")
    End Sub

    Public Sub SetEliminateUndercuts(items As IList(Of YesNoItem)) Implements IVisionControlView.SetEliminateUndercuts
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbEliminatesUndercut, "Description", "ItemValue")
    End Sub

    ''' <summary>
    ''' Icons are switched on for the two image combos, corner blend and variocut, after binding.
    ''' </summary>
    Public Sub SetOffsetCornerBlend(items As IList(Of ImageDataItem)) Implements IVisionControlView.SetOffsetCornerBlend
        DataHelpers.SetCurrentEntities(Of ImageDataItem)(items, Me.cbOffsetCornerBlend, "Description", "ItemValue")
        cbOffsetCornerBlend.ShowIcons = True
    End Sub
    Public Sub SetOffsetWirePaths(items As IList(Of YesNoItem)) Implements IVisionControlView.SetOffsetWirePaths
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbOffsetWirePath, "Description", "ItemValue")

    End Sub
    Public Sub SetUseFinishQualities(items As IList(Of YesNoItem)) Implements IVisionControlView.SetUseFinishQualities
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbUseFinishQuality, "Description", "ItemValue")
    End Sub

    Public Sub SetVariocuts(items As IList(Of ImageDataItem)) Implements IVisionControlView.SetVariocuts
		DataHelpers.SetCurrentEntities(Of ImageDataItem)(items, Me.cbVariocut, "Description", "ItemValue")
		cbVariocut.ShowIcons = True
    End Sub

#End Region

    ''' <summary>
    ''' The combo can only be disabled here; passing True leaves its Enabled state as it was. The
    ''' panel's visibility also decides whether RetrieveOffsetResults reads offsets from the grid.
    ''' </summary>
    Public Sub UpdateOffsetWirePathSettingState(enable As Boolean, enableSetting As Boolean) Implements IVisionControlView.UpdateOffsetWirePathSettingState
        If enableSetting = False Then
            cbOffsetWirePath.Enabled = enableSetting
        End If
        Me.PanelOffsetWirePath.Visible = enable
    End Sub
    Public Sub UpdatEliminateUndercutSettingState(enable As Boolean) Implements IVisionControlView.UpdatEliminateUndercutSettingState
        Me.cbEliminatesUndercut.Enabled = enable
    End Sub

    ''' <summary>
    ''' Rows are built first, then cells are replaced for the current edition mode, and only then
    ''' are values loaded, because loading a count needs the number-of-cuts cell that the middle
    ''' step creates.
    ''' </summary>
    Public Sub LoadOffsetsInfo() Implements IVisionControlView.LoadOffsetsInfo
        BuildVisionOffsetsGrid()
        UpdateOffsetGridRows(Me._presenter.ParentPresenter.CurrentEditionMode)
        SetupOffsetsGridRowsDatasources()
    End Sub


    ''' <summary>
    ''' These Set...Items methods take effect only for enabled rows in RequestNew mode, the only
    ''' mode in which InitDataParamsCell creates combo cells for the parameters.
    ''' </summary>
    Public Sub SetHighQualityItems(rowIndex As Integer, items As IList(Of YesNoItem)) Implements IVisionControlView.SetHighQualityItems
        SetSettingsGridCellData(items, "clHighQuality", rowIndex)
    End Sub

    Public Sub SetHighSpeedItems(rowIndex As Integer, items As IList(Of YesNoItem)) Implements IVisionControlView.SetHighSpeedItems
        SetSettingsGridCellData(items, "clHighSpeed", rowIndex)
    End Sub

    Public Sub SetRaItems(rowIndex As Integer, items As IList(Of RaItem)) Implements IVisionControlView.SetRaItems
        SetSettingsGridCellData(items, "clRa", rowIndex)
    End Sub

    Public Sub SetTeItems(rowIndex As Integer, items As IList(Of TeItem)) Implements IVisionControlView.SetTeItems
        SetSettingsGridCellData(items, "clTe", rowIndex)
    End Sub

    Public Sub SetTkmItems(rowIndex As Integer, items As IList(Of TkmItem)) Implements IVisionControlView.SetTkmItems
        SetSettingsGridCellData(items, "clTkm", rowIndex)
    End Sub

    ''' <summary>
    ''' Returns the name cell's raw value, which may be a target object, a string or Nothing
    ''' depending on the row's cell type.
    ''' </summary>
    Public Function GetCurrentQualityTarget(rowIndex As Integer) As Object Implements IVisionControlView.GetCurrentQualityTarget
        Return GetCellValue(rowIndex, "clQualityTargetName")
    End Function
    ''' <summary>
    ''' For ExistingEntry the object must be a QualityTargetData, and every column of the row is
    ''' filled from it; otherwise only the object's text is written into the name cell.
    ''' </summary>
    Public Sub SetCurrentQualityTarget(rowIndex As Integer, qualityTarget As Object) Implements IVisionControlView.SetCurrentQualityTarget
        If Me.Presenter.ParentPresenter.CurrentTechnologySource.TechnologyType = DalvoViaEnums.UpdateType.ExistingEntry Then
            SetQualityTargetParameters(DirectCast(qualityTarget, QualityTargetData), rowIndex)
        Else
            SetValueForCell(qualityTarget, rowIndex, "clQualityTargetName")
        End If

    End Sub

    ''' <summary>
    ''' The enable and RequestNew checks guard the DirectCast, because only in that mode does the
    ''' parameter cell come from InitDataParamsCell as a combo. No ValueMember is set, so only the
    ''' display member is configured.
    ''' </summary>
    Private Sub SetSettingsGridCellData(items As Object, columnName As String, rowIndex As Integer)
        If (GetCutSettingByIndex(rowIndex).IsEnabled AndAlso _presenter.ParentPresenter.CurrentEditionMode = DalvoViaEnums.EditionMode.RequestNew) Then
            Dim cell As DataGridViewComboBoxCell = DirectCast(Me.settingsDataGrid.Rows(rowIndex).Cells(columnName), DataGridViewComboBoxCell)
            If (cell IsNot Nothing) Then
                cell.DataSource = items
                cell.DisplayMember = "Description"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Same as the overload above, but with caller-chosen display and value members.
    ''' </summary>
    Private Sub SetSettingsGridCellData(items As Object, columnName As String, rowIndex As Integer, displayMenber As String, valueMember As String)
        If (GetCutSettingByIndex(rowIndex).IsEnabled AndAlso _presenter.ParentPresenter.CurrentEditionMode = DalvoViaEnums.EditionMode.RequestNew) Then
            Dim cell As DataGridViewComboBoxCell = DirectCast(Me.settingsDataGrid.Rows(rowIndex).Cells(columnName), DataGridViewComboBoxCell)
            If (cell IsNot Nothing) Then
                cell.DataSource = items
                cell.ValueMember = valueMember
                cell.DisplayMember = displayMenber
            End If

        End If
    End Sub

    ''' <summary>
    ''' Acts only in RequestExisting, where InitQualityTargetNameCell built a combo; the display
    ''' member becomes Description in place of Name, which the cell was created with.
    ''' </summary>
    Public Sub SetQualityTargets(items As IList(Of QualityTargetData), rowIndex As Integer) Implements IVisionControlView.SetQualityTargets
        If (GetCutSettingByIndex(rowIndex).IsEnabled AndAlso _presenter.ParentPresenter.CurrentEditionMode = DalvoViaEnums.EditionMode.RequestExisting) Then
            Dim cell As DataGridViewComboBoxCell = DirectCast(Me.settingsDataGrid.Rows(rowIndex).Cells("clQualityTargetName"), DataGridViewComboBoxCell)
            If (cell IsNot Nothing) Then
                cell.DataSource = items
                cell.DisplayMember = "Description"
            End If

        End If
    End Sub

    ''' <summary>
    ''' Each SetCurrent... method writes the item's text through SetValueForCell, so the normal
    ''' change handling runs and Ra, Tkm and Te changes are passed on as ProvidedParamsChanged.
    ''' </summary>
    Public Sub SetCurrentHighQuality(rowIndex As Integer, item As YesNoItem) Implements IVisionControlView.SetCurrentHighQuality
        SetValueForCell(item, rowIndex, "clHighQuality")
    End Sub

    Public Sub SetCurrentHighSpeed(rowIndex As Integer, item As YesNoItem) Implements IVisionControlView.SetCurrentHighSpeed
        SetValueForCell(item, rowIndex, "clHighSpeed")
    End Sub

    Public Sub SetCurrentRa(rowIndex As Integer, item As RaItem) Implements IVisionControlView.SetCurrentRa
        SetValueForCell(item, rowIndex, "clRa")
    End Sub

    Public Sub SetCurrentTe(rowIndex As Integer, item As TeItem) Implements IVisionControlView.SetCurrentTe
        SetValueForCell(item, rowIndex, "clTe")
    End Sub

    Public Sub SetCurrentTkm(rowIndex As Integer, item As TkmItem) Implements IVisionControlView.SetCurrentTkm
        SetValueForCell(item, rowIndex, "clTkm")
    End Sub
End Class
