Namespace TechControls
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.FontDialog)), Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), System.ComponentModel.ToolboxItem(True)> _
Partial Class TechParameterFontPicker
    Inherits BaseTechParameterControl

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
        Me.Button1 = New System.Windows.Forms.Button
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(163, 0)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(186, 21)
        Me.Button1.TabIndex = 3
        Me.Button1.Text = "Select Font..."
        Me.Button1.UseVisualStyleBackColor = True
        '
        'TechParameterFontPicker
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Button1)
        Me.Name = "TechParameterFontPicker"
        Me.Controls.SetChildIndex(Me.Button1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents Button1 As System.Windows.Forms.Button

End Class
End Namespace
