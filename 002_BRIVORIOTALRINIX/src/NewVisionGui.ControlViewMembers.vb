' Shows and collects the per-section cutting settings of one control, where rows and indices 0, 1
' and 2 stand for the upper taper, cylindrical and lower taper sections. InitializeUI builds the
' settings grid headers, creates the three labelled rows, then turns each row's cells into editors
' whose read-only state depends on the row's enabled flag and the edition mode. The presenter
' fills the cell and combo-box choices through the IVision5ControlView members, and the Set* value
' methods notify the presenter back through its *Changed methods. RetrieveVisionData then copies
' the grid cells, the per-row combo boxes and the cut-setting grids into the presenter's settings
' and offset objects.
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums
#Region " ReadMe "

' This class manages all the DalvoVia Gui screen

#End Region

Partial Public Class NewVisionGui
    Inherits UserControl
    Implements IVision5ControlView 'Specific for IVision5

#Region "UI Initialization Region"
#Region "Row SettingsGrid initialization"

    ''' <summary>
    ''' Rebuilds the three rows of the settings grid and labels their first column from the
    ''' presenter's enabled flags, UseFinishQuality and the load type; any earlier rows and their
    ''' values are discarded.
    ''' </summary>
    Public Sub BuildSettingsGridTemplates(eLoadType As ExpertSystemLoadType)
        Try
            ' When called off the UI thread, the method re-enters itself on the control's thread
            ' through Invoke, which waits for it to finish, so the grid is only touched on the UI
            ' thread.
            If Me.InvokeRequired Then
                Dim d As New BuildSettingsGridTemplatesDelegate(AddressOf BuildSettingsGridTemplates)
                Me.Invoke(d, eLoadType)
            Else
                ' Layout stays suspended until the three rows are added and relabelled, so the
                ' grid is laid out once rather than after each change; the catch below resumes it
                ' on failure.
                Me.settingsDatagrid.SuspendLayout()
                Me.ActivateItems()
                Me.settingsDatagrid.RowsDefaultCellStyle = Me.createCellTemplate
                ' Clear existing row collection 
                Me.settingsDatagrid.Rows.Clear()

                ' Only a Pocket load keeps the flag, for the labels below and the Pocket case.
                If eLoadType <> ExpertSystemLoadType.Pocket Then
                    Me._presenter.UseFinishQuality = False
                End If

                ' Row label: empty when the section is disabled, otherwise Finish/Rough/Finish
                ' with finish quality and Upper/Vertical/Lower without; e.g. a Pocket load with
                ' all sections enabled and UseFinishQuality False gives Upper, Pocket, Lower after
                ' the Select below.
                Dim drw_UFQ As New DataGridViewRow
                drw_UFQ.CreateCells(Me.settingsDatagrid)
                drw_UFQ.Cells(0).Value = IIf(Not _presenter.UpperTaperSettings.IsEnabled, "", _
                                             IIf(_presenter.UseFinishQuality, My.Resources.Resources.Finish, My.Resources.Resources.Upper))
                ' Giving the selection the same back color as the normal cells keeps the label
                ' cell from looking highlighted when its row is selected.
                drw_UFQ.Cells(0).Style.SelectionBackColor = Me.settingsDatagrid.DefaultCellStyle.BackColor
                drw_UFQ.DefaultCellStyle = Me.createCellTemplate

                Dim drw_Cyl As New DataGridViewRow
                drw_Cyl.CreateCells(Me.settingsDatagrid)
                drw_Cyl.Cells(0).Value = IIf(Not _presenter.CylindricalSettings.IsEnabled, "", _
                                             IIf(_presenter.UseFinishQuality, My.Resources.Resources.Rough, My.Resources.Resources.Vertical))
                drw_Cyl.Cells(0).Style.SelectionBackColor = Me.settingsDatagrid.DefaultCellStyle.BackColor

                Dim drw_LFQ As New DataGridViewRow
                drw_LFQ.CreateCells(Me.settingsDatagrid)
                drw_LFQ.Cells(0).Value = IIf(Not _presenter.LowerTaperSettings.IsEnabled, "", _
                                             IIf(_presenter.UseFinishQuality, My.Resources.Resources.Finish, My.Resources.Resources.Lower))
                drw_LFQ.Cells(0).Style.SelectionBackColor = Me.settingsDatagrid.DefaultCellStyle.BackColor

                ' The order of this array fixes the indices used everywhere else: 0 upper taper, 1
                ' cylindrical, 2 lower taper.
                Me.settingsDatagrid.Rows.AddRange(New DataGridViewRow() {drw_UFQ, drw_Cyl, drw_LFQ})

                ' The relabelling here is chosen by the presenter's DefaultData.LoadType, not by
                ' the eLoadType parameter that decided the UseFinishQuality reset above.
                Select Case _presenter.DefaultData.LoadType
                    Case ExpertSystemLoadType.Contour2
                        For Each r As DataGridViewRow In Me.settingsDatagrid.Rows
                            r.Visible = True
                        Next
                    Case ExpertSystemLoadType.Pocket
                        If Not Me._presenter.UseFinishQuality Then
                            ' The middle row is relabelled Pocket only when it is not already
                            ' showing the Rough label of finish quality, and this overwrites even
                            ' an empty label of a disabled section.
                            Me.settingsDatagrid.Rows(1).Cells(0).Value = My.Resources.Resources.Pocket
                        End If
                    Case ExpertSystemLoadType.Contour4
                        ' Contour4 always relabels the middle row as Ruled, whatever the
                        ' finish-quality flag or the section's enabled state.
                        Me.settingsDatagrid.Rows(1).Cells(0).Value = My.Resources.Resources.Ruled
                End Select

                Me.settingsDatagrid.ResumeLayout()
            End If
        Catch ex As Exception
            ' Only the UI-thread pass suspended the layout; on the Invoke path the inner call's
            ' own catch has already resumed it, and the exception is rethrown unchanged either
            ' way.
            If Not Me.InvokeRequired Then
                Me.settingsDatagrid.ResumeLayout()
            End If
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' All six cutting and offset grids get the same format provider, so their numeric cells are
    ''' formatted and parsed alike.
    ''' </summary>
    Private Sub SetupCuttingGridsProviders()
        Me.upperTaperCutSettingGrid.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
        Me.cylindricalCutSettingGrid.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
        Me.lowerTaperCutSettingGrid.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
        Me.offsetsGridCyl.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
        Me.offsetsGridLT.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
        Me.offsetsGridUT.DefaultCellStyle.FormatProvider = mGlobalRes.mCi
    End Sub

    ''' <summary>
    ''' Replaces the editable cells of one settings row with fresh cells for the given mode, then
    ''' sets which cells the user may edit.
    ''' </summary>
    Private Sub SetupSettingsGridRowItem(ByVal dgvr As DataGridViewRow, ByVal rowIndex As Integer, ByVal eMode As EditionMode)
        If Me.InvokeRequired Then
            Dim d As New SetupSettingsGridRowItemDelegate(AddressOf SetupSettingsGridRowItem)
            Me.Invoke(d, dgvr, rowIndex, eMode)
        Else
            ' A disabled section is built with EditionMode.None whatever mode was requested, so
            ' its cells are created as non-editing cells.
            Dim eRowEditionMode As EditionMode = IIf(Not GetSettingsInfoByIndex(rowIndex).IsEnabled, EditionMode.None, eMode)
            ' The cells are replaced before the read-only loop below, so the flags set there apply
            ' to these new cell objects and not to the discarded ones.
            dgvr.Cells("clPieceHeight") = InitDataParamsCell(eRowEditionMode, DataParameter.PieceHeight, rowIndex)
            dgvr.Cells("clTolerance") = InitDataParamsCell(eRowEditionMode, DataParameter.Tolerance, rowIndex)
            dgvr.Cells("clTechnologyPriority") = InitDataParamsCell(eRowEditionMode, DataParameter.TechnologyPriority, rowIndex)
            dgvr.Cells("clTaperAngle") = InitDataParamsCell(eRowEditionMode, DataParameter.TaperAngle, rowIndex)
            dgvr.Cells("clVariocut") = InitDataParamsCell(eRowEditionMode, DataParameter.Variocut, rowIndex)
            dgvr.Cells("clSandBlast") = InitDataParamsCell(eRowEditionMode, DataParameter.SandBlast, rowIndex)
            dgvr.Cells("clNozzleType") = InitDataParamsCell(eRowEditionMode, DataParameter.NozzleType, rowIndex)
            dgvr.Cells("clFormTolerance") = InitDataParamsCell(eRowEditionMode, DataParameter.FormTolerance, rowIndex)
            ' A row marked read-only as a whole keeps its cells' own flags untouched.
            If Not dgvr.ReadOnly Then
                Select Case eMode
                    ' In RequestNew every parameter cell and the quality target cell are editable
                    ' only when the section is enabled, and the description cell is always
                    ' read-only.
                    Case EditionMode.RequestNew
                        'enter edition mode
                        For Each c As DataGridViewCell In dgvr.Cells
                            If c.ColumnIndex <> settingsDatagrid.Columns("clQualityTargetName").Index AndAlso c.ColumnIndex <> settingsDatagrid.Columns("clDescription").Index Then
                                c.ReadOnly = Not GetSettingsInfoByIndex(rowIndex).IsEnabled
                            Else
                                If c.ColumnIndex = settingsDatagrid.Columns("clQualityTargetName").Index Then
                                    c.ReadOnly = Not GetSettingsInfoByIndex(rowIndex).IsEnabled
                                Else
                                    c.ReadOnly = True
                                End If
                            End If
                        Next
                    ' In any other mode every cell except the quality target is read-only, and the
                    ' quality target stays editable only for an enabled section.
                    Case Else
                        'exit edition mode
                        For Each c As DataGridViewCell In dgvr.Cells
                            If c.ColumnIndex <> settingsDatagrid.Columns("clQualityTargetName").Index Then
                                c.ReadOnly = True
                            Else
                                If c.ColumnIndex = settingsDatagrid.Columns("clQualityTargetName").Index Then
                                    c.ReadOnly = Not GetSettingsInfoByIndex(rowIndex).IsEnabled
                                End If
                            End If
                        Next
                End Select
            End If
            ' The quality target cell is recreated last, after the read-only loop, using the row's
            ' effective mode.
            dgvr.Cells("clQualityTargetName") = InitQualityTargetNameCell(eRowEditionMode)
        End If
    End Sub

    ''' <summary>
    ''' This needs the three rows created by BuildSettingsGridTemplates. If they are missing,
    ''' Rows(0) throws and the catch below resumes the layout and passes the exception on.
    ''' </summary>
    Public Sub SetupSettingsGridRows(ByVal eMode As EditionMode)
        Try
            ' Data sources are prepared before the rows are set up so the new cells can be filled
            ' from them.
            Me.InitGridsDataSource()
            Me.settingsDatagrid.SuspendLayout()
            ' The three calls use the fixed row order from BuildSettingsGridTemplates, so row
            ' index and section index always match.
            Me.SetupSettingsGridRowItem(Me.settingsDatagrid.Rows(0), 0, eMode)
            Me.SetupSettingsGridRowItem(Me.settingsDatagrid.Rows(1), 1, eMode)
            Me.SetupSettingsGridRowItem(Me.settingsDatagrid.Rows(2), 2, eMode)
            Me.settingsDatagrid.ResumeLayout()
        Catch ex As Exception
            Me.settingsDatagrid.ResumeLayout()
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' The order matters: headers first, then the rows that use those columns, then the per-row
    ''' cell setup that needs the rows to exist, then the dependent grid states and format
    ''' providers, and only then are the panels enabled.
    ''' </summary>
    Private Sub InitializeUI()
        Me.BuildSettingsGridHeaders()
        Me.BuildSettingsGridTemplates(Me._presenter.DefaultData.LoadType)
        Me.SetupSettingsGridRows(Me._presenter.ParentPresenter.CurrentEditionMode)
        Me.UpdateRelatedGridItemsState()
        Me.SetupCuttingGridsProviders()
        Me.PanelOffsetWirePath.Enabled = True
        Me.PanelQuality.Enabled = True
    End Sub

