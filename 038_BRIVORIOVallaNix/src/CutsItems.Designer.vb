<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CutsItems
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
    Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CutsItems))
    Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Dim DataGridViewCellStyle6 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
    Me.DataGridView1 = New System.Windows.Forms.DataGridView()
    Me.ButtonOk = New System.Windows.Forms.Button()
    Me.Button2 = New System.Windows.Forms.Button()
    Me.ButtonCancel = New System.Windows.Forms.Button()
    Me.ComboBoxStrategy = New BRIVORIO.VallaNix.StretchCombo(Me.components)
    Me.label10 = New System.Windows.Forms.Label()
    Me.Label1 = New System.Windows.Forms.Label()
    Me.LabelColumText = New System.Windows.Forms.Label()
    Me.ButtonApply = New System.Windows.Forms.Button()
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
    Me.SuspendLayout()
    '
    'DataGridView1
    '
    resources.ApplyResources(Me.DataGridView1, "DataGridView1")
    DataGridViewCellStyle4.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle4.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle4.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle4.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle4.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle4.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle4.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.DataGridView1.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle4
    Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
    DataGridViewCellStyle5.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle5.BackColor = System.Drawing.SystemColors.Window
    DataGridViewCellStyle5.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle5.ForeColor = System.Drawing.SystemColors.ControlText
    DataGridViewCellStyle5.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle5.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle5.WrapMode = System.Windows.Forms.DataGridViewTriState.[False]
    Me.DataGridView1.DefaultCellStyle = DataGridViewCellStyle5
    Me.DataGridView1.Name = "DataGridView1"
    DataGridViewCellStyle6.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
    DataGridViewCellStyle6.BackColor = System.Drawing.SystemColors.Control
    DataGridViewCellStyle6.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    DataGridViewCellStyle6.ForeColor = System.Drawing.SystemColors.WindowText
    DataGridViewCellStyle6.SelectionBackColor = System.Drawing.SystemColors.Highlight
    DataGridViewCellStyle6.SelectionForeColor = System.Drawing.SystemColors.HighlightText
    DataGridViewCellStyle6.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
    Me.DataGridView1.RowHeadersDefaultCellStyle = DataGridViewCellStyle6
    '
    'ButtonOk
    '
    resources.ApplyResources(Me.ButtonOk, "ButtonOk")
    Me.ButtonOk.Name = "ButtonOk"
    Me.ButtonOk.UseVisualStyleBackColor = True
    '
    'Button2
    '
    resources.ApplyResources(Me.Button2, "Button2")
    Me.Button2.Name = "Button2"
    Me.Button2.UseVisualStyleBackColor = True
    '
    'ButtonCancel
    '
    resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
    Me.ButtonCancel.Name = "ButtonCancel"
    Me.ButtonCancel.UseVisualStyleBackColor = True
    '
    'ComboBoxStrategy
    '
    resources.ApplyResources(Me.ComboBoxStrategy, "ComboBoxStrategy")
    Me.ComboBoxStrategy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
    Me.ComboBoxStrategy.FormattingEnabled = True
    Me.ComboBoxStrategy.Name = "ComboBoxStrategy"
    '
    'label10
    '
    resources.ApplyResources(Me.label10, "label10")
    Me.label10.Name = "label10"
    '
    'Label1
    '
    resources.ApplyResources(Me.Label1, "Label1")
    Me.Label1.Name = "Label1"
    '
    'LabelColumText
    '
    resources.ApplyResources(Me.LabelColumText, "LabelColumText")
    Me.LabelColumText.Name = "LabelColumText"
    '
    'ButtonApply
    '
    resources.ApplyResources(Me.ButtonApply, "ButtonApply")
    Me.ButtonApply.Name = "ButtonApply"
    Me.ButtonApply.UseVisualStyleBackColor = True
    '
    'CutsItems
    '
    resources.ApplyResources(Me, "$this")
    Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
    Me.Controls.Add(Me.ButtonApply)
    Me.Controls.Add(Me.LabelColumText)
    Me.Controls.Add(Me.Label1)
    Me.Controls.Add(Me.label10)
    Me.Controls.Add(Me.ComboBoxStrategy)
    Me.Controls.Add(Me.ButtonCancel)
    Me.Controls.Add(Me.Button2)
    Me.Controls.Add(Me.ButtonOk)
    Me.Controls.Add(Me.DataGridView1)
    Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
    Me.MaximizeBox = False
    Me.MinimizeBox = False
    Me.Name = "CutsItems"
    CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
    Me.ResumeLayout(False)
    Me.PerformLayout()

  End Sub
  Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
  Friend WithEvents ButtonOk As System.Windows.Forms.Button
  Friend WithEvents Button2 As System.Windows.Forms.Button
  Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxStrategy As BRIVORIO.VallaNix.StretchCombo
  Private WithEvents label10 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelColumText As System.Windows.Forms.Label
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
End Class
