Imports BRIVORIO.MiteTor.Methods

Partial Public Class SettingsReader
    Inherits Form

#Region "Blank tables and views"

    ''' <summary>
    ''' The one-row placeholder tables that CreateBlankTable makes for a combo whose parent has no
    ''' rows, keyed by table name through InitBKHashtable.
    ''' </summary>
    Private Shared BlankControl, BlankMachine, BlankMachiningFluid, BlankWireDiameter, BlankWire, BlankWorkpiece,
        BlankThickness, BlankMachiningType, BlankNozzlePosition, BlankCutSettings, BlankStrategy As DataTable

    Private Shared dvControlTypeG, dvMachineG, dvMachiningFluidG, dvWireDiameterG, dvWireG, dvWorkpieceG,
        dvThicknessG, dvMachiningTypeG, dvNozzlePositionG, dvCutSettingsG, dvCutsG As DataView

    Shared dvWire As DataView
    Shared dvSurfaceFinish As DataView

#End Region

#Region "Constructors"

    ''' <summary>
    ''' Uses the main document's unit and hands on to the full constructor.
    ''' </summary>
    Public Sub New()
        Me.New(ExpertSystem.MainDocUnit)
    End Sub

    ''' <summary>
    ''' Has no earlier choices to restore and opens against the default database type.
    ''' </summary>
    Public Sub New(ByVal unit As DordatraEnums.Unit)
        Me.New(unit, Nothing, DordatraEnums.DatabaseType.DordatraDefaultDatabase)
    End Sub

    ''' <summary>
    ''' dbp holds the choices of an earlier run, which the dialog restores (sParams); the new choices
    ''' go to InputParams, so the caller's parameters stay as they were when the dialog is cancelled.
    ''' </summary>
    Public Sub New(ByVal unit As DordatraEnums.Unit, ByVal dbp As DBParams, ByVal dbType As DordatraEnums.DatabaseType)
        InitializeComponent()
        ' Runs after InitializeComponent, so the controls it may touch already exist.
        InitCulture()
        ' Starts empty; the dialog's new choices are written here rather than into the caller's
        ' dbp.
        InputParams = New DBParams()
        ' Hashtable.Clone makes a shallow copy, so later changes to the dialog's table of stored
        ' choices do not alter dbp's own table. When dbp is Nothing, sParams is not assigned here.
        If dbp IsNot Nothing Then sParams = CType(dbp.GetParamsHashTable().Clone(), Hashtable)
        InitParams(unit)
        ' True only when the dialog was opened on the default database type.
        DefaultLaunch = (dbType = DordatraEnums.DatabaseType.DordatraDefaultDatabase)
        ' Both unit managers use the same database type and differ only in unit, so either unit
        ' can be used later without rebuilding them.
        InchUnit = New UnitManager(DordatraEnums.Unit.Inch, dbType)
        MetricUnit = New UnitManager(DordatraEnums.Unit.Metric, dbType)
        ' The default and user-defined databases each get a manager, whatever dbType was passed.
        DBDefault = New DatabaseManager(DordatraEnums.DatabaseType.DordatraDefaultDatabase)
        DBCustom = New DatabaseManager(DordatraEnums.DatabaseType.UserDefinedDatabase)
        ' ht is filled once here. CreateBlankTable reads it whenever a level has no rows to show.
        ht = New Hashtable()
        InitBKHashtable(ht)
        ' The cut grid shows the generator settings (the cut list handed to the host reads them by
        ' name, PC and SK included); the settings grid shows what the comments print.
        HidenColumns = New String() {"Id", "CutNumber", "Precision", "MCBCode", "Offset", "Ry", "VMin", "VMax", "VLT", "AMP", "CutSettingsId", "DatasourceId"}
        ' Columns left out of the settings grid. They are still in the data, so code that reads
        ' them by name keeps working.
        CutSettingsHidenColumns = New String() {"Id", "Ry", "CutsCount", "Precision", "SFCCDigit", "NozzlePositionId", "Hint", "DatasourceId"}
    End Sub

