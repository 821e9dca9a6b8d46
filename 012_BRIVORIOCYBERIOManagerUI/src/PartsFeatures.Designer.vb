Partial Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(PartsFeatures))
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.MultiSelectTreeView1 = New BRIVORIO.CYBERIOManagerUI.MultiSelectTreeView()
        Me.ContextMenuStripFeatureTypes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemFT_AddFeatureType = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddFeatureTypeFlyout = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddFeatureChain = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddFeaturePtop = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddFeatureRuled = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddFeatureDraftConic = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddFeatureSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.FreeFormFeatureToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddKey = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_AddValue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_Seperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemFT_FeatureTypeEditRelationship = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemEditFTMembers = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_KeyEditRelationship = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_Seperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemFT_Delete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_FeatureTypeRemoveFromPartType = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_KeyRemoveFromFeatureType = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_Seperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemFT_Copy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_Paste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_Seperator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSeperator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemFT_Rename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_MoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFT_MoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxParttypes = New System.Windows.Forms.GroupBox()
        Me.ComboBoxPartTypes = New System.Windows.Forms.ComboBox()
        Me.ContextMenuStripPartTypes = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPartTypesAdd = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesEdit = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesEditRelation = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemPartTypesDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemPartTypesFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesImport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesExport = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPartTypesExportAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.ButtonAddPartType = New System.Windows.Forms.Button()
        Me.ButtonEditPartType = New System.Windows.Forms.Button()
        Me.ButtonDeletePartType = New System.Windows.Forms.Button()
        Me.ToolTipPartTypes = New System.Windows.Forms.ToolTip(Me.components)
        Me.ToolTipButtons = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelLeft.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStripFeatureTypes.SuspendLayout()
        Me.GroupBoxParttypes.SuspendLayout()
        Me.ContextMenuStripPartTypes.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.GroupBox1)
        Me.PanelLeft.Controls.Add(Me.GroupBoxParttypes)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.Name = "PanelLeft"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.MultiSelectTreeView1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'MultiSelectTreeView1
        '
        Me.MultiSelectTreeView1.ContextMenuStrip = Me.ContextMenuStripFeatureTypes
        resources.ApplyResources(Me.MultiSelectTreeView1, "MultiSelectTreeView1")
        Me.MultiSelectTreeView1.ImageList = Me.ImageList1
        Me.MultiSelectTreeView1.Name = "MultiSelectTreeView1"
        '
        'ContextMenuStripFeatureTypes
        '
        Me.ContextMenuStripFeatureTypes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFT_AddFeatureType, Me.ToolStripMenuItemFT_AddFeatureTypeFlyout, Me.ToolStripMenuItemFT_AddKey, Me.ToolStripMenuItemFT_AddValue, Me.ToolStripMenuItemFT_Seperator1, Me.ToolStripMenuItemFT_FeatureTypeEditRelationship, Me.ToolStripMenuItemEditFTMembers, Me.ToolStripMenuItemFT_KeyEditRelationship, Me.ToolStripMenuItemFT_Seperator2, Me.ToolStripMenuItemFT_Delete, Me.ToolStripMenuItemFT_FeatureTypeRemoveFromPartType, Me.ToolStripMenuItemFT_KeyRemoveFromFeatureType, Me.ToolStripMenuItemFT_Seperator3, Me.ToolStripMenuItemFT_Copy, Me.ToolStripMenuItemFT_Paste, Me.ToolStripMenuItemFT_Seperator4, Me.ToolStripMenuItemExpandAll, Me.ToolStripMenuItemCollapseAll, Me.ToolStripMenuItemSeperator5, Me.ToolStripMenuItemFT_Rename, Me.ToolStripMenuItemFT_MoveUp, Me.ToolStripMenuItemFT_MoveDown})
        Me.ContextMenuStripFeatureTypes.Name = "ContextMenuStripFeatureTypes"
        resources.ApplyResources(Me.ContextMenuStripFeatureTypes, "ContextMenuStripFeatureTypes")
        '
        'ToolStripMenuItemFT_AddFeatureType
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeatureType, "ToolStripMenuItemFT_AddFeatureType")
        Me.ToolStripMenuItemFT_AddFeatureType.Name = "ToolStripMenuItemFT_AddFeatureType"
        '
        'ToolStripMenuItemFT_AddFeatureTypeFlyout
        '
        Me.ToolStripMenuItemFT_AddFeatureTypeFlyout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFT_AddFeatureChain, Me.ToolStripMenuItemFT_AddFeaturePtop, Me.ToolStripMenuItemFT_AddFeatureRuled, Me.ToolStripMenuItemFT_AddFeatureDraftConic, Me.ToolStripMenuItemFT_AddFeatureSet, Me.FreeFormFeatureToolStripMenuItem})
        Me.ToolStripMenuItemFT_AddFeatureTypeFlyout.Name = "ToolStripMenuItemFT_AddFeatureTypeFlyout"
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeatureTypeFlyout, "ToolStripMenuItemFT_AddFeatureTypeFlyout")
        '
        'ToolStripMenuItemFT_AddFeatureChain
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeatureChain, "ToolStripMenuItemFT_AddFeatureChain")
        Me.ToolStripMenuItemFT_AddFeatureChain.Name = "ToolStripMenuItemFT_AddFeatureChain"
        '
        'ToolStripMenuItemFT_AddFeaturePtop
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeaturePtop, "ToolStripMenuItemFT_AddFeaturePtop")
        Me.ToolStripMenuItemFT_AddFeaturePtop.Name = "ToolStripMenuItemFT_AddFeaturePtop"
        '
        'ToolStripMenuItemFT_AddFeatureRuled
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeatureRuled, "ToolStripMenuItemFT_AddFeatureRuled")
        Me.ToolStripMenuItemFT_AddFeatureRuled.Name = "ToolStripMenuItemFT_AddFeatureRuled"
        '
        'ToolStripMenuItemFT_AddFeatureDraftConic
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeatureDraftConic, "ToolStripMenuItemFT_AddFeatureDraftConic")
        Me.ToolStripMenuItemFT_AddFeatureDraftConic.Name = "ToolStripMenuItemFT_AddFeatureDraftConic"
        '
        'ToolStripMenuItemFT_AddFeatureSet
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddFeatureSet, "ToolStripMenuItemFT_AddFeatureSet")
        Me.ToolStripMenuItemFT_AddFeatureSet.Name = "ToolStripMenuItemFT_AddFeatureSet"
        '
        'FreeFormFeatureToolStripMenuItem
        '
        resources.ApplyResources(Me.FreeFormFeatureToolStripMenuItem, "FreeFormFeatureToolStripMenuItem")
        Me.FreeFormFeatureToolStripMenuItem.Name = "FreeFormFeatureToolStripMenuItem"
        '
        'ToolStripMenuItemFT_AddKey
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddKey, "ToolStripMenuItemFT_AddKey")
        Me.ToolStripMenuItemFT_AddKey.Name = "ToolStripMenuItemFT_AddKey"
        '
        'ToolStripMenuItemFT_AddValue
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_AddValue, "ToolStripMenuItemFT_AddValue")
        Me.ToolStripMenuItemFT_AddValue.Name = "ToolStripMenuItemFT_AddValue"
        '
        'ToolStripMenuItemFT_Seperator1
        '
        Me.ToolStripMenuItemFT_Seperator1.Name = "ToolStripMenuItemFT_Seperator1"
        resources.ApplyResources(Me.ToolStripMenuItemFT_Seperator1, "ToolStripMenuItemFT_Seperator1")
        '
        'ToolStripMenuItemFT_FeatureTypeEditRelationship
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_FeatureTypeEditRelationship, "ToolStripMenuItemFT_FeatureTypeEditRelationship")
        Me.ToolStripMenuItemFT_FeatureTypeEditRelationship.Name = "ToolStripMenuItemFT_FeatureTypeEditRelationship"
        '
        'ToolStripMenuItemEditFTMembers
        '
        resources.ApplyResources(Me.ToolStripMenuItemEditFTMembers, "ToolStripMenuItemEditFTMembers")
        Me.ToolStripMenuItemEditFTMembers.Name = "ToolStripMenuItemEditFTMembers"
        '
        'ToolStripMenuItemFT_KeyEditRelationship
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_KeyEditRelationship, "ToolStripMenuItemFT_KeyEditRelationship")
        Me.ToolStripMenuItemFT_KeyEditRelationship.Name = "ToolStripMenuItemFT_KeyEditRelationship"
        '
        'ToolStripMenuItemFT_Seperator2
        '
        Me.ToolStripMenuItemFT_Seperator2.Name = "ToolStripMenuItemFT_Seperator2"
        resources.ApplyResources(Me.ToolStripMenuItemFT_Seperator2, "ToolStripMenuItemFT_Seperator2")
        '
        'ToolStripMenuItemFT_Delete
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_Delete, "ToolStripMenuItemFT_Delete")
        Me.ToolStripMenuItemFT_Delete.Name = "ToolStripMenuItemFT_Delete"
        '
        'ToolStripMenuItemFT_FeatureTypeRemoveFromPartType
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_FeatureTypeRemoveFromPartType, "ToolStripMenuItemFT_FeatureTypeRemoveFromPartType")
        Me.ToolStripMenuItemFT_FeatureTypeRemoveFromPartType.Name = "ToolStripMenuItemFT_FeatureTypeRemoveFromPartType"
        '
        'ToolStripMenuItemFT_KeyRemoveFromFeatureType
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_KeyRemoveFromFeatureType, "ToolStripMenuItemFT_KeyRemoveFromFeatureType")
        Me.ToolStripMenuItemFT_KeyRemoveFromFeatureType.Name = "ToolStripMenuItemFT_KeyRemoveFromFeatureType"
        '
        'ToolStripMenuItemFT_Seperator3
        '
        Me.ToolStripMenuItemFT_Seperator3.Name = "ToolStripMenuItemFT_Seperator3"
        resources.ApplyResources(Me.ToolStripMenuItemFT_Seperator3, "ToolStripMenuItemFT_Seperator3")
        '
        'ToolStripMenuItemFT_Copy
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_Copy, "ToolStripMenuItemFT_Copy")
        Me.ToolStripMenuItemFT_Copy.Name = "ToolStripMenuItemFT_Copy"
        '
        'ToolStripMenuItemFT_Paste
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_Paste, "ToolStripMenuItemFT_Paste")
        Me.ToolStripMenuItemFT_Paste.Name = "ToolStripMenuItemFT_Paste"
        '
        'ToolStripMenuItemFT_Seperator4
        '
        Me.ToolStripMenuItemFT_Seperator4.Name = "ToolStripMenuItemFT_Seperator4"
        resources.ApplyResources(Me.ToolStripMenuItemFT_Seperator4, "ToolStripMenuItemFT_Seperator4")
        '
        'ToolStripMenuItemExpandAll
        '
        Me.ToolStripMenuItemExpandAll.Name = "ToolStripMenuItemExpandAll"
        resources.ApplyResources(Me.ToolStripMenuItemExpandAll, "ToolStripMenuItemExpandAll")
        '
        'ToolStripMenuItemCollapseAll
        '
        Me.ToolStripMenuItemCollapseAll.Name = "ToolStripMenuItemCollapseAll"
        resources.ApplyResources(Me.ToolStripMenuItemCollapseAll, "ToolStripMenuItemCollapseAll")
        '
        'ToolStripMenuItemSeperator5
        '
        Me.ToolStripMenuItemSeperator5.Name = "ToolStripMenuItemSeperator5"
        resources.ApplyResources(Me.ToolStripMenuItemSeperator5, "ToolStripMenuItemSeperator5")
        '
        'ToolStripMenuItemFT_Rename
        '
        Me.ToolStripMenuItemFT_Rename.Name = "ToolStripMenuItemFT_Rename"
        resources.ApplyResources(Me.ToolStripMenuItemFT_Rename, "ToolStripMenuItemFT_Rename")
        '
        'ToolStripMenuItemFT_MoveUp
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_MoveUp, "ToolStripMenuItemFT_MoveUp")
        Me.ToolStripMenuItemFT_MoveUp.Name = "ToolStripMenuItemFT_MoveUp"
        '
        'ToolStripMenuItemFT_MoveDown
        '
        resources.ApplyResources(Me.ToolStripMenuItemFT_MoveDown, "ToolStripMenuItemFT_MoveDown")
        Me.ToolStripMenuItemFT_MoveDown.Name = "ToolStripMenuItemFT_MoveDown"
        '
        'ImageList1
        '
        Me.ImageList1.ColorDepth = System.Windows.Forms.ColorDepth.Depth8Bit
        resources.ApplyResources(Me.ImageList1, "ImageList1")
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'GroupBoxParttypes
        '
        Me.GroupBoxParttypes.Controls.Add(Me.ComboBoxPartTypes)
        Me.GroupBoxParttypes.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.GroupBoxParttypes, "GroupBoxParttypes")
        Me.GroupBoxParttypes.Name = "GroupBoxParttypes"
        Me.GroupBoxParttypes.TabStop = False
        '
        'ComboBoxPartTypes
        '
        Me.ComboBoxPartTypes.ContextMenuStrip = Me.ContextMenuStripPartTypes
        resources.ApplyResources(Me.ComboBoxPartTypes, "ComboBoxPartTypes")
        Me.ComboBoxPartTypes.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPartTypes.FormattingEnabled = True
        Me.ComboBoxPartTypes.Name = "ComboBoxPartTypes"
        '
        'ContextMenuStripPartTypes
        '
        Me.ContextMenuStripPartTypes.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPartTypesAdd, Me.ToolStripMenuItemPartTypesEdit, Me.ToolStripMenuItemPartTypesEditRelation, Me.ToolStripMenuItemPartTypesSeperator1, Me.ToolStripMenuItemPartTypesDelete, Me.ToolStripMenuItemPartTypesSeperator2, Me.ToolStripMenuItemPartTypesFile})
        Me.ContextMenuStripPartTypes.Name = "ContextMenuStripPartTypes"
        resources.ApplyResources(Me.ContextMenuStripPartTypes, "ContextMenuStripPartTypes")
        '
        'ToolStripMenuItemPartTypesAdd
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesAdd, "ToolStripMenuItemPartTypesAdd")
        Me.ToolStripMenuItemPartTypesAdd.Name = "ToolStripMenuItemPartTypesAdd"
        '
        'ToolStripMenuItemPartTypesEdit
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesEdit, "ToolStripMenuItemPartTypesEdit")
        Me.ToolStripMenuItemPartTypesEdit.Name = "ToolStripMenuItemPartTypesEdit"
        '
        'ToolStripMenuItemPartTypesEditRelation
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesEditRelation, "ToolStripMenuItemPartTypesEditRelation")
        Me.ToolStripMenuItemPartTypesEditRelation.Name = "ToolStripMenuItemPartTypesEditRelation"
        '
        'ToolStripMenuItemPartTypesSeperator1
        '
        Me.ToolStripMenuItemPartTypesSeperator1.Name = "ToolStripMenuItemPartTypesSeperator1"
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesSeperator1, "ToolStripMenuItemPartTypesSeperator1")
        '
        'ToolStripMenuItemPartTypesDelete
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesDelete, "ToolStripMenuItemPartTypesDelete")
        Me.ToolStripMenuItemPartTypesDelete.Name = "ToolStripMenuItemPartTypesDelete"
        '
        'ToolStripMenuItemPartTypesSeperator2
        '
        Me.ToolStripMenuItemPartTypesSeperator2.Name = "ToolStripMenuItemPartTypesSeperator2"
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesSeperator2, "ToolStripMenuItemPartTypesSeperator2")
        '
        'ToolStripMenuItemPartTypesFile
        '
        Me.ToolStripMenuItemPartTypesFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPartTypesImport, Me.ToolStripMenuItemPartTypesExport, Me.ToolStripMenuItemPartTypesExportAll})
        Me.ToolStripMenuItemPartTypesFile.Name = "ToolStripMenuItemPartTypesFile"
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesFile, "ToolStripMenuItemPartTypesFile")
        '
        'ToolStripMenuItemPartTypesImport
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesImport, "ToolStripMenuItemPartTypesImport")
        Me.ToolStripMenuItemPartTypesImport.Name = "ToolStripMenuItemPartTypesImport"
        '
        'ToolStripMenuItemPartTypesExport
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesExport, "ToolStripMenuItemPartTypesExport")
        Me.ToolStripMenuItemPartTypesExport.Name = "ToolStripMenuItemPartTypesExport"
        '
        'ToolStripMenuItemPartTypesExportAll
        '
        resources.ApplyResources(Me.ToolStripMenuItemPartTypesExportAll, "ToolStripMenuItemPartTypesExportAll")
        Me.ToolStripMenuItemPartTypesExportAll.Name = "ToolStripMenuItemPartTypesExportAll"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.ButtonAddPartType)
        Me.Panel2.Controls.Add(Me.ButtonEditPartType)
        Me.Panel2.Controls.Add(Me.ButtonDeletePartType)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'ButtonAddPartType
        '
        resources.ApplyResources(Me.ButtonAddPartType, "ButtonAddPartType")
        Me.ButtonAddPartType.Name = "ButtonAddPartType"
        Me.ToolTipButtons.SetToolTip(Me.ButtonAddPartType, resources.GetString("ButtonAddPartType.ToolTip"))
        Me.ButtonAddPartType.UseVisualStyleBackColor = True
        '
        'ButtonEditPartType
        '
        resources.ApplyResources(Me.ButtonEditPartType, "ButtonEditPartType")
        Me.ButtonEditPartType.Name = "ButtonEditPartType"
        Me.ToolTipButtons.SetToolTip(Me.ButtonEditPartType, resources.GetString("ButtonEditPartType.ToolTip"))
        Me.ButtonEditPartType.UseVisualStyleBackColor = True
        '
        'ButtonDeletePartType
        '
        resources.ApplyResources(Me.ButtonDeletePartType, "ButtonDeletePartType")
        Me.ButtonDeletePartType.Name = "ButtonDeletePartType"
        Me.ToolTipButtons.SetToolTip(Me.ButtonDeletePartType, resources.GetString("ButtonDeletePartType.ToolTip"))
        Me.ButtonDeletePartType.UseVisualStyleBackColor = True
        '
        'PartsFeatures
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelLeft)
        Me.Name = "PartsFeatures"
        Me.PanelLeft.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ContextMenuStripFeatureTypes.ResumeLayout(False)
        Me.GroupBoxParttypes.ResumeLayout(False)
        Me.ContextMenuStripPartTypes.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelLeft As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents MultiSelectTreeView1 As BRIVORIO.CYBERIOManagerUI.MultiSelectTreeView
    Friend WithEvents GroupBoxParttypes As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxPartTypes As System.Windows.Forms.ComboBox
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents ButtonAddPartType As System.Windows.Forms.Button
    Friend WithEvents ButtonEditPartType As System.Windows.Forms.Button
    Friend WithEvents ButtonDeletePartType As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStripFeatureTypes As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemFT_AddFeatureType As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFT_AddKey As System.Windows.Forms.ToolStripMenuItem
End Class
