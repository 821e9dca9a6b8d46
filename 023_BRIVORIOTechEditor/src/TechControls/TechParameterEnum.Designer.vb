Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
 Partial Class TechParameterEnum
    Inherits TechEditor.TechControls.BaseTechParameterControl

    'Component overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Component Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Component Designer
    'It can be modified using the Component Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ParameterEnumComboBox1 = New TechEditor.TechControls.ParameterEnumComboBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ParameterEnumComboBox1
        '
        Me.ParameterEnumComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ParameterEnumComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ParameterEnumComboBox1.FormattingEnabled = True
        Me.ParameterEnumComboBox1.Location = New System.Drawing.Point(93, 0)
        Me.ParameterEnumComboBox1.Name = "ParameterEnumComboBox1"
        Me.ParameterEnumComboBox1.ShowIcons = False
        Me.ParameterEnumComboBox1.Size = New System.Drawing.Size(194, 21)
        Me.ParameterEnumComboBox1.TabIndex = 0
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.PictureBox1.Location = New System.Drawing.Point(293, 0)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(67, 19)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'TechParameterEnum
        '
        Me.Controls.Add(Me.ParameterEnumComboBox1)
        Me.Controls.Add(Me.PictureBox1)
        Me.Name = "TechParameterEnum"
        Me.Size = New System.Drawing.Size(411, 21)
        Me.Controls.SetChildIndex(Me.PictureBox1, 0)
        Me.Controls.SetChildIndex(Me.ParameterEnumComboBox1, 0)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ParameterEnumComboBox1 As TechEditor.TechControls.ParameterEnumComboBox
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
End Class
End Namespace
