Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterDBControl
<System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not Me.components Is Nothing Then
            Me.components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Control Designer
    Private components As System.ComponentModel.IContainer

    ' NOTE: The following procedure is required by the Control Designer
    ' It can be modified using the Control Designer.  
    ' Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.ComboBoxDBItems = New BRIVORIO.Controls.OwnerDrawCombo(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxDBItems
        '
        Me.ComboBoxDBItems.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxDBItems.FormattingEnabled = True
        Me.ComboBoxDBItems.Location = New System.Drawing.Point(61, 3)
        Me.ComboBoxDBItems.Name = "ComboBoxDBItems"
        Me.ComboBoxDBItems.Size = New System.Drawing.Size(264, 21)
        Me.ComboBoxDBItems.TabIndex = 0
        '
        'TechParameterDBControl
        '
        Me.AutoSize = False
        Me.Controls.Add(Me.ComboBoxDBItems)
        Me.Name = "TechParameterDBControl"
        Me.Size = New System.Drawing.Size(410, 23)
        Me.Controls.SetChildIndex(Me.ComboBoxDBItems, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxDBItems As BRIVORIO.Controls.OwnerDrawCombo

End Class
End Namespace