#End Region

#End Region

#Region "***   ***   IVision5ControlView Members   ***   ***   ***"

    ''' <summary>
    ''' Entry point through which the presenter starts the view.
    ''' </summary>
    Public Sub LoadVision() Implements IVision5ControlView.LoadVision
        Me.IntializeVision()
    End Sub

    Public Property CurrentUseFinishQuality() As YesNoItem Implements IVision5ControlView.CurrentUseFinishQuality
        Get
            ' Reads the entity of the item currently selected in the finish-quality combo box.
            Return DataHelpers.GetCurrentEntity(Of YesNoItem)(Me.cbUseFinishQuality)
        End Get
        Set(value As YesNoItem)
        End Set
    End Property

    Public Property CurrentEliminateUndercuts() As YesNoItem Implements IVision5ControlView.CurrentEliminateUndercuts
        Get
            Return DataHelpers.GetCurrentEntity(Of YesNoItem)(Me.cbEliminatesUndercut)
        End Get
        Set(value As YesNoItem)
        End Set
    End Property

    Public Property CurrentOffsetCornerBlend() As ImageDataItem Implements IVision5ControlView.CurrentOffsetCornerBlend
        Get
            Return DataHelpers.GetCurrentEntity(Of ImageDataItem)(Me.cbOffsetCornerBlend)
        End Get
        Set(value As ImageDataItem)
        End Set
    End Property

    Public Property CurrentOffsetWirePath() As YesNoItem Implements IVision5ControlView.CurrentOffsetWirePath
        Get
            Return DataHelpers.GetCurrentEntity(Of YesNoItem)(Me.cbOffsetWirePath)
        End Get
        Set(value As YesNoItem)
        End Set
    End Property

    ''' <summary>
    ''' Binds the list to the eliminate-undercuts combo box, naming the Description and ItemValue
    ''' properties of each item.
    ''' </summary>
    Public Sub SetEliminateUndercuts(ByVal items As List(Of YesNoItem)) Implements IVision5ControlView.SetEliminateUndercuts
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbEliminatesUndercut, "Description", "ItemValue")
    End Sub

    Public Sub SetOffsetCornerBlends(ByVal items As List(Of ImageDataItem)) Implements IVision5ControlView.SetOffsetCornerBlends
        DataHelpers.SetCurrentEntities(Of ImageDataItem)(items, Me.cbOffsetCornerBlend, "Description", "ItemValue")
    End Sub

    Public Sub SetOffsetWirePaths(ByVal items As List(Of YesNoItem)) Implements IVision5ControlView.SetOffsetWirePaths
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbOffsetWirePath, "Description", "ItemValue")
    End Sub

    Public Sub SetUseFinishQuality(ByVal items As List(Of YesNoItem)) Implements IVision5ControlView.SetUseFinishQuality
        DataHelpers.SetCurrentEntities(Of YesNoItem)(items, Me.cbUseFinishQuality, "Description", "ItemValue")
    End Sub

    ''' <summary>
    ''' The eight Set* methods below all route to SetSettingsGridCellData, which changes the cell
    ''' only for an enabled section in RequestNew mode.
    ''' </summary>
    Public Sub SetFormTolerances(ByVal items As IList(Of FormTolerance), ByVal index As Integer) Implements IVision5ControlView.SetFormTolerances
        Me.SetSettingsGridCellData(items, "clFormTolerance", index)
    End Sub

    Public Sub SetNozzleTypes(ByVal items As IList(Of NozzleType), ByVal index As Integer) Implements IVision5ControlView.SetNozzleTypes
        Me.SetSettingsGridCellData(items, "clNozzleType", index)
    End Sub

    Public Sub SetPieceHeights(ByVal items As IList(Of PieceHeight), ByVal index As Integer) Implements IVision5ControlView.SetPieceHeights
        Me.SetSettingsGridCellData(items, "clPieceHeight", index)
    End Sub

    Public Sub SetSandBlasts(ByVal items As IList(Of SandBlast), ByVal index As Integer) Implements IVision5ControlView.SetSandBlasts
        Me.SetSettingsGridCellData(items, "clSandBlast", index)
    End Sub

    Public Sub SetTaperAngles(ByVal items As IList(Of TaperAngle), ByVal index As Integer) Implements IVision5ControlView.SetTaperAngles
        Me.SetSettingsGridCellData(items, "clTaperAngle", index)
    End Sub

    Public Sub SetTechnologyPriorities(ByVal items As IList(Of TechnologyPriority), ByVal index As Integer) Implements IVision5ControlView.SetTechnologyPriorities
        Me.SetSettingsGridCellData(items, "clTechnologyPriority", index)
    End Sub

    Public Sub SetTolerances(ByVal items As IList(Of Tolerance), ByVal index As Integer) Implements IVision5ControlView.SetTolerances
        Me.SetSettingsGridCellData(items, "clTolerance", index)
    End Sub

    Public Sub SetVariocuts(ByVal items As IList(Of Variocut), ByVal index As Integer) Implements IVision5ControlView.SetVariocuts
        Me.SetSettingsGridCellData(items, "clVariocut", index)
    End Sub

    ''' <summary>
    ''' Quality target choices are bound only for an enabled section in RequestExisting mode, the
    ''' opposite mode to the one used by the other settings-grid cells.
    ''' </summary>
    Public Sub SetQualityTargets(items As IList(Of QualityTargetData), rowIndex As Integer) Implements IVision5ControlView.SetQualityTargets
        If GetSettingsInfoByIndex(rowIndex).IsEnabled AndAlso _presenter.ParentPresenter.CurrentEditionMode = EditionMode.RequestExisting Then
            ' The cell is cast directly to a combo-box cell, and each item is shown by its
            ' Description property.
            Dim QualityTargetCell As DataGridViewComboBoxCell = Me.settingsDatagrid.Rows(rowIndex).Cells("ClQualityTargetName")

            If QualityTargetCell IsNot Nothing Then
                QualityTargetCell.DataSource = items
                QualityTargetCell.DisplayMember = "Description"
            End If


        End If

    End Sub
    ''' <summary>
    ''' Binds a choice list to one combo cell of the settings grid and decides whether the user gets
    ''' a drop-down.
    ''' </summary>
    Private Sub SetSettingsGridCellData(items As Object, columnName As String, rowIndex As Integer)
        If GetSettingsInfoByIndex(rowIndex).IsEnabled AndAlso _presenter.ParentPresenter.CurrentEditionMode = EditionMode.RequestNew Then
            Dim ItemCell As DataGridViewComboBoxCell = Me.settingsDatagrid.Rows(rowIndex).Cells(columnName)
            If ItemCell IsNot Nothing Then
                ItemCell.DataSource = items
                ItemCell.DisplayMember = "Description"

                Dim itemList As IList = DirectCast(items, IList)
                If itemList IsNot Nothing Then
                    ' With two or more choices the cell is enabled as a drop-down; with one or
                    ' none it is disabled and drawn without a drop-down, e.g. a single tolerance
                    ' shows as plain text.
                    If itemList.Count > 1 Then
                        EnableCell(ItemCell)
                        ItemCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.ComboBox
                    Else
                        DisableCell(ItemCell)
                        ItemCell.DisplayStyle = DataGridViewComboBoxDisplayStyle.Nothing
                    End If

                End If
            End If
        End If


    End Sub

#Region "Settings Grid cell data access methods"

#Region "Generics"
    ''' <summary>
    ''' The cell receives the value's text, not the object itself, so a later read returns a string
    ''' for values written here.
    ''' </summary>
    Private Sub SetCellValue(ByVal dVal As Object, rowIndex As Integer, columnname As String)
        Me.settingsDatagrid.Rows(rowIndex).Cells(columnname).Value = dVal.ToString()
    End Sub
    ''' <summary>
    ''' Returns the raw cell value, which is Nothing until something is written or chosen.
    ''' </summary>
    Private Function GetCellValue(rowIndex As Integer, columnName As String) As Object
        Return Me.settingsDatagrid.Rows(rowIndex).Cells(columnName).Value
    End Function
