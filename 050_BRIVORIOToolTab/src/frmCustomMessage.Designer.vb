<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCustomMessage
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmCustomMessage))
        Me.ButtonSkip = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.CheckBox1 = New System.Windows.Forms.CheckBox()
        Me.ButtonReplaceTool = New System.Windows.Forms.Button()
        Me.ButtonDoNotReplaceTool = New System.Windows.Forms.Button()
        Me.ButtonCreateNewTool = New System.Windows.Forms.Button()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.SuspendLayout()
        '
        'ButtonSkip
        '
        resources.ApplyResources(Me.ButtonSkip, "ButtonSkip")
        Me.ButtonSkip.Name = "ButtonSkip"
        Me.ButtonSkip.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'CheckBox1
        '
        resources.ApplyResources(Me.CheckBox1, "CheckBox1")
        Me.CheckBox1.Name = "CheckBox1"
        Me.CheckBox1.UseVisualStyleBackColor = True
        '
        'ButtonReplaceTool
        '
        Me.ButtonReplaceTool.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.ButtonReplaceTool, "ButtonReplaceTool")
        Me.ButtonReplaceTool.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonReplaceTool.Name = "ButtonReplaceTool"
        Me.ButtonReplaceTool.UseVisualStyleBackColor = True
        '
        'ButtonDoNotReplaceTool
        '
        Me.ButtonDoNotReplaceTool.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.ButtonDoNotReplaceTool, "ButtonDoNotReplaceTool")
        Me.ButtonDoNotReplaceTool.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonDoNotReplaceTool.Name = "ButtonDoNotReplaceTool"
        Me.ButtonDoNotReplaceTool.UseVisualStyleBackColor = True
        '
        'ButtonCreateNewTool
        '
        Me.ButtonCreateNewTool.FlatAppearance.MouseOverBackColor = System.Drawing.Color.AliceBlue
        resources.ApplyResources(Me.ButtonCreateNewTool, "ButtonCreateNewTool")
        Me.ButtonCreateNewTool.ForeColor = System.Drawing.SystemColors.ControlText
        Me.ButtonCreateNewTool.Name = "ButtonCreateNewTool"
        Me.ButtonCreateNewTool.UseVisualStyleBackColor = True
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label2.Name = "Label2"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.Label1.Name = "Label1"
        '
        'frmCustomMessage
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonReplaceTool)
        Me.Controls.Add(Me.ButtonDoNotReplaceTool)
        Me.Controls.Add(Me.ButtonCreateNewTool)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.CheckBox1)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonSkip)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmCustomMessage"
        Me.ShowInTaskbar = False
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ButtonSkip As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents CheckBox1 As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonReplaceTool As System.Windows.Forms.Button
    Friend WithEvents ButtonDoNotReplaceTool As System.Windows.Forms.Button
    Friend WithEvents ButtonCreateNewTool As System.Windows.Forms.Button
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
End Class
