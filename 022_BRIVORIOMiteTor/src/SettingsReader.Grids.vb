' Fills and formats the settings form's grids and owner-drawn combo boxes, and handles clearance
' input, help, panel sizing and startup loading. InitPrecisionGrid turns dvCutSettings into a
' three-row grid whose column index is precision minus one. AicDatagridView and
' CutSettingsDatagridView build DataViews from tables held on Op for binding. On Shown the unit
' and database combos are filled, a UnitManager is built from the shared unit parameter, and
' BackgroundWorkerLoadEntities starts. Its DoWork only reports progress, so LoadStoredSettings
' runs in ProgressChanged on the UI thread, and the completion handler then re-enables controls
' and sets Loaded.
Imports BRIVORIO.Dordatra.Parameters
Imports BRIVORIO.Dordatra.ComboBoxUtils
Imports BRIVORIO.Dordatra

Partial Public Class SettingsReader
    Inherits Form

#Region "Functions"

    ''' <summary>
    ''' Clears the grid and, only while PanelPrecision is visible, adds three rows. The first row
    ''' holds "-1" for each restricted precision present in dvCutSettings, the second holds Ry and
    ''' the third CutsCount, both only for rows whose Id is in li. Cells map by precision minus one,
    ''' so precision 1 goes to column 0, and precisions outside RestrictedPrecisionList leave their
    ''' cell empty. Clearing first keeps repeated calls from stacking rows.
    ''' </summary>
    Private Sub InitPrecisionGrid(li As List(Of String))
        DataGridViewPrecision.Rows.Clear()
        If PanelPrecision.Visible Then
            Dim R As DataGridViewRow
            R = New DataGridViewRow()
            R.CreateCells(DataGridViewPrecision)

            ' A precision found in several rows just writes the same marker again, so duplicates
            ' are harmless here.
            For Each prec As Integer In RestrictedPrecisionList
                For i As Integer = 0 To dvCutSettings.Count - 1
                    If CInt(dvCutSettings.Item(i)("Precision")) = prec Then
                        R.Cells(prec - 1).Style.Format = "##0.00"
                        R.Cells(prec - 1).Value = "-1"
                    End If
                Next
            Next
            DataGridViewPrecision.Rows.Add(R)

            Dim R1 As DataGridViewRow
            R1 = New DataGridViewRow()
            R1.CreateCells(DataGridViewPrecision)
            ' Rows are the outer loop, so when several listed rows share a precision the last one
            ' in dvCutSettings decides the cell. For example, precision 3 on rows with Ids "A"
            ' then "B", both in li, leaves cell 2 showing B's Ry.
            For i As Integer = 0 To dvCutSettings.Count - 1
                For Each prec As Integer In RestrictedPrecisionList
                    If CInt(dvCutSettings.Item(i)("Precision")) = prec Then
                        ' Membership is an exact match against Id converted to a string.
                        If li.Contains(CStr(dvCutSettings.Item(i)("Id"))) Then
                            R1.Cells(prec - 1).Style.Format = "##0.0"
                            R1.Cells(prec - 1).Value = dvCutSettings.Item(i)("Ry")
                        End If
                    End If
                Next
            Next
            DataGridViewPrecision.Rows.Add(R1)

            Dim R2 As DataGridViewRow
            R2 = New DataGridViewRow()
            R2.CreateCells(DataGridViewPrecision)

            For Each prec As Integer In RestrictedPrecisionList
                For i As Integer = 0 To dvCutSettings.Count - 1
                    If CInt(dvCutSettings.Item(i)("Precision")) = prec Then
                        If li.Contains(CStr(dvCutSettings.Item(i)("Id"))) Then
                            ' Rows are the inner loop here, but the last matching row in
                            ' dvCutSettings still wins for each precision cell.
                            R2.Cells(prec - 1).Value = dvCutSettings.Item(i)("CutsCount")
                        End If
                    End If
                Next
            Next
            DataGridViewPrecision.Rows.Add(R2)
            Try
                ' Every settings row sets a tooltip, not only restricted precisions, and a later
                ' row with the same precision overwrites the hint. A precision whose column index
                ' is out of range throws, the surrounding Try ends the loop, and tooltips already
                ' set stay.
                If dvCutSettings IsNot Nothing AndAlso dvCutSettings.Count > 0 Then
                    For i As Integer = 0 To dvCutSettings.Count - 1
                        Dim prec As Integer
                        prec = CInt(dvCutSettings.Item(i)("Precision"))
                        Me.DataGridViewPrecision.Columns(prec - 1).HeaderCell.ToolTipText = dvCutSettings.Item(i)("Hint").ToString()
                    Next
                Else
                    ' With no settings rows, each header tooltip is blanked so hints from an
                    ' earlier call do not remain.
                    For i As Integer = 0 To DataGridViewPrecision.ColumnCount - 1
                        Me.DataGridViewPrecision.Columns(i).HeaderCell.ToolTipText = ""
                    Next
                End If
            Catch ex As Exception

            End Try
        End If
    End Sub


    ''' <summary>
    ''' Returns a view holding at most the first row of Op.AicKey. It returns Nothing when the table
    ''' is Nothing or any step throws. The grid's DataSource is cleared first, so the grid is
    ''' unbound until the caller binds the result.
    ''' </summary>
    Private Function AicDatagridView() As DataView
        'http://www.codeproject.com/Tips/542401/How-to-Bind-a-BindingSource-and-a-DataGridView
        Try
            DataGridViewAic.DataSource = Nothing
            If Op.AicKey IsNot Nothing Then
                For Each dc As DataColumn In Op.AicKey.Columns
                    ' Marking a column Hidden removes it from the properties a DataView exposes to
                    ' bound grids. The change is made on Op.AicKey itself, so it persists for
                    ' every other view of that table.
                    If dc.ColumnName = "Id" Or dc.ColumnName = "DatasourceId" Or dc.ColumnName = "CutSettingsId" Then
                        dc.ColumnMapping = MappingType.Hidden
                    End If
                Next
                Dim dv As DataView
                dv = New DataView(Op.AicKey.Copy())
                ' The view is built on a copy of Op.AicKey, so deleting rows through it leaves the
                ' shared table untouched. The view drops deleted rows, so index
                ' 1 is always the next row to remove, leaving only the first row.
                If dv.Count > 1 Then
                    Do
                        dv(1).Delete()
                    Loop Until dv.Count <= 1
                End If
                Return dv
            Else
                Return Nothing
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns a view of Op.CutSettingsKey, filtered to one Id when one is given, or the table's
    ''' DefaultView when the Id is empty. It returns Nothing when the table is Nothing or a step
    ''' throws.
    ''' </summary>
    Private Function CutSettingsDatagridView(CutSettingId As String) As DataView
        'http://www.codeproject.com/Tips/542401/How-to-Bind-a-BindingSource-and-a-DataGridView
        Try
            DataGridViewCutsSettings.DataSource = Nothing
            If Op.CutSettingsKey IsNot Nothing Then
                ' A listed name the table lacks is skipped, and the inner Try keeps one failing
                ' column from stopping the rest.
                For Each item As String In CutSettingsHidenColumns
                    Try
                        If Op.CutSettingsKey.Columns.Contains(item) Then
                            Op.CutSettingsKey.Columns(item).ColumnMapping = MappingType.Hidden
                        End If
                    Catch ex As Exception
                    End Try
                Next
                Dim dv As DataView
                If CutSettingId <> "" Then
                    ' Single quotes are doubled so the Id stays one string literal in the filter
                    ' expression. For example, O'B becomes Id = 'O''B'.
                    dv = New DataView(Op.CutSettingsKey, "Id = '" & CutSettingId.Replace("'", "''") & "'", "", DataViewRowState.CurrentRows)
                Else
                    ' DefaultView is shared with the table, so any sort or filter set on it
                    ' elsewhere also applies to this result.
                    dv = Op.CutSettingsKey.DefaultView
                End If
                ' currentSFCCDigit changes only on an exact single match. With zero or several
                ' rows it keeps its previous value.
                If dv.Count = 1 Then
                    currentSFCCDigit = dv.Item(0)("SFCCDigit")
                End If
                Return dv
            Else
                Return Nothing
            End If
        Catch ex As Exception
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' Accepts the text only if it parses as a Double under the culture in mGlobalRes.mCi, and
    ''' remembers it as lastClearance. Otherwise it restores the last accepted text.
    ''' ProvidedParamsChanged is raised in both cases, so listeners always see the value the box now
    ''' holds.
    ''' </summary>
    Private Sub TextBoxClearance_LostFocus(sender As Object, e As EventArgs) Handles TextBoxClearance.LostFocus
        Try
            Dim val As Double = Double.Parse(TextBoxClearance.Text, mGlobalRes.mCi)
            lastClearance = TextBoxClearance.Text
            RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Clearance, TextBoxClearance.Text, "")
        Catch ex As Exception
            ' Assigning Text also fires TextClearance_TextChanged, which raises the event again
            ' when the text actually changes.
            TextBoxClearance.Text = lastClearance
            RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Clearance, TextBoxClearance.Text, "")
        End Try
    End Sub

    ''' <summary>
    ''' Raises ProvidedParamsChanged on every edit, unparsed text included, and LostFocus does the
    ''' validation.
    ''' </summary>
    Private Sub TextBoxClearance_TextChanged(sender As Object, e As EventArgs) Handles TextBoxClearance.TextChanged
        Try
            If TextBoxClearance.Text <> "" Then
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Clearance, TextBoxClearance.Text, "")
            Else
                ' An emptied box is reported as "0.000000" first. Writing that text then re-enters
                ' this handler, which reports it again through the non-empty branch.
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Clearance, "0.000000", "")
                TextBoxClearance.Text = "0.000000"
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub buttonHelp_Click(sender As Object, e As EventArgs) Handles buttonHelp.Click
        Try
            ' Joins the help file path and a topic inside it with "::/" and starts the hh viewer
            ' with that argument. Any exception is swallowed, so a failure shows nothing to the
            ' user.
            Dim helpfile As New BRIVORIO.MiteTor.IxriRia.EspritHelp("brivorio.chm")

            Dim helppath As String
            helppath = helpfile.FullHelpPath & "::/brivorio/topic_EDM_Expert_System_Dordatra.html"
            Dim hhelp As System.Diagnostics.ProcessStartInfo
            hhelp = New System.Diagnostics.ProcessStartInfo("hh", helppath)
            System.Diagnostics.Process.Start(hhelp)
        Catch ex As Exception

        End Try
    End Sub

#End Region

#Region "FeedrateOffsetGrids"
    ''' <summary>
    ''' Ok is enabled only while the offset grid has a data source. Unbinding it also resets
    ''' txtFeedrate to "0".
    ''' </summary>
    Private Sub DataGridViewOffset_DataSourceChanged(sender As Object, e As EventArgs) Handles DataGridViewOffset.DataSourceChanged
        If DataGridViewOffset.DataSource IsNot Nothing Then
            buttonOk.Enabled = True
        Else
            buttonOk.Enabled = False
            txtFeedrate.Text = "0"
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Zero unbinds the three data grids and shows the disclaimer instead of the precision panel.
    ''' Any other value shows the precision panel. The height is summed from the panels then in use
    ''' plus 30 pixels.
    ''' </summary>
    Private Sub ShowHidePrecisionWindow(val As Integer)
        If val = 0 Then
            DataGridViewAic.DataSource = Nothing
            DataGridViewCutsSettings.DataSource = Nothing
            DataGridViewCutData.DataSource = Nothing

            PanelDisclaimer.Visible = True
            PanelPrecision.Visible = False
            Me.Height = SplitContainer1.Height + PanelAicSfcc.Height + PanelDisclaimer.Height + PanelButtons.Height + 30
        Else
            PanelPrecision.Visible = True
            PanelDisclaimer.Visible = False
            Me.Height = SplitContainer1.Height + PanelPrecision.Height + PanelAicSfcc.Height + PanelButtons.Height + 30
        End If
    End Sub

    ''' <summary>
    ''' Both widths must be recorded before the handler call below, because
    ''' cbShowData_CheckedChanged sizes the form from them.
    ''' </summary>
    Private Sub SetMainWindowDimensions()
        ShowDataWidth = SplitContainer1.Panel2.Width
        HideDataWidth = SplitContainer1.Panel1.Width + SplitContainer2.Panel1.Width
        ' Calls the handler directly so the width and collapsed panels match the checkbox's
        ' current state before centring.
        cbShowData_CheckedChanged(New Object(), New EventArgs())
        Me.CenterToScreen()
    End Sub

    ''' <summary>
    ''' Checked collapses SplitContainer1.Panel1 and opens SplitContainer2.Panel2 at ShowDataWidth +
    ''' 20. Unchecked does the reverse at HideDataWidth + 20. Suspend and Resume group the collapse
    ''' and resize into one layout pass.
    ''' </summary>
    Private Sub cbShowData_CheckedChanged(sender As Object, e As EventArgs) Handles cbShowData.CheckedChanged
        Me.SuspendLayout()
        If cbShowData.Checked Then
            SplitContainer1.Panel1Collapsed = True
            SplitContainer2.Panel2Collapsed = False
            Me.Width = ShowDataWidth + 20
        Else
            SplitContainer2.Panel2Collapsed = True
            SplitContainer1.Panel1Collapsed = False
            Me.Width = HideDataWidth + 20
        End If
        Me.ResumeLayout()
        ' The grids are rebound for the current cut-settings Id after each toggle.
        InitDataGrids(CBTextCutSettinsId)
    End Sub

    ''' <summary>
    ''' The combos are filled before SelectedIndex is set from the UnitManager, and the worker
    ''' starts last. An exception at any step silently skips the rest, for example leaving
    ''' PictureBox1 visible with no worker running.
    ''' </summary>
    Private Sub SettingsReader_Shown(sender As Object, e As EventArgs) Handles Me.Shown
        Try
            PictureBox1.Visible = True

            InitStatus()

            cbUnit.Items.Clear()
            cbUnit.Items.Add(InchUnit)
            cbUnit.Items.Add(MetricUnit)

            cbDatabases.Items.Clear()

            cbDatabases.Items.Add(DBDefault)
            cbDatabases.Items.Add(DBCustom)
            cbDatabases.AutoSizeDropDownWidth()

            ' The two branches differ only in the database type given to UnitManager.
            If DefaultLaunch Then
                selectedUnitMn = New UnitManager(CType(sParams(SharedParams.SharedParam.Units), DordatraEnums.Unit), DordatraEnums.DatabaseType.DordatraDefaultDatabase)
                cbUnit.SelectedIndex = selectedUnitMn.SelectedUnitIndex
            Else
                selectedUnitMn = New UnitManager(CType(sParams(SharedParams.SharedParam.Units), DordatraEnums.Unit), DordatraEnums.DatabaseType.UserDefinedDatabase)
                cbUnit.SelectedIndex = selectedUnitMn.SelectedUnitIndex
            End If

            BackgroundWorkerLoadEntities.RunWorkerAsync()
        Catch ex As Exception

        End Try

    End Sub

