Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterText
    Inherits BaseTechParameterControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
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

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.CustomTextBox1 = New BRIVORIO.Controls.ValidatedTextBox(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'CustomTextBox1
        '
        Me.CustomTextBox1.AllowExpression = True
        Me.CustomTextBox1.IgnoreValidation = False
        Me.CustomTextBox1.Location = New System.Drawing.Point(147, 2)
        Me.CustomTextBox1.Name = "CustomTextBox1"
        Me.CustomTextBox1.Size = New System.Drawing.Size(209, 20)
        Me.CustomTextBox1.TabIndex = 1
        Me.CustomTextBox1.Text = "0.000000"
        Me.CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Text
        Me.CustomTextBox1.ToolTipText = Nothing
        Me.CustomTextBox1.TrailingDigits = 6
        '
        'TechParameterText
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = False
        Me.Controls.Add(Me.CustomTextBox1)
        Me.Name = "TechParameterText"
        Me.Controls.SetChildIndex(Me.CustomTextBox1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents CustomTextBox1 As BRIVORIO.Controls.ValidatedTextBox

End Class
End Namespace
