<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddItem
    Inherits TemplateUserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddItem))
        Me.label2 = New System.Windows.Forms.Label()
        Me.label1 = New System.Windows.Forms.Label()
        Me.listBoxAvailableItems = New System.Windows.Forms.ListBox()
        Me.listBoxCurrentEntry = New System.Windows.Forms.ListBox()
        Me.ButtonUpdate = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.TextBoxNewItemName = New System.Windows.Forms.TextBox()
        Me.RadioButtonNew = New System.Windows.Forms.RadioButton()
        Me.RadioButtonExitingItem = New System.Windows.Forms.RadioButton()
        Me.PanelExistingItemList = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UltraButtonRemove = New System.Windows.Forms.Button()
        Me.UltraButtonAdd = New System.Windows.Forms.Button()
        Me.TreeView1 = New System.Windows.Forms.TreeView()
        Me.ContextMenuStrip2 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.EditToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.GroupBox1.SuspendLayout()
        Me.PanelExistingItemList.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.ContextMenuStrip2.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.SuspendLayout()
        '
        'label3
        '
        resources.ApplyResources(Me.label3, "label3")
        '
        'textBox1
        '
        resources.ApplyResources(Me.textBox1, "textBox1")
        '
        'label2
        '
        resources.ApplyResources(Me.label2, "label2")
        Me.label2.Name = "label2"
        '
        'label1
        '
        resources.ApplyResources(Me.label1, "label1")
        Me.label1.Name = "label1"
        '
        'listBoxAvailableItems
        '
        resources.ApplyResources(Me.listBoxAvailableItems, "listBoxAvailableItems")
        Me.listBoxAvailableItems.Name = "listBoxAvailableItems"
        Me.listBoxAvailableItems.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'listBoxCurrentEntry
        '
        resources.ApplyResources(Me.listBoxCurrentEntry, "listBoxCurrentEntry")
        Me.listBoxCurrentEntry.Name = "listBoxCurrentEntry"
        Me.listBoxCurrentEntry.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'ButtonUpdate
        '
        resources.ApplyResources(Me.ButtonUpdate, "ButtonUpdate")
        Me.ButtonUpdate.Name = "ButtonUpdate"
        Me.ButtonUpdate.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.ButtonAdd)
        Me.GroupBox1.Controls.Add(Me.TextBoxNewItemName)
        Me.GroupBox1.Controls.Add(Me.RadioButtonNew)
        Me.GroupBox1.Controls.Add(Me.RadioButtonExitingItem)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ButtonAdd
        '
        resources.ApplyResources(Me.ButtonAdd, "ButtonAdd")
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'TextBoxNewItemName
        '
        resources.ApplyResources(Me.TextBoxNewItemName, "TextBoxNewItemName")
        Me.TextBoxNewItemName.Name = "TextBoxNewItemName"
        '
        'RadioButtonNew
        '
        resources.ApplyResources(Me.RadioButtonNew, "RadioButtonNew")
        Me.RadioButtonNew.Name = "RadioButtonNew"
        Me.RadioButtonNew.UseVisualStyleBackColor = True
        '
        'RadioButtonExitingItem
        '
        resources.ApplyResources(Me.RadioButtonExitingItem, "RadioButtonExitingItem")
        Me.RadioButtonExitingItem.Checked = True
        Me.RadioButtonExitingItem.Name = "RadioButtonExitingItem"
        Me.RadioButtonExitingItem.TabStop = True
        Me.RadioButtonExitingItem.UseVisualStyleBackColor = True
        '
        'PanelExistingItemList
        '
        resources.ApplyResources(Me.PanelExistingItemList, "PanelExistingItemList")
        Me.PanelExistingItemList.Controls.Add(Me.Panel2)
        Me.PanelExistingItemList.Controls.Add(Me.TreeView1)
        Me.PanelExistingItemList.Controls.Add(Me.label1)
        Me.PanelExistingItemList.Controls.Add(Me.label2)
        Me.PanelExistingItemList.Name = "PanelExistingItemList"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Controls.Add(Me.UltraButtonRemove)
        Me.Panel2.Controls.Add(Me.UltraButtonAdd)
        Me.Panel2.Controls.Add(Me.listBoxCurrentEntry)
        Me.Panel2.Controls.Add(Me.listBoxAvailableItems)
        Me.Panel2.Name = "Panel2"
        '
        'UltraButtonRemove
        '
        resources.ApplyResources(Me.UltraButtonRemove, "UltraButtonRemove")
        Me.UltraButtonRemove.Name = "UltraButtonRemove"
        Me.UltraButtonRemove.UseVisualStyleBackColor = True
        '
        'UltraButtonAdd
        '
        resources.ApplyResources(Me.UltraButtonAdd, "UltraButtonAdd")
        Me.UltraButtonAdd.Name = "UltraButtonAdd"
        Me.UltraButtonAdd.UseVisualStyleBackColor = True
        '
        'TreeView1
        '
        resources.ApplyResources(Me.TreeView1, "TreeView1")
        Me.TreeView1.ContextMenuStrip = Me.ContextMenuStrip2
        Me.TreeView1.HideSelection = False
        Me.TreeView1.ImageList = Me.ImageList1
        Me.TreeView1.Name = "TreeView1"
        '
        'ContextMenuStrip2
        '
        Me.ContextMenuStrip2.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.EditToolStripMenuItem})
        Me.ContextMenuStrip2.Name = "ContextMenuStrip2"
        resources.ApplyResources(Me.ContextMenuStrip2, "ContextMenuStrip2")
        '
        'EditToolStripMenuItem
        '
        Me.EditToolStripMenuItem.Name = "EditToolStripMenuItem"
        resources.ApplyResources(Me.EditToolStripMenuItem, "EditToolStripMenuItem")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ARROW12C.ICO")
        Me.ImageList1.Images.SetKeyName(1, "CHECK1.ICO")
        Me.ImageList1.Images.SetKeyName(2, "3D Folder.ico")
        '
        'Panel1
        '
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Controls.Add(Me.GroupBox1)
        Me.Panel1.Controls.Add(Me.PanelExistingItemList)
        Me.Panel1.Name = "Panel1"
        '
        'AddItem
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonUpdate)
        Me.Name = "AddItem"
        Me.Controls.SetChildIndex(Me.label3, 0)
        Me.Controls.SetChildIndex(Me.ButtonUpdate, 0)
        Me.Controls.SetChildIndex(Me.ButtonCancel, 0)
        Me.Controls.SetChildIndex(Me.textBox1, 0)
        Me.Controls.SetChildIndex(Me.Panel1, 0)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelExistingItemList.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.ContextMenuStrip2.ResumeLayout(False)
        Me.Panel1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Private WithEvents label2 As System.Windows.Forms.Label
    Private WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents listBoxAvailableItems As System.Windows.Forms.ListBox
    Friend WithEvents listBoxCurrentEntry As System.Windows.Forms.ListBox
    Friend WithEvents ButtonUpdate As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonNew As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonExitingItem As System.Windows.Forms.RadioButton
    Friend WithEvents PanelExistingItemList As System.Windows.Forms.Panel
    Friend WithEvents TextBoxNewItemName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents TreeView1 As System.Windows.Forms.TreeView
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraButtonRemove As System.Windows.Forms.Button
    Friend WithEvents UltraButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ContextMenuStrip2 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents EditToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
End Class
