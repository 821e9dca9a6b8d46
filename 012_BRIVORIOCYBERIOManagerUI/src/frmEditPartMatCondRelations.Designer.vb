<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmEditPartMatCondRelations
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmEditPartMatCondRelations))
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InvertSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SetSelectedAsMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SetSelectedAsNonMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToggleSelectedMemberStateToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator
        Me.GroupByMemberNonMemberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.TextBoxMatClass = New System.Windows.Forms.TextBox
        Me.CustomUltraGrid1 = New CustomUltraGrid
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.OK_Button = New System.Windows.Forms.Button
        Me.Cancel_Button = New System.Windows.Forms.Button
        Me.ContextMenuStrip1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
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
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.TextBoxMatClass)
        Me.GroupBox1.Controls.Add(Me.CustomUltraGrid1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'TextBoxMatClass
        '
        Me.TextBoxMatClass.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.TextBoxMatClass, "TextBoxMatClass")
        Me.TextBoxMatClass.Name = "TextBoxMatClass"
        Me.TextBoxMatClass.ReadOnly = True
        '
        'CustomUltraGrid1
        '
        Me.CustomUltraGrid1.AutoScrollInDrag = False
        Me.CustomUltraGrid1.ContextMenuStrip = Me.ContextMenuStrip1
        resources.ApplyResources(Me.CustomUltraGrid1, "CustomUltraGrid1")
        Me.CustomUltraGrid1.Name = "CustomUltraGrid1"
        Me.CustomUltraGrid1.PageSettings = CType(resources.GetObject("CustomUltraGrid1.PageSettings"), System.Drawing.Printing.PageSettings)
        Me.CustomUltraGrid1.PrintSettings = CType(resources.GetObject("CustomUltraGrid1.PrintSettings"), System.Drawing.Printing.PrinterSettings)
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ButtonHelp.Name = "ButtonHelp"
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'frmEditPartMatCondRelations
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmEditPartMatCondRelations"
        Me.ShowInTaskbar = False
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents InvertSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents SetSelectedAsMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SetSelectedAsNonMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToggleSelectedMemberStateToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents GroupByMemberNonMemberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents CustomUltraGrid1 As CustomUltraGrid
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents TextBoxMatClass As System.Windows.Forms.TextBox
End Class
