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
        Me.GroupBoxBackgroundColor = New System.Windows.Forms.GroupBox()
        Me.CheckBoxTransparent = New System.Windows.Forms.CheckBox()
        Me.ButtonBackColor = New System.Windows.Forms.Button()
        Me.GroupBoxForegroundColor = New System.Windows.Forms.GroupBox()
        Me.ButtonForeColor = New System.Windows.Forms.Button()
        Me.GroupBoxSample = New System.Windows.Forms.GroupBox()
        Me.TextBoxSample = New System.Windows.Forms.TextBox()
        Me.GroupBoxGridSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxShowEmptyToolStations = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowEmptyRows = New System.Windows.Forms.CheckBox()
        Me.CheckBoxGridLines = New System.Windows.Forms.CheckBox()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxColors.SuspendLayout()
        Me.GroupBoxBackgroundColor.SuspendLayout()
        Me.GroupBoxForegroundColor.SuspendLayout()
        Me.GroupBoxSample.SuspendLayout()
        Me.GroupBoxGridSettings.SuspendLayout()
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
        Me.GroupBoxColors.Controls.Add(Me.GroupBoxBackgroundColor)
        Me.GroupBoxColors.Controls.Add(Me.GroupBoxForegroundColor)
        Me.GroupBoxColors.Controls.Add(Me.GroupBoxSample)
        Me.GroupBoxColors.Controls.Add(Me.ListBoxDisplayItems)
        resources.ApplyResources(Me.GroupBoxColors, "GroupBoxColors")
        Me.GroupBoxColors.Name = "GroupBoxColors"
        Me.GroupBoxColors.TabStop = False
        '
        'GroupBoxBackgroundColor
        '
        Me.GroupBoxBackgroundColor.Controls.Add(Me.CheckBoxTransparent)
        Me.GroupBoxBackgroundColor.Controls.Add(Me.ButtonBackColor)
        resources.ApplyResources(Me.GroupBoxBackgroundColor, "GroupBoxBackgroundColor")
        Me.GroupBoxBackgroundColor.Name = "GroupBoxBackgroundColor"
        Me.GroupBoxBackgroundColor.TabStop = False
        '
        'CheckBoxTransparent
        '
        resources.ApplyResources(Me.CheckBoxTransparent, "CheckBoxTransparent")
        Me.CheckBoxTransparent.Name = "CheckBoxTransparent"
        Me.CheckBoxTransparent.UseVisualStyleBackColor = True
        '
        'ButtonBackColor
        '
        resources.ApplyResources(Me.ButtonBackColor, "ButtonBackColor")
        Me.ButtonBackColor.Name = "ButtonBackColor"
        Me.ButtonBackColor.UseVisualStyleBackColor = True
        '
        'GroupBoxForegroundColor
        '
        Me.GroupBoxForegroundColor.Controls.Add(Me.ButtonForeColor)
        resources.ApplyResources(Me.GroupBoxForegroundColor, "GroupBoxForegroundColor")
        Me.GroupBoxForegroundColor.Name = "GroupBoxForegroundColor"
        Me.GroupBoxForegroundColor.TabStop = False
        '
        'ButtonForeColor
        '
        resources.ApplyResources(Me.ButtonForeColor, "ButtonForeColor")
        Me.ButtonForeColor.Name = "ButtonForeColor"
        Me.ButtonForeColor.UseVisualStyleBackColor = True
        '
        'GroupBoxSample
        '
        Me.GroupBoxSample.Controls.Add(Me.TextBoxSample)
        resources.ApplyResources(Me.GroupBoxSample, "GroupBoxSample")
        Me.GroupBoxSample.Name = "GroupBoxSample"
        Me.GroupBoxSample.TabStop = False
        '
        'TextBoxSample
        '
        resources.ApplyResources(Me.TextBoxSample, "TextBoxSample")
        Me.TextBoxSample.Name = "TextBoxSample"
        '
        'GroupBoxGridSettings
        '
        Me.GroupBoxGridSettings.Controls.Add(Me.CheckBoxShowEmptyToolStations)
        Me.GroupBoxGridSettings.Controls.Add(Me.CheckBoxShowEmptyRows)
        Me.GroupBoxGridSettings.Controls.Add(Me.CheckBoxGridLines)
        resources.ApplyResources(Me.GroupBoxGridSettings, "GroupBoxGridSettings")
        Me.GroupBoxGridSettings.Name = "GroupBoxGridSettings"
        Me.GroupBoxGridSettings.TabStop = False
        '
        'CheckBoxShowEmptyToolStations
        '
        resources.ApplyResources(Me.CheckBoxShowEmptyToolStations, "CheckBoxShowEmptyToolStations")
        Me.CheckBoxShowEmptyToolStations.Name = "CheckBoxShowEmptyToolStations"
        Me.CheckBoxShowEmptyToolStations.UseVisualStyleBackColor = True
        '
        'CheckBoxShowEmptyRows
        '
        resources.ApplyResources(Me.CheckBoxShowEmptyRows, "CheckBoxShowEmptyRows")
        Me.CheckBoxShowEmptyRows.Name = "CheckBoxShowEmptyRows"
        Me.CheckBoxShowEmptyRows.UseVisualStyleBackColor = True
        '
        'CheckBoxGridLines
        '
        resources.ApplyResources(Me.CheckBoxGridLines, "CheckBoxGridLines")
        Me.CheckBoxGridLines.Name = "CheckBoxGridLines"
        Me.CheckBoxGridLines.UseVisualStyleBackColor = True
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
        'FrmOptions
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxGridSettings)
        Me.Controls.Add(Me.GroupBoxColors)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.ShowInTaskbar = False
        Me.GroupBoxColors.ResumeLayout(False)
        Me.GroupBoxBackgroundColor.ResumeLayout(False)
        Me.GroupBoxBackgroundColor.PerformLayout()
        Me.GroupBoxForegroundColor.ResumeLayout(False)
        Me.GroupBoxSample.ResumeLayout(False)
        Me.GroupBoxSample.PerformLayout()
        Me.GroupBoxGridSettings.ResumeLayout(False)
        Me.GroupBoxGridSettings.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ListBoxDisplayItems As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxColors As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxSample As System.Windows.Forms.TextBox
    Friend WithEvents GroupBoxGridSettings As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents CheckBoxGridLines As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowEmptyRows As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonForeColor As System.Windows.Forms.Button
    Friend WithEvents ButtonBackColor As System.Windows.Forms.Button
    Friend WithEvents CheckBoxShowEmptyToolStations As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxSample As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBoxBackgroundColor As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxTransparent As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxForegroundColor As System.Windows.Forms.GroupBox
End Class
