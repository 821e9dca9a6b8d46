<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCuttingTools
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCuttingTools))
        Me.ContextMenuGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemGroupsAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsSeperator5 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemImport = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemExport = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemExportAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsSeperator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsAdvanced = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuTools = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemStepsNew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsToolMembership = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsAddToGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemToolsRemoveFromGroup = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsInvertSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSeperator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSavePRC = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsOpenPRC = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsAdvanced = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsCreateGuidLookup = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsCreateToolIdLookup = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsRefresh = New System.Windows.Forms.ToolStripMenuItem
        Me.PanelGrids = New System.Windows.Forms.Panel
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelBottomgrid = New System.Windows.Forms.Panel
        Me.GroupBoxTools = New System.Windows.Forms.GroupBox
        Me.CustomUltraGridTools = New BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
        Me.PanelTopGrid = New System.Windows.Forms.Panel
        Me.Panel1 = New System.Windows.Forms.Panel
        Me.GroupBoxToolGroups = New System.Windows.Forms.GroupBox
        Me.ButtonAddToolGroup = New System.Windows.Forms.Button
        Me.ButtonEditToolGroup = New System.Windows.Forms.Button
        Me.ButtonDeleteToolGroup = New System.Windows.Forms.Button
        Me.ComboBoxToolGroups = New System.Windows.Forms.ComboBox
        Me.ToolStripStatusLabelFilter = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripDropDownButtonFilter = New System.Windows.Forms.ToolStripDropDownButton
        Me.ShowAllToolsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowToolsByToolGroupsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripDropDownButtonAddToolsToEsprit = New System.Windows.Forms.ToolStripDropDownButton
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ContextMenuGroups.SuspendLayout()
        Me.ContextMenuTools.SuspendLayout()
        Me.PanelGrids.SuspendLayout()
        Me.PanelBottomgrid.SuspendLayout()
        Me.GroupBoxTools.SuspendLayout()
        Me.PanelTopGrid.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBoxToolGroups.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuGroups
        '
        Me.ContextMenuGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemGroupsAdd, Me.MenuItemGroupsEdit, Me.MenuItemGroupsSeperator5, Me.MenuItemGroupsCopy, Me.ToolStripSeparator3, Me.MenuItemGroupsDelete, Me.MenuItemGroupsSeperator2, Me.MenuItemGroupsFile, Me.MenuItemGroupsSeperator4, Me.MenuItemGroupsAdvanced})
        Me.ContextMenuGroups.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuGroups, "ContextMenuGroups")
        '
        'MenuItemGroupsAdd
        '
        resources.ApplyResources(Me.MenuItemGroupsAdd, "MenuItemGroupsAdd")
        Me.MenuItemGroupsAdd.Name = "MenuItemGroupsAdd"
        '
        'MenuItemGroupsEdit
        '
        resources.ApplyResources(Me.MenuItemGroupsEdit, "MenuItemGroupsEdit")
        Me.MenuItemGroupsEdit.Name = "MenuItemGroupsEdit"
        '
        'MenuItemGroupsSeperator5
        '
        Me.MenuItemGroupsSeperator5.Name = "MenuItemGroupsSeperator5"
        resources.ApplyResources(Me.MenuItemGroupsSeperator5, "MenuItemGroupsSeperator5")
        '
        'MenuItemGroupsCopy
        '
        resources.ApplyResources(Me.MenuItemGroupsCopy, "MenuItemGroupsCopy")
        Me.MenuItemGroupsCopy.Name = "MenuItemGroupsCopy"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'MenuItemGroupsDelete
        '
        resources.ApplyResources(Me.MenuItemGroupsDelete, "MenuItemGroupsDelete")
        Me.MenuItemGroupsDelete.Name = "MenuItemGroupsDelete"
        '
        'MenuItemGroupsSeperator2
        '
        Me.MenuItemGroupsSeperator2.Name = "MenuItemGroupsSeperator2"
        resources.ApplyResources(Me.MenuItemGroupsSeperator2, "MenuItemGroupsSeperator2")
        '
        'MenuItemGroupsFile
        '
        Me.MenuItemGroupsFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemImport, Me.MenuItemExport, Me.MenuItemExportAll})
        Me.MenuItemGroupsFile.Name = "MenuItemGroupsFile"
        resources.ApplyResources(Me.MenuItemGroupsFile, "MenuItemGroupsFile")
        '
        'MenuItemImport
        '
        resources.ApplyResources(Me.MenuItemImport, "MenuItemImport")
        Me.MenuItemImport.Name = "MenuItemImport"
        '
        'MenuItemExport
        '
        resources.ApplyResources(Me.MenuItemExport, "MenuItemExport")
        Me.MenuItemExport.Name = "MenuItemExport"
        '
        'MenuItemExportAll
        '
        resources.ApplyResources(Me.MenuItemExportAll, "MenuItemExportAll")
        Me.MenuItemExportAll.Name = "MenuItemExportAll"
        '
        'MenuItemGroupsSeperator4
        '
        Me.MenuItemGroupsSeperator4.Name = "MenuItemGroupsSeperator4"
        resources.ApplyResources(Me.MenuItemGroupsSeperator4, "MenuItemGroupsSeperator4")
        '
        'MenuItemGroupsAdvanced
        '
        Me.MenuItemGroupsAdvanced.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemGroupsRefresh})
        Me.MenuItemGroupsAdvanced.Name = "MenuItemGroupsAdvanced"
        resources.ApplyResources(Me.MenuItemGroupsAdvanced, "MenuItemGroupsAdvanced")
        '
        'MenuItemGroupsRefresh
        '
        resources.ApplyResources(Me.MenuItemGroupsRefresh, "MenuItemGroupsRefresh")
        Me.MenuItemGroupsRefresh.Name = "MenuItemGroupsRefresh"
        '
        'ContextMenuTools
        '
        Me.ContextMenuTools.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStepsNew, Me.MenuItemStepsEdit, Me.MenuItemStepsSeperator1, Me.MenuItemStepsCopy, Me.MenuItemStepsPaste, Me.ToolStripSeparator1, Me.MenuItemStepsToolMembership, Me.ToolStripSeparator4, Me.MenuItemStepsAddToGroup, Me.MenuItemToolsRemoveFromGroup, Me.MenuItemStepsDelete, Me.MenuItemStepsSeperator2, Me.MenuItemStepsSelectAll, Me.MenuItemStepsInvertSelection, Me.MenuItemStepsSeperator3, Me.MenuItemStepFile, Me.MenuItemStepsAdvanced})
        Me.ContextMenuTools.Name = "ContextMenuSteps"
        resources.ApplyResources(Me.ContextMenuTools, "ContextMenuTools")
        '
        'MenuItemStepsNew
        '
        resources.ApplyResources(Me.MenuItemStepsNew, "MenuItemStepsNew")
        Me.MenuItemStepsNew.Name = "MenuItemStepsNew"
        '
        'MenuItemStepsEdit
        '
        resources.ApplyResources(Me.MenuItemStepsEdit, "MenuItemStepsEdit")
        Me.MenuItemStepsEdit.Name = "MenuItemStepsEdit"
        '
        'MenuItemStepsSeperator1
        '
        Me.MenuItemStepsSeperator1.Name = "MenuItemStepsSeperator1"
        resources.ApplyResources(Me.MenuItemStepsSeperator1, "MenuItemStepsSeperator1")
        '
        'MenuItemStepsCopy
        '
        resources.ApplyResources(Me.MenuItemStepsCopy, "MenuItemStepsCopy")
        Me.MenuItemStepsCopy.Name = "MenuItemStepsCopy"
        '
        'MenuItemStepsPaste
        '
        resources.ApplyResources(Me.MenuItemStepsPaste, "MenuItemStepsPaste")
        Me.MenuItemStepsPaste.Name = "MenuItemStepsPaste"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'MenuItemStepsToolMembership
        '
        Me.MenuItemStepsToolMembership.Name = "MenuItemStepsToolMembership"
        resources.ApplyResources(Me.MenuItemStepsToolMembership, "MenuItemStepsToolMembership")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'MenuItemStepsAddToGroup
        '
        Me.MenuItemStepsAddToGroup.Name = "MenuItemStepsAddToGroup"
        resources.ApplyResources(Me.MenuItemStepsAddToGroup, "MenuItemStepsAddToGroup")
        '
        'MenuItemToolsRemoveFromGroup
        '
        resources.ApplyResources(Me.MenuItemToolsRemoveFromGroup, "MenuItemToolsRemoveFromGroup")
        Me.MenuItemToolsRemoveFromGroup.Name = "MenuItemToolsRemoveFromGroup"
        '
        'MenuItemStepsDelete
        '
        resources.ApplyResources(Me.MenuItemStepsDelete, "MenuItemStepsDelete")
        Me.MenuItemStepsDelete.Name = "MenuItemStepsDelete"
        '
        'MenuItemStepsSeperator2
        '
        Me.MenuItemStepsSeperator2.Name = "MenuItemStepsSeperator2"
        resources.ApplyResources(Me.MenuItemStepsSeperator2, "MenuItemStepsSeperator2")
        '
        'MenuItemStepsSelectAll
        '
        Me.MenuItemStepsSelectAll.Name = "MenuItemStepsSelectAll"
        resources.ApplyResources(Me.MenuItemStepsSelectAll, "MenuItemStepsSelectAll")
        '
        'MenuItemStepsInvertSelection
        '
        Me.MenuItemStepsInvertSelection.Name = "MenuItemStepsInvertSelection"
        resources.ApplyResources(Me.MenuItemStepsInvertSelection, "MenuItemStepsInvertSelection")
        '
        'MenuItemStepsSeperator3
        '
        Me.MenuItemStepsSeperator3.Name = "MenuItemStepsSeperator3"
        resources.ApplyResources(Me.MenuItemStepsSeperator3, "MenuItemStepsSeperator3")
        '
        'MenuItemStepFile
        '
        Me.MenuItemStepFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStepsSavePRC, Me.MenuItemStepsOpenPRC})
        Me.MenuItemStepFile.Name = "MenuItemStepFile"
        resources.ApplyResources(Me.MenuItemStepFile, "MenuItemStepFile")
        '
        'MenuItemStepsSavePRC
        '
        resources.ApplyResources(Me.MenuItemStepsSavePRC, "MenuItemStepsSavePRC")
        Me.MenuItemStepsSavePRC.Name = "MenuItemStepsSavePRC"
        '
        'MenuItemStepsOpenPRC
        '
        resources.ApplyResources(Me.MenuItemStepsOpenPRC, "MenuItemStepsOpenPRC")
        Me.MenuItemStepsOpenPRC.Name = "MenuItemStepsOpenPRC"
        '
        'MenuItemStepsAdvanced
        '
        Me.MenuItemStepsAdvanced.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStepsCreateGuidLookup, Me.MenuItemStepsCreateToolIdLookup, Me.ToolStripSeparator2, Me.MenuItemStepsRefresh})
        Me.MenuItemStepsAdvanced.Name = "MenuItemStepsAdvanced"
        resources.ApplyResources(Me.MenuItemStepsAdvanced, "MenuItemStepsAdvanced")
        '
        'MenuItemStepsCreateGuidLookup
        '
        Me.MenuItemStepsCreateGuidLookup.Name = "MenuItemStepsCreateGuidLookup"
        resources.ApplyResources(Me.MenuItemStepsCreateGuidLookup, "MenuItemStepsCreateGuidLookup")
        '
        'MenuItemStepsCreateToolIdLookup
        '
        Me.MenuItemStepsCreateToolIdLookup.Name = "MenuItemStepsCreateToolIdLookup"
        resources.ApplyResources(Me.MenuItemStepsCreateToolIdLookup, "MenuItemStepsCreateToolIdLookup")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'MenuItemStepsRefresh
        '
        resources.ApplyResources(Me.MenuItemStepsRefresh, "MenuItemStepsRefresh")
        Me.MenuItemStepsRefresh.Name = "MenuItemStepsRefresh"
        '
        'PanelGrids
        '
        Me.PanelGrids.Controls.Add(Me.Splitter1)
        Me.PanelGrids.Controls.Add(Me.PanelBottomgrid)
        Me.PanelGrids.Controls.Add(Me.PanelTopGrid)
        resources.ApplyResources(Me.PanelGrids, "PanelGrids")
        Me.PanelGrids.Name = "PanelGrids"
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'PanelBottomgrid
        '
        Me.PanelBottomgrid.Controls.Add(Me.GroupBoxTools)
        resources.ApplyResources(Me.PanelBottomgrid, "PanelBottomgrid")
        Me.PanelBottomgrid.Name = "PanelBottomgrid"
        '
        'GroupBoxTools
        '
        Me.GroupBoxTools.Controls.Add(Me.CustomUltraGridTools)
        resources.ApplyResources(Me.GroupBoxTools, "GroupBoxTools")
        Me.GroupBoxTools.Name = "GroupBoxTools"
        Me.GroupBoxTools.TabStop = False
        '
        'CustomUltraGridTools
        '
        Me.CustomUltraGridTools.AutoScrollInDrag = False
        Me.CustomUltraGridTools.ContextMenuStrip = Me.ContextMenuTools
        resources.ApplyResources(Me.CustomUltraGridTools, "CustomUltraGridTools")
        Me.CustomUltraGridTools.Name = "CustomUltraGridTools"
        Me.CustomUltraGridTools.PageSettings = CType(resources.GetObject("CustomUltraGridTools.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomUltraGridTools.PrintSettings = CType(resources.GetObject("CustomUltraGridTools.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'PanelTopGrid
        '
        Me.PanelTopGrid.Controls.Add(Me.Panel1)
        resources.ApplyResources(Me.PanelTopGrid, "PanelTopGrid")
        Me.PanelTopGrid.Name = "PanelTopGrid"
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.GroupBoxToolGroups)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'GroupBoxToolGroups
        '
        Me.GroupBoxToolGroups.Controls.Add(Me.ButtonAddToolGroup)
        Me.GroupBoxToolGroups.Controls.Add(Me.ButtonEditToolGroup)
        Me.GroupBoxToolGroups.Controls.Add(Me.ButtonDeleteToolGroup)
        Me.GroupBoxToolGroups.Controls.Add(Me.ComboBoxToolGroups)
        resources.ApplyResources(Me.GroupBoxToolGroups, "GroupBoxToolGroups")
        Me.GroupBoxToolGroups.Name = "GroupBoxToolGroups"
        Me.GroupBoxToolGroups.TabStop = False
        '
        'ButtonAddToolGroup
        '
        resources.ApplyResources(Me.ButtonAddToolGroup, "ButtonAddToolGroup")
        Me.ButtonAddToolGroup.Name = "ButtonAddToolGroup"
        Me.ButtonAddToolGroup.UseVisualStyleBackColor = True
        '
        'ButtonEditToolGroup
        '
        resources.ApplyResources(Me.ButtonEditToolGroup, "ButtonEditToolGroup")
        Me.ButtonEditToolGroup.Name = "ButtonEditToolGroup"
        Me.ButtonEditToolGroup.UseVisualStyleBackColor = True
        '
        'ButtonDeleteToolGroup
        '
        resources.ApplyResources(Me.ButtonDeleteToolGroup, "ButtonDeleteToolGroup")
        Me.ButtonDeleteToolGroup.Name = "ButtonDeleteToolGroup"
        Me.ButtonDeleteToolGroup.UseVisualStyleBackColor = True
        '
        'ComboBoxToolGroups
        '
        Me.ComboBoxToolGroups.ContextMenuStrip = Me.ContextMenuGroups
        Me.ComboBoxToolGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxToolGroups.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxToolGroups, "ComboBoxToolGroups")
        Me.ComboBoxToolGroups.Name = "ComboBoxToolGroups"
        '
        'ToolStripStatusLabelFilter
        '
        Me.ToolStripStatusLabelFilter.Name = "ToolStripStatusLabelFilter"
        resources.ApplyResources(Me.ToolStripStatusLabelFilter, "ToolStripStatusLabelFilter")
        '
        'ToolStripDropDownButtonFilter
        '
        Me.ToolStripDropDownButtonFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ShowAllToolsToolStripMenuItem, Me.ShowToolsByToolGroupsToolStripMenuItem, Me.ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripDropDownButtonFilter, "ToolStripDropDownButtonFilter")
        Me.ToolStripDropDownButtonFilter.Name = "ToolStripDropDownButtonFilter"
        '
        'ShowAllToolsToolStripMenuItem
        '
        Me.ShowAllToolsToolStripMenuItem.Name = "ShowAllToolsToolStripMenuItem"
        resources.ApplyResources(Me.ShowAllToolsToolStripMenuItem, "ShowAllToolsToolStripMenuItem")
        '
        'ShowToolsByToolGroupsToolStripMenuItem
        '
        Me.ShowToolsByToolGroupsToolStripMenuItem.Name = "ShowToolsByToolGroupsToolStripMenuItem"
        resources.ApplyResources(Me.ShowToolsByToolGroupsToolStripMenuItem, "ShowToolsByToolGroupsToolStripMenuItem")
        '
        'ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem
        '
        Me.ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem.Name = "ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem"
        resources.ApplyResources(Me.ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem, "ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem")
        '
        'ToolStripDropDownButtonAddToolsToEsprit
        '
        resources.ApplyResources(Me.ToolStripDropDownButtonAddToolsToEsprit, "ToolStripDropDownButtonAddToolsToEsprit")
        Me.ToolStripDropDownButtonAddToolsToEsprit.Name = "ToolStripDropDownButtonAddToolsToEsprit"
        Me.ToolStripDropDownButtonAddToolsToEsprit.ShowDropDownArrow = False
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelFilter, Me.ToolStripDropDownButtonFilter, Me.ToolStripDropDownButtonAddToolsToEsprit})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'frmCuttingTools
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelGrids)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Name = "frmCuttingTools"
        Me.ContextMenuGroups.ResumeLayout(False)
        Me.ContextMenuTools.ResumeLayout(False)
        Me.PanelGrids.ResumeLayout(False)
        Me.PanelBottomgrid.ResumeLayout(False)
        Me.GroupBoxTools.ResumeLayout(False)
        Me.PanelTopGrid.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.GroupBoxToolGroups.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuTools As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemStepsNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsInvertSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ContextMenuGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemGroupsAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupsSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemToolsRemoveFromGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelGrids As System.Windows.Forms.Panel
    Friend WithEvents PanelBottomgrid As System.Windows.Forms.Panel
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItemStepsAddToGroup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsAdvanced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsCreateGuidLookup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsCreateToolIdLookup As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsAdvanced As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsRefresh As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSavePRC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsOpenPRC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelTopGrid As System.Windows.Forms.Panel
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxToolGroups As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxToolGroups As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonAddToolGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonEditToolGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteToolGroup As System.Windows.Forms.Button
    Friend WithEvents GroupBoxTools As System.Windows.Forms.GroupBox
    Friend WithEvents MenuItemExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripStatusLabelFilter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents ToolStripDropDownButtonFilter As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ShowAllToolsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowToolsByToolGroupsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripDropDownButtonAddToolsToEsprit As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuItemStepsToolMembership As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents CustomUltraGridTools As BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
End Class
