<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class XYZDigitizeControl
    Inherits System.Windows.Forms.UserControl

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(XYZDigitizeControl))
        Me.ButtonDigitize = New System.Windows.Forms.Button()
        Me.ToolTip1 = New System.Windows.Forms.ToolTip(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.InverSelectionToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ValidatedTextBoxX = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.ValidatedTextBoxY = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.ValidatedTextBoxZ = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonDigitize
        '
        Me.ButtonDigitize.Location = New System.Drawing.Point(335, -2)
        Me.ButtonDigitize.Name = "ButtonDigitize"
        Me.ButtonDigitize.Size = New System.Drawing.Size(24, 23)
        Me.ButtonDigitize.TabIndex = 0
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
        'ValidatedTextBoxX
        '
        Me.ValidatedTextBoxX.AllowExpression = True
        Me.ValidatedTextBoxX.IgnoreValidation = False
        Me.ValidatedTextBoxX.Location = New System.Drawing.Point(69, 0)
        Me.ValidatedTextBoxX.Name = "ValidatedTextBoxX"
        Me.ValidatedTextBoxX.Size = New System.Drawing.Size(70, 20)
        Me.ValidatedTextBoxX.TabIndex = 3
        Me.ValidatedTextBoxX.Text = "0.000000"
        Me.ValidatedTextBoxX.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxX.ToolTipText = Nothing
        Me.ValidatedTextBoxX.TrailingDigits = 6
        '
        'ValidatedTextBoxY
        '
        Me.ValidatedTextBoxY.AllowExpression = True
        Me.ValidatedTextBoxY.IgnoreValidation = False
        Me.ValidatedTextBoxY.Location = New System.Drawing.Point(145, 0)
        Me.ValidatedTextBoxY.Name = "ValidatedTextBoxY"
        Me.ValidatedTextBoxY.Size = New System.Drawing.Size(70, 20)
        Me.ValidatedTextBoxY.TabIndex = 3
        Me.ValidatedTextBoxY.Text = "0.000000"
        Me.ValidatedTextBoxY.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxY.ToolTipText = Nothing
        Me.ValidatedTextBoxY.TrailingDigits = 6
        '
        'ValidatedTextBoxZ
        '
        Me.ValidatedTextBoxZ.AllowExpression = True
        Me.ValidatedTextBoxZ.IgnoreValidation = False
        Me.ValidatedTextBoxZ.Location = New System.Drawing.Point(221, 0)
        Me.ValidatedTextBoxZ.Name = "ValidatedTextBoxZ"
        Me.ValidatedTextBoxZ.Size = New System.Drawing.Size(108, 20)
        Me.ValidatedTextBoxZ.TabIndex = 3
        Me.ValidatedTextBoxZ.Text = "0.000000"
        Me.ValidatedTextBoxZ.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.ValidatedTextBoxZ.ToolTipText = Nothing
        Me.ValidatedTextBoxZ.TrailingDigits = 6
        '
        'XYZDigitizeControl
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ValidatedTextBoxX)
        Me.Controls.Add(Me.ValidatedTextBoxY)
        Me.Controls.Add(Me.ValidatedTextBoxZ)
        Me.Controls.Add(Me.ButtonDigitize)
        Me.Name = "XYZDigitizeControl"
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
    Public WithEvents ValidatedTextBoxZ As BRIVORIO.Controls.ValidatedTextBox
    Public WithEvents ValidatedTextBoxY As BRIVORIO.Controls.ValidatedTextBox
    Public WithEvents ValidatedTextBoxX As BRIVORIO.Controls.ValidatedTextBox

End Class
