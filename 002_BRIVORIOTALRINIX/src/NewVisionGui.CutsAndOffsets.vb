' Binds and reads three parallel sets of cut controls, indexed 0, 1 and 2 and suffixed UT, Cyl and
' LT: an offset grid, a cut-setting grid, and strategy, sandblast and option combos. It also fills
' one row of the shared settingsDatagrid per index. Data comes in from the presenter through
' LoadGridsData and SetQualityTargetParameters. User edits go back out: combo changes call
' _presenter with the matching index, and edits to an offset grid set IsCustomOffsetGridData for
' that index. GetResults reads the three offset grids, row by row, into numeric arrays kept in
' OutputValues1 to OutputValues3. When the background load completes, the control is enabled
' again, VisionLoaded is raised, and the offset-wire combos are refreshed.
Imports System.ComponentModel
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.UI
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums


Partial Public Class NewVisionGui
    Inherits System.Windows.Forms.UserControl
    Implements IVision5ControlView



        ''' <summary>
        ''' Gives the bound SpoolNumber, StepSpeed and Offset columns localized headers, so those
        ''' three columns must already exist in the grid. Sorting is turned off on every column, so
        ''' the rows stay in bound order, which is the order GetResults reads them by position.
        ''' </summary>
        Private Sub SetOffsetGridInfo(dgv As DataGridView)
            dgv.Columns("SpoolNumber").HeaderText = My.Resources.SpoolNumber
            dgv.Columns("StepSpeed").HeaderText = My.Resources.StepSpeed
            dgv.Columns("Offset").HeaderText = My.Resources.Offset
            For Each col As DataGridViewColumn In dgv.Columns
                col.SortMode = DataGridViewColumnSortMode.NotSortable
            Next
        End Sub

        ''' <summary>
        ''' Binds a one-item list so that AutoGenerateColumns creates one column per public CutItem
        ''' property. It then hides every column except Ra, FormTolerance and Tkm.
        ''' </summary>
        Private Sub SetCutSettingGridInfo(grid As DataGridView, setting As CutItem)
            Dim lst As New List(Of CutItem)
            lst.Add(setting)
            grid.AutoGenerateColumns = True
            grid.DataSource = lst
            Dim visibleColumns As String() = New String(2) {"Ra", "FormTolerance", "Tkm"}
            For Each col As DataGridViewColumn In grid.Columns
                If Not visibleColumns.Contains(col.Name) Then
                    col.Visible = False
                End If
            Next
            ' Turning auto-generation off after binding keeps the columns just made, but later
            ' DataSource changes will not add new ones.
            grid.AutoGenerateColumns = False
            ' Sets the order Ra, FormTolerance, Tkm, the same order AdjustOutputSettingsColumns
            ' applies.
            grid.Columns("Ra").Visible = True
            grid.Columns("Ra").DisplayIndex = 0


            grid.Columns("FormTolerance").Visible = True
            grid.Columns("FormTolerance").DisplayIndex = 1

            grid.Columns("Tkm").Visible = True
            grid.Columns("Tkm").DisplayIndex = 2

        End Sub

        ''' <summary>
        ''' A null cuts list clears whichever of the two grids exist for the index. Otherwise both
        ''' grids must exist, and only the offset grid is bound to the cuts and given its headers.
        ''' </summary>
        Public Sub LoadGridsData(rowIndex As Integer, cuts As IList(Of Cut)) Implements IVision5ControlView.LoadGridsData
            Dim offsetGrid As DataGridView = GetOffsetGridByIndex(rowIndex)
            Dim settingsGrid As DataGridView = GetCutSettingGridByIndex(rowIndex)
            If cuts Is Nothing Then
                If offsetGrid IsNot Nothing Then offsetGrid.DataSource = Nothing
                If settingsGrid IsNot Nothing Then settingsGrid.DataSource = Nothing

                Return
            End If
            If offsetGrid Is Nothing Or settingsGrid Is Nothing Then
                Return
            End If

            offsetGrid.DataSource = cuts
            SetOffsetGridInfo(offsetGrid)
        End Sub

        ''' <summary>
        ''' Only indices 0 and 2 are affected, and only the first row is greyed. Index 2 greys it
        ''' whether or not the grid is bound, index 0 only when it has a data source, and index 1 is
        ''' left unchanged.
        ''' </summary>
        Public Sub UpdateOffsetGridForUseFinishQuality(rowIndex As Integer) Implements IVision5ControlView.UpdateOffsetGridForUseFinishQuality
            Dim grid As DataGridView = GetOffsetGridByIndex(rowIndex)
            If rowIndex = 2 Then
                DisableRow(grid.Rows(0))
            ElseIf rowIndex = 0 AndAlso grid.DataSource IsNot Nothing Then
                DisableRow(grid.Rows(0))
            End If
        End Sub


        Public Sub InitGrid(rIndex As Integer, CutSettingsId As String, Optional ByVal IsCustom As Boolean = False, Optional ByVal customTable As DataTable = Nothing)

        End Sub

        ''' <summary>
        ''' Works by column name, so it can be called in any binding state. Other columns and a
        ''' Nothing grid are left alone.
        ''' </summary>
        Private Sub AdjustOutputSettingsColumns(dv As DataGridView)
            If dv IsNot Nothing Then
                For Each col As DataGridViewColumn In dv.Columns
                    Select Case col.Name
                        Case "Ra"
                            col.DisplayIndex = 0
                        Case "Tkm"
                            col.DisplayIndex = 2
                        Case "FormTolerance"
                            col.DisplayIndex = 1
                    End Select
                Next
            End If
        End Sub

        ''' <summary>
        ''' Returns an empty table whose schema is CutNumber (Integer), SpoolNumber (String),
        ''' StepSpeed (Double) and Offset (Double). SpoolNumber, StepSpeed and Offset match the
        ''' column names the offset grids and GetResults use.
        ''' </summary>
        Private Function CustomDatatable() As DataTable
            Dim offsetTable As New DataTable

            Dim cutNumberCol As New DataColumn("CutNumber", GetType(Integer))
            Dim spoolNumberCol As New DataColumn("SpoolNumber", GetType(String))
            Dim stepSpeedCol As New DataColumn("StepSpeed", GetType(Double))
            Dim offset As New DataColumn("Offset", GetType(Double))
            offsetTable.Columns.AddRange(New DataColumn() {cutNumberCol, spoolNumberCol, stepSpeedCol, offset})

            Return offsetTable
        End Function

        ''' <summary>
        ''' Writes one quality target into the settingsDatagrid row at rowIndex, so that row must
        ''' already exist. It then tells the presenter the form tolerance changed, and enables or
        ''' locks the combos for that index according to the edition mode.
        ''' </summary>
        Private Sub SetQualityTargetParameters(qtd As QualityTargetData, rowIndex As Integer, defaultCutSetting As CutItem)
            Try
                ' Layout is suspended while the nine cells are written. The Finally block resumes
                ' it even when the rethrown exception leaves early.
                settingsDatagrid.SuspendLayout()
                settingsDatagrid.Rows(rowIndex).Cells("clPieceHeight").Value = qtd.PieceHeight
                settingsDatagrid.Rows(rowIndex).Cells("clTolerance").Value = qtd.Tolerance
                settingsDatagrid.Rows(rowIndex).Cells("clTechnologyPriority").Value = qtd.TechnologyPriority
                settingsDatagrid.Rows(rowIndex).Cells("clTaperAngle").Value = qtd.TaperAngle
                settingsDatagrid.Rows(rowIndex).Cells("clVariocut").Value = qtd.Variocut
                settingsDatagrid.Rows(rowIndex).Cells("clSandBlast").Value = qtd.SandBlast
                settingsDatagrid.Rows(rowIndex).Cells("clNozzleType").Value = qtd.NozzleType
                settingsDatagrid.Rows(rowIndex).Cells("clFormTolerance").Value = qtd.FormTolerance
                settingsDatagrid.Rows(rowIndex).Cells("clQualityTargetName").Value = qtd.Name
                ' Called only after every cell of the row is filled, with Nothing as the second
                ' argument.
                _presenter.FormToleranceChanged(rowIndex, Nothing)


                ' Only RequestNew unlocks the strategy, sandblast and option combos. Every other
                ' edition mode locks them, and an index outside 0 to 2 changes none.
                If _presenter.ParentPresenter.CurrentEditionMode = EditionMode.RequestNew Then
                    Select Case rowIndex
                        Case 0
                            cbSandBlastUT.Enabled = True
                            cbOptionsUT.Enabled = True
                            cbStrategyUT.Enabled = True
                        Case 1
                            cbSandBlastCyl.Enabled = True
                            cbOptionsCyl.Enabled = True
                            cbStrategyCyl.Enabled = True
                        Case 2
                            cbSandBlastLT.Enabled = True
                            cbOptionsLT.Enabled = True
                            cbStrategyLT.Enabled = True
                    End Select

                Else
                    Select Case rowIndex
                        Case 0
                            cbSandBlastUT.Enabled = False
                            cbOptionsUT.Enabled = False
                            cbStrategyUT.Enabled = False
                        Case 1
                            cbSandBlastCyl.Enabled = False
                            cbOptionsCyl.Enabled = False
                            cbStrategyCyl.Enabled = False
                        Case 2
                            cbSandBlastLT.Enabled = False
                            cbOptionsLT.Enabled = False
                            cbStrategyLT.Enabled = False
                    End Select


                End If

            Catch ex As Exception
                ' A bare Throw rethrows the same exception with its original stack trace.
                Throw
            Finally
                settingsDatagrid.ResumeLayout()
            End Try

        End Sub

        ''' <summary>
        ''' Each group of controls follows the IsEnabled flag of the setting info at its index, so
        ''' GetSettingsInfoByIndex must return an object for 0, 1 and 2. Disabled grids get the
        ''' Control background so they look inactive, and enabled grids get the Window background.
        ''' </summary>
        Private Sub ActivateItems()
            cbStrategyUT.Enabled = GetSettingsInfoByIndex(0).IsEnabled
            offsetsGridUT.Enabled = GetSettingsInfoByIndex(0).IsEnabled
            cbSandBlastUT.Enabled = GetSettingsInfoByIndex(0).IsEnabled
            cbOptionsUT.Enabled = GetSettingsInfoByIndex(0).IsEnabled

            offsetsGridUT.BackgroundColor = If(Not GetSettingsInfoByIndex(0).IsEnabled, SystemColors.Control, SystemColors.Window)
            upperTaperCutSettingGrid.Enabled = GetSettingsInfoByIndex(0).IsEnabled
            upperTaperCutSettingGrid.BackgroundColor = If(Not GetSettingsInfoByIndex(0).IsEnabled, SystemColors.Control, SystemColors.Window)

            cbStrategyCyl.Enabled = GetSettingsInfoByIndex(1).IsEnabled
            offsetsGridCyl.Enabled = GetSettingsInfoByIndex(1).IsEnabled
            cbSandBlastCyl.Enabled = GetSettingsInfoByIndex(1).IsEnabled
            cbOptionsCyl.Enabled = GetSettingsInfoByIndex(1).IsEnabled


            offsetsGridCyl.BackgroundColor = If(Not GetSettingsInfoByIndex(1).IsEnabled, SystemColors.Control, SystemColors.Window)
            cylindricalCutSettingGrid.Enabled = GetSettingsInfoByIndex(1).IsEnabled
            cylindricalCutSettingGrid.BackgroundColor = If(Not GetSettingsInfoByIndex(1).IsEnabled, SystemColors.Control, SystemColors.Window)

            cbStrategyLT.Enabled = GetSettingsInfoByIndex(2).IsEnabled
            offsetsGridLT.Enabled = GetSettingsInfoByIndex(2).IsEnabled
            cbSandBlastLT.Enabled = GetSettingsInfoByIndex(2).IsEnabled
            cbOptionsLT.Enabled = GetSettingsInfoByIndex(2).IsEnabled

            offsetsGridLT.BackgroundColor = If(Not GetSettingsInfoByIndex(2).IsEnabled, SystemColors.Control, SystemColors.Window)

            cbStrategyLT.Enabled = GetSettingsInfoByIndex(2).IsEnabled
            lowerTaperCutSettingGrid.Enabled = GetSettingsInfoByIndex(2).IsEnabled
            lowerTaperCutSettingGrid.BackgroundColor = If(Not GetSettingsInfoByIndex(2).IsEnabled, SystemColors.Control, SystemColors.Window)

        End Sub

        ''' <summary>
        ''' Returns length display names: slot 0 comes from the key "Rough", and slot k comes from
        ''' "rs_k". For example, length 3 looks up Rough, rs_1 and rs_2. Length 0 yields an empty
        ''' array, because New String(-1) is empty and the loop from 1 to 0 never runs.
        ''' </summary>
        Public Shared Function Convert(length As Integer) As String()
            Dim names As String() = New String(length - 1) {}
            For i As Integer = 1 To length
                If (i = 1) Then
                    names(0) = mGlobalRes.SeylSpecRes("Rough")
                End If
                If (i > 1) Then
                    names(i - 1) = mGlobalRes.SeylSpecRes("rs_" & (i - 1).ToString())
                End If
            Next
            Return names
        End Function


        ''' <summary>
        ''' Does no loading itself. It only marks the run as cancelled when cancellation was
        ''' requested before it ran.
        ''' </summary>
        Private Sub BackgroundWorkerLoadCuts_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs)
            If (BackgroundWorkerLoadCuts.CancellationPending) Then
                e.Cancel = True
            End If
        End Sub

        ''' <summary>
        ''' Runs whether or not the work was cancelled. It re-enables the control, announces that
        ''' loading is finished, then re-applies the offset-wire rules to the dependent combos.
        ''' </summary>
        Private Sub BackgroundWorkerLoadCuts_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs)
            Enabled = True
            RaiseEvent VisionLoaded()
            UpdateUIOnOffsetWireStateChanged()
        End Sub

        ''' <summary>
        ''' Produces a list of three arrays in the order UT, Cyl, LT, with one three-number
        ''' ArrayList per grid row: spool code, step speed and offset. For example, a row with
        ''' SpoolNumber "W1", StepSpeed 3.5 and Offset 0.123456 becomes {1, 3.5, 0.1235}. The same
        ''' arrays are also kept in OutputValues1 to OutputValues3.
        ''' </summary>
        Public Function GetResults() As List(Of ArrayList())
            Dim list As New List(Of ArrayList())

            Dim rowsCutsDataUT As Integer = offsetsGridUT.RowCount
            ' ReDim replaces the stored array on every call, and a grid with no rows gives an
            ' empty array.
            ReDim OutputValues1(rowsCutsDataUT - 1)
            Dim vectorUT As Double()
            For j As Integer = 0 To rowsCutsDataUT - 1
                Dim i As Integer = 0
                vectorUT = New Double(2) {}
                ' The match is case-insensitive, so "w1" and "W1" both give 1, and any other text
                ' gives 2. A cell holding Nothing would fail on ToString.
                vectorUT(0) = IIf(offsetsGridUT.Rows(j).Cells("SpoolNumber").Value.ToString().ToLower() = "w1", 1, 2)
                vectorUT(1) = CDbl(offsetsGridUT.Rows(j).Cells("StepSpeed").Value)
                ' Math.Round with four digits uses midpoint-to-even rounding, the same precision
                ' the CellFormatting handlers display.
                vectorUT(2) = Math.Round(CDbl(offsetsGridUT.Rows(j).Cells("Offset").Value), 4)
                OutputValues1(j) = New ArrayList(2)
                OutputValues1(j).AddRange(vectorUT)
            Next

            Dim rowsCutsDataCyl As Integer = offsetsGridCyl.RowCount
            ReDim OutputValues2(rowsCutsDataCyl - 1)
            Dim vectorCyl As Double()
            For j As Integer = 0 To rowsCutsDataCyl - 1
                Dim i As Integer = 0
                vectorCyl = New Double(2) {}
                vectorCyl(0) = IIf(offsetsGridCyl.Rows(j).Cells("SpoolNumber").Value.ToString().ToLower() = "w1", 1, 2)
                vectorCyl(1) = CDbl(offsetsGridCyl.Rows(j).Cells("StepSpeed").Value)
                vectorCyl(2) = Math.Round(CDbl(offsetsGridCyl.Rows(j).Cells("Offset").Value), 4)
                OutputValues2(j) = New ArrayList(2)
                OutputValues2(j).AddRange(vectorCyl)
            Next

            Dim rowsCutsDataLT As Integer = offsetsGridLT.RowCount
            ReDim OutputValues3(rowsCutsDataLT - 1)
            Dim vectorLT As Double()
            For j As Integer = 0 To rowsCutsDataLT - 1
                Dim i As Integer = 0
                vectorLT = New Double(2) {}
                vectorLT(0) = IIf(offsetsGridLT.Rows(j).Cells("SpoolNumber").Value.ToString().ToLower() = "w1", 1, 2)
                vectorLT(1) = CDbl(offsetsGridLT.Rows(j).Cells("StepSpeed").Value)
                vectorLT(2) = Math.Round(CDbl(offsetsGridLT.Rows(j).Cells("Offset").Value), 4)
                OutputValues3(j) = New ArrayList(2)
                OutputValues3(j).AddRange(vectorLT)
            Next
            list.Add(OutputValues1)
            list.Add(OutputValues2)
            list.Add(OutputValues3)

            Return list
        End Function

        ''' <summary>
        ''' Each of these three combos only reports the change. The presenter decides what follows.
        ''' </summary>
        Private Sub cbEliminatesUndercut_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbEliminatesUndercut.SelectedIndexChanged
            _presenter.EliminateUndercutsChanged()
        End Sub

        Private Sub cbOffsetCornerBlend_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbOffsetCornerBlend.SelectedIndexChanged
            _presenter.OffsetCornerBlendChanged()
        End Sub

        Private Sub cbUseFinishQuality_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbUseFinishQuality.SelectedIndexChanged
            _presenter.UseFinishQualityChanged()
        End Sub

        ''' <summary>
        ''' Handled locally: the combos that depend on the offset wire path are re-evaluated without
        ''' a call to the presenter.
        ''' </summary>
        Private Sub cbOffsetWirePath_SelectedIndexChanged(sender As Object, e As EventArgs) Handles cbOffsetWirePath.SelectedIndexChanged
            UpdateUIOnOffsetWireStateChanged()
        End Sub

        ''' <summary>
        ''' When the current offset wire path is yes, selecting the first item disables corner blend
        ''' and undercut elimination and resets undercut to its first item, while any other item
        ''' enables both. With no selection, nothing changes. When the path is not yes, both combos
        ''' are disabled and keep their current selection.
        ''' </summary>
        Public Sub UpdateUIOnOffsetWireStateChanged() Implements IVision5ControlView.UpdateUIOnOffsetWireStateChanged
            If (CurrentOffsetWirePath.IsYes) Then
                If (cbOffsetWirePath.SelectedItem IsNot Nothing) Then
                    If (cbOffsetWirePath.SelectedIndex = 0) Then
                        cbOffsetCornerBlend.Enabled = False
                        cbEliminatesUndercut.Enabled = False
                        ' Changing this index raises cbEliminatesUndercut's SelectedIndexChanged,
                        ' which calls _presenter.EliminateUndercutsChanged.
                        cbEliminatesUndercut.SelectedIndex = 0
                    Else
                        cbOffsetCornerBlend.Enabled = True
                        cbEliminatesUndercut.Enabled = True
                    End If
                End If
            Else
                cbOffsetCornerBlend.Enabled = False
                cbEliminatesUndercut.Enabled = False
            End If

        End Sub

        ''' <summary>
        ''' Shows Offset values rounded to four decimals with digit grouping, so 1234.56789 displays
        ''' as 1,234.5679. SpoolNumber values pass through unchanged.
        ''' </summary>
        Private Sub DataGridViewUT_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles offsetsGridUT.CellFormatting
            With offsetsGridUT
                Dim colName As String = .Columns(e.ColumnIndex).Name
                Select Case colName
                    Case "Offset"
                        e.Value = Math.Round(CDbl(e.Value), 4)
                        .Columns("Offset").DefaultCellStyle.Format = "##,#0.0000"
                    Case "SpoolNumber"
                End Select
            End With
        End Sub

        ''' <summary>
        ''' Same display rule as the UT grid, applied to the Cyl offset grid.
        ''' </summary>
        Private Sub DataGridViewCyl_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles offsetsGridCyl.CellFormatting
            With offsetsGridCyl
                Dim colName As String = .Columns(e.ColumnIndex).Name
                Select Case colName
                    Case "Offset"
                        e.Value = Math.Round(CDbl(e.Value), 4)
                        .Columns("Offset").DefaultCellStyle.Format = "##,#0.0000"
                    Case "SpoolNumber"
                End Select
            End With
        End Sub

        ''' <summary>
        ''' Same display rule as the UT grid, applied to the LT offset grid.
        ''' </summary>
        Private Sub DataGridViewLT_CellFormatting(sender As Object, e As System.Windows.Forms.DataGridViewCellFormattingEventArgs) Handles offsetsGridLT.CellFormatting
            With offsetsGridLT
                Dim colName As String = .Columns(e.ColumnIndex).Name
                Select Case colName
                    Case "Offset"
                        e.Value = Math.Round(CDbl(e.Value), 4)
                        .Columns("Offset").DefaultCellStyle.Format = "##,#0.0000"
                    Case "SpoolNumber"
                End Select
            End With
        End Sub

        ''' <summary>
        ''' The DataSource check keeps events raised while the combo has no data source, such as
        ''' when it is cleared, from reaching the presenter. The index passed identifies which of
        ''' the three sets changed.
        ''' </summary>
        Private Sub cbStrategyUT_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbStrategyUT.SelectedIndexChanged
            If cbStrategyUT.DataSource IsNot Nothing Then
                _presenter.StrategyElementChanged(0, Nothing)
            End If
        End Sub

        Private Sub cbStrategyCyl_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbStrategyCyl.SelectedIndexChanged
            If cbStrategyCyl.DataSource IsNot Nothing Then
                _presenter.StrategyElementChanged(1, Nothing)
            End If
        End Sub

        Private Sub cbStartegyLT_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles cbStrategyLT.SelectedIndexChanged
            If cbStrategyLT.DataSource IsNot Nothing Then
                _presenter.StrategyElementChanged(2, Nothing)
            End If
        End Sub

        ''' <summary>
        ''' Greys the whole row's text, gives it the control's background and makes it read-only.
        ''' UpdateOffsetGridForUseFinishQuality uses this on the first offset row.
        ''' </summary>
        Public Sub DisableRow(row As DataGridViewRow)
            row.DefaultCellStyle.BackColor = Me.BackColor
            row.DefaultCellStyle.ForeColor = SystemColors.GrayText
            row.ReadOnly = True
        End Sub

        ''' <summary>
        ''' Unlike DisableRow, this keeps normal text colour. It sets the selection background to
        ''' the control background so that a selected read-only cell shows no highlight.
        ''' </summary>
        Public Sub DisableCell(cell As DataGridViewCell)
            cell.Style.BackColor = Me.BackColor
            cell.Style.ForeColor = SystemColors.ControlText
            cell.Style.SelectionBackColor = Me.BackColor
            cell.ReadOnly = True
        End Sub


        ''' <summary>
        ''' Undoes DisableCell by restoring the standard window colours and making the cell
        ''' editable.
        ''' </summary>
        Public Sub EnableCell(cell As DataGridViewCell)
            cell.Style.BackColor = SystemColors.Window
            cell.Style.SelectionBackColor = SystemColors.Window
            cell.Style.ForeColor = SystemColors.WindowText
            cell.ReadOnly = False
        End Sub

        ''' <summary>
        ''' Any edit that starts in this grid marks index 0 as holding custom offsets. Nothing in
        ''' this code clears the flag again.
        ''' </summary>
        Private Sub DataGridViewUT_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles offsetsGridUT.CurrentCellDirtyStateChanged
            IsCustomOffsetGridData(0) = True
        End Sub

        Private Sub offsetsGridCyl_CellValueChanged(sender As Object, e As DataGridViewCellEventArgs)

        End Sub

        ''' <summary>
        ''' Marks index 1 as custom on the first edit in the Cyl offset grid.
        ''' </summary>
        Private Sub DataGridViewCyl_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles offsetsGridCyl.CurrentCellDirtyStateChanged
            IsCustomOffsetGridData(1) = True
        End Sub

        ''' <summary>
        ''' Marks index 2 as custom on the first edit in the LT offset grid.
        ''' </summary>
        Private Sub DataGridViewLT_CurrentCellDirtyStateChanged(sender As Object, e As EventArgs) Handles offsetsGridLT.CurrentCellDirtyStateChanged
            IsCustomOffsetGridData(2) = True
        End Sub

        ''' <summary>
        ''' A value that cannot be parsed or committed is rolled back to the cell's previous
        ''' content. Because a handler is attached, the grid does not show its default error dialog.
        ''' </summary>
        Private Sub DataGridViewUT_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles offsetsGridUT.DataError
            offsetsGridUT.CancelEdit()
        End Sub

        ''' <summary>
        ''' Same roll-back rule as the UT grid, for the Cyl offset grid.
        ''' </summary>
        Private Sub DataGridViewCyl_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles offsetsGridCyl.DataError
            offsetsGridCyl.CancelEdit()
        End Sub

        ''' <summary>
        ''' Same roll-back rule as the UT grid, for the LT offset grid.
        ''' </summary>
        Private Sub DataGridViewLT_DataError(sender As Object, e As DataGridViewDataErrorEventArgs) Handles offsetsGridLT.DataError
            offsetsGridLT.CancelEdit()
        End Sub

        ''' <summary>
        ''' These handlers follow the same rule as the strategy combos: presenter calls happen only
        ''' while the combo has a data source, passing 1 for Cyl, 0 for UT and 2 for LT.
        ''' </summary>
        Private Sub cbSandBlastCyl_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbSandBlastCyl.SelectedIndexChanged
            If cbSandBlastCyl.DataSource IsNot Nothing Then
                _presenter.SandBlastElementChanged(1)
            End If
        End Sub

        Private Sub cbSandBlastUT_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbSandBlastUT.SelectedIndexChanged
            If cbSandBlastUT.DataSource IsNot Nothing Then
                _presenter.SandBlastElementChanged(0)
            End If
        End Sub

        Private Sub cbSandBlastLT_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbSandBlastLT.SelectedIndexChanged
            If cbSandBlastLT.DataSource IsNot Nothing Then
                _presenter.SandBlastElementChanged(2)
            End If
        End Sub

        ''' <summary>
        ''' The option combos forward changes in the same guarded way, with the same index mapping.
        ''' </summary>
        Private Sub cbOptionsCyl_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbOptionsCyl.SelectedIndexChanged
            If cbOptionsCyl.DataSource IsNot Nothing Then
                _presenter.OptionElementChanged(1)
            End If
        End Sub

        Private Sub cbOptionsUT_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbOptionsUT.SelectedIndexChanged
            If cbOptionsUT.DataSource IsNot Nothing Then
                _presenter.OptionElementChanged(0)
            End If
        End Sub

        Private Sub cbOptionsLT_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles cbOptionsLT.SelectedIndexChanged
            If cbOptionsLT.DataSource IsNot Nothing Then
                _presenter.OptionElementChanged(2)
            End If
        End Sub

        ''' <summary>
        ''' Copies a setting into a new QualityTargetData, mapping Sandblast to SandBlast and
        ''' NozzlePosition to NozzleType. A null setting shows an error box and returns Nothing, so
        ''' callers must handle Nothing.
        ''' </summary>
        Private Function GetQualityTargetFromSetting(ByVal settings As VisionSettingInfo) As QualityTargetData
            Dim qtd As QualityTargetData = Nothing
            If settings IsNot Nothing Then
                qtd = New QualityTargetData With
                        {
                            .Name = settings.QualityTargetName,
                            .Ra = settings.Ra,
                            .PieceHeight = settings.PieceHeight,
                            .Tolerance = settings.Tolerance,
                            .TechnologyPriority = settings.TechnologyPriority,
                            .TaperAngle = settings.TaperAngle,
                            .Variocut = settings.Variocut,
                            .SandBlast = settings.Sandblast,
                            .NozzleType = settings.NozzlePosition,
                            .FormTolerance = settings.FormTolerance
                        }
            End If

            If qtd Is Nothing Then
                MessageBox.Show(My.Resources.UserDataNotFound, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
            Return qtd
        End Function


        ''' <summary>
        ''' When called from another thread, it re-enters itself on the UI thread through a
        ''' synchronous Invoke, so control properties are only touched on that thread.
        ''' </summary>
        Public Sub BuildSettingsGridHeaders()
            If InvokeRequired Then
                Invoke(New BuildSettingsGridHeadersDelegate(AddressOf BuildSettingsGridHeaders))
            Else
                settingsDatagrid.Columns("clPieceHeight").HeaderText = My.Resources.PieceHeight
                settingsDatagrid.Columns("clTolerance").HeaderText = My.Resources.Ra
                settingsDatagrid.Columns("clTaperAngle").HeaderText = My.Resources.TaperAngle
                settingsDatagrid.Columns("clTechnologyPriority").HeaderText = My.Resources.TechnologyPriority
                settingsDatagrid.Columns("clVariocut").HeaderText = My.Resources.Variocut
                settingsDatagrid.Columns("clSandBlast").HeaderText = My.Resources.SandBlast
                settingsDatagrid.Columns("clNozzleType").HeaderText = My.Resources.NozzlePosition
                settingsDatagrid.Columns("clFormTolerance").HeaderText = My.Resources.FormTolerance

                ' In the two user edition modes the name column is titled as a user technology
                ' name. In all other modes it is titled as a quality target name.
                If (_presenter.ParentPresenter.CurrentEditionMode = EditionMode.UserNew OrElse _presenter.ParentPresenter.CurrentEditionMode = EditionMode.UserExisting) Then
                    settingsDatagrid.Columns("clQualityTargetName").HeaderText = My.Resources.UserTechnologyName
                Else
                    settingsDatagrid.Columns("clQualityTargetName").HeaderText = My.Resources.QualityTargetName
                End If

                ' UseFinishQuality switches the three section labels from the geometric names to
                ' rough and finish labels, with both taper labels showing Finish.
                If _presenter.UseFinishQuality Then
                    lblCylindrical.Text = My.Resources.Rough
                    lblUpperTaper.Text = My.Resources.Finish
                    lblLowerTaper.Text = My.Resources.Finish
                Else
                    lblCylindrical.Text = My.Resources.Vertical
                    lblUpperTaper.Text = My.Resources.UpperTaper
                    lblLowerTaper.Text = My.Resources.LowerTaper
                End If
            End If
        End Sub
End Class
