<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDefaultTechnology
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
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDefaultTechnology))
        Me.ContextMenuGroups = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemGroupsAdd = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsSeperator5 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemGroupsSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemGroupsFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemImport = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemExport = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemExportAll = New System.Windows.Forms.ToolStripMenuItem
        Me.SaveAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuSteps = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemStepsNew = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsAddAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsAdvancedEdit = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsCopy = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsPaste = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsDelete = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSeperator2 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsInvertSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSeperator3 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemStepsFile = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsSavePRC = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemStepsOpenPRC = New System.Windows.Forms.ToolStripMenuItem
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripStatusLabelFilter = New System.Windows.Forms.ToolStripStatusLabel
        Me.ToolStripDropDownButtonGroupFilter = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripMenuItemGroupFilterInch = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemGroupFilterMetric = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemGroupFilterNeutral = New System.Windows.Forms.ToolStripMenuItem
        Me.Splitter1 = New System.Windows.Forms.Splitter
        Me.PanelDefaultTechGroups = New System.Windows.Forms.Panel
        Me.Panel2 = New System.Windows.Forms.Panel
        Me.GroupBoxDefaultGroups = New System.Windows.Forms.GroupBox
        Me.ButtonAddDefaultGroup = New System.Windows.Forms.Button
        Me.ButtonEditDefaultGroup = New System.Windows.Forms.Button
        Me.ButtonDeleteDefaultGroup = New System.Windows.Forms.Button
        Me.ComboBoxDefaultGroups = New System.Windows.Forms.ComboBox
        Me.Panel = New System.Windows.Forms.Panel
        Me.GroupBoxDefaultTech = New System.Windows.Forms.GroupBox
        Me.CustomUltraGridDefaultSteps = New BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
        Me.Splitter2 = New System.Windows.Forms.Splitter
        Me.PanelTechPage = New System.Windows.Forms.Panel
        Me.ContextMenuGroups.SuspendLayout()
        Me.ContextMenuSteps.SuspendLayout()
        Me.StatusStrip1.SuspendLayout()
        Me.PanelDefaultTechGroups.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.GroupBoxDefaultGroups.SuspendLayout()
        Me.Panel.SuspendLayout()
        Me.GroupBoxDefaultTech.SuspendLayout()
        Me.SuspendLayout()
        '
        'ContextMenuGroups
        '
        Me.ContextMenuGroups.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemGroupsAdd, Me.MenuItemGroupsEdit, Me.MenuItemGroupsSeperator5, Me.MenuItemGroupsCopy, Me.MenuItemGroupsSeperator1, Me.MenuItemGroupsDelete, Me.MenuItemGroupsSeperator2, Me.MenuItemGroupsFile})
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
        'MenuItemGroupsSeperator1
        '
        Me.MenuItemGroupsSeperator1.Name = "MenuItemGroupsSeperator1"
        resources.ApplyResources(Me.MenuItemGroupsSeperator1, "MenuItemGroupsSeperator1")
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
        Me.MenuItemGroupsFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemImport, Me.MenuItemExport, Me.MenuItemExportAll, Me.SaveAllToolStripMenuItem})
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
        'SaveAllToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveAllToolStripMenuItem, "SaveAllToolStripMenuItem")
        Me.SaveAllToolStripMenuItem.Name = "SaveAllToolStripMenuItem"
        '
        'ContextMenuSteps
        '
        Me.ContextMenuSteps.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStepsNew, Me.MenuItemStepsAddAll, Me.MenuItemStepsEdit, Me.MenuItemStepsAdvancedEdit, Me.MenuItemStepsSeperator1, Me.MenuItemStepsCopy, Me.MenuItemStepsPaste, Me.ToolStripSeparator1, Me.MenuItemStepsDelete, Me.MenuItemStepsSeperator2, Me.MenuItemStepsSelectAll, Me.MenuItemStepsInvertSelection, Me.MenuItemStepsSeperator3, Me.MenuItemStepsFile})
        Me.ContextMenuSteps.Name = "ContextMenuSteps"
        resources.ApplyResources(Me.ContextMenuSteps, "ContextMenuSteps")
        '
        'MenuItemStepsNew
        '
        resources.ApplyResources(Me.MenuItemStepsNew, "MenuItemStepsNew")
        Me.MenuItemStepsNew.Name = "MenuItemStepsNew"
        '
        'MenuItemStepsAddAll
        '
        Me.MenuItemStepsAddAll.Name = "MenuItemStepsAddAll"
        resources.ApplyResources(Me.MenuItemStepsAddAll, "MenuItemStepsAddAll")
        '
        'MenuItemStepsEdit
        '
        resources.ApplyResources(Me.MenuItemStepsEdit, "MenuItemStepsEdit")
        Me.MenuItemStepsEdit.Name = "MenuItemStepsEdit"
        '
        'MenuItemStepsAdvancedEdit
        '
        Me.MenuItemStepsAdvancedEdit.Name = "MenuItemStepsAdvancedEdit"
        resources.ApplyResources(Me.MenuItemStepsAdvancedEdit, "MenuItemStepsAdvancedEdit")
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
        'MenuItemStepsFile
        '
        Me.MenuItemStepsFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemStepsSavePRC, Me.MenuItemStepsOpenPRC})
        Me.MenuItemStepsFile.Name = "MenuItemStepsFile"
        resources.ApplyResources(Me.MenuItemStepsFile, "MenuItemStepsFile")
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
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripStatusLabelFilter, Me.ToolStripDropDownButtonGroupFilter})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.StatusStrip1, "StatusStrip1")
        Me.StatusStrip1.Name = "StatusStrip1"
        '
        'ToolStripStatusLabelFilter
        '
        Me.ToolStripStatusLabelFilter.Name = "ToolStripStatusLabelFilter"
        resources.ApplyResources(Me.ToolStripStatusLabelFilter, "ToolStripStatusLabelFilter")
        '
        'ToolStripDropDownButtonGroupFilter
        '
        Me.ToolStripDropDownButtonGroupFilter.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.ToolStripDropDownButtonGroupFilter.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemGroupFilterInch, Me.ToolStripMenuItemGroupFilterMetric, Me.ToolStripMenuItemGroupFilterNeutral})
        resources.ApplyResources(Me.ToolStripDropDownButtonGroupFilter, "ToolStripDropDownButtonGroupFilter")
        Me.ToolStripDropDownButtonGroupFilter.Name = "ToolStripDropDownButtonGroupFilter"
        '
        'ToolStripMenuItemGroupFilterInch
        '
        Me.ToolStripMenuItemGroupFilterInch.Name = "ToolStripMenuItemGroupFilterInch"
        resources.ApplyResources(Me.ToolStripMenuItemGroupFilterInch, "ToolStripMenuItemGroupFilterInch")
        '
        'ToolStripMenuItemGroupFilterMetric
        '
        Me.ToolStripMenuItemGroupFilterMetric.Name = "ToolStripMenuItemGroupFilterMetric"
        resources.ApplyResources(Me.ToolStripMenuItemGroupFilterMetric, "ToolStripMenuItemGroupFilterMetric")
        '
        'ToolStripMenuItemGroupFilterNeutral
        '
        Me.ToolStripMenuItemGroupFilterNeutral.Name = "ToolStripMenuItemGroupFilterNeutral"
        resources.ApplyResources(Me.ToolStripMenuItemGroupFilterNeutral, "ToolStripMenuItemGroupFilterNeutral")
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'PanelDefaultTechGroups
        '
        Me.PanelDefaultTechGroups.Controls.Add(Me.Panel2)
        resources.ApplyResources(Me.PanelDefaultTechGroups, "PanelDefaultTechGroups")
        Me.PanelDefaultTechGroups.Name = "PanelDefaultTechGroups"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.GroupBoxDefaultGroups)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'GroupBoxDefaultGroups
        '
        Me.GroupBoxDefaultGroups.Controls.Add(Me.ButtonAddDefaultGroup)
        Me.GroupBoxDefaultGroups.Controls.Add(Me.ButtonEditDefaultGroup)
        Me.GroupBoxDefaultGroups.Controls.Add(Me.ButtonDeleteDefaultGroup)
        Me.GroupBoxDefaultGroups.Controls.Add(Me.ComboBoxDefaultGroups)
        resources.ApplyResources(Me.GroupBoxDefaultGroups, "GroupBoxDefaultGroups")
        Me.GroupBoxDefaultGroups.Name = "GroupBoxDefaultGroups"
        Me.GroupBoxDefaultGroups.TabStop = False
        '
        'ButtonAddDefaultGroup
        '
        resources.ApplyResources(Me.ButtonAddDefaultGroup, "ButtonAddDefaultGroup")
        Me.ButtonAddDefaultGroup.Name = "ButtonAddDefaultGroup"
        Me.ButtonAddDefaultGroup.UseVisualStyleBackColor = True
        '
        'ButtonEditDefaultGroup
        '
        resources.ApplyResources(Me.ButtonEditDefaultGroup, "ButtonEditDefaultGroup")
        Me.ButtonEditDefaultGroup.Name = "ButtonEditDefaultGroup"
        Me.ButtonEditDefaultGroup.UseVisualStyleBackColor = True
        '
        'ButtonDeleteDefaultGroup
        '
        resources.ApplyResources(Me.ButtonDeleteDefaultGroup, "ButtonDeleteDefaultGroup")
        Me.ButtonDeleteDefaultGroup.Name = "ButtonDeleteDefaultGroup"
        Me.ButtonDeleteDefaultGroup.UseVisualStyleBackColor = True
        '
        'ComboBoxDefaultGroups
        '
        Me.ComboBoxDefaultGroups.ContextMenuStrip = Me.ContextMenuGroups
        Me.ComboBoxDefaultGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDefaultGroups.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxDefaultGroups, "ComboBoxDefaultGroups")
        Me.ComboBoxDefaultGroups.Name = "ComboBoxDefaultGroups"
        '
        'Panel
        '
        Me.Panel.Controls.Add(Me.GroupBoxDefaultTech)
        Me.Panel.Controls.Add(Me.Splitter2)
        Me.Panel.Controls.Add(Me.PanelTechPage)
        resources.ApplyResources(Me.Panel, "Panel")
        Me.Panel.Name = "Panel"
        '
        'GroupBoxDefaultTech
        '
        Me.GroupBoxDefaultTech.Controls.Add(Me.CustomUltraGridDefaultSteps)
        resources.ApplyResources(Me.GroupBoxDefaultTech, "GroupBoxDefaultTech")
        Me.GroupBoxDefaultTech.Name = "GroupBoxDefaultTech"
        Me.GroupBoxDefaultTech.TabStop = False
        '
        'CustomUltraGridDefaultSteps
        '
        Me.CustomUltraGridDefaultSteps.AutoScrollInDrag = False
        Me.CustomUltraGridDefaultSteps.ContextMenuStrip = Me.ContextMenuSteps
        resources.ApplyResources(Me.CustomUltraGridDefaultSteps, "CustomUltraGridDefaultSteps")
        Me.CustomUltraGridDefaultSteps.Name = "CustomUltraGridDefaultSteps"
        Me.CustomUltraGridDefaultSteps.PageSettings = CType(resources.GetObject("CustomUltraGridDefaultSteps.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomUltraGridDefaultSteps.PrintSettings = CType(resources.GetObject("CustomUltraGridDefaultSteps.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'Splitter2
        '
        Me.Splitter2.BackColor = System.Drawing.SystemColors.Control
        resources.ApplyResources(Me.Splitter2, "Splitter2")
        Me.Splitter2.Name = "Splitter2"
        Me.Splitter2.TabStop = False
        '
        'PanelTechPage
        '
        Me.PanelTechPage.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.PanelTechPage, "PanelTechPage")
        Me.PanelTechPage.Name = "PanelTechPage"
        '
        'frmDefaultTechnology
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.Controls.Add(Me.PanelDefaultTechGroups)
        Me.Name = "frmDefaultTechnology"
        Me.ContextMenuGroups.ResumeLayout(False)
        Me.ContextMenuSteps.ResumeLayout(False)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        Me.PanelDefaultTechGroups.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.GroupBoxDefaultGroups.ResumeLayout(False)
        Me.Panel.ResumeLayout(False)
        Me.GroupBoxDefaultTech.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ContextMenuSteps As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ContextMenuGroups As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemGroupsAdd As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents MenuItemStepsNew As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsInvertSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemStepsAddAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupsSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents MenuItemStepsAdvancedEdit As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsSavePRC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemStepsOpenPRC As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupsFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemImport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemExport As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelDefaultTechGroups As System.Windows.Forms.Panel
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxDefaultGroups As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonAddDefaultGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonEditDefaultGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteDefaultGroup As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDefaultGroups As System.Windows.Forms.ComboBox
    Friend WithEvents Panel As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxDefaultTech As System.Windows.Forms.GroupBox
    Friend WithEvents CustomUltraGridDefaultSteps As BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
    Friend WithEvents ToolStripDropDownButtonGroupFilter As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripMenuItemGroupFilterInch As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemGroupFilterMetric As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemGroupFilterNeutral As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemExportAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripStatusLabelFilter As System.Windows.Forms.ToolStripStatusLabel
    Friend WithEvents Splitter2 As System.Windows.Forms.Splitter
    Friend WithEvents PanelTechPage As System.Windows.Forms.Panel
    Friend WithEvents SaveAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
