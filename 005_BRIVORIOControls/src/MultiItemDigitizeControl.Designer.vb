<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class MultiItemDigitizeControl
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelDigitizeControl = New System.Windows.Forms.Panel()
        Me.UltraTree1 = New Infragistics.Win.UltraWinTree.UltraTree()
        Me.PanelSelectionArrow = New System.Windows.Forms.Panel()
        Me.ButtonDigitize = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InverSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.PanelDigitizeControl.SuspendLayout()
        CType(Me.UltraTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.PanelSelectionArrow.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelDigitizeControl
        '
        Me.PanelDigitizeControl.Controls.Add(Me.UltraTree1)
        Me.PanelDigitizeControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelDigitizeControl.Location = New System.Drawing.Point(0, 0)
        Me.PanelDigitizeControl.Name = "PanelDigitizeControl"
        Me.PanelDigitizeControl.Size = New System.Drawing.Size(433, 150)
        Me.PanelDigitizeControl.TabIndex = 0
        '
        'UltraTree1
        '
        Me.UltraTree1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.UltraTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTree1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTree1.Name = "UltraTree1"
        Me.UltraTree1.SelectionBehavior = Infragistics.Win.UltraWinTree.SelectionBehavior.Override
        Me.UltraTree1.ShowLines = False
        Me.UltraTree1.ShowRootLines = False
        Me.UltraTree1.Size = New System.Drawing.Size(433, 150)
        Me.UltraTree1.TabIndex = 0
        '
        'PanelSelectionArrow
        '
        Me.PanelSelectionArrow.Controls.Add(Me.ButtonDigitize)
        Me.PanelSelectionArrow.Dock = System.Windows.Forms.DockStyle.Right
        Me.PanelSelectionArrow.Location = New System.Drawing.Point(433, 0)
        Me.PanelSelectionArrow.Name = "PanelSelectionArrow"
        Me.PanelSelectionArrow.Padding = New System.Windows.Forms.Padding(3, 0, 0, 3)
        Me.PanelSelectionArrow.Size = New System.Drawing.Size(27, 150)
        Me.PanelSelectionArrow.TabIndex = 1
        '
        'ButtonDigitize
        '
        Me.ButtonDigitize.Dock = System.Windows.Forms.DockStyle.Top
        Me.ButtonDigitize.Location = New System.Drawing.Point(3, 0)
        Me.ButtonDigitize.Name = "ButtonDigitize"
        Me.ButtonDigitize.Size = New System.Drawing.Size(24, 22)
        Me.ButtonDigitize.TabIndex = 0
        Me.ToolTip1.SetToolTip(Me.ButtonDigitize, "Select item")
        Me.ButtonDigitize.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.ToolStripMenuItem1, Me.SelectAllToolStripMenuItem, Me.InverSelectionToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 76)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        Me.DeleteToolStripMenuItem.ShortcutKeys = System.Windows.Forms.Keys.Delete
        Me.DeleteToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.DeleteToolStripMenuItem.Text = "Delete"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        Me.ToolStripMenuItem1.Size = New System.Drawing.Size(161, 6)
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        Me.SelectAllToolStripMenuItem.ShortcutKeys = CType((System.Windows.Forms.Keys.Control Or System.Windows.Forms.Keys.A), System.Windows.Forms.Keys)
        Me.SelectAllToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.SelectAllToolStripMenuItem.Text = "Select All"
        '
        'InverSelectionToolStripMenuItem
        '
        Me.InverSelectionToolStripMenuItem.Name = "InverSelectionToolStripMenuItem"
        Me.InverSelectionToolStripMenuItem.Size = New System.Drawing.Size(164, 22)
        Me.InverSelectionToolStripMenuItem.Text = "Invert Selection"
        '
        'MultiItemDigitizeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDigitizeControl)
        Me.Controls.Add(Me.PanelSelectionArrow)
        Me.Name = "MultiItemDigitizeControl"
        Me.Size = New System.Drawing.Size(460, 150)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.PanelDigitizeControl.ResumeLayout(False)
        CType(Me.UltraTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.PanelSelectionArrow.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents PanelDigitizeControl As System.Windows.Forms.Panel
    Public WithEvents PanelSelectionArrow As System.Windows.Forms.Panel
    Public WithEvents ButtonDigitize As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents UltraTree1 As Infragistics.Win.UltraWinTree.UltraTree
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents InverSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem

End Class
