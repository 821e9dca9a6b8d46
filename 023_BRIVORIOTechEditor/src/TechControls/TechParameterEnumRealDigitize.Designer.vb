Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterEnumRealDigitize
    Inherits BRIVORIO.TechEditor.TechControls.BaseTechParameterControl

    'Component overrides dispose to clean up the component list.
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
        Me.ParameterEnumComboBox1 = New BRIVORIO.TechEditor.TechControls.ParameterEnumComboBox
        Me.SingleItemDigitizeControl1 = New BRIVORIO.Controls.SingleItemDigitizeControl
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ParameterEnumComboBox1
        '
        Me.ParameterEnumComboBox1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ParameterEnumComboBox1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ParameterEnumComboBox1.FormattingEnabled = True
        Me.ParameterEnumComboBox1.Location = New System.Drawing.Point(47, 3)
        Me.ParameterEnumComboBox1.Name = "ParameterEnumComboBox1"
        Me.ParameterEnumComboBox1.ShowIcons = False
        Me.ParameterEnumComboBox1.Size = New System.Drawing.Size(134, 21)
        Me.ParameterEnumComboBox1.TabIndex = 3
        '
        'SingleItemDigitizeControl1
        '
        Me.SingleItemDigitizeControl1.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SingleItemDigitizeControl1.ClearVisualAttributesOnDocSSChange = False
        Me.SingleItemDigitizeControl1.DigitizeBorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SingleItemDigitizeControl1.DigitizeInfo = Nothing
        Me.SingleItemDigitizeControl1.DigitizeMask = Nothing
        Me.SingleItemDigitizeControl1.DigitizePointColor = System.Drawing.Color.Green
        Me.SingleItemDigitizeControl1.EnsureObjectsExclusive = False
        Me.SingleItemDigitizeControl1.ItemSelectionColor = System.Drawing.Color.Green
        Me.SingleItemDigitizeControl1.Location = New System.Drawing.Point(221, 4)
        Me.SingleItemDigitizeControl1.Name = "SingleItemDigitizeControl1"
        Me.SingleItemDigitizeControl1.PlotDigitizeInfoPoint = False
        Me.SingleItemDigitizeControl1.SelectedObject = Nothing
        Me.SingleItemDigitizeControl1.SelectionPromptOverride = ""
        Me.SingleItemDigitizeControl1.SelectionStyle = BRIVORIO.Controls.SingleItemDigitizeControl.eSelectionStyle.Digitize
        Me.SingleItemDigitizeControl1.ShowActiveSelectionColor = False
        Me.SingleItemDigitizeControl1.Size = New System.Drawing.Size(137, 22)
        Me.SingleItemDigitizeControl1.TabIndex = 4
        '
        'TechParameterEnumRealDigitize
        '
        Me.Controls.Add(Me.SingleItemDigitizeControl1)
        Me.Controls.Add(Me.ParameterEnumComboBox1)
        Me.Name = "TechParameterEnumRealDigitize"
        Me.Size = New System.Drawing.Size(410, 27)
        Me.Controls.SetChildIndex(Me.ParameterEnumComboBox1, 0)
        Me.Controls.SetChildIndex(Me.SingleItemDigitizeControl1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ParameterEnumComboBox1 As TechEditor.TechControls.ParameterEnumComboBox
    Friend WithEvents SingleItemDigitizeControl1 As BRIVORIO.Controls.SingleItemDigitizeControl

End Class
End Namespace
