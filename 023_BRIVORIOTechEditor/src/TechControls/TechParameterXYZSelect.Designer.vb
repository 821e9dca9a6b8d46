Imports BRIVORIO.Controls

Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
<System.ComponentModel.ToolboxItem(True)> _
Partial Friend Class TechParameterXYZSelect
    Inherits BaseTechParameterControl

    'Control overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Component Designer
    ' It can be modified using the Component Designer.
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.XyzDigitizeControl1 = New BRIVORIO.Controls.XYZDigitizeControl()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'XyzDigitizeControl1
        '
        Me.XyzDigitizeControl1.Location = New System.Drawing.Point(102, 0)
        Me.XyzDigitizeControl1.Name = "XyzDigitizeControl1"
        Me.XyzDigitizeControl1.Size = New System.Drawing.Size(269, 23)
        Me.XyzDigitizeControl1.TabIndex = 0
        '
        'TechParameterXYZSelect
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.XyzDigitizeControl1)
        Me.Name = "TechParameterXYZSelect"
        Me.Size = New System.Drawing.Size(410, 23)
        Me.Controls.SetChildIndex(Me.XyzDigitizeControl1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents XyzDigitizeControl1 As XYZDigitizeControl
    Private WithEvents m_xBox As ValidatedTextBox
    Private WithEvents m_yBox As ValidatedTextBox
    Private WithEvents m_zBox As ValidatedTextBox

End Class
End Namespace
