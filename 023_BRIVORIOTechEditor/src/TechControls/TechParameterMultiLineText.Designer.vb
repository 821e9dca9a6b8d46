Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterMultiLineText
    Inherits BaseTechParameterControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.MultiLineTextBox1 = New MultiLineTextBox(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MultiLineTextBox1
        '
        Me.MultiLineTextBox1.AcceptsReturn = True
        Me.MultiLineTextBox1.Location = New System.Drawing.Point(50, 0)
        Me.MultiLineTextBox1.MaxLines = 3
        Me.MultiLineTextBox1.Multiline = True
        Me.MultiLineTextBox1.Name = "MultiLineTextBox1"
        Me.MultiLineTextBox1.Size = New System.Drawing.Size(271, 63)
        Me.MultiLineTextBox1.TabIndex = 2
        '
        'TechParameterMultiLineText
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.MultiLineTextBox1)
        Me.Name = "TechParameterMultiLineText"
        Me.Size = New System.Drawing.Size(407, 63)
        Me.Controls.SetChildIndex(Me.MultiLineTextBox1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents MultiLineTextBox1 As BRIVORIO.TechEditor.TechControls.MultiLineTextBox
End Class
End Namespace