#End Region

    Public Function GetCurrentPieceHeight(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentPieceHeight
        Return GetCellValue(rowIndex, "clPieceHeight")
    End Function

    ''' <summary>
    ''' Writes the piece height and then may notify the presenter, comparing against the text the
    ''' cell held before.
    ''' </summary>
    Public Sub SetCurrentPieceHeight(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentPieceHeight
        Dim previousValue As Object
        ' The previous value is read before the write so it can still be compared afterwards.
        previousValue = Me.GetCellValue(rowIndex, "clPieceHeight")
        Me.SetCellValue(value, rowIndex, "clPieceHeight")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If Not previousValue Is Nothing AndAlso _
            previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.PieceHeightChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentSandblast(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentSandblast
        Return Me.GetCellValue(rowIndex, "clSandBlast")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern as the piece height, ending in SandBlastChanged for the row.
    ''' </summary>
    Public Sub SetCurrentSandblast(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentSandblast
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clSandBlast")
        Me.SetCellValue(value, rowIndex, "clSandBlast")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.SandBlastChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentTaperAngle(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentTaperAngle
        Return Me.GetCellValue(rowIndex, "clTaperAngle")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern, ending in TaperAngleChanged for the row.
    ''' </summary>
    Public Sub SetCurrentTaperAngle(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentTaperAngle
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clTaperAngle")
        Me.SetCellValue(value, rowIndex, "clTaperAngle")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.TaperAngleChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentVariocut(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentVariocut
        Return Me.GetCellValue(rowIndex, "clVariocut")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern, ending in VariocutChanged for the row.
    ''' </summary>
    Public Sub SetCurrentVariocut(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentVariocut
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clVariocut")
        Me.SetCellValue(value, rowIndex, "clVariocut")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.VariocutChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentTechnologyPriority(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentTechnologyPriority
        Return Me.GetCellValue(rowIndex, "clTechnologyPriority")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern, ending in TechnologyPriorityChanged for the row.
    ''' </summary>
    Public Sub SetCurrentTechnologyPriority(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentTechnologyPriority
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clTechnologyPriority")
        Me.SetCellValue(value, rowIndex, "clTechnologyPriority")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.TechnologyPriorityChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentTolerance(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentTolerance
        Return Me.GetCellValue(rowIndex, "clTolerance")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern, ending in ToleranceChanged for the row.
    ''' </summary>
    Public Sub SetCurrentTolerance(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentTolerance
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clTolerance")
        Me.SetCellValue(value, rowIndex, "clTolerance")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.ToleranceChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentFormTolerance(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentFormTolerance
        Return Me.GetCellValue(rowIndex, "clFormTolerance")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern; FormToleranceChanged receives Nothing as its second
    ''' argument.
    ''' </summary>
    Public Sub SetCurrentFormTolerance(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentFormTolerance
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clFormTolerance")
        Me.SetCellValue(value, rowIndex, "clFormTolerance")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.FormToleranceChanged(rowIndex, Nothing)
        End If
    End Sub

    Public Function GetCurrentNozzleType(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentNozzleType
        Return Me.GetCellValue(rowIndex, "clNozzleType")
    End Function

    ''' <summary>
    ''' Same write-then-compare pattern, ending in NozzleTypeChanged for the row.
    ''' </summary>
    Public Sub SetCurrentNozzleType(ByVal rowIndex As Integer, ByVal value As Object) Implements IVision5ControlView.SetCurrentNozzleType
        Dim previousValue As Object
        previousValue = Me.GetCellValue(rowIndex, "clNozzleType")
        Me.SetCellValue(value, rowIndex, "clNozzleType")
        'with this code we can detect if a value it's being changed by the user
        If previousValue Is Nothing Then Exit Sub
        If previousValue.ToString().Equals(value.ToString()) Then
            Me._presenter.NozzleTypeChanged(rowIndex)
        End If
    End Sub

    Public Function GetCurrentQualityTarget(ByVal rowIndex As Integer) As Object Implements IVision5ControlView.GetCurrentQualityTarget
        Return Me.GetCellValue(rowIndex, "clQualityTargetName")
    End Function

#End Region

#Region "ComboBoxes"
    ''' <summary>
    ''' Row 0 maps to the upper taper combo, 1 to the cylindrical one, and every other index,
    ''' including negative ones, to the lower taper combo.
    ''' </summary>
    Private Function GetStrategyComboByIndex(ByVal rowIndex As Integer) As ComboBox

        Select Case rowIndex
            Case 0
                Return cbStrategyUT
            Case 1
                Return cbStrategyCyl
            Case Else
                Return cbStrategyLT
        End Select

    End Function

    ''' <summary>
    ''' Same index mapping as the strategy combos: 0 upper, 1 cylindrical, anything else lower.
    ''' </summary>
    Private Function GetSandblastComboByIndex(ByVal rowIndex As Integer) As ComboBox
        Select Case rowIndex
            Case 0
                Return Me.cbSandBlastUT
            Case 1
                Return Me.cbSandBlastCyl
            Case Else
                Return Me.cbSandBlastLT
        End Select
    End Function

    Private Function GetOptionComboByIndex(ByVal rowIndex As Integer) As ComboBox
        Select Case rowIndex
            Case 0
                Return Me.cbOptionsUT
            Case 1
                Return Me.cbOptionsCyl
            Case Else
                Return Me.cbOptionsLT
        End Select
    End Function

    Private Function GetOffsetGridByIndex(ByVal rowIndex As Integer) As DataGridView
        Select Case rowIndex
            Case 0
                Return Me.offsetsGridUT
            Case 1
                Return Me.offsetsGridCyl
            Case Else
                Return Me.offsetsGridLT
        End Select
    End Function

    ''' <summary>
    ''' The cut-setting grids follow the same mapping, so an index outside 0 to 2 silently reads the
    ''' lower taper grid.
    ''' </summary>
    Private Function GetCutSettingGridByIndex(ByVal rowIndex As Integer) As DataGridView
        Select Case rowIndex
            Case 0
                Return Me.upperTaperCutSettingGrid
            Case 1
                Return Me.cylindricalCutSettingGrid
            Case Else
                Return Me.lowerTaperCutSettingGrid
        End Select
    End Function

    Public Function GetCurrentSandBlastElement(ByVal rowIndex As Integer) As SandBlastElement Implements IVision5ControlView.GetCurrentSandBlastElement
        Return DataHelpers.GetCurrentEntity(Of SandBlastElement)(Me.GetSandblastComboByIndex(rowIndex))
    End Function

    Public Function GetCurrentStrategyItem(ByVal rowIndex As Integer) As StrategyItem Implements IVision5ControlView.GetCurrentStrategyItem
        Return DataHelpers.GetCurrentEntity(Of StrategyItem)(Me.GetStrategyComboByIndex(rowIndex))
    End Function

    Public Function GetCurrentOptionElement(ByVal rowIndex As Integer) As OptionElement Implements IVision5ControlView.GetCurrentOptionElement
        Return DataHelpers.GetCurrentEntity(Of OptionElement)(Me.GetOptionComboByIndex(rowIndex))
    End Function

    Public Sub SetCurrentOptionElement(ByVal rowIndex As Integer, ByVal item As OptionElement) Implements IVision5ControlView.SetCurrentOptionElement
        ' The row index is captured by the callback, which tells the presenter that this row's
        ' option changed and ignores its own argument.
        DataHelpers.SetCurrentEntity(Me.GetOptionComboByIndex(rowIndex), item, Sub(value As Object) _presenter.OptionElementChanged(rowIndex), rowIndex)
    End Sub

    Public Sub SetCurrentSandBlastElement(ByVal rowIndex As Integer, ByVal item As SandBlastElement) Implements IVision5ControlView.SetCurrentSandBlastElement
        DataHelpers.SetCurrentEntity(Me.GetSandblastComboByIndex(rowIndex), item, Sub(value As Object) _presenter.SandBlastElementChanged(rowIndex), rowIndex)
    End Sub

    Public Sub SetCurrentStrategyItem(ByVal rowIndex As Integer, ByVal item As StrategyItem) Implements IVision5ControlView.SetCurrentStrategyItem
        DataHelpers.SetCurrentEntity(Me.GetStrategyComboByIndex(rowIndex), item, Sub(value As Object) _presenter.StrategyElementChanged(rowIndex), rowIndex)
    End Sub

    Public Sub SetSandblastElements(ByVal items As IList(Of SandBlastElement), ByVal rowIndex As Integer) Implements IVision5ControlView.SetSandblastElements
        ' Fills the sand-blast combo of the given row, naming the Description and ItemValue
        ' properties of each element.
        DataHelpers.SetCurrentEntities(Of SandBlastElement)(items, Me.GetSandblastComboByIndex(rowIndex), "Description", "ItemValue")
    End Sub

    Public Sub SetOptions(ByVal items As IList(Of OptionElement), ByVal rowIndex As Integer) Implements IVision5ControlView.SetOptions
        DataHelpers.SetCurrentEntities(Of OptionElement)(items, Me.GetOptionComboByIndex(rowIndex), "Description", "ItemValue")
    End Sub

    Public Sub SetStrategies(ByVal items As IList(Of StrategyItem), ByVal rowIndex As Integer) Implements IVision5ControlView.SetStrategies
        DataHelpers.SetCurrentEntities(Of StrategyItem)(items, Me.GetStrategyComboByIndex(rowIndex), "Description", "ItemValue")
    End Sub
#End Region

#Region "CutSetting Grid"
    Public Sub SetCurrentCutSetting(ByVal rowIndex As Integer, ByVal item As CutItem) Implements IVision5ControlView.SetCurrentCutSetting
        Me.SetCutSettingGridInfo(Me.GetCutSettingGridByIndex(rowIndex), item)
    End Sub

    ''' <summary>
    ''' For an existing technology entry the quality target must be a QualityTargetData and goes
    ''' through SetQualityTargetParameters; otherwise only its text is written into the grid cell.
    ''' </summary>
    Public Sub SetCurrentQualityTarget(ByVal rowIndex As Integer, ByVal qualityTarget As Object, ByVal defaultCutItem As CutItem) Implements IVision5ControlView.SetCurrentQualityTarget
        If Presenter.ParentPresenter.CurrentTechnologySource.TechnologyType = UpdateType.ExistingEntry Then
            SetQualityTargetParameters(DirectCast(qualityTarget, QualityTargetData), rowIndex, defaultCutItem)
        Else
            SetCellValue(qualityTarget, rowIndex, "clQualityTargetName")
        End If
    End Sub

#End Region

#Region "offset grid  section"
    ''' <summary>
    ''' Unlike the combo helpers, an index outside 0 to 2 raises InvalidOperationException here
    ''' instead of falling back to the lower section.
    ''' </summary>
    Private Function GetOffsetInfoByIndex(ByVal rowIndex As Integer) As VisionOffsetInfo
        Select Case rowIndex
            Case 0
                Return _presenter.UpperOffsets
            Case 1
                Return _presenter.CylindricalOffsets
            Case 2
                Return _presenter.LowerOffsets
            Case Else
                Throw New InvalidOperationException("rowindex")
        End Select
    End Function
#End Region

#Region "Get users data pass to physic implementation section"

    ''' <summary>
    ''' Copies the selected strategy's ItemValue into the section's number of cuts; a disabled
    ''' section or no selected strategy leaves the old count in place.
    ''' </summary>
    Private Sub GetOffsetSettings(ByVal cutInfo As VisionOffsetInfo, ByVal rowIndex As Integer)
        If Not cutInfo.IsEnabled Then Exit Sub
        Dim currentStrategyItem = GetCurrentStrategyItem(rowIndex)
        If currentStrategyItem Is Nothing Then Exit Sub
        cutInfo.NumberOfCuts = currentStrategyItem.ItemValue
    End Sub

#Region "Settings Grid Get and Set Data to the physic implementation"

    ''' <summary>
    ''' Copies one row of the grid, its three combo boxes and the first row of its cut-setting grid
    ''' into the section's settings object; disabled sections keep their previous values.
    ''' </summary>
    Private Sub RetrieveGridrowSettings(ByVal rowIndex As Integer)
        Dim lsetInfo = GetSettingsInfoByIndex(rowIndex)
        If lsetInfo Is Nothing Or Not lsetInfo.IsEnabled Then Exit Sub
        ' Free-text parameters are stored as their cell text, while priority, variocut, sandblast,
        ' nozzle and form tolerance are turned from display name to stored value by the data
        ' mapper.
        lsetInfo.PieceHeight = GetCurrentPieceHeight(rowIndex).ToString()
        lsetInfo.Tolerance = GetCurrentTolerance(rowIndex).ToString()
        lsetInfo.TechnologyPriority = _dataMapper.GetTechnologyPriorityValueFromName(GetCurrentTechnologyPriority(rowIndex).ToString())
        lsetInfo.TaperAngle = GetCurrentTaperAngle(rowIndex).ToString()
        lsetInfo.Variocut = _dataMapper.GetVariocutValueFromName(GetCurrentVariocut(rowIndex).ToString())
        lsetInfo.Sandblast = _dataMapper.GetSandblastValueFromName(GetCurrentSandblast(rowIndex).ToString())
        lsetInfo.NozzlePosition = _dataMapper.GetNozzleValueFromName(GetCurrentNozzleType(rowIndex).ToString())
        lsetInfo.FormTolerance = _dataMapper.GetFormToleranceValueFromName(GetCurrentFormTolerance(rowIndex).ToString())

        Dim qualityTargetName As String = String.Empty

        ' A quality target cell with no value is stored as an empty string.
        If GetCurrentQualityTarget(rowIndex) IsNot Nothing Then
            qualityTargetName = GetCurrentQualityTarget(rowIndex).ToString()
        End If
        lsetInfo.QualityTargetName = qualityTargetName

        Dim currentSandblastElement = GetCurrentSandBlastElement(rowIndex)
        ' Each combo box without a selection is stored as an empty string instead of an item
        ' value.
        lsetInfo.SandblastElement = If(currentSandblastElement Is Nothing, "", currentSandblastElement.ItemValue.ToString())

        Dim currentOptionElement = GetCurrentOptionElement(rowIndex)
        lsetInfo.OptionElement = If(currentOptionElement Is Nothing, "", currentOptionElement.ItemValue.ToString())

        Dim currentStrategyItem = GetCurrentStrategyItem(rowIndex)
        lsetInfo.Strategy = If(currentStrategyItem Is Nothing, "", currentStrategyItem.ItemValue.ToString())

        ' Ra, Tkm and Te come only from the first row of the cut-setting grid, with Te read from
        ' its FormTolerance column.
        Try
            ' Any exception while reading these cells is caught and dropped, so fields assigned
            ' before it keep their new text and later ones keep their old text.
            If (GetCutSettingGridByIndex(rowIndex).Rows.Count > 0) Then
                lsetInfo.Ra = GetCutSettingGridByIndex(rowIndex).Rows(0).Cells("Ra").Value.ToString()
                lsetInfo.Tkm = GetCutSettingGridByIndex(rowIndex).Rows(0).Cells("Tkm").Value.ToString()
                lsetInfo.Te = GetCutSettingGridByIndex(rowIndex).Rows(0).Cells("FormTolerance").Value.ToString()
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Maps Nothing to an empty string and anything else to its text.
    ''' </summary>
    Private Function GetStringValue(item As Object) As String
        If item Is Nothing Then Return String.Empty
        Return item.ToString()
    End Function

#End Region

    ''' <summary>
    ''' Reads all three sections' grid settings first, then their cut counts, and finally the offset
    ''' results.
    ''' </summary>
    Public Sub RetrieveVisionData() Implements IVision5ControlView.RetrieveVisionData
        Me.RetrieveGridrowSettings(0)
        Me.RetrieveGridrowSettings(1)
        Me.RetrieveGridrowSettings(2)
        Me.GetOffsetSettings(Me._presenter.UpperOffsets, 0)
        Me.GetOffsetSettings(Me._presenter.CylindricalOffsets, 1)
        Me.GetOffsetSettings(Me._presenter.LowerOffsets, 2)
        Me.RetrieveOffsetResults()
    End Sub

#End Region

#End Region

End Class
