<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ColorSettings
    Inherits System.Windows.Forms.UserControl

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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ColorSettings))
        Me.TextBoxSample = New System.Windows.Forms.TextBox
        Me.LabelBackColor = New System.Windows.Forms.Label
        Me.ListBoxColors = New System.Windows.Forms.ListBox
        Me.LabelForeColor = New System.Windows.Forms.Label
        Me.ButtonForeColor = New System.Windows.Forms.Button
        Me.ButtonBackColor = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'TextBoxSample
        '
        resources.ApplyResources(Me.TextBoxSample, "TextBoxSample")
        Me.TextBoxSample.Name = "TextBoxSample"
        '
        'LabelBackColor
        '
        resources.ApplyResources(Me.LabelBackColor, "LabelBackColor")
        Me.LabelBackColor.Name = "LabelBackColor"
        '
        'ListBoxColors
        '
        resources.ApplyResources(Me.ListBoxColors, "ListBoxColors")
        Me.ListBoxColors.FormattingEnabled = True
        Me.ListBoxColors.Name = "ListBoxColors"
        '
        'LabelForeColor
        '
        resources.ApplyResources(Me.LabelForeColor, "LabelForeColor")
        Me.LabelForeColor.Name = "LabelForeColor"
        '
        'ButtonForeColor
        '
        resources.ApplyResources(Me.ButtonForeColor, "ButtonForeColor")
        Me.ButtonForeColor.Name = "ButtonForeColor"
        Me.ButtonForeColor.UseVisualStyleBackColor = True
        '
        'ButtonBackColor
        '
        resources.ApplyResources(Me.ButtonBackColor, "ButtonBackColor")
        Me.ButtonBackColor.Name = "ButtonBackColor"
        Me.ButtonBackColor.UseVisualStyleBackColor = True
        '
        'ColorSettings
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonBackColor)
        Me.Controls.Add(Me.ButtonForeColor)
        Me.Controls.Add(Me.LabelForeColor)
        Me.Controls.Add(Me.TextBoxSample)
        Me.Controls.Add(Me.LabelBackColor)
        Me.Controls.Add(Me.ListBoxColors)
        Me.Name = "ColorSettings"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

    Friend WithEvents TextBoxSample As System.Windows.Forms.TextBox
    Friend WithEvents LabelBackColor As System.Windows.Forms.Label
    Friend WithEvents ListBoxColors As System.Windows.Forms.ListBox
    Friend WithEvents LabelForeColor As System.Windows.Forms.Label
    Friend WithEvents ButtonForeColor As System.Windows.Forms.Button
    Friend WithEvents ButtonBackColor As System.Windows.Forms.Button

End Class
