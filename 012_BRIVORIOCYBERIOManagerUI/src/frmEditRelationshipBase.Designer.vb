<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class frmEditRelationshipBase
	Inherits System.Windows.Forms.Form

	'Form overrides dispose to clean up the component list.
	<System.Diagnostics.DebuggerNonUserCode()> _
	Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing Then
			If Not (components Is Nothing) Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(disposing)
	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
		Me.components = New System.ComponentModel.Container()
		Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditRelationshipBase))
		Me.ButtonHelp = New System.Windows.Forms.Button()
		Me.Cancel_Button = New System.Windows.Forms.Button()
		Me.OK_Button = New System.Windows.Forms.Button()
		Me.GroupBox1 = New System.Windows.Forms.GroupBox()
		Me.CustomUltraGrid1 = New BRIVORIO.CYBERIOManagerUI.CustomUltraGrid()
		Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
		Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.InvertSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
		Me.SetSelectedAsMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.SetSelectedAsNonMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToggleSelectedMemberStateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
		Me.GroupByMemberNonMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
		Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
		Me.GroupBox1.SuspendLayout()
		Me.ContextMenuStrip1.SuspendLayout()
		Me.SuspendLayout()
		'
		'ButtonHelp
		'
		resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
		Me.ButtonHelp.Name = "ButtonHelp"
		Me.ButtonHelp.UseVisualStyleBackColor = True
		'
		'Cancel_Button
		'
		Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
		resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
		Me.Cancel_Button.Name = "Cancel_Button"
		Me.Cancel_Button.UseVisualStyleBackColor = True
		'
		'OK_Button
		'
		Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
		resources.ApplyResources(Me.OK_Button, "OK_Button")
		Me.OK_Button.Name = "OK_Button"
		Me.OK_Button.UseVisualStyleBackColor = True
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.CustomUltraGrid1)
		resources.ApplyResources(Me.GroupBox1, "GroupBox1")
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.TabStop = False
		'
		'CustomUltraGrid1
		'
		Me.CustomUltraGrid1.AutoScrollInDrag = False
		resources.ApplyResources(Me.CustomUltraGrid1, "CustomUltraGrid1")
		Me.CustomUltraGrid1.Name = "CustomUltraGrid1"
		Me.CustomUltraGrid1.PageSettings = CType(resources.GetObject("CustomUltraGrid1.PageSettings"), System.Drawing.Printing.PageSettings)
		Me.CustomUltraGrid1.PrintSettings = CType(resources.GetObject("CustomUltraGrid1.PrintSettings"), System.Drawing.Printing.PrinterSettings)
		'
		'ContextMenuStrip1
		'
		Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.InvertSelectionToolStripMenuItem, Me.ToolStripMenuItem1, Me.SetSelectedAsMemberToolStripMenuItem, Me.SetSelectedAsNonMemberToolStripMenuItem, Me.ToggleSelectedMemberStateToolStripMenuItem, Me.ToolStripMenuItem2, Me.GroupByMemberNonMemberToolStripMenuItem})
		Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
		resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
		'
		'SelectAllToolStripMenuItem
		'
		Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
		resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
		'
		'InvertSelectionToolStripMenuItem
		'
		Me.InvertSelectionToolStripMenuItem.Name = "InvertSelectionToolStripMenuItem"
		resources.ApplyResources(Me.InvertSelectionToolStripMenuItem, "InvertSelectionToolStripMenuItem")
		'
		'ToolStripMenuItem1
		'
		Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
		resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
		'
		'SetSelectedAsMemberToolStripMenuItem
		'
		Me.SetSelectedAsMemberToolStripMenuItem.Name = "SetSelectedAsMemberToolStripMenuItem"
		resources.ApplyResources(Me.SetSelectedAsMemberToolStripMenuItem, "SetSelectedAsMemberToolStripMenuItem")
		'
		'SetSelectedAsNonMemberToolStripMenuItem
		'
		Me.SetSelectedAsNonMemberToolStripMenuItem.Name = "SetSelectedAsNonMemberToolStripMenuItem"
		resources.ApplyResources(Me.SetSelectedAsNonMemberToolStripMenuItem, "SetSelectedAsNonMemberToolStripMenuItem")
		'
		'ToggleSelectedMemberStateToolStripMenuItem
		'
		Me.ToggleSelectedMemberStateToolStripMenuItem.Name = "ToggleSelectedMemberStateToolStripMenuItem"
		resources.ApplyResources(Me.ToggleSelectedMemberStateToolStripMenuItem, "ToggleSelectedMemberStateToolStripMenuItem")
		'
		'ToolStripMenuItem2
		'
		Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
		resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
		'
		'GroupByMemberNonMemberToolStripMenuItem
		'
		Me.GroupByMemberNonMemberToolStripMenuItem.Name = "GroupByMemberNonMemberToolStripMenuItem"
		resources.ApplyResources(Me.GroupByMemberNonMemberToolStripMenuItem, "GroupByMemberNonMemberToolStripMenuItem")
		'
		'ImageList1
		'
		Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
		Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
		Me.ImageList1.Images.SetKeyName(0, "information")
		'
		'frmEditRelationshipBase
		'
		Me.AcceptButton = Me.OK_Button
		resources.ApplyResources(Me, "$this")
		Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
		Me.CancelButton = Me.Cancel_Button
		Me.ContextMenuStrip = Me.ContextMenuStrip1
		Me.Controls.Add(Me.ButtonHelp)
		Me.Controls.Add(Me.Cancel_Button)
		Me.Controls.Add(Me.OK_Button)
		Me.Controls.Add(Me.GroupBox1)
		Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
		Me.MaximizeBox = False
		Me.MinimizeBox = False
		Me.Name = "frmEditRelationshipBase"
		Me.ShowInTaskbar = False
		Me.GroupBox1.ResumeLayout(False)
		Me.ContextMenuStrip1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
	Friend WithEvents ButtonHelp As System.Windows.Forms.Button
	Friend WithEvents Cancel_Button As System.Windows.Forms.Button
	Friend WithEvents OK_Button As System.Windows.Forms.Button
	Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
	Friend WithEvents CustomUltraGrid1 As BRIVORIO.CYBERIOManagerUI.CustomUltraGrid
	Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
	Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents InvertSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents SetSelectedAsMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents SetSelectedAsNonMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToggleSelectedMemberStateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
	Friend WithEvents GroupByMemberNonMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
	Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
End Class
