Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TechParameterToolControl
    Inherits BaseTechParameterControl

    'Das Formular überschreibt den Löschvorgang, um die Komponentenliste zu bereinigen.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Wird vom Windows Form-Designer benötigt.
    Private components As System.ComponentModel.IContainer

    'Hinweis: Die folgende Prozedur ist für den Windows Form-Designer erforderlich.
    'Das Bearbeiten ist mit dem Windows Form-Designer möglich.  
    'Das Bearbeiten mit dem Code-Editor ist nicht möglich.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ComboBoxTools = New BRIVORIO.TechEditor.TechControls.ParameterToolComboBox(Me.components)
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ComboBoxTools
        '
        Me.ComboBoxTools.DrawMode = System.Windows.Forms.DrawMode.OwnerDrawFixed
        Me.ComboBoxTools.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxTools.FormattingEnabled = True
        Me.ComboBoxTools.ItemHeight = 18
        Me.ComboBoxTools.Location = New System.Drawing.Point(144, 0)
        Me.ComboBoxTools.Name = "ComboBoxTools"
        Me.ComboBoxTools.Size = New System.Drawing.Size(226, 24)
        Me.ComboBoxTools.TabIndex = 0
        '
        'TechParameterToolControl
        '
        Me.Controls.Add(Me.ComboBoxTools)
        Me.Name = "TechParameterToolControl"
        Me.Size = New System.Drawing.Size(407, 24)
        Me.Controls.SetChildIndex(Me.ComboBoxTools, 0)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ComboBoxTools As BRIVORIO.TechEditor.TechControls.ParameterToolComboBox

End Class
End Namespace
