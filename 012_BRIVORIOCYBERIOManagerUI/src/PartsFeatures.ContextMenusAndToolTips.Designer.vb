Partial Friend Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

    Friend WithEvents ToolStripMenuItemFT_AddValue As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_Seperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFT_FeatureTypeEditRelationship As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_KeyEditRelationship As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_Seperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFT_Delete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_FeatureTypeRemoveFromPartType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_KeyRemoveFromFeatureType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_Seperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFT_Copy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_Paste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_Seperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemFT_Rename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_MoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_MoveDown As System.Windows.Forms.ToolStripMenuItem

    Friend WithEvents ContextMenuStripPartTypes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemPartTypesAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesEditRelation As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPartTypesDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPartTypesFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItemEditFTMembers As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemExpandAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCollapseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPartTypesExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_AddFeatureTypeFlyout As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolTipPartTypes As System.Windows.Forms.ToolTip
    Friend WithEvents ToolTipButtons As System.Windows.Forms.ToolTip
    Friend WithEvents ToolStripMenuItemFT_AddFeatureChain As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_AddFeaturePtop As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_AddFeatureRuled As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_AddFeatureDraftConic As ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_AddFeatureSet As ToolStripMenuItem
    Friend WithEvents FreeFormFeatureToolStripMenuItem As ToolStripMenuItem
End Class
