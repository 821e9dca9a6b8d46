Namespace TechControls
<Global.System.Serializable(), Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
Partial Class TechGraphicObjectMultiSelect
#Region "Windows Form Designer generated code "
    <Global.System.Diagnostics.DebuggerNonUserCode()> Protected Overrides Sub Dispose(ByVal Disposing As Boolean)
        If Disposing Then
            If Not components Is Nothing Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(Disposing)
    End Sub
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <Global.System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.MultiItemDigitizeControl1 = New BRIVORIO.Controls.MultiItemDigitizeControl()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MultiItemDigitizeControl1
        '
        Me.MultiItemDigitizeControl1.ActiveSelectionColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(220, Byte), Integer), CType(CType(185, Byte), Integer))
        Me.MultiItemDigitizeControl1.ClearVisualAttributesOnDocSSChange = False
        Me.MultiItemDigitizeControl1.DigitizeMask = Nothing
        Me.MultiItemDigitizeControl1.EnsureObjectsExclusive = False
        Me.MultiItemDigitizeControl1.Location = New System.Drawing.Point(37, 3)
        Me.MultiItemDigitizeControl1.Name = "MultiItemDigitizeControl1"
        Me.MultiItemDigitizeControl1.NewProperty = False
        Me.MultiItemDigitizeControl1.SelectionMode = System.Windows.Forms.SelectionMode.One
        Me.MultiItemDigitizeControl1.SelectionPromptOverride = ""
        Me.MultiItemDigitizeControl1.ShowActiveSelectionColor = False
        Me.MultiItemDigitizeControl1.ShowSelectionArrow = False
        Me.MultiItemDigitizeControl1.Size = New System.Drawing.Size(260, 98)
        Me.MultiItemDigitizeControl1.TabIndex = 0
        '
        'TechGraphicObjectMultiSelect
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.MultiItemDigitizeControl1)
        Me.Name = "TechGraphicObjectMultiSelect"
        Me.Size = New System.Drawing.Size(407, 104)
        Me.Controls.SetChildIndex(Me.MultiItemDigitizeControl1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents MultiItemDigitizeControl1 As BRIVORIO.Controls.MultiItemDigitizeControl
#End Region
End Class
End Namespace
