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
End Class
