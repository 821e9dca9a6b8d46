Imports EspritConstants
Namespace TechControls
<Global.System.Serializable(), Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated(), Global.System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
Partial Class TechGraphicObjectSingleSelect
    Inherits BaseTechParameterControl

    'UserControl1 overrides dispose to clean up the component list.
    <Global.System.Diagnostics.DebuggerNonUserCode()> _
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
    <Global.System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.SingleItemDigitizeControl1 = New BRIVORIO.Controls.SingleItemDigitizeControl
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SingleItemDigitizeControl1
        '
        Me.SingleItemDigitizeControl1.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.SingleItemDigitizeControl1.ClearVisualAttributesOnDocSSChange = False
        Me.SingleItemDigitizeControl1.DigitizeBorderStyle = System.Windows.Forms.BorderStyle.Fixed3D
        Me.SingleItemDigitizeControl1.DigitizeMask = Nothing
        Me.SingleItemDigitizeControl1.EnsureObjectsExclusive = False
        Me.SingleItemDigitizeControl1.Location = New System.Drawing.Point(33, 0)
        Me.SingleItemDigitizeControl1.Name = "SingleItemDigitizeControl1"
        Me.SingleItemDigitizeControl1.SelectedObject = Nothing
        Me.SingleItemDigitizeControl1.SelectionPromptOverride = ""
        Me.SingleItemDigitizeControl1.SelectionStyle = BRIVORIO.Controls.SingleItemDigitizeControl.eSelectionStyle.SingleEntitySelectionNotHighlighted
        Me.SingleItemDigitizeControl1.ShowActiveSelectionColor = False
        Me.SingleItemDigitizeControl1.Size = New System.Drawing.Size(266, 20)
        Me.SingleItemDigitizeControl1.TabIndex = 0

        '
        'TechGraphicObjectSingleSelect
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.SingleItemDigitizeControl1)
        Me.Name = "TechGraphicObjectSingleSelect"
        Me.Controls.SetChildIndex(Me.SingleItemDigitizeControl1, 0)

        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Public WithEvents SingleItemDigitizeControl1 As BRIVORIO.Controls.SingleItemDigitizeControl
End Class
End Namespace
