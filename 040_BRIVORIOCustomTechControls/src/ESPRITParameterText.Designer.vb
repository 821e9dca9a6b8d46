<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ESPRITParameterText
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.PanelCaption = New System.Windows.Forms.Panel()
        Me.LabelCaption = New System.Windows.Forms.Label()
        Me.CustomTextBox1 = New BRIVORIO.CustomTechControls.CustomTextBox(Me.components)
        Me.PanelCaption.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelCaption
        '
        Me.PanelCaption.Controls.Add(Me.LabelCaption)
        Me.PanelCaption.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelCaption.Location = New System.Drawing.Point(0, 0)
        Me.PanelCaption.Name = "PanelCaption"
        Me.PanelCaption.Size = New System.Drawing.Size(135, 22)
        Me.PanelCaption.TabIndex = 0
        '
        'LabelCaption
        '
        Me.LabelCaption.AutoSize = True
        Me.LabelCaption.Location = New System.Drawing.Point(3, 3)
        Me.LabelCaption.Name = "LabelCaption"
        Me.LabelCaption.Size = New System.Drawing.Size(39, 13)
        Me.LabelCaption.TabIndex = 0
        Me.LabelCaption.Text = "Label1"
        '
        'CustomTextBox1
        '
        Me.CustomTextBox1.CLCode = -1
        Me.CustomTextBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomTextBox1.Location = New System.Drawing.Point(135, 0)
        Me.CustomTextBox1.Name = "CustomTextBox1"
        Me.CustomTextBox1.Size = New System.Drawing.Size(196, 20)
        Me.CustomTextBox1.TabIndex = 1
        Me.CustomTextBox1.Text = "0.0000"
        Me.CustomTextBox1.TextStyle = BRIVORIO.CustomTechControls.CustomTextBox.Style.Text
        Me.CustomTextBox1.ToolTipText = Nothing
        Me.CustomTextBox1.TrailingDigits = 4
        '
        'ESPRITParameterText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.CustomTextBox1)
        Me.Controls.Add(Me.PanelCaption)
        Me.Name = "ESPRITParameterText"
        Me.Size = New System.Drawing.Size(331, 22)
        Me.PanelCaption.ResumeLayout(False)
        Me.PanelCaption.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents PanelCaption As System.Windows.Forms.Panel
    Friend WithEvents LabelCaption As System.Windows.Forms.Label
    Friend WithEvents CustomTextBox1 As BRIVORIO.CustomTechControls.CustomTextBox

End Class
