Partial Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSpeedsFeeds))
        Dim Appearance20 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Me.PanelDefaulttechSteps = New System.Windows.Forms.Panel
        Me.GroupBoxSpeedFeedData = New System.Windows.Forms.GroupBox
        Me.CustomUltraGrid1 = New CustomUltraGrid
        Me.ContextMenuStripSpeedFeedData = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemSpeedFeedAddnew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedAddSelectedtoAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSpeedFeedCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSpeedFeedSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedInvertSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedSeperator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSpeedFeedCalculator = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedGraphData = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSpeedFeedSeperator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSpeedFeedAllowGridInLineEditing = New System.Windows.Forms.ToolStripMenuItem
        Me.UltraExpandableGroupBoxFilters = New Infragistics.Win.Misc.UltraExpandableGroupBox
        Me.UltraExpandableGroupBoxPanelFilters = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
        Me.GroupBoxMaterials = New System.Windows.Forms.GroupBox
        Me.ButtonAddMaterial = New System.Windows.Forms.Button
        Me.ButtonDeletematerialRelationship = New System.Windows.Forms.Button
        Me.ButtonDeleteMaterial = New System.Windows.Forms.Button
        Me.ButtonEditMaterial = New System.Windows.Forms.Button
        Me.ListBoxMaterials = New System.Windows.Forms.ListBox
        Me.ContextMenuStripMaterials = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemMaterialAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemMaterialDeleteRelationshipToMaterialGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialEditMaterialGroupRelationShip = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemMaterialSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialInvertSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBoxStandard = New System.Windows.Forms.GroupBox
        Me.ComboBoxStandards = New System.Windows.Forms.ComboBox
        Me.ContextMenuStripStandards = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemStandardsAddnew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStandardsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStandardsFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsImportXML = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStandardsSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStandardsExportSelectedXML = New System.Windows.Forms.ToolStripMenuItem
        Me.ButtonAddStandard = New System.Windows.Forms.Button
        Me.ButtonEditStandard = New System.Windows.Forms.Button
        Me.ButtonDeleteStandard = New System.Windows.Forms.Button
        Me.GroupBoxToolMaterial = New System.Windows.Forms.GroupBox
        Me.ComboBoxToolMaterial = New System.Windows.Forms.ComboBox
        Me.ContextMenuStripToolMaterials = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemToolMaterialsAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemToolMaterialsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemToolMaterialsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ButtonAddToolMaterial = New System.Windows.Forms.Button
        Me.ButtonEditToolMaterial = New System.Windows.Forms.Button
        Me.ButtonDeleteToolMaterial = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.LabelClassFilter = New System.Windows.Forms.Label
        Me.ButtonMaterialFilter = New System.Windows.Forms.Button
        Me.ComboBoxPartMaterialCondition = New System.Windows.Forms.ComboBox
        Me.ContextMenuStripMaterialConditions = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemMaterialConditionsAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemMaterialConditionsDeleteRelationshipToMaterial = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsEditRelations = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemMaterialConditionsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialConditionsPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelPartMaterialClass = New System.Windows.Forms.Label
        Me.ComboBoxPartMaterialClass = New System.Windows.Forms.ComboBox
        Me.ContextMenuStripMaterialClasses = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemMaterialClassesAddNew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemMaterialClassesEditRelations = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesFilterList = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemMaterialClassesCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesCopyAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemMaterialClassesPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.LabelPartMaterialCondition = New System.Windows.Forms.Label
        Me.ButtonAddMaterialClass = New System.Windows.Forms.Button
        Me.ButtonRemoveFromMaterialClass = New System.Windows.Forms.Button
        Me.ButtonEditMaterialClass = New System.Windows.Forms.Button
        Me.ButtonDeleteMaterialClass = New System.Windows.Forms.Button
        Me.ButtonDeleteMaterialCondition = New System.Windows.Forms.Button
        Me.ButtonAddMaterialCondition = New System.Windows.Forms.Button
        Me.ButtonEditMaterialCondition = New System.Windows.Forms.Button
        Me.GroupBoxOpStyle = New System.Windows.Forms.GroupBox
        Me.ComboBoxOperationStyle = New System.Windows.Forms.ComboBox
        Me.ContextMenuStripOperations = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemOperationsAddnew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemOperationsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemOperationsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.ButtonAddOperation = New System.Windows.Forms.Button
        Me.ButtonEditOperation = New System.Windows.Forms.Button
        Me.ButtonDeleteOperation = New System.Windows.Forms.Button
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripLabelViewinput = New System.Windows.Forms.ToolStripLabel
        Me.ToolStripDropDownButtonDefaultUnit = New System.Windows.Forms.ToolStripDropDownButton
        Me.InchToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.MetricToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.NeutralToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripStatusLabelMachineModeFilter = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripDropDownButtonOpStyle = New System.Windows.Forms.ToolStripDropDownButton
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.PanelDefaulttechSteps.SuspendLayout()
        Me.GroupBoxSpeedFeedData.SuspendLayout()
        Me.ContextMenuStripSpeedFeedData.SuspendLayout()
        CType(Me.UltraExpandableGroupBoxFilters, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExpandableGroupBoxFilters.SuspendLayout()
        Me.UltraExpandableGroupBoxPanelFilters.SuspendLayout()
        Me.GroupBoxMaterials.SuspendLayout()
        Me.ContextMenuStripMaterials.SuspendLayout()
        Me.GroupBoxStandard.SuspendLayout()
        Me.ContextMenuStripStandards.SuspendLayout()
        Me.GroupBoxToolMaterial.SuspendLayout()
        Me.ContextMenuStripToolMaterials.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStripMaterialConditions.SuspendLayout()
        Me.ContextMenuStripMaterialClasses.SuspendLayout()
        Me.GroupBoxOpStyle.SuspendLayout()
        Me.ContextMenuStripOperations.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDefaulttechSteps
        '
        Me.PanelDefaulttechSteps.Controls.Add(Me.GroupBoxSpeedFeedData)
        Me.PanelDefaulttechSteps.Controls.Add(Me.UltraExpandableGroupBoxFilters)
        resources.ApplyResources(Me.PanelDefaulttechSteps, "PanelDefaulttechSteps")
        Me.PanelDefaulttechSteps.Name = "PanelDefaulttechSteps"
        '
        'GroupBoxSpeedFeedData
        '
        Me.GroupBoxSpeedFeedData.Controls.Add(Me.CustomUltraGrid1)
        resources.ApplyResources(Me.GroupBoxSpeedFeedData, "GroupBoxSpeedFeedData")
        Me.GroupBoxSpeedFeedData.Name = "GroupBoxSpeedFeedData"
        Me.GroupBoxSpeedFeedData.TabStop = False
        '
        'CustomUltraGrid1
        '
        Me.CustomUltraGrid1.AutoScrollInDrag = False
        Me.CustomUltraGrid1.ContextMenuStrip = Me.ContextMenuStripSpeedFeedData
        resources.ApplyResources(Me.CustomUltraGrid1, "CustomUltraGrid1")
        Me.CustomUltraGrid1.Name = "CustomUltraGrid1"
        Me.CustomUltraGrid1.PageSettings = CType(resources.GetObject("CustomUltraGrid1.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomUltraGrid1.PrintSettings = CType(resources.GetObject("CustomUltraGrid1.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'ContextMenuStripSpeedFeedData
        '
        Me.ContextMenuStripSpeedFeedData.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSpeedFeedAddnew, Me.MenuItemSpeedFeedAddSelectedtoAll, Me.MenuItemSpeedFeedEdit, Me.MenuItemSpeedFeedDelete, Me.MenuItemSpeedFeedSeperator1, Me.MenuItemSpeedFeedCopy, Me.MenuItemSpeedFeedPaste, Me.MenuItemSpeedFeedSeperator2, Me.MenuItemSpeedFeedSelectAll, Me.MenuItemSpeedFeedInvertSelection, Me.MenuItemSpeedFeedSeperator3, Me.MenuItemSpeedFeedCalculator, Me.MenuItemSpeedFeedGraphData, Me.MenuItemSpeedFeedSeperator4, Me.MenuItemSpeedFeedAllowGridInLineEditing})
        Me.ContextMenuStripSpeedFeedData.Name = "ContextMenuStripSpeedFeedData"
        resources.ApplyResources(Me.ContextMenuStripSpeedFeedData, "ContextMenuStripSpeedFeedData")
        '
        'MenuItemSpeedFeedAddnew
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedAddnew, "MenuItemSpeedFeedAddnew")
        Me.MenuItemSpeedFeedAddnew.Name = "MenuItemSpeedFeedAddnew"
        '
        'MenuItemSpeedFeedAddSelectedtoAll
        '
        Me.MenuItemSpeedFeedAddSelectedtoAll.BackColor = System.Drawing.SystemColors.Control
        Me.MenuItemSpeedFeedAddSelectedtoAll.Name = "MenuItemSpeedFeedAddSelectedtoAll"
        resources.ApplyResources(Me.MenuItemSpeedFeedAddSelectedtoAll, "MenuItemSpeedFeedAddSelectedtoAll")
        '
        'MenuItemSpeedFeedEdit
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedEdit, "MenuItemSpeedFeedEdit")
        Me.MenuItemSpeedFeedEdit.Name = "MenuItemSpeedFeedEdit"
        '
        'MenuItemSpeedFeedDelete
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedDelete, "MenuItemSpeedFeedDelete")
        Me.MenuItemSpeedFeedDelete.Name = "MenuItemSpeedFeedDelete"
        '
        'MenuItemSpeedFeedSeperator1
        '
        Me.MenuItemSpeedFeedSeperator1.Name = "MenuItemSpeedFeedSeperator1"
        resources.ApplyResources(Me.MenuItemSpeedFeedSeperator1, "MenuItemSpeedFeedSeperator1")
        '
        'MenuItemSpeedFeedCopy
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedCopy, "MenuItemSpeedFeedCopy")
        Me.MenuItemSpeedFeedCopy.Name = "MenuItemSpeedFeedCopy"
        '
        'MenuItemSpeedFeedPaste
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedPaste, "MenuItemSpeedFeedPaste")
        Me.MenuItemSpeedFeedPaste.Name = "MenuItemSpeedFeedPaste"
        '
        'MenuItemSpeedFeedSeperator2
        '
        Me.MenuItemSpeedFeedSeperator2.Name = "MenuItemSpeedFeedSeperator2"
        resources.ApplyResources(Me.MenuItemSpeedFeedSeperator2, "MenuItemSpeedFeedSeperator2")
        '
        'MenuItemSpeedFeedSelectAll
        '
        Me.MenuItemSpeedFeedSelectAll.Name = "MenuItemSpeedFeedSelectAll"
        resources.ApplyResources(Me.MenuItemSpeedFeedSelectAll, "MenuItemSpeedFeedSelectAll")
        '
        'MenuItemSpeedFeedInvertSelection
        '
        Me.MenuItemSpeedFeedInvertSelection.Name = "MenuItemSpeedFeedInvertSelection"
        resources.ApplyResources(Me.MenuItemSpeedFeedInvertSelection, "MenuItemSpeedFeedInvertSelection")
        '
        'MenuItemSpeedFeedSeperator3
        '
        Me.MenuItemSpeedFeedSeperator3.Name = "MenuItemSpeedFeedSeperator3"
        resources.ApplyResources(Me.MenuItemSpeedFeedSeperator3, "MenuItemSpeedFeedSeperator3")
        '
        'MenuItemSpeedFeedCalculator
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedCalculator, "MenuItemSpeedFeedCalculator")
        Me.MenuItemSpeedFeedCalculator.Name = "MenuItemSpeedFeedCalculator"
        '
        'MenuItemSpeedFeedGraphData
        '
        resources.ApplyResources(Me.MenuItemSpeedFeedGraphData, "MenuItemSpeedFeedGraphData")
        Me.MenuItemSpeedFeedGraphData.Name = "MenuItemSpeedFeedGraphData"
        '
        'MenuItemSpeedFeedSeperator4
        '
        Me.MenuItemSpeedFeedSeperator4.Name = "MenuItemSpeedFeedSeperator4"
        resources.ApplyResources(Me.MenuItemSpeedFeedSeperator4, "MenuItemSpeedFeedSeperator4")
        '
        'MenuItemSpeedFeedAllowGridInLineEditing
        '
        Me.MenuItemSpeedFeedAllowGridInLineEditing.Name = "MenuItemSpeedFeedAllowGridInLineEditing"
        resources.ApplyResources(Me.MenuItemSpeedFeedAllowGridInLineEditing, "MenuItemSpeedFeedAllowGridInLineEditing")
        '
        'UltraExpandableGroupBoxFilters
        '
        Appearance20.BackColor = System.Drawing.SystemColors.Control
        Appearance20.BackColor2 = System.Drawing.SystemColors.Control
        Me.UltraExpandableGroupBoxFilters.ContentAreaAppearance = Appearance20
        Me.UltraExpandableGroupBoxFilters.Controls.Add(Me.UltraExpandableGroupBoxPanelFilters)
        resources.ApplyResources(Me.UltraExpandableGroupBoxFilters, "UltraExpandableGroupBoxFilters")
        Me.UltraExpandableGroupBoxFilters.ExpandedSize = New System.Drawing.Size(1100, 307)
        Me.UltraExpandableGroupBoxFilters.Name = "UltraExpandableGroupBoxFilters"
        '
        'UltraExpandableGroupBoxPanelFilters
        '
        Me.UltraExpandableGroupBoxPanelFilters.Controls.Add(Me.GroupBoxMaterials)
        Me.UltraExpandableGroupBoxPanelFilters.Controls.Add(Me.GroupBoxStandard)
        Me.UltraExpandableGroupBoxPanelFilters.Controls.Add(Me.GroupBoxToolMaterial)
        Me.UltraExpandableGroupBoxPanelFilters.Controls.Add(Me.GroupBox1)
        Me.UltraExpandableGroupBoxPanelFilters.Controls.Add(Me.GroupBoxOpStyle)
        resources.ApplyResources(Me.UltraExpandableGroupBoxPanelFilters, "UltraExpandableGroupBoxPanelFilters")
        Me.UltraExpandableGroupBoxPanelFilters.Name = "UltraExpandableGroupBoxPanelFilters"
        '
        'GroupBoxMaterials
        '
        Me.GroupBoxMaterials.Controls.Add(Me.ButtonAddMaterial)
        Me.GroupBoxMaterials.Controls.Add(Me.ButtonDeletematerialRelationship)
        Me.GroupBoxMaterials.Controls.Add(Me.ButtonDeleteMaterial)
        Me.GroupBoxMaterials.Controls.Add(Me.ButtonEditMaterial)
        Me.GroupBoxMaterials.Controls.Add(Me.ListBoxMaterials)
        Me.GroupBoxMaterials.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.GroupBoxMaterials, "GroupBoxMaterials")
        Me.GroupBoxMaterials.Name = "GroupBoxMaterials"
        Me.GroupBoxMaterials.TabStop = False
        '
        'ButtonAddMaterial
        '
        resources.ApplyResources(Me.ButtonAddMaterial, "ButtonAddMaterial")
        Me.ButtonAddMaterial.Name = "ButtonAddMaterial"
        Me.ButtonAddMaterial.UseVisualStyleBackColor = True
        '
        'ButtonDeletematerialRelationship
        '
        resources.ApplyResources(Me.ButtonDeletematerialRelationship, "ButtonDeletematerialRelationship")
        Me.ButtonDeletematerialRelationship.Name = "ButtonDeletematerialRelationship"
        Me.ButtonDeletematerialRelationship.UseVisualStyleBackColor = True
        '
        'ButtonDeleteMaterial
        '
        resources.ApplyResources(Me.ButtonDeleteMaterial, "ButtonDeleteMaterial")
        Me.ButtonDeleteMaterial.Name = "ButtonDeleteMaterial"
        Me.ButtonDeleteMaterial.UseVisualStyleBackColor = True
        '
        'ButtonEditMaterial
        '
        resources.ApplyResources(Me.ButtonEditMaterial, "ButtonEditMaterial")
        Me.ButtonEditMaterial.Name = "ButtonEditMaterial"
        Me.ButtonEditMaterial.UseVisualStyleBackColor = True
        '
        'ListBoxMaterials
        '
        Me.ListBoxMaterials.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ListBoxMaterials.ContextMenuStrip = Me.ContextMenuStripMaterials
        Me.ListBoxMaterials.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxMaterials, "ListBoxMaterials")
        Me.ListBoxMaterials.Name = "ListBoxMaterials"
        Me.ListBoxMaterials.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'ContextMenuStripMaterials
        '
        Me.ContextMenuStripMaterials.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemMaterialAddNew, Me.MenuItemMaterialEdit, Me.MenuItemMaterialDelete, Me.MenuItemMaterialSeperator1, Me.MenuItemMaterialDeleteRelationshipToMaterialGroup, Me.MenuItemMaterialEditMaterialGroupRelationShip, Me.MenuItemMaterialSeperator2, Me.MenuItemMaterialSelectAll, Me.MenuItemMaterialInvertSelection})
        Me.ContextMenuStripMaterials.Name = "ContextMenuStripMaterials"
        resources.ApplyResources(Me.ContextMenuStripMaterials, "ContextMenuStripMaterials")
        '
        'MenuItemMaterialAddNew
        '
        resources.ApplyResources(Me.MenuItemMaterialAddNew, "MenuItemMaterialAddNew")
        Me.MenuItemMaterialAddNew.Name = "MenuItemMaterialAddNew"
        '
        'MenuItemMaterialEdit
        '
        resources.ApplyResources(Me.MenuItemMaterialEdit, "MenuItemMaterialEdit")
        Me.MenuItemMaterialEdit.Name = "MenuItemMaterialEdit"
        '
        'MenuItemMaterialDelete
        '
        resources.ApplyResources(Me.MenuItemMaterialDelete, "MenuItemMaterialDelete")
        Me.MenuItemMaterialDelete.Name = "MenuItemMaterialDelete"
        '
        'MenuItemMaterialSeperator1
        '
        Me.MenuItemMaterialSeperator1.Name = "MenuItemMaterialSeperator1"
        resources.ApplyResources(Me.MenuItemMaterialSeperator1, "MenuItemMaterialSeperator1")
        '
        'MenuItemMaterialDeleteRelationshipToMaterialGroup
        '
        resources.ApplyResources(Me.MenuItemMaterialDeleteRelationshipToMaterialGroup, "MenuItemMaterialDeleteRelationshipToMaterialGroup")
        Me.MenuItemMaterialDeleteRelationshipToMaterialGroup.Name = "MenuItemMaterialDeleteRelationshipToMaterialGroup"
        '
        'MenuItemMaterialEditMaterialGroupRelationShip
        '
        resources.ApplyResources(Me.MenuItemMaterialEditMaterialGroupRelationShip, "MenuItemMaterialEditMaterialGroupRelationShip")
        Me.MenuItemMaterialEditMaterialGroupRelationShip.Name = "MenuItemMaterialEditMaterialGroupRelationShip"
        '
        'MenuItemMaterialSeperator2
        '
        Me.MenuItemMaterialSeperator2.Name = "MenuItemMaterialSeperator2"
        resources.ApplyResources(Me.MenuItemMaterialSeperator2, "MenuItemMaterialSeperator2")
        '
        'MenuItemMaterialSelectAll
        '
        Me.MenuItemMaterialSelectAll.Name = "MenuItemMaterialSelectAll"
        resources.ApplyResources(Me.MenuItemMaterialSelectAll, "MenuItemMaterialSelectAll")
        '
        'MenuItemMaterialInvertSelection
        '
        Me.MenuItemMaterialInvertSelection.Name = "MenuItemMaterialInvertSelection"
        resources.ApplyResources(Me.MenuItemMaterialInvertSelection, "MenuItemMaterialInvertSelection")
        '
        'GroupBoxStandard
        '
        Me.GroupBoxStandard.Controls.Add(Me.ComboBoxStandards)
        Me.GroupBoxStandard.Controls.Add(Me.ButtonAddStandard)
        Me.GroupBoxStandard.Controls.Add(Me.ButtonEditStandard)
        Me.GroupBoxStandard.Controls.Add(Me.ButtonDeleteStandard)
        resources.ApplyResources(Me.GroupBoxStandard, "GroupBoxStandard")
        Me.GroupBoxStandard.Name = "GroupBoxStandard"
        Me.GroupBoxStandard.TabStop = False
        '
        'ComboBoxStandards
        '
        Me.ComboBoxStandards.ContextMenuStrip = Me.ContextMenuStripStandards
        Me.ComboBoxStandards.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxStandards.DropDownWidth = 500
        Me.ComboBoxStandards.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxStandards, "ComboBoxStandards")
        Me.ComboBoxStandards.Name = "ComboBoxStandards"
        '
        'ContextMenuStripStandards
        '
        Me.ContextMenuStripStandards.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStandardsAddnew, Me.MenuItemStandardsEdit, Me.MenuItemStandardsDelete, Me.MenuItemStandardsSeparator1, Me.MenuItemStandardsCopy, Me.MenuItemStandardsPaste, Me.MenuItemStandardsSeparator2, Me.MenuItemStandardsFile})
        Me.ContextMenuStripStandards.Name = "ContextMenuStripStandards"
        resources.ApplyResources(Me.ContextMenuStripStandards, "ContextMenuStripStandards")
        '
        'MenuItemStandardsAddnew
        '
        resources.ApplyResources(Me.MenuItemStandardsAddnew, "MenuItemStandardsAddnew")
        Me.MenuItemStandardsAddnew.Name = "MenuItemStandardsAddnew"
        '
        'MenuItemStandardsEdit
        '
        resources.ApplyResources(Me.MenuItemStandardsEdit, "MenuItemStandardsEdit")
        Me.MenuItemStandardsEdit.Name = "MenuItemStandardsEdit"
        '
        'MenuItemStandardsDelete
        '
        resources.ApplyResources(Me.MenuItemStandardsDelete, "MenuItemStandardsDelete")
        Me.MenuItemStandardsDelete.Name = "MenuItemStandardsDelete"
        '
        'MenuItemStandardsSeparator1
        '
        Me.MenuItemStandardsSeparator1.Name = "MenuItemStandardsSeparator1"
        resources.ApplyResources(Me.MenuItemStandardsSeparator1, "MenuItemStandardsSeparator1")
        '
        'MenuItemStandardsCopy
        '
        resources.ApplyResources(Me.MenuItemStandardsCopy, "MenuItemStandardsCopy")
        Me.MenuItemStandardsCopy.Name = "MenuItemStandardsCopy"
        '
        'MenuItemStandardsPaste
        '
        resources.ApplyResources(Me.MenuItemStandardsPaste, "MenuItemStandardsPaste")
        Me.MenuItemStandardsPaste.Name = "MenuItemStandardsPaste"
        '
        'MenuItemStandardsSeparator2
        '
        Me.MenuItemStandardsSeparator2.Name = "MenuItemStandardsSeparator2"
        resources.ApplyResources(Me.MenuItemStandardsSeparator2, "MenuItemStandardsSeparator2")
        '
        'MenuItemStandardsFile
        '
        Me.MenuItemStandardsFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStandardsImportXML, Me.MenuItemStandardsSeparator3, Me.MenuItemStandardsExportSelectedXML})
        Me.MenuItemStandardsFile.Name = "MenuItemStandardsFile"
        resources.ApplyResources(Me.MenuItemStandardsFile, "MenuItemStandardsFile")
        '
        'MenuItemStandardsImportXML
        '
        resources.ApplyResources(Me.MenuItemStandardsImportXML, "MenuItemStandardsImportXML")
        Me.MenuItemStandardsImportXML.Name = "MenuItemStandardsImportXML"
        '
        'MenuItemStandardsSeparator3
        '
        Me.MenuItemStandardsSeparator3.Name = "MenuItemStandardsSeparator3"
        resources.ApplyResources(Me.MenuItemStandardsSeparator3, "MenuItemStandardsSeparator3")
        '
        'MenuItemStandardsExportSelectedXML
        '
        resources.ApplyResources(Me.MenuItemStandardsExportSelectedXML, "MenuItemStandardsExportSelectedXML")
        Me.MenuItemStandardsExportSelectedXML.Name = "MenuItemStandardsExportSelectedXML"
        '
        'ButtonAddStandard
        '
        resources.ApplyResources(Me.ButtonAddStandard, "ButtonAddStandard")
        Me.ButtonAddStandard.Name = "ButtonAddStandard"
        Me.ButtonAddStandard.UseVisualStyleBackColor = True
        '
        'ButtonEditStandard
        '
        resources.ApplyResources(Me.ButtonEditStandard, "ButtonEditStandard")
        Me.ButtonEditStandard.Name = "ButtonEditStandard"
        Me.ButtonEditStandard.UseVisualStyleBackColor = True
        '
        'ButtonDeleteStandard
        '
        resources.ApplyResources(Me.ButtonDeleteStandard, "ButtonDeleteStandard")
        Me.ButtonDeleteStandard.Name = "ButtonDeleteStandard"
        Me.ButtonDeleteStandard.UseVisualStyleBackColor = True
        '
        'GroupBoxToolMaterial
        '
        Me.GroupBoxToolMaterial.Controls.Add(Me.ComboBoxToolMaterial)
        Me.GroupBoxToolMaterial.Controls.Add(Me.ButtonAddToolMaterial)
        Me.GroupBoxToolMaterial.Controls.Add(Me.ButtonEditToolMaterial)
        Me.GroupBoxToolMaterial.Controls.Add(Me.ButtonDeleteToolMaterial)
        Me.GroupBoxToolMaterial.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.GroupBoxToolMaterial, "GroupBoxToolMaterial")
        Me.GroupBoxToolMaterial.Name = "GroupBoxToolMaterial"
        Me.GroupBoxToolMaterial.TabStop = False
        '
        'ComboBoxToolMaterial
        '
        Me.ComboBoxToolMaterial.ContextMenuStrip = Me.ContextMenuStripToolMaterials
        Me.ComboBoxToolMaterial.DropDownHeight = 200
        Me.ComboBoxToolMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxToolMaterial.DropDownWidth = 500
        Me.ComboBoxToolMaterial.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxToolMaterial, "ComboBoxToolMaterial")
        Me.ComboBoxToolMaterial.Name = "ComboBoxToolMaterial"
        '
        'ContextMenuStripToolMaterials
        '
        Me.ContextMenuStripToolMaterials.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemToolMaterialsAddNew, Me.MenuItemToolMaterialsEdit, Me.MenuItemToolMaterialsDelete})
        Me.ContextMenuStripToolMaterials.Name = "ContextMenuStripToolMaterials"
        resources.ApplyResources(Me.ContextMenuStripToolMaterials, "ContextMenuStripToolMaterials")
        '
        'MenuItemToolMaterialsAddNew
        '
        resources.ApplyResources(Me.MenuItemToolMaterialsAddNew, "MenuItemToolMaterialsAddNew")
        Me.MenuItemToolMaterialsAddNew.Name = "MenuItemToolMaterialsAddNew"
        '
        'MenuItemToolMaterialsEdit
        '
        resources.ApplyResources(Me.MenuItemToolMaterialsEdit, "MenuItemToolMaterialsEdit")
        Me.MenuItemToolMaterialsEdit.Name = "MenuItemToolMaterialsEdit"
        '
        'MenuItemToolMaterialsDelete
        '
        resources.ApplyResources(Me.MenuItemToolMaterialsDelete, "MenuItemToolMaterialsDelete")
        Me.MenuItemToolMaterialsDelete.Name = "MenuItemToolMaterialsDelete"
        '
        'ButtonAddToolMaterial
        '
        resources.ApplyResources(Me.ButtonAddToolMaterial, "ButtonAddToolMaterial")
        Me.ButtonAddToolMaterial.Name = "ButtonAddToolMaterial"
        Me.ButtonAddToolMaterial.UseVisualStyleBackColor = True
        '
        'ButtonEditToolMaterial
        '
        resources.ApplyResources(Me.ButtonEditToolMaterial, "ButtonEditToolMaterial")
        Me.ButtonEditToolMaterial.Name = "ButtonEditToolMaterial"
        Me.ButtonEditToolMaterial.UseVisualStyleBackColor = True
        '
        'ButtonDeleteToolMaterial
        '
        resources.ApplyResources(Me.ButtonDeleteToolMaterial, "ButtonDeleteToolMaterial")
        Me.ButtonDeleteToolMaterial.Name = "ButtonDeleteToolMaterial"
        Me.ButtonDeleteToolMaterial.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelClassFilter)
        Me.GroupBox1.Controls.Add(Me.ButtonMaterialFilter)
        Me.GroupBox1.Controls.Add(Me.ComboBoxPartMaterialCondition)
        Me.GroupBox1.Controls.Add(Me.LabelPartMaterialClass)
        Me.GroupBox1.Controls.Add(Me.ComboBoxPartMaterialClass)
        Me.GroupBox1.Controls.Add(Me.LabelPartMaterialCondition)
        Me.GroupBox1.Controls.Add(Me.ButtonAddMaterialClass)
        Me.GroupBox1.Controls.Add(Me.ButtonRemoveFromMaterialClass)
        Me.GroupBox1.Controls.Add(Me.ButtonEditMaterialClass)
        Me.GroupBox1.Controls.Add(Me.ButtonDeleteMaterialClass)
        Me.GroupBox1.Controls.Add(Me.ButtonDeleteMaterialCondition)
        Me.GroupBox1.Controls.Add(Me.ButtonAddMaterialCondition)
        Me.GroupBox1.Controls.Add(Me.ButtonEditMaterialCondition)
        Me.GroupBox1.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'LabelClassFilter
        '
        resources.ApplyResources(Me.LabelClassFilter, "LabelClassFilter")
        Me.LabelClassFilter.Name = "LabelClassFilter"
        '
        'ButtonMaterialFilter
        '
        Me.ButtonMaterialFilter.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.ButtonMaterialFilter, "ButtonMaterialFilter")
        Me.ButtonMaterialFilter.Name = "ButtonMaterialFilter"
        Me.ButtonMaterialFilter.UseVisualStyleBackColor = True
        '
        'ComboBoxPartMaterialCondition
        '
        Me.ComboBoxPartMaterialCondition.ContextMenuStrip = Me.ContextMenuStripMaterialConditions
        Me.ComboBoxPartMaterialCondition.DropDownHeight = 200
        Me.ComboBoxPartMaterialCondition.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPartMaterialCondition.DropDownWidth = 500
        Me.ComboBoxPartMaterialCondition.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxPartMaterialCondition, "ComboBoxPartMaterialCondition")
        Me.ComboBoxPartMaterialCondition.Name = "ComboBoxPartMaterialCondition"
        '
        'ContextMenuStripMaterialConditions
        '
        Me.ContextMenuStripMaterialConditions.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemMaterialConditionsAddNew, Me.MenuItemMaterialConditionsEdit, Me.MenuItemMaterialConditionsDelete, Me.MenuItemMaterialConditionsSeperator1, Me.MenuItemMaterialConditionsDeleteRelationshipToMaterial, Me.MenuItemMaterialConditionsEditRelations, Me.MenuItemMaterialConditionsSeparator1, Me.MenuItemMaterialConditionsCopy, Me.MenuItemMaterialConditionsCopyAll, Me.MenuItemMaterialConditionsPaste})
        Me.ContextMenuStripMaterialConditions.Name = "ContextMenuStripMaterialConditions"
        resources.ApplyResources(Me.ContextMenuStripMaterialConditions, "ContextMenuStripMaterialConditions")
        '
        'MenuItemMaterialConditionsAddNew
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsAddNew, "MenuItemMaterialConditionsAddNew")
        Me.MenuItemMaterialConditionsAddNew.Name = "MenuItemMaterialConditionsAddNew"
        '
        'MenuItemMaterialConditionsEdit
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsEdit, "MenuItemMaterialConditionsEdit")
        Me.MenuItemMaterialConditionsEdit.Name = "MenuItemMaterialConditionsEdit"
        '
        'MenuItemMaterialConditionsDelete
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsDelete, "MenuItemMaterialConditionsDelete")
        Me.MenuItemMaterialConditionsDelete.Name = "MenuItemMaterialConditionsDelete"
        '
        'MenuItemMaterialConditionsSeperator1
        '
        Me.MenuItemMaterialConditionsSeperator1.Name = "MenuItemMaterialConditionsSeperator1"
        resources.ApplyResources(Me.MenuItemMaterialConditionsSeperator1, "MenuItemMaterialConditionsSeperator1")
        '
        'MenuItemMaterialConditionsDeleteRelationshipToMaterial
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsDeleteRelationshipToMaterial, "MenuItemMaterialConditionsDeleteRelationshipToMaterial")
        Me.MenuItemMaterialConditionsDeleteRelationshipToMaterial.Name = "MenuItemMaterialConditionsDeleteRelationshipToMaterial"
        '
        'MenuItemMaterialConditionsEditRelations
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsEditRelations, "MenuItemMaterialConditionsEditRelations")
        Me.MenuItemMaterialConditionsEditRelations.Name = "MenuItemMaterialConditionsEditRelations"
        '
        'MenuItemMaterialConditionsSeparator1
        '
        Me.MenuItemMaterialConditionsSeparator1.Name = "MenuItemMaterialConditionsSeparator1"
        resources.ApplyResources(Me.MenuItemMaterialConditionsSeparator1, "MenuItemMaterialConditionsSeparator1")
        '
        'MenuItemMaterialConditionsCopy
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsCopy, "MenuItemMaterialConditionsCopy")
        Me.MenuItemMaterialConditionsCopy.Name = "MenuItemMaterialConditionsCopy"
        '
        'MenuItemMaterialConditionsCopyAll
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsCopyAll, "MenuItemMaterialConditionsCopyAll")
        Me.MenuItemMaterialConditionsCopyAll.Name = "MenuItemMaterialConditionsCopyAll"
        '
        'MenuItemMaterialConditionsPaste
        '
        resources.ApplyResources(Me.MenuItemMaterialConditionsPaste, "MenuItemMaterialConditionsPaste")
        Me.MenuItemMaterialConditionsPaste.Name = "MenuItemMaterialConditionsPaste"
        '
        'LabelPartMaterialClass
        '
        resources.ApplyResources(Me.LabelPartMaterialClass, "LabelPartMaterialClass")
        Me.LabelPartMaterialClass.Name = "LabelPartMaterialClass"
        '
        'ComboBoxPartMaterialClass
        '
        Me.ComboBoxPartMaterialClass.ContextMenuStrip = Me.ContextMenuStripMaterialClasses
        Me.ComboBoxPartMaterialClass.DropDownHeight = 200
        Me.ComboBoxPartMaterialClass.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPartMaterialClass.DropDownWidth = 500
        Me.ComboBoxPartMaterialClass.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxPartMaterialClass, "ComboBoxPartMaterialClass")
        Me.ComboBoxPartMaterialClass.Name = "ComboBoxPartMaterialClass"
        '
        'ContextMenuStripMaterialClasses
        '
        Me.ContextMenuStripMaterialClasses.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemMaterialClassesAddNew, Me.MenuItemMaterialClassesEdit, Me.MenuItemMaterialClassesDelete, Me.MenuItemMaterialClassesSeperator1, Me.MenuItemMaterialClassesEditRelations, Me.MenuItemMaterialClassesFilterList, Me.MenuItemMaterialClassesSeparator2, Me.MenuItemMaterialClassesCopy, Me.MenuItemMaterialClassesCopyAll, Me.MenuItemMaterialClassesPaste})
        Me.ContextMenuStripMaterialClasses.Name = "ContextMenuStripMaterialClasses"
        resources.ApplyResources(Me.ContextMenuStripMaterialClasses, "ContextMenuStripMaterialClasses")
        '
        'MenuItemMaterialClassesAddNew
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesAddNew, "MenuItemMaterialClassesAddNew")
        Me.MenuItemMaterialClassesAddNew.Name = "MenuItemMaterialClassesAddNew"
        '
        'MenuItemMaterialClassesEdit
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesEdit, "MenuItemMaterialClassesEdit")
        Me.MenuItemMaterialClassesEdit.Name = "MenuItemMaterialClassesEdit"
        '
        'MenuItemMaterialClassesDelete
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesDelete, "MenuItemMaterialClassesDelete")
        Me.MenuItemMaterialClassesDelete.Name = "MenuItemMaterialClassesDelete"
        '
        'MenuItemMaterialClassesSeperator1
        '
        Me.MenuItemMaterialClassesSeperator1.Name = "MenuItemMaterialClassesSeperator1"
        resources.ApplyResources(Me.MenuItemMaterialClassesSeperator1, "MenuItemMaterialClassesSeperator1")
        '
        'MenuItemMaterialClassesEditRelations
        '
        Me.MenuItemMaterialClassesEditRelations.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        Me.MenuItemMaterialClassesEditRelations.Name = "MenuItemMaterialClassesEditRelations"
        resources.ApplyResources(Me.MenuItemMaterialClassesEditRelations, "MenuItemMaterialClassesEditRelations")
        '
        'MenuItemMaterialClassesFilterList
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesFilterList, "MenuItemMaterialClassesFilterList")
        Me.MenuItemMaterialClassesFilterList.Name = "MenuItemMaterialClassesFilterList"
        '
        'MenuItemMaterialClassesSeparator2
        '
        Me.MenuItemMaterialClassesSeparator2.Name = "MenuItemMaterialClassesSeparator2"
        resources.ApplyResources(Me.MenuItemMaterialClassesSeparator2, "MenuItemMaterialClassesSeparator2")
        '
        'MenuItemMaterialClassesCopy
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesCopy, "MenuItemMaterialClassesCopy")
        Me.MenuItemMaterialClassesCopy.Name = "MenuItemMaterialClassesCopy"
        '
        'MenuItemMaterialClassesCopyAll
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesCopyAll, "MenuItemMaterialClassesCopyAll")
        Me.MenuItemMaterialClassesCopyAll.Name = "MenuItemMaterialClassesCopyAll"
        '
        'MenuItemMaterialClassesPaste
        '
        resources.ApplyResources(Me.MenuItemMaterialClassesPaste, "MenuItemMaterialClassesPaste")
        Me.MenuItemMaterialClassesPaste.Name = "MenuItemMaterialClassesPaste"
        '
        'LabelPartMaterialCondition
        '
        resources.ApplyResources(Me.LabelPartMaterialCondition, "LabelPartMaterialCondition")
        Me.LabelPartMaterialCondition.Name = "LabelPartMaterialCondition"
        '
        'ButtonAddMaterialClass
        '
        resources.ApplyResources(Me.ButtonAddMaterialClass, "ButtonAddMaterialClass")
        Me.ButtonAddMaterialClass.Name = "ButtonAddMaterialClass"
        Me.ButtonAddMaterialClass.UseVisualStyleBackColor = True
        '
        'ButtonRemoveFromMaterialClass
        '
        resources.ApplyResources(Me.ButtonRemoveFromMaterialClass, "ButtonRemoveFromMaterialClass")
        Me.ButtonRemoveFromMaterialClass.Name = "ButtonRemoveFromMaterialClass"
        Me.ButtonRemoveFromMaterialClass.UseVisualStyleBackColor = True
        '
        'ButtonEditMaterialClass
        '
        resources.ApplyResources(Me.ButtonEditMaterialClass, "ButtonEditMaterialClass")
        Me.ButtonEditMaterialClass.Name = "ButtonEditMaterialClass"
        Me.ButtonEditMaterialClass.UseVisualStyleBackColor = True
        '
        'ButtonDeleteMaterialClass
        '
        resources.ApplyResources(Me.ButtonDeleteMaterialClass, "ButtonDeleteMaterialClass")
        Me.ButtonDeleteMaterialClass.Name = "ButtonDeleteMaterialClass"
        Me.ButtonDeleteMaterialClass.UseVisualStyleBackColor = True
        '
        'ButtonDeleteMaterialCondition
        '
        resources.ApplyResources(Me.ButtonDeleteMaterialCondition, "ButtonDeleteMaterialCondition")
        Me.ButtonDeleteMaterialCondition.Name = "ButtonDeleteMaterialCondition"
        Me.ButtonDeleteMaterialCondition.UseVisualStyleBackColor = True
        '
        'ButtonAddMaterialCondition
        '
        resources.ApplyResources(Me.ButtonAddMaterialCondition, "ButtonAddMaterialCondition")
        Me.ButtonAddMaterialCondition.Name = "ButtonAddMaterialCondition"
        Me.ButtonAddMaterialCondition.UseVisualStyleBackColor = True
        '
        'ButtonEditMaterialCondition
        '
        resources.ApplyResources(Me.ButtonEditMaterialCondition, "ButtonEditMaterialCondition")
        Me.ButtonEditMaterialCondition.Name = "ButtonEditMaterialCondition"
        Me.ButtonEditMaterialCondition.UseVisualStyleBackColor = True
        '
        'GroupBoxOpStyle
        '
        Me.GroupBoxOpStyle.Controls.Add(Me.ComboBoxOperationStyle)
        Me.GroupBoxOpStyle.Controls.Add(Me.ButtonAddOperation)
        Me.GroupBoxOpStyle.Controls.Add(Me.ButtonEditOperation)
        Me.GroupBoxOpStyle.Controls.Add(Me.ButtonDeleteOperation)
        Me.GroupBoxOpStyle.FlatStyle = System.Windows.Forms.FlatStyle.Popup
        resources.ApplyResources(Me.GroupBoxOpStyle, "GroupBoxOpStyle")
        Me.GroupBoxOpStyle.Name = "GroupBoxOpStyle"
        Me.GroupBoxOpStyle.TabStop = False
        '
        'ComboBoxOperationStyle
        '
        Me.ComboBoxOperationStyle.ContextMenuStrip = Me.ContextMenuStripOperations
        Me.ComboBoxOperationStyle.DropDownHeight = 200
        Me.ComboBoxOperationStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOperationStyle.DropDownWidth = 500
        Me.ComboBoxOperationStyle.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxOperationStyle, "ComboBoxOperationStyle")
        Me.ComboBoxOperationStyle.Name = "ComboBoxOperationStyle"
        '
        'ContextMenuStripOperations
        '
        Me.ContextMenuStripOperations.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemOperationsAddnew, Me.MenuItemOperationsEdit, Me.MenuItemOperationsDelete})
        Me.ContextMenuStripOperations.Name = "ContextMenuStripOperations"
        resources.ApplyResources(Me.ContextMenuStripOperations, "ContextMenuStripOperations")
        '
        'MenuItemOperationsAddnew
        '
        resources.ApplyResources(Me.MenuItemOperationsAddnew, "MenuItemOperationsAddnew")
        Me.MenuItemOperationsAddnew.Name = "MenuItemOperationsAddnew"
        '
        'MenuItemOperationsEdit
        '
        resources.ApplyResources(Me.MenuItemOperationsEdit, "MenuItemOperationsEdit")
        Me.MenuItemOperationsEdit.Name = "MenuItemOperationsEdit"
        '
        'MenuItemOperationsDelete
        '
        resources.ApplyResources(Me.MenuItemOperationsDelete, "MenuItemOperationsDelete")
        Me.MenuItemOperationsDelete.Name = "MenuItemOperationsDelete"
        '
        'ButtonAddOperation
        '
        resources.ApplyResources(Me.ButtonAddOperation, "ButtonAddOperation")
        Me.ButtonAddOperation.Name = "ButtonAddOperation"
        Me.ButtonAddOperation.UseVisualStyleBackColor = True
        '
        'ButtonEditOperation
        '
        resources.ApplyResources(Me.ButtonEditOperation, "ButtonEditOperation")
        Me.ButtonEditOperation.Name = "ButtonEditOperation"
        Me.ButtonEditOperation.UseVisualStyleBackColor = True
        '
        'ButtonDeleteOperation
        '
        resources.ApplyResources(Me.ButtonDeleteOperation, "ButtonDeleteOperation")
        Me.ButtonDeleteOperation.Name = "ButtonDeleteOperation"
        Me.ButtonDeleteOperation.UseVisualStyleBackColor = True
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripLabelViewinput, Me.ToolStripDropDownButtonDefaultUnit, Me.ToolStripStatusLabelMachineModeFilter, Me.ToolStripDropDownButtonOpStyle})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripLabelViewinput
        '
        Me.ToolStripLabelViewinput.Name = "ToolStripLabelViewinput"
        resources.ApplyResources(Me.ToolStripLabelViewinput, "ToolStripLabelViewinput")
        '
        'ToolStripDropDownButtonDefaultUnit
        '
        Me.ToolStripDropDownButtonDefaultUnit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonDefaultUnit.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.InchToolStripMenuItem, Me.MetricToolStripMenuItem, Me.NeutralToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButtonDefaultUnit, "ToolStripDropDownButtonDefaultUnit")
        Me.ToolStripDropDownButtonDefaultUnit.Name = "ToolStripDropDownButtonDefaultUnit"
        '
        'InchToolStripMenuItem
        '
        Me.InchToolStripMenuItem.Name = "InchToolStripMenuItem"
        resources.ApplyResources(Me.InchToolStripMenuItem, "InchToolStripMenuItem")
        '
        'MetricToolStripMenuItem
        '
        Me.MetricToolStripMenuItem.Name = "MetricToolStripMenuItem"
        resources.ApplyResources(Me.MetricToolStripMenuItem, "MetricToolStripMenuItem")
        '
        'NeutralToolStripMenuItem
        '
        Me.NeutralToolStripMenuItem.Name = "NeutralToolStripMenuItem"
        resources.ApplyResources(Me.NeutralToolStripMenuItem, "NeutralToolStripMenuItem")
        '
        'ToolStripStatusLabelMachineModeFilter
        '
        Me.ToolStripStatusLabelMachineModeFilter.Name = "ToolStripStatusLabelMachineModeFilter"
        resources.ApplyResources(Me.ToolStripStatusLabelMachineModeFilter, "ToolStripStatusLabelMachineModeFilter")
        '
        'ToolStripDropDownButtonOpStyle
        '
        Me.ToolStripDropDownButtonOpStyle.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        resources.ApplyResources(Me.ToolStripDropDownButtonOpStyle, "ToolStripDropDownButtonOpStyle")
        Me.ToolStripDropDownButtonOpStyle.Name = "ToolStripDropDownButtonOpStyle"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "")
        Me.ImageList1.Images.SetKeyName(1, "")
        Me.ImageList1.Images.SetKeyName(2, "")
        Me.ImageList1.Images.SetKeyName(3, "")
        Me.ImageList1.Images.SetKeyName(4, "ClearFilter.ico")
        Me.ImageList1.Images.SetKeyName(5, "Filter2HS.png")
        '
        'frmSpeedsFeeds
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDefaulttechSteps)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmSpeedsFeeds"
        Me.PanelDefaulttechSteps.ResumeLayout(False)
        Me.GroupBoxSpeedFeedData.ResumeLayout(False)
        Me.ContextMenuStripSpeedFeedData.ResumeLayout(False)
        CType(Me.UltraExpandableGroupBoxFilters, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExpandableGroupBoxFilters.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanelFilters.ResumeLayout(False)
        Me.GroupBoxMaterials.ResumeLayout(False)
        Me.ContextMenuStripMaterials.ResumeLayout(False)
        Me.GroupBoxStandard.ResumeLayout(False)
        Me.ContextMenuStripStandards.ResumeLayout(False)
        Me.GroupBoxToolMaterial.ResumeLayout(False)
        Me.ContextMenuStripToolMaterials.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStripMaterialConditions.ResumeLayout(False)
        Me.ContextMenuStripMaterialClasses.ResumeLayout(False)
        Me.GroupBoxOpStyle.ResumeLayout(False)
        Me.ContextMenuStripOperations.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
