Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterReal2
    Inherits BaseTechParameterControl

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
        Me.CustomTextBox1 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.CustomTextBox2 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CustomTextBox1
        '
        Me.CustomTextBox1.AllowExpression = True
        Me.CustomTextBox1.IgnoreValidation = False
        Me.CustomTextBox1.Location = New System.Drawing.Point(72, 6)
        Me.CustomTextBox1.Name = "CustomTextBox1"
        Me.CustomTextBox1.Size = New System.Drawing.Size(153, 20)
        Me.CustomTextBox1.TabIndex = 0
        Me.CustomTextBox1.Text = "0.000000"
        Me.CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.CustomTextBox1.ToolTipText = Nothing
        Me.CustomTextBox1.TrailingDigits = 6
        '
        'CustomTextBox2
        '
        Me.CustomTextBox2.AllowExpression = True
        Me.CustomTextBox2.IgnoreValidation = False
        Me.CustomTextBox2.Location = New System.Drawing.Point(231, 5)
        Me.CustomTextBox2.Name = "CustomTextBox2"
        Me.CustomTextBox2.Size = New System.Drawing.Size(132, 20)
        Me.CustomTextBox2.TabIndex = 0
        Me.CustomTextBox2.Text = "0.000000"
        Me.CustomTextBox2.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.CustomTextBox2.ToolTipText = Nothing
        Me.CustomTextBox2.TrailingDigits = 6
        '
        'TechParameterReal2
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.CustomTextBox1)
        Me.Controls.Add(Me.CustomTextBox2)
        Me.Name = "TechParameterReal2"
        Me.Size = New System.Drawing.Size(410, 27)
        Me.Controls.SetChildIndex(Me.CustomTextBox2, 0)
        Me.Controls.SetChildIndex(Me.CustomTextBox1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CustomTextBox2 As BRIVORIO.Controls.ValidatedTextBox
    Friend WithEvents CustomTextBox1 As BRIVORIO.Controls.ValidatedTextBox

End Class
End Namespace
