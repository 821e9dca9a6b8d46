<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ProcessesBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ProcessesBox))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.GroupBoxProcesses = New System.Windows.Forms.GroupBox()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddNewProcess = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemEditProcessStep = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemDeleteProcessFromProcessStep = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemEditProcessRelationshipToFeatureCase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemMoveUp = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemMoveDown = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemCopy = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemAdvancedPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPasteAsLink = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemPasteToValuesAsLink = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripMenuItemFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemOpenFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItemSaveFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.MultiSelectTreeView1 = New BRIVORIO.CYBERIOManagerUI.MultiSelectTreeView()
        Me.GroupBoxProcesses.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "process")
        Me.ImageList1.Images.SetKeyName(1, "processexactmatch")
        Me.ImageList1.Images.SetKeyName(2, "processexactmatchshared")
        Me.ImageList1.Images.SetKeyName(3, "processshared")
        '
        'GroupBoxProcesses
        '
        Me.GroupBoxProcesses.Controls.Add(Me.MultiSelectTreeView1)
        resources.ApplyResources(Me.GroupBoxProcesses, "GroupBoxProcesses")
        Me.GroupBoxProcesses.Name = "GroupBoxProcesses"
        Me.GroupBoxProcesses.TabStop = False
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddNewProcess, Me.ToolStripMenuItemEditProcessStep, Me.ToolStripSeparator1, Me.ToolStripMenuItemDelete, Me.ToolStripMenuItemDeleteProcessFromProcessStep, Me.ToolStripMenuItemEditProcessRelationshipToFeatureCase, Me.ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare, Me.ToolStripSeparator2, Me.ToolStripMenuItemMoveUp, Me.ToolStripMenuItemMoveDown, Me.ToolStripSeparator4, Me.ToolStripMenuItemCopy, Me.ToolStripMenuItemPaste, Me.ToolStripMenuItemAdvancedPaste, Me.ToolStripMenuItem1, Me.ToolStripMenuItemCollapseAll, Me.ToolStripMenuItemExpandAll, Me.ToolStripSeparator5, Me.ToolStripMenuItemRename, Me.ToolStripSeparator3, Me.ToolStripMenuItemFile})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ToolStripMenuItemAddNewProcess
        '
        resources.ApplyResources(Me.ToolStripMenuItemAddNewProcess, "ToolStripMenuItemAddNewProcess")
        Me.ToolStripMenuItemAddNewProcess.Name = "ToolStripMenuItemAddNewProcess"
        '
        'ToolStripMenuItemEditProcessStep
        '
        resources.ApplyResources(Me.ToolStripMenuItemEditProcessStep, "ToolStripMenuItemEditProcessStep")
        Me.ToolStripMenuItemEditProcessStep.Name = "ToolStripMenuItemEditProcessStep"
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripMenuItemDelete
        '
        resources.ApplyResources(Me.ToolStripMenuItemDelete, "ToolStripMenuItemDelete")
        Me.ToolStripMenuItemDelete.Name = "ToolStripMenuItemDelete"
        '
        'ToolStripMenuItemDeleteProcessFromProcessStep
        '
        resources.ApplyResources(Me.ToolStripMenuItemDeleteProcessFromProcessStep, "ToolStripMenuItemDeleteProcessFromProcessStep")
        Me.ToolStripMenuItemDeleteProcessFromProcessStep.Name = "ToolStripMenuItemDeleteProcessFromProcessStep"
        '
        'ToolStripMenuItemEditProcessRelationshipToFeatureCase
        '
        resources.ApplyResources(Me.ToolStripMenuItemEditProcessRelationshipToFeatureCase, "ToolStripMenuItemEditProcessRelationshipToFeatureCase")
        Me.ToolStripMenuItemEditProcessRelationshipToFeatureCase.Name = "ToolStripMenuItemEditProcessRelationshipToFeatureCase"
        '
        'ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare
        '
        Me.ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare.Name = "ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare"
        resources.ApplyResources(Me.ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare, "ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'ToolStripMenuItemMoveUp
        '
        resources.ApplyResources(Me.ToolStripMenuItemMoveUp, "ToolStripMenuItemMoveUp")
        Me.ToolStripMenuItemMoveUp.Name = "ToolStripMenuItemMoveUp"
        '
        'ToolStripMenuItemMoveDown
        '
        resources.ApplyResources(Me.ToolStripMenuItemMoveDown, "ToolStripMenuItemMoveDown")
        Me.ToolStripMenuItemMoveDown.Name = "ToolStripMenuItemMoveDown"
        '
        'ToolStripSeparator4
        '
        Me.ToolStripSeparator4.Name = "ToolStripSeparator4"
        resources.ApplyResources(Me.ToolStripSeparator4, "ToolStripSeparator4")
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
        'ToolStripMenuItemAdvancedPaste
        '
        Me.ToolStripMenuItemAdvancedPaste.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemPasteAsLink, Me.ToolStripMenuItemPasteToValuesAsLink})
        Me.ToolStripMenuItemAdvancedPaste.Name = "ToolStripMenuItemAdvancedPaste"
        resources.ApplyResources(Me.ToolStripMenuItemAdvancedPaste, "ToolStripMenuItemAdvancedPaste")
        '
        'ToolStripMenuItemPasteAsLink
        '
        Me.ToolStripMenuItemPasteAsLink.Name = "ToolStripMenuItemPasteAsLink"
        resources.ApplyResources(Me.ToolStripMenuItemPasteAsLink, "ToolStripMenuItemPasteAsLink")
        '
        'ToolStripMenuItemPasteToValuesAsLink
        '
        Me.ToolStripMenuItemPasteToValuesAsLink.Name = "ToolStripMenuItemPasteToValuesAsLink"
        resources.ApplyResources(Me.ToolStripMenuItemPasteToValuesAsLink, "ToolStripMenuItemPasteToValuesAsLink")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'ToolStripMenuItemCollapseAll
        '
        Me.ToolStripMenuItemCollapseAll.Name = "ToolStripMenuItemCollapseAll"
        resources.ApplyResources(Me.ToolStripMenuItemCollapseAll, "ToolStripMenuItemCollapseAll")
        '
        'ToolStripMenuItemExpandAll
        '
        Me.ToolStripMenuItemExpandAll.Name = "ToolStripMenuItemExpandAll"
        resources.ApplyResources(Me.ToolStripMenuItemExpandAll, "ToolStripMenuItemExpandAll")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'ToolStripMenuItemRename
        '
        Me.ToolStripMenuItemRename.Name = "ToolStripMenuItemRename"
        resources.ApplyResources(Me.ToolStripMenuItemRename, "ToolStripMenuItemRename")
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'ToolStripMenuItemFile
        '
        Me.ToolStripMenuItemFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOpenFile, Me.ToolStripMenuItemSaveFile})
        Me.ToolStripMenuItemFile.Name = "ToolStripMenuItemFile"
        resources.ApplyResources(Me.ToolStripMenuItemFile, "ToolStripMenuItemFile")
        '
        'ToolStripMenuItemOpenFile
        '
        resources.ApplyResources(Me.ToolStripMenuItemOpenFile, "ToolStripMenuItemOpenFile")
        Me.ToolStripMenuItemOpenFile.Name = "ToolStripMenuItemOpenFile"
        '
        'ToolStripMenuItemSaveFile
        '
        resources.ApplyResources(Me.ToolStripMenuItemSaveFile, "ToolStripMenuItemSaveFile")
        Me.ToolStripMenuItemSaveFile.Name = "ToolStripMenuItemSaveFile"
        '
        'MultiSelectTreeView1
        '
        Me.MultiSelectTreeView1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.MultiSelectTreeView1, "MultiSelectTreeView1")
        Me.MultiSelectTreeView1.ImageList = Me.ImageList1
        Me.MultiSelectTreeView1.Name = "MultiSelectTreeView1"
        '
        'ProcessesBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxProcesses)
        Me.Name = "ProcessesBox"
        Me.GroupBoxProcesses.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents GroupBoxProcesses As System.Windows.Forms.GroupBox
    Friend WithEvents MultiSelectTreeView1 As MultiSelectTreeView
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemAddNewProcess As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditProcessStep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDelete As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteProcessFromProcessStep As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditProcessRelationshipToFeatureCase As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCopy As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOpenFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSaveFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemMoveUp As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemMoveDown As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripSeparator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemRename As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCollapseAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpandAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAdvancedPaste As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPasteAsLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPasteToValuesAsLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare As System.Windows.Forms.ToolStripMenuItem
End Class