#End Region

    ''' <summary>
    ''' Cut names for a number of cuts, as the strategy lists show them: the first is "Rough" and cut i
    ''' is "rs_" &amp; i, so 3 gives Rough, Skim 1, Skim 2.
    ''' </summary>
    Public Shared Function Convert(ByVal length As Integer) As String()
        ' Array sizes are inclusive upper bounds, so length - 1 gives exactly length slots, and a
        ' length of 0 gives an empty array.
        Dim names As String() = New String(length - 1) {}
        ' i counts from 1, so the first slot gets the rough name and later slots get numbered
        ' keys. For 3: slot 0 is "Rough", slot 1 is "rs_1", slot 2 is "rs_2".
        For i As Integer = 1 To length
            names(i - 1) = If(i = 1, mGlobalRes.SeylSpecRes("Rough"), mGlobalRes.SeylSpecRes("rs_" & (i - 1).ToString()))
        Next
        Return names
    End Function

#Region "Database and lookup combos"

    ''' <summary>
    ''' Opens the chosen database (Op) and loads its controls; the cascade below fills the rest. The
    ''' connection stays open for the saves of the add and cuts dialogs.
    ''' </summary>
    Private Sub cbDatabases_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbDatabases.SelectedIndexChanged
        ' Any exception ends the handler with no message, so the combos below keep their last
        ' data.
        Try
            ' Selection can be cleared while the list is rebound. Without this exit, the cast
            ' below would get Nothing.
            If cbDatabases.SelectedItem Is Nothing Then Exit Sub
            CurrentSelectedDatabase = CType(cbDatabases.SelectedItem, DatabaseManager)
            ' Reports the database index and no ID; the other levels pass a description and an Id.
            RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Database, CurrentSelectedDatabase.Index, "")

            ' The datasources are reset and rebuilt before the new Operations is created, so it
            ' starts from the new database's sources.
            ResetDatasources()
            InitDatasources()
            ' The previous connection is reset only when both an Operations object and a shared
            ' connection exist, as on every selection after the first.
            If Op IsNot Nothing AndAlso Operations.conn IsNot Nothing Then Op.ResetConnection()
            ' The database type is taken from the manager's Index, so the list order must match
            ' the DatabaseType values.
            Op = New Operations(selectedUnitMn.SelectedUnit, CType(CInt(CurrentSelectedDatabase.Index), DordatraEnums.DatabaseType))
            ' mainDs belongs to Operations, so every view created below reads the tables the Load
            ' calls fill.
            mainDs = Operations.mainDs
            ' The connection is opened here and left open. Every later LoadById in the cascade
            ' uses it.
            Operations.conn.Open()

            Op.LoadAllByName("Control")
            ' The view is created from the DataSet's view manager over the loaded control table,
            ' not from the table's own DefaultView.
            dvControlType = mainDs.DefaultViewManager.CreateDataView(Op.ControlTypeKey)
            ' DataView.Find searches the Sort column, so the stored control choice below must be a
            ' DataIndex value.
            dvControlType.Sort = "DataIndex"
            cbControlType.DataSource = dvControlType
            controlTypeSet = True
            ' Stored choices are restored only before Loaded is set. Once the dialog is loaded,
            ' the binding's default row stands.
            If Not Loaded AndAlso sParams(CInt(DordatraEnums.Table.Control)) <> "" Then
                Dim idx As Integer = dvControlType.Find(sParams(CInt(DordatraEnums.Table.Control)))
                ' If the stored value is not found, Find returns -1 and the first row, selected by
                ' the binding, stays.
                If idx <> -1 Then cbControlType.SelectedItem = dvControlType(idx)
            End If
            ' If the first row is still selected, no change event has run with controlTypeSet
            ' true, so the handler is called directly to continue the cascade.
            If cbControlType.SelectedIndex = 0 Then cbControlType_SelectedIndexChanged(sender, e)
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Binds combo to the rows of tableName under parentId, as cbMachine_SelectedIndexChanged binds
    ''' the fluids: sorted by sortColumn, the stored choice restored before Loaded, a blank row when
    ''' the parent has none (whose binding runs the next level). True when the first row is chosen
    ''' without a change event, so the caller loads the next level itself.
    ''' </summary>
    Private Function LoadLevel(ByVal tableName As String, ByVal parentColumn As String, ByVal parentId As String,
                               ByVal combo As ComboBox, ByRef comboSet As Boolean, ByRef view As DataView,
                               ByVal stored As DordatraEnums.Table) As Boolean
        ' This branch runs when the parent has rows at this level. The blank-table path below
        ' covers a parent with none.
        If Op.LoadById(tableName, parentColumn, parentId) Then
            ' The table is looked up by name each time, so tableName must be a key that
            ' InitDTHashtable knows.
            view = mainDs.DefaultViewManager.CreateDataView(CType(InitDTHashtable()(tableName), DataTable))
            ' Sorting by Description makes Find match the stored choice by its description text.
            view.Sort = "Description"
            ' While comboSet is False, the handler for combo ignores the selection changes that
            ' binding raises, so the next level is not loaded twice.
            comboSet = False
            combo.DataSource = view
            comboSet = True
            ' The combo is invalidated only when no restore is tried, that is, after Loaded or
            ' when nothing was stored.
            If Not Loaded AndAlso sParams(CInt(stored)) <> "" Then
                Dim idx As Integer = view.Find(sParams(CInt(stored)))
                If idx <> -1 Then combo.SelectedItem = view(idx)
            Else
                combo.Invalidate()
            End If
            ' True when the first row ends up selected: nothing stored, stored value not found, or
            ' found at 0. A restore to a later row has already run the handler through its change
            ' event.
            Return combo.SelectedIndex = 0
        End If
        ' Set before binding, so the blank row's selection event runs the handler and carries the
        ' blank state down the chain.
        comboSet = True
        combo.DataSource = CreateBlankTable(CType(InitDTHashtable()(tableName), DataTable), ht).DefaultView
        ' False, because the binding's own event has already driven the next level.
        Return False
    End Function

    Private Sub cbMachiningFluid_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMachiningFluid.SelectedIndexChanged
        Try
            ' The flag is False while LoadLevel binds this combo, so binding-time events stop
            ' here.
            If machiningFluidSet AndAlso cbMachiningFluid.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbMachiningFluid.SelectedItem
                CBTextMachiningFluid = cb.Row("Description").ToString()
                CBTextMachiningFluidID = cb.Row("Id").ToString()
                ' Row fields are read without a check, so a DataIndex that is not a number throws
                ' and ends the cascade at this level.
                fluidIndex = CInt(cb.Row("DataIndex"))
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.MachiningFluid, CBTextMachiningFluid, CBTextMachiningFluidID)
                ' The wire diameters under the chosen fluid are loaded and bound. The handler is
                ' called directly only when LoadLevel returns True.
                If LoadLevel("WireDiameter", "MachiningFluidId", CBTextMachiningFluidID, cbWireDiameter, wireDiameterSet, dvWireDiameter, DordatraEnums.Table.WireDiameter) Then
                    cbWireDiameter_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbWireDiameter_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbWireDiameter.SelectedIndexChanged
        Try
            If wireDiameterSet AndAlso cbWireDiameter.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbWireDiameter.SelectedItem
                CBTextWireDiameter = cb.Row("Description").ToString()
                CBTextWireDiameterID = cb.Row("Id").ToString()
                ' This level keeps the row's DataIndex as wireSizeIndex. The wire level below
                ' keeps no index.
                wireSizeIndex = CInt(cb.Row("DataIndex"))
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.WireDiameter, CBTextWireDiameter, CBTextWireDiameterID)
                ' Fills the shared dvWire through the ByRef argument, so every instance of the
                ' dialog sees the latest wire view.
                If LoadLevel("Wire", "WireDiameterId", CBTextWireDiameterID, cbWire, wireSet, dvWire, DordatraEnums.Table.Wires) Then
                    cbWire_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbWire_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbWire.SelectedIndexChanged
        Try
            If wireSet AndAlso cbWire.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbWire.SelectedItem
                CBTextWire = cb.Row("Description").ToString()
                CBTextWireID = cb.Row("Id").ToString()
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Wires, CBTextWire, CBTextWireID)
                ' Workpiece rows are filtered by wire Id and restored from the Materials entry of
                ' the stored choices.
                If LoadLevel("Workpiece", "WireId", CBTextWireID, cbWorkpieceMaterial, workpieceSet, dvWorkpiece, DordatraEnums.Table.Materials) Then
                    cbWorkpiece_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbWorkpiece_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbWorkpieceMaterial.SelectedIndexChanged
        Try
            If workpieceSet AndAlso cbWorkpieceMaterial.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbWorkpieceMaterial.SelectedItem
                CBTextWorkpiece = cb.Row("Description").ToString()
                CBTextWorkpieceID = cb.Row("Id").ToString()
                ' materialIndex comes from DataIndex, not from the combo's position, so sorting by
                ' Description does not change it.
                materialIndex = CInt(cb.Row("DataIndex"))
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Materials, CBTextWorkpiece, CBTextWorkpieceID)
                If LoadLevel("Thickness", "WorkpieceId", CBTextWorkpieceID, cbMaterialThickness, thicknessSet, dvThickness, DordatraEnums.Table.MaterialThickness) Then
                    cbThickness_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbThickness_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMaterialThickness.SelectedIndexChanged
        Try
            If thicknessSet AndAlso cbMaterialThickness.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbMaterialThickness.SelectedItem
                CBTextThickness = cb.Row("Description").ToString()
                CBTextThicknessID = cb.Row("Id").ToString()
                ' The description is converted as a number with the current culture. A description
                ' that does not parse throws, and the machining types are not loaded.
                thicknessValue = CDbl(cb.Row("Description"))
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.MaterialThickness, CBTextThickness, CBTextThicknessID)
                If LoadLevel("MachiningType", "ThicknessId", CBTextThicknessID, cbMachiningType, machiningTypeSet, dvMachiningType, DordatraEnums.Table.MachiningType) Then
                    cbMachiningType_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbMachiningType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbMachiningType.SelectedIndexChanged
        Try
            If machiningTypeSet AndAlso cbMachiningType.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbMachiningType.SelectedItem
                CBTextMachiningType = cb.Row("Description").ToString()
                CBTextMachiningTypeID = cb.Row("Id").ToString()
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.MachiningType, CBTextMachiningType, CBTextMachiningTypeID)
                ' Same pattern as the levels above. The nozzle handler then builds surface
                ' finishes from cut settings instead of calling LoadLevel.
                If LoadLevel("NozzlePosition", "MachiningTypeId", CBTextMachiningTypeID, cbNozzlePosition, nozzlePositionSet, dvNozzlePosition, DordatraEnums.Table.NozzlePosition) Then
                    cbNozzlePosition_SelectedIndexChanged(sender, e)
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The surface finishes of a nozzle position are the Ry values of its cut settings, one entry each.
    ''' </summary>
    Private Sub cbNozzlePosition_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbNozzlePosition.SelectedIndexChanged
        Try
            If nozzlePositionSet AndAlso cbNozzlePosition.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbNozzlePosition.SelectedItem
                CBTextNozzlePosition = cb.Row("Description").ToString()
                CBTextNozzlePositionID = cb.Row("Id").ToString()
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.NozzlePosition, CBTextNozzlePosition, CBTextNozzlePositionID)
                If Op.LoadById("CutSettings", "NozzlePositionId", CBTextNozzlePositionID) Then
                    ' ToTable(True, ...) keeps one row per distinct pair of Ry and
                    ' NozzlePositionId, sorted by Ry so Find matches Ry. For example, cut settings
                    ' with Ry 1.2, 0.8 and 1.2 give two entries, 0.8 then 1.2.
                    dvSurfaceFinish = New DataView(Op.CutSettingsKey.DefaultView.ToTable(True, "Ry", "NozzlePositionId"), "", "Ry", DataViewRowState.CurrentRows)
                    ' Keeps the binding's own selection events from running the surface-finish
                    ' handler before the list is complete.
                    surfaceFinishSet = False
                    cbSurfaceFinish.DataSource = dvSurfaceFinish
                    surfaceFinishSet = True
                    If Not Loaded AndAlso sParams(CInt(DordatraEnums.Table.SurfaceFinish)) <> "" Then
                        Dim idx As Integer = dvSurfaceFinish.Find(sParams(CInt(DordatraEnums.Table.SurfaceFinish)))
                        If idx <> -1 Then cbSurfaceFinish.SelectedItem = dvSurfaceFinish(idx)
                    End If
                    ' As with the other levels, the first row selected through binding alone gets
                    ' no handled event, so the handler is called here.
                    If cbSurfaceFinish.SelectedIndex = 0 Then cbSurfaceFinish_SelectedIndexChanged(sender, e)
                Else
                    ' No cut settings for this position: the flag is set first, so the blank row's
                    ' event runs the surface-finish handler.
                    surfaceFinishSet = True
                    cbSurfaceFinish.DataSource = CreateBlankTable(Op.CutSettingsKey, ht).DefaultView
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Picks the cut settings of the surface finish: the cut count (first of the list), then the
    ''' precision (first allowed one, or the one clicked in the precision grid), and loads their cuts,
    ''' AIC row and strategies.
    ''' </summary>
    Private Sub cbSurfaceFinish_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbSurfaceFinish.SelectedIndexChanged
        Try
            If surfaceFinishSet AndAlso cbSurfaceFinish.SelectedItem IsNot Nothing Then
                Dim cb As DataRowView = cbSurfaceFinish.SelectedItem
                ' The Ry value serves as both the description and the stored choice, matching the
                ' Ry sort used for Find.
                CBTextSurfaceFinish = cb.Row("Ry").ToString()
                ' New cut settings of this finish go under its nozzle position.
                CBTextSurfaceFinishID = cb.Row("NozzlePositionId").ToString()
                ' A non-numeric Ry throws here, and the exception ends the handler.
                surfaceFinishVal = CDbl(cb.Row("Ry"))
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.SurfaceFinish, CBTextSurfaceFinish, CBTextSurfaceFinishID)
                ' The "R" format round-trips the double, so the filter compares against exactly
                ' the stored value. With mCi, for example, 0.8 becomes "Ry = 0.8".
                SurfaceFinishFilter = "Ry = " & surfaceFinishVal.ToString("R", mCi)

                ' Skipped when the cuts count combo calls in, so the user's count is not
                ' overwritten by a rebuilt list.
                If Not UpdatingCutsCount Then
                    CutsCountList = New List(Of MiteTor.Data.CutInfo)
                    ' Sorted by CutsCount and kept only once per value, so the counts 3, 1, 3 give
                    ' the list 1, 3.
                    For Each row As DataRowView In New DataView(Op.CutSettingsKey, SurfaceFinishFilter, "CutsCount", DataViewRowState.CurrentRows)
                        If Not CutsCountList.Exists(Function(c) c.Value = CInt(row("CutsCount"))) Then
                            CutsCountList.Add(New MiteTor.Data.CutInfo With {.Caption = row("CutsCount").ToString(), .Value = CInt(row("CutsCount"))})
                        End If
                    Next
                    ' Rebinding fires selection events. With the flag False, the cuts count
                    ' handler does not call back into this handler.
                    cutsCountSet = False
                    cbCutsCount.DisplayMember = "Caption"
                    cbCutsCount.DataSource = CutsCountList
                    cutsCountSet = True
                    ' Defaults to the smallest count. The clause starts with " And " so it can be
                    ' appended to SurfaceFinishFilter, and it stays empty when there are no
                    ' counts.
                    CutsCountFilter = If(CutsCountList.Count = 0, "", " And CutsCount = " & CutsCountList(0).Value.ToString())
                End If

                ' Skipped when UpdatingPrecision is set. dvCutSettings then keeps the filter
                ' already on it.
                If Not UpdatingPrecision Then
                    RestrictedPrecisionList = GetUpdatedCutsPrecisionList(Op.CutSettingsKey)
                    ' This is the table's shared DefaultView, so changing its RowFilter also
                    ' changes any other binding to that view.
                    dvCutSettings = Op.CutSettingsKey.DefaultView
                    dvCutSettings.RowFilter = SurfaceFinishFilter & CutsCountFilter
                    Dim li As New List(Of String)
                    For Each row As DataRowView In dvCutSettings
                        li.Add(CStr(row("Id")))
                    Next
                    ' Passes 0 when no cut settings match the finish and count, and 1 otherwise.
                    ShowHidePrecisionWindow(If(li.Count = 0, 0, 1))
                    InitPrecisionGrid(li)
                    If RestrictedPrecisionList.Count <> 0 Then
                        ' Narrows to the first allowed precision. Ry 0.8, count 3 and a list
                        ' starting at 4 give "Ry = 0.8 And Precision = 4  And CutsCount = 3".
                        dvCutSettings.RowFilter = SurfaceFinishFilter & " And Precision = " & RestrictedPrecisionList(0).ToString() & " " & CutsCountFilter
                        UpdatePrecision(RestrictedPrecisionList(0).ToString())
                    End If
                End If

                ' The first row left after filtering is the cut settings used. The Id is empty
                ' when none are left.
                CBTextCutSettinsId = If(dvCutSettings.Count <> 0, CStr(dvCutSettings(0)("Id")), "")
                ' Cuts and AIC are loaded with the Id even when it is empty.
                Op.LoadById("Cuts", "CutSettingsId", CBTextCutSettinsId)
                Op.LoadById("Aic", "CutSettingsId", CBTextCutSettinsId)
                dvAic = Op.AicKey.DefaultView

                ' Binding the names selects items. Keeping the flag False stops the strategy
                ' handler until the final selection is made.
                strategySet = False
                ' Row 0 is read only when the Id is not empty, that is, when dvCutSettings has a
                ' row.
                cbStrategy.DataSource = If(CBTextCutSettinsId = "", Nothing, Convert(CInt(dvCutSettings(0)("CutsCount"))))
                If cbStrategy.Items.Count <> 0 Then
                    ' Defaults to the last cut, so all cuts are used. For 3 cuts that is index 2.
                    cbStrategy.SelectedIndex = cbStrategy.Items.Count - 1
                    ' The stored strategy is restored only when it is below the item count. With 2
                    ' cuts, a stored "2" is ignored and index 1 stays.
                    If Not Loaded AndAlso sParams(CInt(DordatraEnums.Table.Strategy)) <> "" AndAlso CInt(sParams(CInt(DordatraEnums.Table.Strategy))) < cbStrategy.Items.Count Then
                        cbStrategy.SelectedIndex = CInt(sParams(CInt(DordatraEnums.Table.Strategy)))
                    End If
                End If
                strategySet = True
                ' Called directly once the flag is True, so the grids are always refreshed for the
                ' new cut settings.
                cbStrategy_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cbCutsCount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbCutsCount.SelectedIndexChanged
        Try
            If cutsCountSet AndAlso cbCutsCount.SelectedItem IsNot Nothing Then
                ' Replaces the default count clause with the chosen count. The surface-finish
                ' handler then appends it to its filters.
                CutsCountFilter = " And CutsCount = " & CType(cbCutsCount.SelectedItem, MiteTor.Data.CutInfo).Value.ToString()
                ' The flag keeps the surface-finish handler from rebuilding this combo's list
                ' while it is in use. That handler catches its own exceptions, so the flag is
                ' always cleared afterward.
                UpdatingCutsCount = True
                cbSurfaceFinish_SelectedIndexChanged(sender, e)
                UpdatingCutsCount = False
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' The strategy is the last cut used (0 = rough only); the grids show the cuts up to it.
    ''' </summary>
    Private Sub cbStrategy_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cbStrategy.SelectedIndexChanged
        Try
            If strategySet Then
                ' The strategy is the selected index as text, or empty when nothing is selected.
                CBTextStrategy = If(cbStrategy.SelectedIndex = -1, "", cbStrategy.SelectedIndex.ToString())
                ' Tags the strategy with the current cut settings Id, not a strategy row Id.
                CBTextStrategyID = CBTextCutSettinsId
                RaiseEvent ProvidedParamsChanged(DordatraEnums.Table.Strategy, CBTextStrategy, CBTextStrategyID)
                InitDataGrids(CBTextCutSettinsId)
            End If
        Catch ex As Exception
        End Try
    End Sub

#End Region

#Region "Grids"

    ''' <summary>
    ''' Binds the five grids to the cuts, AIC row and cut settings loaded for CutSettingId, the cut
    ''' rows up to the chosen strategy, and sets their headers and formats.
    ''' </summary>
    Private Sub InitDataGrids(ByVal CutSettingId As String)
        ' Either view may be Nothing. Filtering and grid setup below check for that.
        Dim offsets As DataView = OffsetDatagridView()
        Dim cuts As DataView = CutsDatagridView()
        ' The strategy is read from InputParams rather than the combo, so it must already have
        ' been recorded there.
        Dim strategy As String = If(InputParams Is Nothing, "", InputParams.ItemsName(DordatraEnums.Table.Strategy))
        If Not String.IsNullOrEmpty(strategy) Then
            ' A strategy of "2" keeps rows whose CutNumber is 2 or less. An empty strategy leaves
            ' both views unfiltered.
            If offsets IsNot Nothing Then offsets.RowFilter = "CutNumber <= " & strategy
            If cuts IsNot Nothing Then cuts.RowFilter = "CutNumber <= " & strategy
        End If
        DataGridViewOffset.DataSource = offsets
        DataGridViewFeedrate.DataSource = FeedrateDatagridView()
        DataGridViewCutData.DataSource = cuts
        DataGridViewAic.DataSource = AicDatagridView()
        DataGridViewCutsSettings.DataSource = CutSettingsDatagridView(CutSettingId)
        ' The grid formatting needs bound columns, so each grid is set up only when it has a data
        ' source.
        If offsets IsNot Nothing Then InitOffsetGrid()
        If DataGridViewFeedrate.DataSource IsNot Nothing Then InitFeedrateGrid()
        If cuts IsNot Nothing Then InitDataCutGrid()
        If DataGridViewCutsSettings.DataSource IsNot Nothing Then InitHeaderGrid()
    End Sub

    ''' <summary>
    ''' Makes prVal (1 to 10) the current precision: its cuts are the ones averaged for the feedrate,
    ''' and its column is marked in the precision grid.
    ''' </summary>
    Private Sub UpdatePrecision(ByVal prVal As String)
        ' prVal must parse as an integer, or CInt throws before the filter and grid colors change.
        currentPrecision = CInt(prVal)
        ' Kept as a filter text, so the feedrate code can pick the cuts of this precision.
        PrecisionFilter = "Precision = " & prVal
        UpdatePrecisionGridColors(currentPrecision)
    End Sub

#End Region

End Class
