<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmOptions))
        Me.ListBoxDisplayItems = New System.Windows.Forms.ListBox()
        Me.GroupBoxColors = New System.Windows.Forms.GroupBox()
        Me.ButtonForeColor = New System.Windows.Forms.Button()
        Me.ButtonBackColor = New System.Windows.Forms.Button()
        Me.TextBoxSample = New System.Windows.Forms.TextBox()
        Me.LabelSample = New System.Windows.Forms.Label()
        Me.LabelItemBackround = New System.Windows.Forms.Label()
        Me.LabelItemForeground = New System.Windows.Forms.Label()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxAutoUpdate = New System.Windows.Forms.GroupBox()
        Me.NumericUpDownSeconds = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownMinutes = New System.Windows.Forms.NumericUpDown()
        Me.NumericUpDownHours = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxAutoUpdate = New System.Windows.Forms.CheckBox()
        Me.LabelAutoUpdateInterval = New System.Windows.Forms.Label()
        Me.CheckBoxStatusFileOpen = New System.Windows.Forms.CheckBox()
        Me.GroupBoxColors.SuspendLayout()
        Me.GroupBoxAutoUpdate.SuspendLayout()
        CType(Me.NumericUpDownSeconds, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownMinutes, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownHours, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ListBoxDisplayItems
        '
        Me.ListBoxDisplayItems.FormattingEnabled = True
        resources.ApplyResources(Me.ListBoxDisplayItems, "ListBoxDisplayItems")
        Me.ListBoxDisplayItems.Name = "ListBoxDisplayItems"
        Me.ListBoxDisplayItems.Sorted = True
        '
        'GroupBoxColors
        '
        Me.GroupBoxColors.Controls.Add(Me.ButtonForeColor)
        Me.GroupBoxColors.Controls.Add(Me.ButtonBackColor)
        Me.GroupBoxColors.Controls.Add(Me.TextBoxSample)
        Me.GroupBoxColors.Controls.Add(Me.LabelSample)
        Me.GroupBoxColors.Controls.Add(Me.LabelItemBackround)
        Me.GroupBoxColors.Controls.Add(Me.LabelItemForeground)
        Me.GroupBoxColors.Controls.Add(Me.ListBoxDisplayItems)
        resources.ApplyResources(Me.GroupBoxColors, "GroupBoxColors")
        Me.GroupBoxColors.Name = "GroupBoxColors"
        Me.GroupBoxColors.TabStop = False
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
        'TextBoxSample
        '
        resources.ApplyResources(Me.TextBoxSample, "TextBoxSample")
        Me.TextBoxSample.Name = "TextBoxSample"
        '
        'LabelSample
        '
        resources.ApplyResources(Me.LabelSample, "LabelSample")
        Me.LabelSample.Name = "LabelSample"
        '
        'LabelItemBackround
        '
        resources.ApplyResources(Me.LabelItemBackround, "LabelItemBackround")
        Me.LabelItemBackround.Name = "LabelItemBackround"
        '
        'LabelItemForeground
        '
        resources.ApplyResources(Me.LabelItemForeground, "LabelItemForeground")
        Me.LabelItemForeground.Name = "LabelItemForeground"
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'GroupBoxAutoUpdate
        '
        Me.GroupBoxAutoUpdate.Controls.Add(Me.CheckBoxStatusFileOpen)
        Me.GroupBoxAutoUpdate.Controls.Add(Me.NumericUpDownSeconds)
        Me.GroupBoxAutoUpdate.Controls.Add(Me.NumericUpDownMinutes)
        Me.GroupBoxAutoUpdate.Controls.Add(Me.NumericUpDownHours)
        Me.GroupBoxAutoUpdate.Controls.Add(Me.CheckBoxAutoUpdate)
        Me.GroupBoxAutoUpdate.Controls.Add(Me.LabelAutoUpdateInterval)
        resources.ApplyResources(Me.GroupBoxAutoUpdate, "GroupBoxAutoUpdate")
        Me.GroupBoxAutoUpdate.Name = "GroupBoxAutoUpdate"
        Me.GroupBoxAutoUpdate.TabStop = False
        '
        'NumericUpDownSeconds
        '
        resources.ApplyResources(Me.NumericUpDownSeconds, "NumericUpDownSeconds")
        Me.NumericUpDownSeconds.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumericUpDownSeconds.Name = "NumericUpDownSeconds"
        '
        'NumericUpDownMinutes
        '
        resources.ApplyResources(Me.NumericUpDownMinutes, "NumericUpDownMinutes")
        Me.NumericUpDownMinutes.Maximum = New Decimal(New Integer() {59, 0, 0, 0})
        Me.NumericUpDownMinutes.Name = "NumericUpDownMinutes"
        '
        'NumericUpDownHours
        '
        resources.ApplyResources(Me.NumericUpDownHours, "NumericUpDownHours")
        Me.NumericUpDownHours.Maximum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownHours.Name = "NumericUpDownHours"
        '
        'CheckBoxAutoUpdate
        '
        resources.ApplyResources(Me.CheckBoxAutoUpdate, "CheckBoxAutoUpdate")
        Me.CheckBoxAutoUpdate.Name = "CheckBoxAutoUpdate"
        Me.CheckBoxAutoUpdate.UseVisualStyleBackColor = True
        '
        'LabelAutoUpdateInterval
        '
        resources.ApplyResources(Me.LabelAutoUpdateInterval, "LabelAutoUpdateInterval")
        Me.LabelAutoUpdateInterval.Name = "LabelAutoUpdateInterval"
        '
        'CheckBoxStatusFileOpen
        '
        resources.ApplyResources(Me.CheckBoxStatusFileOpen, "CheckBoxStatusFileOpen")
        Me.CheckBoxStatusFileOpen.Name = "CheckBoxStatusFileOpen"
        Me.CheckBoxStatusFileOpen.UseVisualStyleBackColor = True
        '
        'FrmOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxAutoUpdate)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxColors)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.ShowInTaskbar = False
        Me.GroupBoxColors.ResumeLayout(False)
        Me.GroupBoxColors.PerformLayout()
        Me.GroupBoxAutoUpdate.ResumeLayout(False)
        Me.GroupBoxAutoUpdate.PerformLayout()
        CType(Me.NumericUpDownSeconds, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownMinutes, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownHours, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBoxDisplayItems As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxColors As System.Windows.Forms.GroupBox
    Friend WithEvents LabelItemForeground As System.Windows.Forms.Label
    Friend WithEvents LabelItemBackround As System.Windows.Forms.Label
    Friend WithEvents LabelSample As System.Windows.Forms.Label
    Friend WithEvents TextBoxSample As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ButtonForeColor As System.Windows.Forms.Button
    Friend WithEvents ButtonBackColor As System.Windows.Forms.Button
    Friend WithEvents GroupBoxAutoUpdate As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxAutoUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents LabelAutoUpdateInterval As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownSeconds As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownMinutes As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownHours As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxStatusFileOpen As System.Windows.Forms.CheckBox

End Class
