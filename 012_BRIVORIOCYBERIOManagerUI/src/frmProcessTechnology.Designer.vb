<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmProcessTechnology
	Inherits System.Windows.Forms.Form

	'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Wird vom Windows Form-Designer benötigt.
	Private components As System.ComponentModel.IContainer

	'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
	'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
	'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmProcessTechnology))
        Me.PanelLeft = New System.Windows.Forms.Panel()
        Me.ToolStripDropDownButtonFeatureTypeFilter = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItemFeatureTypeAny = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFeatureTypeChainFeature = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFeatureTypePtopFeature = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFeatureTypeRuledFeatue = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFeatureTypeDraftConicFeature = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFeatureGroup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemFeatureSet = New System.Windows.Forms.ToolStripMenuItem()
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip()
        Me.ToolStripStatusLabelUnitFilter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButtonUnitFilter = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItemUnitInch = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemUnitMetric = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemUnitNeutral = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripStatusLabelFeatureTypeFilter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripStatusLabelViewFilter = New System.Windows.Forms.ToolStripStatusLabel()
        Me.ToolStripDropDownButtonPartTypeFilter = New System.Windows.Forms.ToolStripDropDownButton()
        Me.ToolStripMenuItemShowAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemShowByPartType = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemShowUnassigned = New System.Windows.Forms.ToolStripMenuItem()
        Me.UltraExpandableGroupBoxVariables = New Infragistics.Win.Misc.UltraExpandableGroupBox()
        Me.UltraExpandableGroupBoxPanel3 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.ContextMenuStripVariables = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemEditVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDeleteVariable = New System.Windows.Forms.ToolStripMenuItem()
        Me.PanelVariables = New System.Windows.Forms.Panel()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.UltraExpandableGroupBoxPanel1 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.UltraExpandableGroupBoxPanel2 = New Infragistics.Win.Misc.UltraExpandableGroupBoxPanel()
        Me.PanelRight = New System.Windows.Forms.Panel()
        Me.PanelProperties = New System.Windows.Forms.Panel()
        Me.GroupBoxProperties = New System.Windows.Forms.GroupBox()
        Me.PropertyGrid1 = New System.Windows.Forms.PropertyGrid()
        Me.ContextMenuStripPropGrid = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemPropGridToolbar = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPropGridHelpPane = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPropeGridSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PanelProcesses = New System.Windows.Forms.Panel()
        Me.ImageListRules = New System.Windows.Forms.ImageList(Me.components)
        Me.SplitterVariables = New System.Windows.Forms.Splitter()
        Me.Splitter2 = New System.Windows.Forms.Splitter()
        Me.ContextMenuStripTechnology = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddNewProcessStep = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProcessesBox1 = New Global.BRIVORIO.CYBERIOManagerUI.ProcessesBox()
        Me.PartsFeatures1 = New Global.BRIVORIO.CYBERIOManagerUI.PartsFeatures()
        Me.VariableEditBox1 = New Global.BRIVORIO.CYBERIOManagerUI.VariableEditBox()
        Me.PanelLeft.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        CType(Me.UltraExpandableGroupBoxVariables, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.UltraExpandableGroupBoxVariables.SuspendLayout()
        Me.UltraExpandableGroupBoxPanel3.SuspendLayout()
        Me.ContextMenuStripVariables.SuspendLayout()
        Me.PanelVariables.SuspendLayout()
        Me.PanelRight.SuspendLayout()
        Me.PanelProperties.SuspendLayout()
        Me.GroupBoxProperties.SuspendLayout()
        Me.ContextMenuStripPropGrid.SuspendLayout()
        Me.PanelProcesses.SuspendLayout()
        Me.ContextMenuStripTechnology.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelLeft
        '
        Me.PanelLeft.Controls.Add(Me.PartsFeatures1)
        resources.ApplyResources(Me.PanelLeft, "PanelLeft")
        Me.PanelLeft.MinimumSize = New System.Drawing.Size(300, 0)
        Me.PanelLeft.Name = "PanelLeft"
        '
        'ToolStripDropDownButtonFeatureTypeFilter
        '
        Me.ToolStripDropDownButtonFeatureTypeFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonFeatureTypeFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemFeatureTypeAny, Me.ToolStripMenuItemFeatureTypeChainFeature, Me.ToolStripMenuItemFeatureTypePtopFeature, Me.ToolStripMenuItemFeatureTypeRuledFeatue, Me.ToolStripMenuItemFeatureTypeDraftConicFeature, Me.ToolStripMenuItemFeatureGroup, Me.ToolStripMenuItemFeatureSet})
        resources.ApplyResources(Me.ToolStripDropDownButtonFeatureTypeFilter, "ToolStripDropDownButtonFeatureTypeFilter")
        Me.ToolStripDropDownButtonFeatureTypeFilter.Name = "ToolStripDropDownButtonFeatureTypeFilter"
        '
        'ToolStripMenuItemFeatureTypeAny
        '
        Me.ToolStripMenuItemFeatureTypeAny.Name = "ToolStripMenuItemFeatureTypeAny"
        resources.ApplyResources(Me.ToolStripMenuItemFeatureTypeAny, "ToolStripMenuItemFeatureTypeAny")
        '
        'ToolStripMenuItemFeatureTypeChainFeature
        '
        resources.ApplyResources(Me.ToolStripMenuItemFeatureTypeChainFeature, "ToolStripMenuItemFeatureTypeChainFeature")
        Me.ToolStripMenuItemFeatureTypeChainFeature.Name = "ToolStripMenuItemFeatureTypeChainFeature"
        '
        'ToolStripMenuItemFeatureTypePtopFeature
        '
        resources.ApplyResources(Me.ToolStripMenuItemFeatureTypePtopFeature, "ToolStripMenuItemFeatureTypePtopFeature")
        Me.ToolStripMenuItemFeatureTypePtopFeature.Name = "ToolStripMenuItemFeatureTypePtopFeature"
        '
        'ToolStripMenuItemFeatureTypeRuledFeatue
        '
        resources.ApplyResources(Me.ToolStripMenuItemFeatureTypeRuledFeatue, "ToolStripMenuItemFeatureTypeRuledFeatue")
        Me.ToolStripMenuItemFeatureTypeRuledFeatue.Name = "ToolStripMenuItemFeatureTypeRuledFeatue"
        '
        'ToolStripMenuItemFeatureTypeDraftConicFeature
        '
        resources.ApplyResources(Me.ToolStripMenuItemFeatureTypeDraftConicFeature, "ToolStripMenuItemFeatureTypeDraftConicFeature")
        Me.ToolStripMenuItemFeatureTypeDraftConicFeature.Name = "ToolStripMenuItemFeatureTypeDraftConicFeature"
        '
        'ToolStripMenuItemFeatureGroup
        '
        resources.ApplyResources(Me.ToolStripMenuItemFeatureGroup, "ToolStripMenuItemFeatureGroup")
        Me.ToolStripMenuItemFeatureGroup.Name = "ToolStripMenuItemFeatureGroup"
        '
        'ToolStripMenuItemFeatureSet
        '
        resources.ApplyResources(Me.ToolStripMenuItemFeatureSet, "ToolStripMenuItemFeatureSet")
        Me.ToolStripMenuItemFeatureSet.Name = "ToolStripMenuItemFeatureSet"
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelUnitFilter, Me.ToolStripDropDownButtonUnitFilter, Me.ToolStripStatusLabelFeatureTypeFilter, Me.ToolStripDropDownButtonFeatureTypeFilter, Me.ToolStripStatusLabelViewFilter, Me.ToolStripDropDownButtonPartTypeFilter})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabelUnitFilter
        '
        Me.ToolStripStatusLabelUnitFilter.Name = "ToolStripStatusLabelUnitFilter"
        resources.ApplyResources(Me.ToolStripStatusLabelUnitFilter, "ToolStripStatusLabelUnitFilter")
        '
        'ToolStripDropDownButtonUnitFilter
        '
        Me.ToolStripDropDownButtonUnitFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonUnitFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemUnitInch, Me.ToolStripMenuItemUnitMetric, Me.ToolStripMenuItemUnitNeutral})
        resources.ApplyResources(Me.ToolStripDropDownButtonUnitFilter, "ToolStripDropDownButtonUnitFilter")
        Me.ToolStripDropDownButtonUnitFilter.Name = "ToolStripDropDownButtonUnitFilter"
        '
        'ToolStripMenuItemUnitInch
        '
        Me.ToolStripMenuItemUnitInch.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItemUnitInch.Name = "ToolStripMenuItemUnitInch"
        resources.ApplyResources(Me.ToolStripMenuItemUnitInch, "ToolStripMenuItemUnitInch")
        '
        'ToolStripMenuItemUnitMetric
        '
        Me.ToolStripMenuItemUnitMetric.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItemUnitMetric.Name = "ToolStripMenuItemUnitMetric"
        resources.ApplyResources(Me.ToolStripMenuItemUnitMetric, "ToolStripMenuItemUnitMetric")
        '
        'ToolStripMenuItemUnitNeutral
        '
        Me.ToolStripMenuItemUnitNeutral.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItemUnitNeutral.Name = "ToolStripMenuItemUnitNeutral"
        resources.ApplyResources(Me.ToolStripMenuItemUnitNeutral, "ToolStripMenuItemUnitNeutral")
        '
        'ToolStripStatusLabelFeatureTypeFilter
        '
        Me.ToolStripStatusLabelFeatureTypeFilter.Name = "ToolStripStatusLabelFeatureTypeFilter"
        resources.ApplyResources(Me.ToolStripStatusLabelFeatureTypeFilter, "ToolStripStatusLabelFeatureTypeFilter")
        '
        'ToolStripStatusLabelViewFilter
        '
        Me.ToolStripStatusLabelViewFilter.Name = "ToolStripStatusLabelViewFilter"
        resources.ApplyResources(Me.ToolStripStatusLabelViewFilter, "ToolStripStatusLabelViewFilter")
        '
        'ToolStripDropDownButtonPartTypeFilter
        '
        Me.ToolStripDropDownButtonPartTypeFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonPartTypeFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemShowAll, Me.ToolStripMenuItemShowByPartType, Me.ToolStripMenuItemShowUnassigned})
        resources.ApplyResources(Me.ToolStripDropDownButtonPartTypeFilter, "ToolStripDropDownButtonPartTypeFilter")
        Me.ToolStripDropDownButtonPartTypeFilter.Name = "ToolStripDropDownButtonPartTypeFilter"
        '
        'ToolStripMenuItemShowAll
        '
        Me.ToolStripMenuItemShowAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItemShowAll.Name = "ToolStripMenuItemShowAll"
        resources.ApplyResources(Me.ToolStripMenuItemShowAll, "ToolStripMenuItemShowAll")
        '
        'ToolStripMenuItemShowByPartType
        '
        Me.ToolStripMenuItemShowByPartType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItemShowByPartType.Name = "ToolStripMenuItemShowByPartType"
        resources.ApplyResources(Me.ToolStripMenuItemShowByPartType, "ToolStripMenuItemShowByPartType")
        '
        'ToolStripMenuItemShowUnassigned
        '
        Me.ToolStripMenuItemShowUnassigned.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripMenuItemShowUnassigned.Name = "ToolStripMenuItemShowUnassigned"
        resources.ApplyResources(Me.ToolStripMenuItemShowUnassigned, "ToolStripMenuItemShowUnassigned")
        '
        'UltraExpandableGroupBoxVariables
        '
        Me.UltraExpandableGroupBoxVariables.Controls.Add(Me.UltraExpandableGroupBoxPanel3)
        resources.ApplyResources(Me.UltraExpandableGroupBoxVariables, "UltraExpandableGroupBoxVariables")
        Me.UltraExpandableGroupBoxVariables.ExpandedSize = New System.Drawing.Size(869, 112)
        Me.UltraExpandableGroupBoxVariables.Name = "UltraExpandableGroupBoxVariables"
        '
        'UltraExpandableGroupBoxPanel3
        '
        Me.UltraExpandableGroupBoxPanel3.Controls.Add(Me.VariableEditBox1)
        resources.ApplyResources(Me.UltraExpandableGroupBoxPanel3, "UltraExpandableGroupBoxPanel3")
        Me.UltraExpandableGroupBoxPanel3.Name = "UltraExpandableGroupBoxPanel3"
        '
        'ContextMenuStripVariables
        '
        Me.ContextMenuStripVariables.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddVariable, Me.ToolStripMenuItemEditVariable, Me.ToolStripMenuItemDeleteVariable})
        Me.ContextMenuStripVariables.Name = "ContextMenuStripVariables"
        resources.ApplyResources(Me.ContextMenuStripVariables, "ContextMenuStripVariables")
        '
        'ToolStripMenuItemAddVariable
        '
        resources.ApplyResources(Me.ToolStripMenuItemAddVariable, "ToolStripMenuItemAddVariable")
        Me.ToolStripMenuItemAddVariable.Name = "ToolStripMenuItemAddVariable"
        '
        'ToolStripMenuItemEditVariable
        '
        resources.ApplyResources(Me.ToolStripMenuItemEditVariable, "ToolStripMenuItemEditVariable")
        Me.ToolStripMenuItemEditVariable.Name = "ToolStripMenuItemEditVariable"
        '
        'ToolStripMenuItemDeleteVariable
        '
        resources.ApplyResources(Me.ToolStripMenuItemDeleteVariable, "ToolStripMenuItemDeleteVariable")
        Me.ToolStripMenuItemDeleteVariable.Name = "ToolStripMenuItemDeleteVariable"
        '
        'PanelVariables
        '
        Me.PanelVariables.Controls.Add(Me.UltraExpandableGroupBoxVariables)
        resources.ApplyResources(Me.PanelVariables, "PanelVariables")
        Me.PanelVariables.Name = "PanelVariables"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "featureptop")
        Me.ImageList1.Images.SetKeyName(1, "featureptopshared")
        Me.ImageList1.Images.SetKeyName(2, "featureset")
        Me.ImageList1.Images.SetKeyName(3, "featuresetshared")
        Me.ImageList1.Images.SetKeyName(4, "featurechain")
        Me.ImageList1.Images.SetKeyName(5, "featurechainshared")
        Me.ImageList1.Images.SetKeyName(6, "featuredraftshared")
        Me.ImageList1.Images.SetKeyName(7, "featuredraft")
        Me.ImageList1.Images.SetKeyName(8, "featureruledshared")
        Me.ImageList1.Images.SetKeyName(9, "featureruled")
        '
        'UltraExpandableGroupBoxPanel1
        '
        resources.ApplyResources(Me.UltraExpandableGroupBoxPanel1, "UltraExpandableGroupBoxPanel1")
        Me.UltraExpandableGroupBoxPanel1.Name = "UltraExpandableGroupBoxPanel1"
        '
        'UltraExpandableGroupBoxPanel2
        '
        resources.ApplyResources(Me.UltraExpandableGroupBoxPanel2, "UltraExpandableGroupBoxPanel2")
        Me.UltraExpandableGroupBoxPanel2.Name = "UltraExpandableGroupBoxPanel2"
        '
        'PanelRight
        '
        Me.PanelRight.Controls.Add(Me.PanelProperties)
        Me.PanelRight.Controls.Add(Me.Splitter1)
        Me.PanelRight.Controls.Add(Me.PanelProcesses)
        resources.ApplyResources(Me.PanelRight, "PanelRight")
        Me.PanelRight.Name = "PanelRight"
        '
        'PanelProperties
        '
        Me.PanelProperties.Controls.Add(Me.GroupBoxProperties)
        resources.ApplyResources(Me.PanelProperties, "PanelProperties")
        Me.PanelProperties.Name = "PanelProperties"
        '
        'GroupBoxProperties
        '
        Me.GroupBoxProperties.Controls.Add(Me.PropertyGrid1)
        resources.ApplyResources(Me.GroupBoxProperties, "GroupBoxProperties")
        Me.GroupBoxProperties.Name = "GroupBoxProperties"
        Me.GroupBoxProperties.TabStop = False
        '
        'PropertyGrid1
        '
        Me.PropertyGrid1.ContextMenuStrip = Me.ContextMenuStripPropGrid
        resources.ApplyResources(Me.PropertyGrid1, "PropertyGrid1")
        Me.PropertyGrid1.Name = "PropertyGrid1"
        Me.PropertyGrid1.PropertySort = System.Windows.Forms.PropertySort.Alphabetical
        '
        'ContextMenuStripPropGrid
        '
        Me.ContextMenuStripPropGrid.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPropGridToolbar, Me.ToolStripMenuItemPropGridHelpPane, Me.ToolStripMenuItemPropeGridSeperator1})
        Me.ContextMenuStripPropGrid.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStripPropGrid, "ContextMenuStripPropGrid")
        '
        'ToolStripMenuItemPropGridToolbar
        '
        Me.ToolStripMenuItemPropGridToolbar.Name = "ToolStripMenuItemPropGridToolbar"
        resources.ApplyResources(Me.ToolStripMenuItemPropGridToolbar, "ToolStripMenuItemPropGridToolbar")
        '
        'ToolStripMenuItemPropGridHelpPane
        '
        Me.ToolStripMenuItemPropGridHelpPane.Name = "ToolStripMenuItemPropGridHelpPane"
        resources.ApplyResources(Me.ToolStripMenuItemPropGridHelpPane, "ToolStripMenuItemPropGridHelpPane")
        '
        'ToolStripMenuItemPropeGridSeperator1
        '
        Me.ToolStripMenuItemPropeGridSeperator1.Name = "ToolStripMenuItemPropeGridSeperator1"
        resources.ApplyResources(Me.ToolStripMenuItemPropeGridSeperator1, "ToolStripMenuItemPropeGridSeperator1")
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'PanelProcesses
        '
        Me.PanelProcesses.Controls.Add(Me.ProcessesBox1)
        resources.ApplyResources(Me.PanelProcesses, "PanelProcesses")
        Me.PanelProcesses.Name = "PanelProcesses"
        '
        'ImageListRules
        '
        Me.ImageListRules.ImageStream = CType(resources.GetObject("ImageListRules.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListRules.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListRules.Images.SetKeyName(0, "closedfolder")
        Me.ImageListRules.Images.SetKeyName(1, "enum")
        Me.ImageListRules.Images.SetKeyName(2, "enumitem")
        Me.ImageListRules.Images.SetKeyName(3, "method")
        Me.ImageListRules.Images.SetKeyName(4, "openfolder")
        Me.ImageListRules.Images.SetKeyName(5, "class")
        Me.ImageListRules.Images.SetKeyName(6, "property")
        '
        'SplitterVariables
        '
        resources.ApplyResources(Me.SplitterVariables, "SplitterVariables")
        Me.SplitterVariables.Name = "SplitterVariables"
        Me.SplitterVariables.TabStop = False
        '
        'Splitter2
        '
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.TabStop = False
        '
        'ContextMenuStripTechnology
        '
        Me.ContextMenuStripTechnology.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddNewProcessStep})
        Me.ContextMenuStripTechnology.Name = "ContextMenuStripTechnology"
        resources.ApplyResources(Me.ContextMenuStripTechnology, "ContextMenuStripTechnology")
        '
        'ToolStripMenuItemAddNewProcessStep
        '
        Me.ToolStripMenuItemAddNewProcessStep.Name = "ToolStripMenuItemAddNewProcessStep"
        resources.ApplyResources(Me.ToolStripMenuItemAddNewProcessStep, "ToolStripMenuItemAddNewProcessStep")
        '
        'ProcessesBox1
        '
        Me.ProcessesBox1.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.ProcessesBox1, "ProcessesBox1")
        Me.ProcessesBox1.Name = "ProcessesBox1"
        '
        'PartsFeatures1
        '
        resources.ApplyResources(Me.PartsFeatures1, "PartsFeatures1")
        Me.PartsFeatures1.FeatureTypeFilter = BRIVORIO.CYBERIOManagerUI.PartsFeatures.TypeFilter.Any
        Me.PartsFeatures1.FeatureUnitFilter = BRIVORIO.CYBERIOManagerUI.PartsFeatures.UnitFilter.Any
        Me.PartsFeatures1.FeatureViewFilter = BRIVORIO.CYBERIOManagerUI.PartsFeatures.ViewFilter.ByPartType
        Me.PartsFeatures1.Name = "PartsFeatures1"
        '
        'VariableEditBox1
        '
        Me.VariableEditBox1.AutoScrollInDrag = False
        Me.VariableEditBox1.CurrentKey = Nothing
        resources.ApplyResources(Me.VariableEditBox1, "VariableEditBox1")
        Me.VariableEditBox1.Name = "VariableEditBox1"
        Me.VariableEditBox1.PageSettings = CType(resources.GetObject("VariableEditBox1.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.VariableEditBox1.PrintSettings = CType(resources.GetObject("VariableEditBox1.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'frmProcessTechnology
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelRight)
        Me.Controls.Add(Me.Splitter2)
        Me.Controls.Add(Me.PanelLeft)
        Me.Controls.Add(Me.SplitterVariables)
        Me.Controls.Add(Me.PanelVariables)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmProcessTechnology"
        Me.PanelLeft.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.UltraExpandableGroupBoxVariables, System.ComponentModel.ISupportInitialize).EndInit()
        Me.UltraExpandableGroupBoxVariables.ResumeLayout(False)
        Me.UltraExpandableGroupBoxPanel3.ResumeLayout(False)
        Me.ContextMenuStripVariables.ResumeLayout(False)
        Me.PanelVariables.ResumeLayout(False)
        Me.PanelRight.ResumeLayout(False)
        Me.PanelProperties.ResumeLayout(False)
        Me.GroupBoxProperties.ResumeLayout(False)
        Me.ContextMenuStripPropGrid.ResumeLayout(False)
        Me.PanelProcesses.ResumeLayout(False)
        Me.ContextMenuStripTechnology.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
	Friend WithEvents PanelLeft As System.Windows.Forms.Panel
	Friend WithEvents ToolStripDropDownButtonFeatureTypeFilter As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents ToolStripMenuItemFeatureTypeAny As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemFeatureTypeChainFeature As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemFeatureTypeDraftConicFeature As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemFeatureSet As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemFeatureTypePtopFeature As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemFeatureTypeRuledFeatue As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
	Friend WithEvents ToolStripDropDownButtonUnitFilter As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents ToolStripMenuItemUnitInch As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemUnitMetric As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemUnitNeutral As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents UltraExpandableGroupBoxVariables As Infragistics.Win.Misc.UltraExpandableGroupBox
	Friend WithEvents UltraExpandableGroupBoxPanel3 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
	Friend WithEvents PanelVariables As System.Windows.Forms.Panel
	Friend WithEvents ToolStripDropDownButtonPartTypeFilter As System.Windows.Forms.ToolStripDropDownButton
	Friend WithEvents ToolStripMenuItemShowAll As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemShowByPartType As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemShowUnassigned As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
	Friend WithEvents UltraExpandableGroupBoxPanel1 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
	Friend WithEvents UltraExpandableGroupBoxPanel2 As Infragistics.Win.Misc.UltraExpandableGroupBoxPanel
	Friend WithEvents ContextMenuStripVariables As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ToolStripMenuItemAddVariable As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemEditVariable As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemDeleteVariable As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PanelRight As System.Windows.Forms.Panel
	Friend WithEvents PartsFeatures1 As PartsFeatures
	Friend WithEvents VariableEditBox1 As VariableEditBox
	Friend WithEvents ContextMenuStripPropGrid As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ImageListRules As System.Windows.Forms.ImageList
	Friend WithEvents ToolStripMenuItemPropGridToolbar As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemPropGridHelpPane As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItemPropeGridSeperator1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents ToolStripStatusLabelUnitFilter As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabelFeatureTypeFilter As System.Windows.Forms.ToolStripStatusLabel
	Friend WithEvents ToolStripStatusLabelViewFilter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripMenuItemFeatureGroup As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents PanelProcesses As System.Windows.Forms.Panel
	Friend WithEvents ProcessesBox1 As ProcessesBox
	Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
	Friend WithEvents PanelProperties As System.Windows.Forms.Panel
	Friend WithEvents GroupBoxProperties As System.Windows.Forms.GroupBox
	Friend WithEvents PropertyGrid1 As System.Windows.Forms.PropertyGrid
	Friend WithEvents SplitterVariables As System.Windows.Forms.Splitter
	Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
	Friend WithEvents ContextMenuStripTechnology As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents ToolStripMenuItemAddNewProcessStep As System.Windows.Forms.ToolStripMenuItem
End Class
