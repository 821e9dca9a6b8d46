Imports System.ComponentModel

<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SingleValuePointDigitizeControl
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(SingleValuePointDigitizeControl))
        Me.ButtonDigitize = New System.Windows.Forms.Button
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.InverSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ValidatedTextBox = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonDigitize
        '
        Me.ButtonDigitize.Location = New System.Drawing.Point(347, 0)
        Me.ButtonDigitize.Name = "ButtonDigitize"
        Me.ButtonDigitize.Size = New System.Drawing.Size(24, 23)
        Me.ButtonDigitize.TabIndex = 0
        Me.ButtonDigitize.UseVisualStyleBackColor = True
        '
        'ToolTip1
        '
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DeleteToolStripMenuItem, Me.ToolStripMenuItem1, Me.SelectAllToolStripMenuItem, Me.InverSelectionToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        Me.ContextMenuStrip1.Size = New System.Drawing.Size(165, 76)
        '
        'DeleteToolStripMenuItem
        '
        Me.DeleteToolStripMenuItem.Image = CType(resources.GetObject("DeleteToolStripMenuItem.Image"), System.Drawing.Image)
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
        'ValidatedTextBox
        '
        Me.ValidatedTextBox.AllowExpression = True
        Me.ValidatedTextBox.IgnoreValidation = False
        Me.ValidatedTextBox.Location = New System.Drawing.Point(1, 1)
        Me.ValidatedTextBox.Name = "ValidatedTextBox"
        Me.ValidatedTextBox.Size = New System.Drawing.Size(327, 20)
        Me.ValidatedTextBox.TabIndex = 0
        Me.ValidatedTextBox.Text = "0.000000"
        Me.ValidatedTextBox.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBox.ToolTipText = Nothing
        Me.ValidatedTextBox.TrailingDigits = 6
        '
        'SingleValuePointDigitizeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValidatedTextBox)
        Me.Controls.Add(Me.ButtonDigitize)
        Me.Name = "SingleValuePointDigitizeControl"
        Me.Size = New System.Drawing.Size(374, 23)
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
    Public WithEvents ValidatedTextBox As BRIVORIO.Controls.ValidatedTextBox

End Class
