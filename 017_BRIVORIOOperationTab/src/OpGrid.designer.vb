Partial Class OpGrid
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid

    Friend WithEvents ContextMenuHeader As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSortAscending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSortDescending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemRemoveThisColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemColumnChooser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemBestFitColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemBestFitAllColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemResetColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripCells As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents CellsMenuItemTimeStudy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemInvertSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemSimulate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemNCCode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemRebuild As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSuppress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemUnsuppress As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemBatchMode As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemRebuildAllDirty As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSeperator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemSave As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemEditFlyout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemEditMachineSetUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemEditTool As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CellsMenuItemAdvanced As System.Windows.Forms.ToolStripMenuItem

    'NOTE: The following procedure is required by the Windows Form Designer
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.UltraProgressBar1 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ContextMenuStripCells = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemSortAscending = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSortDescending = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemRemoveThisColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemColumnChooser = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemBestFitColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemBestFitAllColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemResetColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemShowToolChanges = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemExportGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoomCustom = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemEditFlyout = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemInvertSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemGroupBy = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemSimulate = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemNCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemAdvancedNCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemRebuild = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemRebuildAllDirty = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemBatchMode = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemSuppress = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemUnsuppress = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemHide = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemShow = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemAdvanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSeperator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemEditOp = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemEditTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemEditParentOperation = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemEditMachineSetUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemSaveTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.CellsMenuItemAdvancedSorting = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.CellsMenuItemTimeStudy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBoxZoomValue = New System.Windows.Forms.ToolStripTextBox()
        Me.ContextMenuHeader.SuspendLayout()
        Me.ContextMenuStripCells.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGrid1
        '
        Me.UltraGrid1.ContextMenuStrip = Me.ContextMenuStripCells
        Me.UltraGrid1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraGrid1.Location = New System.Drawing.Point(0, 0)
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.Size = New System.Drawing.Size(300, 480)
        Me.UltraGrid1.TabIndex = 0
        '
        'UltraProgressBar1
        '
        Me.UltraProgressBar1.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.UltraProgressBar1.Name = "UltraProgressBar1"
        Me.UltraProgressBar1.Size = New System.Drawing.Size(300, 20)
        Me.UltraProgressBar1.TabIndex = 1
        Me.UltraProgressBar1.Visible = False
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth32Bit
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        '
        'ContextMenuHeader
        '
        Me.ContextMenuHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSortAscending, Me.MenuItemSortDescending, Me.MenuItemSeperator1, Me.MenuItemRemoveThisColumn, Me.MenuItemColumnChooser, Me.MenuItemSeperator3, Me.MenuItemBestFitColumn, Me.MenuItemBestFitAllColumns, Me.MenuItemSeperator4, Me.MenuItemZoom, Me.MenuItemResetColumns, Me.ToolStripSeparator1, Me.CellsMenuItemShowToolChanges, Me.CellsMenuItemOptions, Me.MenuItemExportGrid, Me.MenuItemPrint})
        Me.ContextMenuHeader.Name = "ContextMenuHeader"
        '
        'ContextMenuStripCells
        '
        Me.ContextMenuStripCells.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CellsMenuItemEditFlyout, Me.CellsMenuItemRename, Me.CellsMenuItemSeperator1, Me.CellsMenuItemCopy, Me.CellsMenuItemDelete, Me.CellsMenuItemSeperator2, Me.CellsMenuItemSelectAll, Me.CellsMenuItemInvertSelection, Me.CellsMenuItemGroupBy, Me.CellsMenuItemSeperator3, Me.CellsMenuItemSimulate, Me.CellsMenuItemNCCode, Me.CellsMenuItemAdvancedNCCode, Me.CellsMenuItemSeperator4, Me.CellsMenuItemRebuild, Me.CellsMenuItemRebuildAllDirty, Me.CellsMenuItemBatchMode, Me.CellsMenuItemSeperator5, Me.CellsMenuItemSuppress, Me.CellsMenuItemUnsuppress, Me.CellsMenuItemHide, Me.CellsMenuItemShow, Me.CellsMenuItemSeperator6, Me.CellsMenuItemFile, Me.CellsMenuItemAdvanced, Me.CellsMenuItemSeperator7, Me.CellsMenuItemPrint, Me.CellsMenuItemRefresh})
        Me.ContextMenuStripCells.Name = "ContextMenuStripCells"
        Me.MenuItemZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemZoom50, Me.MenuItemZoom75, Me.MenuItemZoom100, Me.MenuItemZoom200, Me.MenuItemZoomCustom, Me.ToolStripTextBoxZoomValue})
        Me.CellsMenuItemEditFlyout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CellsMenuItemEditOp, Me.CellsMenuItemEditTool, Me.CellsMenuItemEditParentOperation, Me.CellsMenuItemEditMachineSetUp})
        Me.CellsMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CellsMenuItemSave, Me.CellsMenuItemSaveTools})
        Me.CellsMenuItemAdvanced.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.CellsMenuItemAdvancedSorting, Me.ToolStripMenuItem1, Me.CellsMenuItemTimeStudy})
        Me.MenuItemSortAscending.Name = "MenuItemSortAscending"
        Me.MenuItemSortAscending.Text = "Sort ascending"
        Me.MenuItemSortDescending.Name = "MenuItemSortDescending"
        Me.MenuItemSortDescending.Text = "Sort descending"
        Me.MenuItemSeperator1.Name = "MenuItemSeperator1"
        Me.MenuItemRemoveThisColumn.Name = "MenuItemRemoveThisColumn"
        Me.MenuItemRemoveThisColumn.Text = "Remove this column"
        Me.MenuItemColumnChooser.Name = "MenuItemColumnChooser"
        Me.MenuItemColumnChooser.Text = "Column chooser..."
        Me.MenuItemSeperator3.Name = "MenuItemSeperator3"
        Me.MenuItemBestFitColumn.Name = "MenuItemBestFitColumn"
        Me.MenuItemBestFitColumn.Text = "Best fit"
        Me.MenuItemBestFitAllColumns.Name = "MenuItemBestFitAllColumns"
        Me.MenuItemBestFitAllColumns.Text = "Best fit (all columns)"
        Me.MenuItemSeperator4.Name = "MenuItemSeperator4"
        Me.MenuItemZoom.Name = "MenuItemZoom"
        Me.MenuItemZoom.Text = "Zoom"
        Me.MenuItemResetColumns.Name = "MenuItemResetColumns"
        Me.MenuItemResetColumns.Text = "Reset columns"
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        Me.CellsMenuItemShowToolChanges.Name = "CellsMenuItemShowToolChanges"
        Me.CellsMenuItemShowToolChanges.Text = "Show tool changes"
        Me.CellsMenuItemOptions.Name = "CellsMenuItemOptions"
        Me.CellsMenuItemOptions.Text = "Options..."
        Me.MenuItemExportGrid.Name = "MenuItemExportGrid"
        Me.MenuItemExportGrid.Text = "Export grid..."
        Me.MenuItemPrint.Name = "MenuItemPrint"
        Me.MenuItemPrint.Text = "Print..."
        Me.MenuItemZoom50.Name = "MenuItemZoom50"
        Me.MenuItemZoom50.Text = "50%"
        Me.MenuItemZoom75.Name = "MenuItemZoom75"
        Me.MenuItemZoom75.Text = "75%"
        Me.MenuItemZoom100.Name = "MenuItemZoom100"
        Me.MenuItemZoom100.Text = "100%"
        Me.MenuItemZoom200.Name = "MenuItemZoom200"
        Me.MenuItemZoom200.Text = "200%"
        Me.MenuItemZoomCustom.Name = "MenuItemZoomCustom"
        Me.MenuItemZoomCustom.Text = "Custom"
        Me.CellsMenuItemEditFlyout.Name = "CellsMenuItemEditFlyout"
        Me.CellsMenuItemEditFlyout.Text = "Edit"
        Me.CellsMenuItemRename.Name = "CellsMenuItemRename"
        Me.CellsMenuItemRename.Text = "Rename"
        Me.CellsMenuItemSeperator1.Name = "CellsMenuItemSeperator1"
        Me.CellsMenuItemCopy.Name = "CellsMenuItemCopy"
        Me.CellsMenuItemCopy.Text = "Copy"
        Me.CellsMenuItemDelete.Name = "CellsMenuItemDelete"
        Me.CellsMenuItemDelete.Text = "Delete"
        Me.CellsMenuItemSeperator2.Name = "CellsMenuItemSeperator2"
        Me.CellsMenuItemSelectAll.Name = "CellsMenuItemSelectAll"
        Me.CellsMenuItemSelectAll.Text = "Select all"
        Me.CellsMenuItemInvertSelection.Name = "CellsMenuItemInvertSelection"
        Me.CellsMenuItemInvertSelection.Text = "Invert selection"
        Me.CellsMenuItemGroupBy.Name = "CellsMenuItemGroupBy"
        Me.CellsMenuItemGroupBy.Text = "Group by"
        Me.CellsMenuItemSeperator3.Name = "CellsMenuItemSeperator3"
        Me.CellsMenuItemSimulate.Name = "CellsMenuItemSimulate"
        Me.CellsMenuItemSimulate.Text = "Simulate"
        Me.CellsMenuItemNCCode.Name = "CellsMenuItemNCCode"
        Me.CellsMenuItemNCCode.Text = "NC code"
        Me.CellsMenuItemAdvancedNCCode.Name = "CellsMenuItemAdvancedNCCode"
        Me.CellsMenuItemAdvancedNCCode.Text = "Advanced NC code"
        Me.CellsMenuItemSeperator4.Name = "CellsMenuItemSeperator4"
        Me.CellsMenuItemRebuild.Name = "CellsMenuItemRebuild"
        Me.CellsMenuItemRebuild.Text = "Rebuild"
        Me.CellsMenuItemRebuildAllDirty.Name = "CellsMenuItemRebuildAllDirty"
        Me.CellsMenuItemRebuildAllDirty.Text = "Rebuild all dirty"
        Me.CellsMenuItemBatchMode.Name = "CellsMenuItemBatchMode"
        Me.CellsMenuItemBatchMode.Text = "Batch mode"
        Me.CellsMenuItemSeperator5.Name = "CellsMenuItemSeperator5"
        Me.CellsMenuItemSuppress.Name = "CellsMenuItemSuppress"
        Me.CellsMenuItemSuppress.Text = "Suppress"
        Me.CellsMenuItemUnsuppress.Name = "CellsMenuItemUnsuppress"
        Me.CellsMenuItemUnsuppress.Text = "Unsuppress"
        Me.CellsMenuItemHide.Name = "CellsMenuItemHide"
        Me.CellsMenuItemHide.Text = "Hide"
        Me.CellsMenuItemShow.Name = "CellsMenuItemShow"
        Me.CellsMenuItemShow.Text = "Show"
        Me.CellsMenuItemSeperator6.Name = "CellsMenuItemSeperator6"
        Me.CellsMenuItemFile.Name = "CellsMenuItemFile"
        Me.CellsMenuItemFile.Text = "File"
        Me.CellsMenuItemAdvanced.Name = "CellsMenuItemAdvanced"
        Me.CellsMenuItemAdvanced.Text = "Advanced"
        Me.CellsMenuItemSeperator7.Name = "CellsMenuItemSeperator7"
        Me.CellsMenuItemPrint.Name = "CellsMenuItemPrint"
        Me.CellsMenuItemPrint.Text = "Print..."
        Me.CellsMenuItemRefresh.Name = "CellsMenuItemRefresh"
        Me.CellsMenuItemRefresh.Text = "Refresh"
        Me.CellsMenuItemEditOp.Name = "CellsMenuItemEditOp"
        Me.CellsMenuItemEditOp.Text = "Operation..."
        Me.CellsMenuItemEditTool.Name = "CellsMenuItemEditTool"
        Me.CellsMenuItemEditTool.Text = "Tool..."
        Me.CellsMenuItemEditParentOperation.Name = "CellsMenuItemEditParentOperation"
        Me.CellsMenuItemEditParentOperation.Text = "Parent operation..."
        Me.CellsMenuItemEditMachineSetUp.Name = "CellsMenuItemEditMachineSetUp"
        Me.CellsMenuItemEditMachineSetUp.Text = "Machine setup..."
        Me.CellsMenuItemSave.Name = "CellsMenuItemSave"
        Me.CellsMenuItemSave.Text = "Save PRC..."
        Me.CellsMenuItemSaveTools.Name = "CellsMenuItemSaveTools"
        Me.CellsMenuItemSaveTools.Text = "Save tools..."
        Me.CellsMenuItemAdvancedSorting.Name = "CellsMenuItemAdvancedSorting"
        Me.CellsMenuItemAdvancedSorting.Text = "Advanced sorting..."
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.CellsMenuItemTimeStudy.Name = "CellsMenuItemTimeStudy"
        Me.CellsMenuItemTimeStudy.Text = "Time study"
        Me.ToolStripTextBoxZoomValue.Name = "ToolStripTextBoxZoomValue"
        Me.ToolStripTextBoxZoomValue.Size = New System.Drawing.Size(60, 23)
        '
        'OpGrid
        '
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UltraGrid1)
        Me.Controls.Add(Me.UltraProgressBar1)
        Me.Name = "OpGrid"
        Me.Size = New System.Drawing.Size(300, 500)
        Me.ContextMenuHeader.ResumeLayout(False)
        Me.ContextMenuStripCells.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents CellsMenuItemShowToolChanges As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents CellsMenuItemPrint As System.Windows.Forms.ToolStripMenuItem
End Class
