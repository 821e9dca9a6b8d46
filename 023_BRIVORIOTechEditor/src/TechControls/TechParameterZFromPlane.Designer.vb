Namespace TechControls
<Global.System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox)), Global.System.ComponentModel.ToolboxItem(True)> _
Partial Class TechParameterZFromPlane
    Inherits BaseTechParameterControl

    'UserControl overrides dispose to clean up the component list.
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
        Me.SingleValuePointDigitizeControl1 = New BRIVORIO.Controls.SingleValuePointDigitizeControl
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'SingleValuePointDigitizeControl1
        '
        Me.SingleValuePointDigitizeControl1.Location = New System.Drawing.Point(95, 2)
        Me.SingleValuePointDigitizeControl1.Name = "SingleValuePointDigitizeControl1"
        Me.SingleValuePointDigitizeControl1.SelectedPoint = Nothing
        Me.SingleValuePointDigitizeControl1.Size = New System.Drawing.Size(265, 21)
        Me.SingleValuePointDigitizeControl1.TabIndex = 0
        '
        'TechParameterZFromPlane
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.SingleValuePointDigitizeControl1)
        Me.Name = "TechParameterZFromPlane"
        Me.Size = New System.Drawing.Size(410, 23)
        Me.Controls.SetChildIndex(Me.SingleValuePointDigitizeControl1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents SingleValuePointDigitizeControl1 As BRIVORIO.Controls.SingleValuePointDigitizeControl
End Class
End Namespace
