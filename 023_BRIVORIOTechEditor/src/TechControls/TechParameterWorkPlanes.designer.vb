Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterWorkPlanes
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
        Me.components = New System.ComponentModel.Container
        Me.OwnerDrawCombo1 = New BRIVORIO.Controls.OwnerDrawCombo(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'OwnerDrawCombo1
        '
        Me.OwnerDrawCombo1.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.OwnerDrawCombo1.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.OwnerDrawCombo1.FormattingEnabled = True
        Me.OwnerDrawCombo1.Location = New System.Drawing.Point(119, 0)
        Me.OwnerDrawCombo1.Name = "OwnerDrawCombo1"
        Me.OwnerDrawCombo1.Size = New System.Drawing.Size(144, 21)
        Me.OwnerDrawCombo1.TabIndex = 0
        '
        'TechParameterWorkPlanes
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.AutoSize = False
        Me.Controls.Add(Me.OwnerDrawCombo1)
        Me.Name = "TechParameterWorkPlanes"
        Me.Size = New System.Drawing.Size(331, 23)
        Me.Controls.SetChildIndex(Me.OwnerDrawCombo1, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OwnerDrawCombo1 As BRIVORIO.Controls.OwnerDrawCombo

End Class
End Namespace
