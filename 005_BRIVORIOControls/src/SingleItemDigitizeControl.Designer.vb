<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SingleItemDigitizeControl
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ButtonDigitize = New System.Windows.Forms.Button
        Me.ValidatedTextBox1 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InverSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonDigitize
        '
        Me.ButtonDigitize.Location = New System.Drawing.Point(171, 0)
        Me.ButtonDigitize.Name = "ButtonDigitize"
        Me.ButtonDigitize.Size = New System.Drawing.Size(20, 20)
        Me.ButtonDigitize.TabIndex = 0
        Me.ButtonDigitize.UseVisualStyleBackColor = True
        '
        'ValidatedTextBox1
        '
        Me.ValidatedTextBox1.AllowExpression = True
        Me.ValidatedTextBox1.IgnoreValidation = False
        Me.ValidatedTextBox1.Location = New System.Drawing.Point(0, 0)
        Me.ValidatedTextBox1.Name = "ValidatedTextBox1"
        Me.ValidatedTextBox1.Size = New System.Drawing.Size(165, 20)
        Me.ValidatedTextBox1.TabIndex = 0
        Me.ValidatedTextBox1.Text = "0.0000"
        Me.ValidatedTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBox1.ToolTipText = Nothing
        Me.ValidatedTextBox1.TrailingDigits = 4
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
        'SingleItemDigitizeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValidatedTextBox1)
        Me.Controls.Add(Me.ButtonDigitize)
        Me.Name = "SingleItemDigitizeControl"
        Me.Size = New System.Drawing.Size(207, 20)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Public WithEvents ButtonDigitize As System.Windows.Forms.Button
    Public WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Public WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Public WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Public WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents InverSelectionToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Public WithEvents ValidatedTextBox1 As BRIVORIO.Controls.ValidatedTextBox

End Class