#Region "BackGroundWorker"

    Private Function UpdateUI()

        Return Nothing
    End Function

    ''' <summary>
    ''' Runs on the worker thread. ReportProgress posts to the UI thread, where ProgressChanged
    ''' calls LoadStoredSettings, so ValueUpdated may be set before that load has run.
    ''' ReportProgress needs WorkerReportsProgress set on the worker.
    ''' </summary>
    Private Function InitLoadingOperation(sender As System.ComponentModel.BackgroundWorker, e As System.ComponentModel.DoWorkEventArgs) As Boolean

        If (BackgroundWorkerLoadEntities.CancellationPending) Then
            ' Pending requests of cancellation, set Cancel = True in DoWork and do an early exit.
            e.Cancel = True

        Else
            BackgroundWorkerLoadEntities.ReportProgress(100, Nothing)
            ValueUpdated = True
        End If

    End Function

    ''' <summary>
    ''' Checks cancellation before delegating, and InitLoadingOperation checks it again before
    ''' reporting.
    ''' </summary>
    Private Sub BackgroundWorkerLoadEntities_DoWork(sender As Object, e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerLoadEntities.DoWork
        If (BackgroundWorkerLoadEntities.CancellationPending) Then
            ' Pending requests of cancellation, set Cancel = True in DoWork and do an early exit.
            e.Cancel = True
        Else
            InitLoadingOperation(sender, e)
        End If
    End Sub

    ''' <summary>
    ''' Runs on the UI thread, so LoadStoredSettings can touch controls directly.
    ''' </summary>
    Private Sub BackgroundWorkerLoadEntities_ProgressChanged(sender As Object, e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerLoadEntities.ProgressChanged
        LoadStoredSettings()
    End Sub

    ''' <summary>
    ''' Runs after DoWork ends, cancelled or not, and re-enables the controls startup left inactive.
    ''' </summary>
    Private Sub BackgroundWorkerLoadEntities_RunWorkerCompleted(sender As Object, e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerLoadEntities.RunWorkerCompleted
        PictureBox1.Visible = False
        SplitContainer1.Enabled = True
        cbShowData.Enabled = True
        Loaded = True
    End Sub


#End Region


#Region "Physical datagrid"
    ''' <summary>
    ''' Each named column must already exist on the bound grid, since a missing name makes Columns
    ''' return Nothing and the assignment throws.
    ''' </summary>
    Private Sub InitHeaderGrid()
        DataGridViewCutsSettings.Columns("UpperDice").HeaderText = My.Resources.UpperDice
        DataGridViewCutsSettings.Columns("DownDice").HeaderText = My.Resources.DownDice
        DataGridViewCutsSettings.Columns("UpperNozzleDiameter").HeaderText = My.Resources.UpperNozzleDiameter
        DataGridViewCutsSettings.Columns("DownNozzleDiameter").HeaderText = My.Resources.DownNozzleDiameter
        DataGridViewCutsSettings.Columns("UpperNozzleDistance").HeaderText = My.Resources.UpperNozzleDistance
        DataGridViewCutsSettings.Columns("DownNozzleDistance").HeaderText = My.Resources.DownNozzleDistance
        DataGridViewCutsSettings.Columns("Ps1").HeaderText = My.Resources.Ps1
        DataGridViewCutsSettings.Columns("Ps2").HeaderText = My.Resources.Ps2
        DataGridViewCutsSettings.Columns("Up1").HeaderText = My.Resources.Up1
        DataGridViewCutsSettings.Columns("Up2").HeaderText = My.Resources.Up2
        DataGridViewCutsSettings.Columns("Dn1").HeaderText = My.Resources.Dn1
        DataGridViewCutsSettings.Columns("Dn2").HeaderText = My.Resources.Dn2
        DataGridViewCutsSettings.Columns("Resistance").HeaderText = My.Resources.Resistance
        DataGridViewCutsSettings.Columns("TaperOffset").HeaderText = My.Resources.TaperOffset
    End Sub

    ''' <summary>
    ''' "##,#0.000000" groups thousands and keeps six decimals, so 1234.5 shows as "1,234.500000".
    ''' Sorting is disabled so rows keep their bound order.
    ''' </summary>
    Private Sub InitOffsetGrid()
        'Set offset column name
        DataGridViewOffset.Columns("Offset").HeaderText = My.Resources.Offset
        DataGridViewOffset.Columns("Offset").DefaultCellStyle.Format = "##,#0.000000"
        'Set datagridview columnHeader aligment
        DataGridViewOffset.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        'Set datagridview sort mode
        For Each col As DataGridViewColumn In DataGridViewOffset.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' Two decimals with grouping, so 1234.567 shows as "1,234.57".
    ''' </summary>
    Private Sub InitFeedrateGrid()
        'Set feedrate column name
        DataGridViewFeedrate.Columns("Feedrate").HeaderText = My.Resources.Feedrate
        DataGridViewFeedrate.Columns("Feedrate").DefaultCellStyle.Format = "##,#0.00"
        'Set datagridview columnHeader aligment
        DataGridViewFeedrate.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter
        'Set datagridview sort mode
        For Each col As DataGridViewColumn In DataGridViewFeedrate.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

    ''' <summary>
    ''' "#000" pads to three digits and "#0000" to four, so 5 shows as "005" or "0005". Like the
    ''' other init routines, it needs every named column to be present.
    ''' </summary>
    Private Sub InitDataCutGrid()

        'Set DataGridViewCutData column name
        DataGridViewCutData.Columns("ON").HeaderText = My.Resources.rON
        DataGridViewCutData.Columns("ON").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("OFF").HeaderText = My.Resources.rOFF
        DataGridViewCutData.Columns("OFF").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("IP").HeaderText = My.Resources.IP
        DataGridViewCutData.Columns("IP").DefaultCellStyle.Format = "#0000"
        DataGridViewCutData.Columns("HRP").HeaderText = My.Resources.HRP
        DataGridViewCutData.Columns("HRP").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("MAO").HeaderText = My.Resources.MAO
        DataGridViewCutData.Columns("MAO").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("SV").HeaderText = My.Resources.SV
        ' With controlIndex 0, SV and V show whole numbers. Otherwise SV gets an explicit plus
        ' sign and one decimal, so 45 shows as "+045.0", and V gets one decimal.
        If controlIndex = 0 Then
            DataGridViewCutData.Columns("SV").DefaultCellStyle.Format = "#000"
            DataGridViewCutData.Columns("V").DefaultCellStyle.Format = "#0"
        Else
            DataGridViewCutData.Columns("SV").DefaultCellStyle.Format = "+#000.0"
            DataGridViewCutData.Columns("V").DefaultCellStyle.Format = "#0.0"
        End If

        DataGridViewCutData.Columns("V").HeaderText = My.Resources.V
        DataGridViewCutData.Columns("SF").HeaderText = My.Resources.SF
        DataGridViewCutData.Columns("SF").DefaultCellStyle.Format = "#0000"
        DataGridViewCutData.Columns("C").HeaderText = My.Resources.C
        DataGridViewCutData.Columns("C").DefaultCellStyle.Format = "#0"
        DataGridViewCutData.Columns("PIK").HeaderText = My.Resources.PIK
        DataGridViewCutData.Columns("PIK").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("CTRL").HeaderText = My.Resources.CTRL
        DataGridViewCutData.Columns("CTRL").DefaultCellStyle.Format = "#0000"
        DataGridViewCutData.Columns("WK").HeaderText = My.Resources.WK
        DataGridViewCutData.Columns("WK").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("WT").HeaderText = My.Resources.WT
        DataGridViewCutData.Columns("WT").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("WS").HeaderText = My.Resources.WS
        DataGridViewCutData.Columns("WS").DefaultCellStyle.Format = "#000"
        DataGridViewCutData.Columns("WP").HeaderText = My.Resources.WP
        DataGridViewCutData.Columns("WP").DefaultCellStyle.Format = "#000"

        'Set datagridview columnHeader aligment
        DataGridViewCutData.ColumnHeadersDefaultCellStyle.Alignment = DataGridViewContentAlignment.MiddleCenter

        'Set datagridview sort mode
        For Each col As DataGridViewColumn In DataGridViewCutData.Columns
            col.SortMode = DataGridViewColumnSortMode.NotSortable
        Next
    End Sub

#End Region

    ''' <summary>
    ''' For each of eight selections, clones the schema of the matching Op table and adds the
    ''' selected row to it. Each view is indexed by its combo's SelectedIndex, so combo and view
    ''' must list rows in the same order. An index of -1 throws, and the Try swallows it.
    ''' </summary>
    Private Sub btnSave_Click(sender As Object, e As EventArgs) Handles btnSave.Click
        Try
            Dim MachiningTypeDt As DataTable
            Dim MachinetDt As DataTable
            Dim MachiningFluidDt As DataTable
            Dim WireDiameterDt As DataTable
            Dim WireDt As DataTable
            Dim MaterialThicknessDt As DataTable
            Dim WorkpieceDt As DataTable
            Dim NozzlePositionDt As DataTable

            MachinetDt = Op.MachineKey.Clone()
            ' ItemArray copies the values into a new row. A DataRow can belong to only one table,
            ' so the original row is not moved.
            MachinetDt.Rows.Add(dvMachine.Item(cbMachine.SelectedIndex).Row.ItemArray)

            MachiningFluidDt = Op.MachiningFluidKey.Clone()
            MachiningFluidDt.Rows.Add(dvMachiningFluid.Item(cbMachiningFluid.SelectedIndex).Row.ItemArray)

            WireDiameterDt = Op.WireDiameterKey.Clone()
            WireDiameterDt.Rows.Add(dvWireDiameter.Item(cbWireDiameter.SelectedIndex).Row.ItemArray)

            WireDt = Op.WireKey.Clone()
            WireDt.Rows.Add(dvWire.Item(cbWire.SelectedIndex).Row.ItemArray)

            WorkpieceDt = Op.WorkpieceKey.Clone()
            WorkpieceDt.Rows.Add(dvWorkpiece.Item(cbWorkpieceMaterial.SelectedIndex).Row.ItemArray)

            MaterialThicknessDt = Op.ThicknessKey.Clone()
            MaterialThicknessDt.Rows.Add(dvThickness.Item(cbMaterialThickness.SelectedIndex).Row.ItemArray)

            MachiningTypeDt = Op.MachiningTypeKey.Clone()
            MachiningTypeDt.Rows.Add(dvMachiningType.Item(cbMachiningType.SelectedIndex).Row.ItemArray)

            NozzlePositionDt = Op.NozzlePositionKey.Clone()
            NozzlePositionDt.Rows.Add(dvNozzlePosition.Item(cbNozzlePosition.SelectedIndex).Row.ItemArray)

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Draws each item as the bound DataView's DisplayMember value times ExpertSystem.UnitFactor. A
    ''' factor of 1 gives two decimals, and any other factor gives three. With factor 1, 0.254 draws
    ''' as "0.25".
    ''' </summary>
    Private Sub cbWireDiameter_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cbWireDiameter.DrawItem
        Try
            ' Make sure some items are here...
            If e.Index = -1 Then
                Return
            End If
            Dim myBrush As Brush
            Dim value As Double = CDbl(CType(Me.cbWireDiameter.DataSource, DataView)(e.Index)(cbWireDiameter.DisplayMember))

            Me.cbWireDiameter.SuspendLayout()

            ' Draw the background of the ListBox control for each item.
            e.DrawBackground()
            Dim cb As ComboBox = CType(sender, ComboBox)

            If cb.Enabled Then
                ' The foreground brush is cached and rebuilt only when ForeColor changes,
                ' disposing the old one. System brushes are shared and never disposed here.
                If foreColorBrushWireDiameter Is Nothing Then
                    foreColorBrushWireDiameter = New SolidBrush(e.ForeColor)
                ElseIf Not foreColorBrushWireDiameter.Color.Equals(e.ForeColor) Then
                    foreColorBrushWireDiameter.Dispose()
                    foreColorBrushWireDiameter = New SolidBrush(e.ForeColor)
                End If

                If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                    myBrush = System.Drawing.SystemBrushes.HighlightText
                Else
                    myBrush = foreColorBrushWireDiameter
                End If
            Else
                ' A disabled combo gets the control background and gray text in place of the
                ' normal item colours.
                e.Graphics.FillRectangle(SystemBrushes.Control, e.Bounds)
                myBrush = SystemBrushes.GrayText
            End If

            Dim dResult As Double = 0
            Dim strResult As String = ""
            If ExpertSystem.UnitFactor <> 1 Then
                dResult = System.Math.Round(value * ExpertSystem.UnitFactor, 3)
                strResult = Format(dResult, "#0.000")
            Else
                dResult = System.Math.Round(value * ExpertSystem.UnitFactor, 2)
                strResult = Format(dResult, "#0.00")
            End If
            e.Graphics.DrawString(strResult, cbWireDiameter.Font, myBrush, e.Bounds)

            ' If the ListBox has focus, draw a focus rectangle around the selected item.
            e.DrawFocusRectangle()
            Me.cbWireDiameter.ResumeLayout()

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Same drawing scheme as the wire diameter combo, with one fewer decimal: one at factor 1 and
    ''' two otherwise. With factor 1, 12.34 draws as "12.3".
    ''' </summary>
    Private Sub cbMaterialThickness_DrawItem(sender As Object, e As System.Windows.Forms.DrawItemEventArgs) Handles cbMaterialThickness.DrawItem
        Try
            ' Make sure some items are here...
            If e.Index = -1 Then
                Return
            End If
            Dim myBrush As Brush
            Me.cbMaterialThickness.SuspendLayout()

            ' Draw the background of the ListBox control for each item.
            e.DrawBackground()
            ' The value is read after the background is drawn here, so if the read throws, the
            ' background is painted but no text is drawn.
            Dim value As Double = CDbl(CType(Me.cbMaterialThickness.DataSource, DataView)(e.Index)(cbMaterialThickness.DisplayMember))

            Dim cb As ComboBox = CType(sender, ComboBox)

            If cb.Enabled Then
                If foreColorBrushThickness Is Nothing Then
                    foreColorBrushThickness = New SolidBrush(e.ForeColor)
                ElseIf Not foreColorBrushThickness.Color.Equals(e.ForeColor) Then
                    foreColorBrushThickness.Dispose()
                    foreColorBrushThickness = New SolidBrush(e.ForeColor)
                End If

                If (e.State And DrawItemState.Selected) = DrawItemState.Selected Then
                    myBrush = System.Drawing.SystemBrushes.HighlightText
                Else
                    myBrush = foreColorBrushThickness
                End If
            Else
                e.Graphics.FillRectangle(SystemBrushes.Control, e.Bounds)
                myBrush = SystemBrushes.GrayText
            End If

            Dim dResult As Double = 0
            Dim strResult As String = ""
            If ExpertSystem.UnitFactor <> 1 Then
                dResult = System.Math.Round(value * ExpertSystem.UnitFactor, 2)
                strResult = Format(dResult, "#0.00")
            Else
                dResult = System.Math.Round(value * ExpertSystem.UnitFactor, 1)
                strResult = Format(dResult, "#0.0")
            End If
            e.Graphics.DrawString(strResult, cbMaterialThickness.Font, myBrush, e.Bounds)

            ' If the ListBox has focus, draw a focus rectangle around the selected item.
            e.DrawFocusRectangle()
            cbMaterialThickness.ResumeLayout()

        Catch ex As Exception

        End Try
    End Sub

End Class
