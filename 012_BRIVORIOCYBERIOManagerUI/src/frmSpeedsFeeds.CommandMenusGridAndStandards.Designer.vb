Partial Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

    Friend WithEvents PanelDefaulttechSteps As System.Windows.Forms.Panel
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents GroupBoxSpeedFeedData As System.Windows.Forms.GroupBox
    Friend WithEvents CustomUltraGrid1 As BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
    Friend WithEvents ContextMenuStripSpeedFeedData As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSpeedFeedAddnew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedFeedEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedFeedDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedFeedSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSpeedFeedCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedFeedPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedFeedSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemSpeedFeedSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSpeedFeedInvertSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripStandards As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemStandardsAddnew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStandardsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripMaterialClasses As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripToolMaterials As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripOperations As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuStripMaterialConditions As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemOperationsAddnew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemOperationsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemOperationsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemToolMaterialsAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemToolMaterialsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemToolMaterialsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialClassesAddNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialClassesEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialClassesDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemMaterialConditionsSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemMaterialConditionsDeleteRelationshipToMaterial As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBoxStandard As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxStandards As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonAddStandard As System.Windows.Forms.Button
    Friend WithEvents ButtonEditStandard As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteStandard As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox

End Class
