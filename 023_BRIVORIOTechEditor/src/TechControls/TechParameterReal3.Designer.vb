Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterReal3
    Inherits BaseTechParameterControl

    'UserControl überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CustomTextBox3 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.CustomTextBox2 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        Me.CustomTextBox1 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CustomTextBox3
        '
        Me.CustomTextBox3.AllowExpression = True
        Me.CustomTextBox3.IgnoreValidation = False
        Me.CustomTextBox3.Location = New System.Drawing.Point(213, 0)
        Me.CustomTextBox3.Name = "CustomTextBox3"
        Me.CustomTextBox3.Size = New System.Drawing.Size(131, 20)
        Me.CustomTextBox3.TabIndex = 7
        Me.CustomTextBox3.Text = "0.000000"
        Me.CustomTextBox3.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.CustomTextBox3.ToolTipText = Nothing
        Me.CustomTextBox3.TrailingDigits = 6
        '
        'CustomTextBox2
        '
        Me.CustomTextBox2.AllowExpression = True
        Me.CustomTextBox2.IgnoreValidation = False
        Me.CustomTextBox2.Location = New System.Drawing.Point(139, 0)
        Me.CustomTextBox2.Name = "CustomTextBox2"
        Me.CustomTextBox2.Size = New System.Drawing.Size(63, 20)
        Me.CustomTextBox2.TabIndex = 7
        Me.CustomTextBox2.Text = "0.000000"
        Me.CustomTextBox2.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.CustomTextBox2.ToolTipText = Nothing
        Me.CustomTextBox2.TrailingDigits = 6
        '
        'CustomTextBox1
        '
        Me.CustomTextBox1.AllowExpression = True
        Me.CustomTextBox1.IgnoreValidation = False
        Me.CustomTextBox1.Location = New System.Drawing.Point(70, 0)
        Me.CustomTextBox1.Name = "CustomTextBox1"
        Me.CustomTextBox1.Size = New System.Drawing.Size(63, 20)
        Me.CustomTextBox1.TabIndex = 7
        Me.CustomTextBox1.Text = "0.000000"
        Me.CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.CustomTextBox1.ToolTipText = Nothing
        Me.CustomTextBox1.TrailingDigits = 6
        '
        'TechParameterReal3
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.CustomTextBox1)
        Me.Controls.Add(Me.CustomTextBox2)
        Me.Controls.Add(Me.CustomTextBox3)
        Me.Name = "TechParameterReal3"
        Me.Size = New System.Drawing.Size(382, 20)
        Me.Controls.SetChildIndex(Me.CustomTextBox3, 0)
        Me.Controls.SetChildIndex(Me.CustomTextBox2, 0)
        Me.Controls.SetChildIndex(Me.CustomTextBox1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CustomTextBox3 As BRIVORIO.Controls.ValidatedTextBox
    Friend WithEvents CustomTextBox2 As BRIVORIO.Controls.ValidatedTextBox
    Friend WithEvents CustomTextBox1 As BRIVORIO.Controls.ValidatedTextBox

End Class
End Namespace
