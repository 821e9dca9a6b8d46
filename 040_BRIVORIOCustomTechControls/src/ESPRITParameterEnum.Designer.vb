<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ESPRITParameterEnum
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
        Me.PanelName = New System.Windows.Forms.Panel()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.PanelControl = New System.Windows.Forms.Panel()
        Me.CustomParameterCombo1 = New BRIVORIO.CustomTechControls.CustomParameterCombo()
        Me.PanelName.SuspendLayout()
        Me.PanelControl.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelName
        '
        Me.PanelName.Controls.Add(Me.LabelName)
        Me.PanelName.Dock = System.Windows.Forms.DockStyle.Left
        Me.PanelName.Location = New System.Drawing.Point(0, 0)
        Me.PanelName.Name = "PanelName"
        Me.PanelName.Size = New System.Drawing.Size(135, 23)
        Me.PanelName.TabIndex = 1
        '
        'LabelName
        '
        Me.LabelName.AutoSize = True
        Me.LabelName.Location = New System.Drawing.Point(3, 6)
        Me.LabelName.Name = "LabelName"
        Me.LabelName.Size = New System.Drawing.Size(39, 13)
        Me.LabelName.TabIndex = 1
        Me.LabelName.Text = "Label1"
        '
        'PanelControl
        '
        Me.PanelControl.Controls.Add(Me.CustomParameterCombo1)
        Me.PanelControl.Dock = System.Windows.Forms.DockStyle.Fill
        Me.PanelControl.Location = New System.Drawing.Point(135, 0)
        Me.PanelControl.Name = "PanelControl"
        Me.PanelControl.Padding = New System.Windows.Forms.Padding(1)
        Me.PanelControl.Size = New System.Drawing.Size(201, 23)
        Me.PanelControl.TabIndex = 2
        '
        'CustomParameterCombo1
        '
        Me.CustomParameterCombo1.CLCode = 0
        Me.CustomParameterCombo1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomParameterCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.CustomParameterCombo1.FormattingEnabled = True
        Me.CustomParameterCombo1.Location = New System.Drawing.Point(1, 1)
        Me.CustomParameterCombo1.Name = "CustomParameterCombo1"
        Me.CustomParameterCombo1.Showicons = False
        Me.CustomParameterCombo1.Size = New System.Drawing.Size(199, 21)
        Me.CustomParameterCombo1.TabIndex = 0
        Me.CustomParameterCombo1.ToolTipText = Nothing
        '
        'ESPRITParameterEnum
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelControl)
        Me.Controls.Add(Me.PanelName)
        Me.Margin = New System.Windows.Forms.Padding(5)
        Me.Name = "ESPRITParameterEnum"
        Me.Size = New System.Drawing.Size(336, 23)
        Me.PanelName.ResumeLayout(False)
        Me.PanelName.PerformLayout()
        Me.PanelControl.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelName As System.Windows.Forms.Panel
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents PanelControl As System.Windows.Forms.Panel
    Friend WithEvents CustomParameterCombo1 As BRIVORIO.CustomTechControls.CustomParameterCombo

End Class
