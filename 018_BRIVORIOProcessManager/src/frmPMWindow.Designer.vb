<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPMWindow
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmPMWindow))
        Dim WatermarkImage1 As LidorSystems.IntegralUI.Style.WatermarkImage = New LidorSystems.IntegralUI.Style.WatermarkImage()
        Me.ExpandableGroupBoxProcSteps = New BRIVORIO.Controls.ExpandableGroupBox()
        Me.ContextMenuStripProcesses = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.SaveChangesToCYBERIOToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ExpandableGroupBoxFeatures = New BRIVORIO.Controls.ExpandableGroupBox()
        Me.PanelProcSteps = New System.Windows.Forms.Panel()
        Me.ToolStrip2 = New System.Windows.Forms.ToolStrip()
        Me.Proc_ToolStrip_NewProcess = New System.Windows.Forms.ToolStripButton()
        Me.Proc_ToolStrip_Edit = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator9 = New System.Windows.Forms.ToolStripSeparator()
        Me.Proc_ToolStrip_Delete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.Proc_ToolStrip_Open = New System.Windows.Forms.ToolStripSplitButton()
        Me.Proc_ToolStrip_Save = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator8 = New System.Windows.Forms.ToolStripSeparator()
        Me.Proc_ToolStrip_ProcSteps = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolStripMenuItemSolidMillTraditional = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillProduction = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillFreeForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillMold = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillMold5Axis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidTurn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillTurn = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillTurnFreeForm = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillTurnMold = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidMillTurnMold5Axis = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidWireGold = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSolidWirePlatinum = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.Proc_ToolStrip_ApplyToAll = New System.Windows.Forms.ToolStripButton()
        Me.Proc_ToolStrip_SaveCYBERIOChanges = New System.Windows.Forms.ToolStripButton()
        Me.PanelFeatures = New System.Windows.Forms.Panel()
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonApply = New System.Windows.Forms.ToolStripSplitButton()
        Me.ApplyCurrentProcessToAllFeaturesToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonExit = New System.Windows.Forms.ToolStripButton()
        Me.HelpToolStripButton = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.Fea_ToolStrip_NewFeaType = New System.Windows.Forms.ToolStripButton()
        Me.Fea_ToolStrip_EditFeaType = New System.Windows.Forms.ToolStripButton()
        Me.Fea_ToolStrip_Delete = New System.Windows.Forms.ToolStripButton()
        Me.ToolStripSeparator7 = New System.Windows.Forms.ToolStripSeparator()
        Me.Fea_ToolStrip_RefreshAll = New System.Windows.Forms.ToolStripButton()
        Me.Fea_ToolStrip_SaveToDB = New System.Windows.Forms.ToolStripButton()
        Me.Splitter1 = New System.Windows.Forms.Splitter()
        Me.PanelStatus = New System.Windows.Forms.Panel()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.UltraProgressBar1 = New Infragistics.Win.UltraWinProgressBar.UltraProgressBar()
        Me.ProcessTree1 = New BRIVORIO.ProcessManager.ProcessTree()
        Me.CustomGridFeatures = New BRIVORIO.ProcessManager.CustomGrid()
        Me.ExpandableGroupBoxProcSteps.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxProcSteps.SuspendLayout()
        Me.ContextMenuStripProcesses.SuspendLayout()
        Me.ExpandableGroupBoxFeatures.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBoxFeatures.SuspendLayout()
        Me.PanelProcSteps.SuspendLayout()
        Me.ToolStrip2.SuspendLayout()
        Me.PanelFeatures.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.PanelStatus.SuspendLayout()
        CType(Me.ProcessTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.CustomGridFeatures, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ExpandableGroupBoxProcSteps
        '
        Me.ExpandableGroupBoxProcSteps.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxProcSteps.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxProcSteps.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxProcSteps.BorderWidth = 1
        Me.ExpandableGroupBoxProcSteps.Caption = "Process Steps"
        Me.ExpandableGroupBoxProcSteps.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxProcSteps.CollapsedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxProcSteps.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxProcSteps.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxProcSteps.ControlsPanel.Controls.Add(Me.ProcessTree1)
        resources.ApplyResources(Me.ExpandableGroupBoxProcSteps.ControlsPanel, "ExpandableGroupBoxProcSteps.ControlsPanel")
        Me.ExpandableGroupBoxProcSteps.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxProcSteps.Curvature = 4
        Me.ExpandableGroupBoxProcSteps.DisableCollapsing = True
        resources.ApplyResources(Me.ExpandableGroupBoxProcSteps, "ExpandableGroupBoxProcSteps")
        Me.ExpandableGroupBoxProcSteps.Expanded = True
        Me.ExpandableGroupBoxProcSteps.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxProcSteps.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxProcSteps.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.Vertical
        Me.ExpandableGroupBoxProcSteps.Name = "ExpandableGroupBoxProcSteps"
        '
        'ContextMenuStripProcesses
        '
        Me.ContextMenuStripProcesses.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemCopy, Me.ToolStripMenuItemPaste, Me.ToolStripMenuItemDelete, Me.ToolStripSeparator1, Me.ToolStripMenuItem1, Me.ToolStripSeparator3, Me.ToolStripMenuItemExpandAll, Me.ToolStripMenuItemCollapseAll, Me.ToolStripSeparator6, Me.SaveChangesToCYBERIOToolStripMenuItem})
        Me.ContextMenuStripProcesses.Name = "ContextMenuStripProcesses"
        resources.ApplyResources(Me.ContextMenuStripProcesses, "ContextMenuStripProcesses")
        '
        'ToolStripMenuItemCopy
        '
        resources.ApplyResources(Me.ToolStripMenuItemCopy, "ToolStripMenuItemCopy")
        Me.ToolStripMenuItemCopy.Name = "ToolStripMenuItemCopy"
        '
        'ToolStripMenuItemPaste
        '
        resources.ApplyResources(Me.ToolStripMenuItemPaste, "ToolStripMenuItemPaste")
        Me.ToolStripMenuItemPaste.Name = "ToolStripMenuItemPaste"
        '
        'ToolStripMenuItemDelete
        '
        resources.ApplyResources(Me.ToolStripMenuItemDelete, "ToolStripMenuItemDelete")
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripMenuItemExpandAll
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpandAll, "ToolStripMenuItemExpandAll")
        Me.ToolStripMenuItemExpandAll.Name = "ToolStripMenuItemExpandAll"
        '
        'ToolStripMenuItemCollapseAll
        '
        resources.ApplyResources(Me.ToolStripMenuItemCollapseAll, "ToolStripMenuItemCollapseAll")
        Me.ToolStripMenuItemCollapseAll.Name = "ToolStripMenuItemCollapseAll"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'SaveChangesToCYBERIOToolStripMenuItem
        '
        resources.ApplyResources(Me.SaveChangesToCYBERIOToolStripMenuItem, "SaveChangesToCYBERIOToolStripMenuItem")
        Me.SaveChangesToCYBERIOToolStripMenuItem.Name = "SaveChangesToCYBERIOToolStripMenuItem"
        '
        'ExpandableGroupBoxFeatures
        '
        Me.ExpandableGroupBoxFeatures.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBoxFeatures.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBoxFeatures.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBoxFeatures.BorderWidth = 1
        Me.ExpandableGroupBoxFeatures.Caption = "Features"
        Me.ExpandableGroupBoxFeatures.CollapsedImage = CType(resources.GetObject("ExpandableGroupBoxFeatures.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBoxFeatures.ControlsPanel
        '
        Me.ExpandableGroupBoxFeatures.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBoxFeatures.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBoxFeatures.ControlsPanel.Controls.Add(Me.CustomGridFeatures)
        resources.ApplyResources(Me.ExpandableGroupBoxFeatures.ControlsPanel, "ExpandableGroupBoxFeatures.ControlsPanel")
        Me.ExpandableGroupBoxFeatures.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBoxFeatures.Curvature = 4
        Me.ExpandableGroupBoxFeatures.DisableCollapsing = True
        resources.ApplyResources(Me.ExpandableGroupBoxFeatures, "ExpandableGroupBoxFeatures")
        Me.ExpandableGroupBoxFeatures.Expanded = True
        Me.ExpandableGroupBoxFeatures.ExpandedImage = CType(resources.GetObject("ExpandableGroupBoxFeatures.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBoxFeatures.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.Vertical
        Me.ExpandableGroupBoxFeatures.Name = "ExpandableGroupBoxFeatures"
        '
        'PanelProcSteps
        '
        Me.PanelProcSteps.Controls.Add(Me.ExpandableGroupBoxProcSteps)
        Me.PanelProcSteps.Controls.Add(Me.ToolStrip2)
        resources.ApplyResources(Me.PanelProcSteps, "PanelProcSteps")
        Me.PanelProcSteps.Name = "PanelProcSteps"
        '
        'ToolStrip2
        '
        Me.ToolStrip2.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.Proc_ToolStrip_NewProcess, Me.Proc_ToolStrip_Edit, Me.ToolStripSeparator9, Me.Proc_ToolStrip_Delete, Me.ToolStripSeparator10, Me.Proc_ToolStrip_Open, Me.Proc_ToolStrip_Save, Me.ToolStripSeparator8, Me.Proc_ToolStrip_ProcSteps, Me.ToolStripSeparator4, Me.Proc_ToolStrip_ApplyToAll, Me.Proc_ToolStrip_SaveCYBERIOChanges})
        resources.ApplyResources(Me.ToolStrip2, "ToolStrip2")
        Me.ToolStrip2.Name = "ToolStrip2"
        '
        'Proc_ToolStrip_NewProcess
        '
        Me.Proc_ToolStrip_NewProcess.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_NewProcess, "Proc_ToolStrip_NewProcess")
        Me.Proc_ToolStrip_NewProcess.Name = "Proc_ToolStrip_NewProcess"
        '
        'Proc_ToolStrip_Edit
        '
        Me.Proc_ToolStrip_Edit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_Edit, "Proc_ToolStrip_Edit")
        Me.Proc_ToolStrip_Edit.Name = "Proc_ToolStrip_Edit"
        '
        'ToolStripSeparator9
        '
        Me.ToolStripSeparator9.Name = "ToolStripSeparator9"
        resources.ApplyResources(Me.ToolStripSeparator9, "ToolStripSeparator9")
        '
        'Proc_ToolStrip_Delete
        '
        Me.Proc_ToolStrip_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_Delete, "Proc_ToolStrip_Delete")
        Me.Proc_ToolStrip_Delete.Name = "Proc_ToolStrip_Delete"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'Proc_ToolStrip_Open
        '
        Me.Proc_ToolStrip_Open.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_Open, "Proc_ToolStrip_Open")
        Me.Proc_ToolStrip_Open.Name = "Proc_ToolStrip_Open"
        '
        'Proc_ToolStrip_Save
        '
        Me.Proc_ToolStrip_Save.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_Save, "Proc_ToolStrip_Save")
        Me.Proc_ToolStrip_Save.Name = "Proc_ToolStrip_Save"
        '
        'ToolStripSeparator8
        '
        Me.ToolStripSeparator8.Name = "ToolStripSeparator8"
        resources.ApplyResources(Me.ToolStripSeparator8, "ToolStripSeparator8")
        '
        'Proc_ToolStrip_ProcSteps
        '
        Me.Proc_ToolStrip_ProcSteps.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.Proc_ToolStrip_ProcSteps.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemSolidMillTraditional, Me.ToolStripMenuItemSolidMillProduction, Me.ToolStripMenuItemSolidMillFreeForm, Me.ToolStripMenuItemSolidMillMold, Me.ToolStripMenuItemSolidMillMold5Axis, Me.ToolStripMenuItemSolidTurn, Me.ToolStripMenuItemSolidMillTurn, Me.ToolStripMenuItemSolidMillTurnFreeForm, Me.ToolStripMenuItemSolidMillTurnMold, Me.ToolStripMenuItemSolidMillTurnMold5Axis, Me.ToolStripMenuItemSolidWireGold, Me.ToolStripMenuItemSolidWirePlatinum})
        resources.ApplyResources(Me.Proc_ToolStrip_ProcSteps, "Proc_ToolStrip_ProcSteps")
        Me.Proc_ToolStrip_ProcSteps.Name = "Proc_ToolStrip_ProcSteps"
        '
        'ToolStripMenuItemSolidMillTraditional
        '
        Me.ToolStripMenuItemSolidMillTraditional.Name = "ToolStripMenuItemSolidMillTraditional"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillTraditional, "ToolStripMenuItemSolidMillTraditional")
        '
        'ToolStripMenuItemSolidMillProduction
        '
        Me.ToolStripMenuItemSolidMillProduction.Name = "ToolStripMenuItemSolidMillProduction"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillProduction, "ToolStripMenuItemSolidMillProduction")
        '
        'ToolStripMenuItemSolidMillFreeForm
        '
        Me.ToolStripMenuItemSolidMillFreeForm.Name = "ToolStripMenuItemSolidMillFreeForm"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillFreeForm, "ToolStripMenuItemSolidMillFreeForm")
        '
        'ToolStripMenuItemSolidMillMold
        '
        Me.ToolStripMenuItemSolidMillMold.Name = "ToolStripMenuItemSolidMillMold"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillMold, "ToolStripMenuItemSolidMillMold")
        '
        'ToolStripMenuItemSolidMillMold5Axis
        '
        Me.ToolStripMenuItemSolidMillMold5Axis.Name = "ToolStripMenuItemSolidMillMold5Axis"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillMold5Axis, "ToolStripMenuItemSolidMillMold5Axis")
        '
        'ToolStripMenuItemSolidTurn
        '
        Me.ToolStripMenuItemSolidTurn.Name = "ToolStripMenuItemSolidTurn"
        resources.ApplyResources(Me.ToolStripMenuItemSolidTurn, "ToolStripMenuItemSolidTurn")
        '
        'ToolStripMenuItemSolidMillTurn
        '
        Me.ToolStripMenuItemSolidMillTurn.Name = "ToolStripMenuItemSolidMillTurn"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillTurn, "ToolStripMenuItemSolidMillTurn")
        '
        'ToolStripMenuItemSolidMillTurnFreeForm
        '
        Me.ToolStripMenuItemSolidMillTurnFreeForm.Name = "ToolStripMenuItemSolidMillTurnFreeForm"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillTurnFreeForm, "ToolStripMenuItemSolidMillTurnFreeForm")
        '
        'ToolStripMenuItemSolidMillTurnMold
        '
        Me.ToolStripMenuItemSolidMillTurnMold.Name = "ToolStripMenuItemSolidMillTurnMold"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillTurnMold, "ToolStripMenuItemSolidMillTurnMold")
        '
        'ToolStripMenuItemSolidMillTurnMold5Axis
        '
        Me.ToolStripMenuItemSolidMillTurnMold5Axis.Name = "ToolStripMenuItemSolidMillTurnMold5Axis"
        resources.ApplyResources(Me.ToolStripMenuItemSolidMillTurnMold5Axis, "ToolStripMenuItemSolidMillTurnMold5Axis")
        '
        'ToolStripMenuItemSolidWireGold
        '
        Me.ToolStripMenuItemSolidWireGold.Name = "ToolStripMenuItemSolidWireGold"
        resources.ApplyResources(Me.ToolStripMenuItemSolidWireGold, "ToolStripMenuItemSolidWireGold")
        '
        'ToolStripMenuItemSolidWirePlatinum
        '
        Me.ToolStripMenuItemSolidWirePlatinum.Name = "ToolStripMenuItemSolidWirePlatinum"
        resources.ApplyResources(Me.ToolStripMenuItemSolidWirePlatinum, "ToolStripMenuItemSolidWirePlatinum")
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
        '
        'Proc_ToolStrip_ApplyToAll
        '
        Me.Proc_ToolStrip_ApplyToAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_ApplyToAll, "Proc_ToolStrip_ApplyToAll")
        Me.Proc_ToolStrip_ApplyToAll.Name = "Proc_ToolStrip_ApplyToAll"
        '
        'Proc_ToolStrip_SaveCYBERIOChanges
        '
        Me.Proc_ToolStrip_SaveCYBERIOChanges.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Proc_ToolStrip_SaveCYBERIOChanges, "Proc_ToolStrip_SaveCYBERIOChanges")
        Me.Proc_ToolStrip_SaveCYBERIOChanges.Name = "Proc_ToolStrip_SaveCYBERIOChanges"
        '
        'PanelFeatures
        '
        Me.PanelFeatures.Controls.Add(Me.ExpandableGroupBoxFeatures)
        resources.ApplyResources(Me.PanelFeatures, "PanelFeatures")
        Me.PanelFeatures.Name = "PanelFeatures"
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonApply, Me.ToolStripButtonExit, Me.HelpToolStripButton, Me.ToolStripSeparator2, Me.Fea_ToolStrip_NewFeaType, Me.Fea_ToolStrip_EditFeaType, Me.Fea_ToolStrip_Delete, Me.ToolStripSeparator7, Me.Fea_ToolStrip_RefreshAll, Me.Fea_ToolStrip_SaveToDB})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButtonApply
        '
        Me.ToolStripButtonApply.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ApplyCurrentProcessToAllFeaturesToolStripMenuItem})
        resources.ApplyResources(Me.ToolStripButtonApply, "ToolStripButtonApply")
        Me.ToolStripButtonApply.Name = "ToolStripButtonApply"
        '
        'ApplyCurrentProcessToAllFeaturesToolStripMenuItem
        '
        Me.ApplyCurrentProcessToAllFeaturesToolStripMenuItem.Name = "ApplyCurrentProcessToAllFeaturesToolStripMenuItem"
        resources.ApplyResources(Me.ApplyCurrentProcessToAllFeaturesToolStripMenuItem, "ApplyCurrentProcessToAllFeaturesToolStripMenuItem")
        '
        'ToolStripButtonExit
        '
        resources.ApplyResources(Me.ToolStripButtonExit, "ToolStripButtonExit")
        Me.ToolStripButtonExit.Name = "ToolStripButtonExit"
        '
        'HelpToolStripButton
        '
        Me.HelpToolStripButton.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        resources.ApplyResources(Me.HelpToolStripButton, "HelpToolStripButton")
        Me.HelpToolStripButton.Name = "HelpToolStripButton"
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'Fea_ToolStrip_NewFeaType
        '
        Me.Fea_ToolStrip_NewFeaType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Fea_ToolStrip_NewFeaType, "Fea_ToolStrip_NewFeaType")
        Me.Fea_ToolStrip_NewFeaType.Name = "Fea_ToolStrip_NewFeaType"
        '
        'Fea_ToolStrip_EditFeaType
        '
        Me.Fea_ToolStrip_EditFeaType.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Fea_ToolStrip_EditFeaType, "Fea_ToolStrip_EditFeaType")
        Me.Fea_ToolStrip_EditFeaType.Name = "Fea_ToolStrip_EditFeaType"
        '
        'Fea_ToolStrip_Delete
        '
        Me.Fea_ToolStrip_Delete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Fea_ToolStrip_Delete, "Fea_ToolStrip_Delete")
        Me.Fea_ToolStrip_Delete.Name = "Fea_ToolStrip_Delete"
        '
        'ToolStripSeparator7
        '
        Me.ToolStripSeparator7.Name = "ToolStripSeparator7"
        resources.ApplyResources(Me.ToolStripSeparator7, "ToolStripSeparator7")
        '
        'Fea_ToolStrip_RefreshAll
        '
        Me.Fea_ToolStrip_RefreshAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Fea_ToolStrip_RefreshAll, "Fea_ToolStrip_RefreshAll")
        Me.Fea_ToolStrip_RefreshAll.Name = "Fea_ToolStrip_RefreshAll"
        '
        'Fea_ToolStrip_SaveToDB
        '
        Me.Fea_ToolStrip_SaveToDB.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.Fea_ToolStrip_SaveToDB, "Fea_ToolStrip_SaveToDB")
        Me.Fea_ToolStrip_SaveToDB.Name = "Fea_ToolStrip_SaveToDB"
        '
        'Splitter1
        '
        resources.ApplyResources(Me.Splitter1, "Splitter1")
        Me.Splitter1.Name = "Splitter1"
        Me.Splitter1.TabStop = False
        '
        'PanelStatus
        '
        Me.PanelStatus.Controls.Add(Me.Label1)
        Me.PanelStatus.Controls.Add(Me.UltraProgressBar1)
        resources.ApplyResources(Me.PanelStatus, "PanelStatus")
        Me.PanelStatus.Name = "PanelStatus"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'UltraProgressBar1
        '
        resources.ApplyResources(Me.UltraProgressBar1, "UltraProgressBar1")
        Me.UltraProgressBar1.Name = "UltraProgressBar1"
        Me.UltraProgressBar1.Style = CType(3, Infragistics.Win.UltraWinProgressBar.ProgressBarStyle)
        '
        'ProcessTree1
        '
        Me.ProcessTree1.AllowDrag = True
        Me.ProcessTree1.AllowDrop = True
        Me.ProcessTree1.CheckBoxes = True
        Me.ProcessTree1.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.ProcessTree1.ContentPanel.Location = CType(resources.GetObject("ProcessTree1.ContentPanel.Location"), System.Drawing.Point)
        Me.ProcessTree1.ContentPanel.Name = ""
        Me.ProcessTree1.ContentPanel.Size = CType(resources.GetObject("ProcessTree1.ContentPanel.Size"), System.Drawing.Size)
        Me.ProcessTree1.ContentPanel.TabIndex = CType(resources.GetObject("ProcessTree1.ContentPanel.TabIndex"), Integer)
        Me.ProcessTree1.ContentPanel.TabStop = False
        Me.ProcessTree1.ContextMenuStrip = Me.ContextMenuStripProcesses
        Me.ProcessTree1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.ProcessTree1, "ProcessTree1")
        Me.ProcessTree1.DragDropMode = CType(1, LidorSystems.IntegralUI.DragDropMode)
        Me.ProcessTree1.Name = "ProcessTree1"
        Me.ProcessTree1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.ProcessTree1.WatermarkImage = WatermarkImage1
        '
        'CustomGridFeatures
        '
        Me.CustomGridFeatures.AllowDrop = True
        Me.CustomGridFeatures.AutoScrollInDrag = False
        Me.CustomGridFeatures.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.CustomGridFeatures.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.CustomGridFeatures.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.True
        Me.CustomGridFeatures.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.CustomGridFeatures.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.CustomGridFeatures.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.CustomGridFeatures.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        resources.ApplyResources(Me.CustomGridFeatures, "CustomGridFeatures")
        Me.CustomGridFeatures.Name = "CustomGridFeatures"
        Me.CustomGridFeatures.PageSettings = CType(resources.GetObject("CustomGridFeatures.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomGridFeatures.PrintSettings = CType(resources.GetObject("CustomGridFeatures.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'frmPMWindow
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelProcSteps)
        Me.Controls.Add(Me.PanelStatus)
        Me.Controls.Add(Me.Splitter1)
        Me.Controls.Add(Me.PanelFeatures)
        Me.Controls.Add(Me.ToolStrip1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmPMWindow"
        Me.ShowInTaskbar = False
        Me.ExpandableGroupBoxProcSteps.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxProcSteps.ResumeLayout(False)
        Me.ContextMenuStripProcesses.ResumeLayout(False)
        Me.ExpandableGroupBoxFeatures.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBoxFeatures.ResumeLayout(False)
        Me.PanelProcSteps.ResumeLayout(False)
        Me.PanelProcSteps.PerformLayout()
        Me.ToolStrip2.ResumeLayout(False)
        Me.ToolStrip2.PerformLayout()
        Me.PanelFeatures.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.PanelStatus.ResumeLayout(False)
        CType(Me.ProcessTree1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.CustomGridFeatures, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CustomGridFeatures As CustomGrid
    Friend WithEvents ExpandableGroupBoxFeatures As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents PanelProcSteps As System.Windows.Forms.Panel
    Friend WithEvents PanelFeatures As System.Windows.Forms.Panel
    Friend WithEvents ExpandableGroupBoxProcSteps As BRIVORIO.Controls.ExpandableGroupBox
    Friend WithEvents ToolStrip1 As System.Windows.Forms.ToolStrip
    Friend WithEvents ToolStripButtonExit As System.Windows.Forms.ToolStripButton
    Friend WithEvents HelpToolStripButton As System.Windows.Forms.ToolStripButton
    Friend WithEvents Splitter1 As System.Windows.Forms.Splitter
    Friend WithEvents ProcessTree1 As BRIVORIO.ProcessManager.ProcessTree
    Friend WithEvents ContextMenuStripProcesses As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpandAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCollapseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator6 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Fea_ToolStrip_RefreshAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStrip2 As System.Windows.Forms.ToolStrip
    Friend WithEvents Proc_ToolStrip_NewProcess As System.Windows.Forms.ToolStripButton
    Friend WithEvents Proc_ToolStrip_Edit As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator9 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Proc_ToolStrip_Save As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator8 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Proc_ToolStrip_ProcSteps As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents Proc_ToolStrip_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator10 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Proc_ToolStrip_ApplyToAll As System.Windows.Forms.ToolStripButton
    Friend WithEvents Fea_ToolStrip_Delete As System.Windows.Forms.ToolStripButton
    Friend WithEvents Fea_ToolStrip_NewFeaType As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripSeparator7 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents Fea_ToolStrip_EditFeaType As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripMenuItemSolidMillTraditional As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillProduction As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillFreeForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillMold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillMold5Axis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidTurn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillTurn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillTurnFreeForm As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillTurnMold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidMillTurnMold5Axis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidWireGold As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSolidWirePlatinum As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Fea_ToolStrip_SaveToDB As System.Windows.Forms.ToolStripButton
    Friend WithEvents ToolStripButtonApply As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ApplyCurrentProcessToAllFeaturesToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SaveChangesToCYBERIOToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Proc_ToolStrip_SaveCYBERIOChanges As System.Windows.Forms.ToolStripButton
    Friend WithEvents Proc_ToolStrip_Open As System.Windows.Forms.ToolStripSplitButton
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PanelStatus As System.Windows.Forms.Panel
    Friend WithEvents UltraProgressBar1 As Infragistics.Win.UltraWinProgressBar.UltraProgressBar
    Friend WithEvents Label1 As System.Windows.Forms.Label

End Class
