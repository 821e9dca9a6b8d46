<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOptions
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmOptions))
        Me.ButtonGetFolder = New System.Windows.Forms.Button()
        Me.CheckBoxBackupToFileFolder = New System.Windows.Forms.CheckBox()
        Me.TextBoxBackupFolder = New System.Windows.Forms.TextBox()
        Me.LabelBackupFolder = New System.Windows.Forms.Label()
        Me.NumericUpDownBackUpInterval = New System.Windows.Forms.NumericUpDown()
        Me.GroupBoxSettings = New System.Windows.Forms.GroupBox()
        Me.CheckBoxDeleteOlderBackups = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownDeleteOlderFiles = New System.Windows.Forms.NumericUpDown()
        Me.LabelVersions = New System.Windows.Forms.Label()
        Me.NumericUpDownVersions = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxSaveBackupOnFileload = New System.Windows.Forms.CheckBox()
        Me.NumericUpDownIntervalCommands = New System.Windows.Forms.NumericUpDown()
        Me.RadioButtonBackupByTime = New System.Windows.Forms.RadioButton()
        Me.RadioButtonBackupByCommands = New System.Windows.Forms.RadioButton()
        Me.CheckBoxbackupenabled = New System.Windows.Forms.CheckBox()
        Me.TabControl1 = New System.Windows.Forms.TabControl()
        Me.settings = New System.Windows.Forms.TabPage()
        Me.commandstab = New System.Windows.Forms.TabPage()
        Me.GroupBoxCommands = New System.Windows.Forms.GroupBox()
        Me.DataGridViewCommands = New System.Windows.Forms.DataGridView()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.Buttonhelp = New System.Windows.Forms.Button()
        CType(Me.NumericUpDownBackUpInterval, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSettings.SuspendLayout()
        CType(Me.NumericUpDownDeleteOlderFiles, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownVersions, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownIntervalCommands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.TabControl1.SuspendLayout()
        Me.settings.SuspendLayout()
        Me.commandstab.SuspendLayout()
        Me.GroupBoxCommands.SuspendLayout()
        CType(Me.DataGridViewCommands, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonGetFolder
        '
        resources.ApplyResources(Me.ButtonGetFolder, "ButtonGetFolder")
        Me.ButtonGetFolder.Name = "ButtonGetFolder"
        Me.ButtonGetFolder.UseVisualStyleBackColor = True
        '
        'CheckBoxBackupToFileFolder
        '
        resources.ApplyResources(Me.CheckBoxBackupToFileFolder, "CheckBoxBackupToFileFolder")
        Me.CheckBoxBackupToFileFolder.Name = "CheckBoxBackupToFileFolder"
        Me.CheckBoxBackupToFileFolder.UseVisualStyleBackColor = True
        '
        'TextBoxBackupFolder
        '
        resources.ApplyResources(Me.TextBoxBackupFolder, "TextBoxBackupFolder")
        Me.TextBoxBackupFolder.Name = "TextBoxBackupFolder"
        '
        'LabelBackupFolder
        '
        resources.ApplyResources(Me.LabelBackupFolder, "LabelBackupFolder")
        Me.LabelBackupFolder.Name = "LabelBackupFolder"
        '
        'NumericUpDownBackUpInterval
        '
        resources.ApplyResources(Me.NumericUpDownBackUpInterval, "NumericUpDownBackUpInterval")
        Me.NumericUpDownBackUpInterval.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownBackUpInterval.Name = "NumericUpDownBackUpInterval"
        Me.NumericUpDownBackUpInterval.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'GroupBoxSettings
        '
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxDeleteOlderBackups)
        Me.GroupBoxSettings.Controls.Add(Me.NumericUpDownDeleteOlderFiles)
        Me.GroupBoxSettings.Controls.Add(Me.LabelVersions)
        Me.GroupBoxSettings.Controls.Add(Me.NumericUpDownVersions)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxSaveBackupOnFileload)
        Me.GroupBoxSettings.Controls.Add(Me.NumericUpDownIntervalCommands)
        Me.GroupBoxSettings.Controls.Add(Me.NumericUpDownBackUpInterval)
        Me.GroupBoxSettings.Controls.Add(Me.RadioButtonBackupByTime)
        Me.GroupBoxSettings.Controls.Add(Me.RadioButtonBackupByCommands)
        Me.GroupBoxSettings.Controls.Add(Me.ButtonGetFolder)
        Me.GroupBoxSettings.Controls.Add(Me.TextBoxBackupFolder)
        Me.GroupBoxSettings.Controls.Add(Me.CheckBoxBackupToFileFolder)
        Me.GroupBoxSettings.Controls.Add(Me.LabelBackupFolder)
        resources.ApplyResources(Me.GroupBoxSettings, "GroupBoxSettings")
        Me.GroupBoxSettings.Name = "GroupBoxSettings"
        Me.GroupBoxSettings.TabStop = False
        '
        'CheckBoxDeleteOlderBackups
        '
        resources.ApplyResources(Me.CheckBoxDeleteOlderBackups, "CheckBoxDeleteOlderBackups")
        Me.CheckBoxDeleteOlderBackups.Name = "CheckBoxDeleteOlderBackups"
        Me.CheckBoxDeleteOlderBackups.UseVisualStyleBackColor = True
        '
        'NumericUpDownDeleteOlderFiles
        '
        resources.ApplyResources(Me.NumericUpDownDeleteOlderFiles, "NumericUpDownDeleteOlderFiles")
        Me.NumericUpDownDeleteOlderFiles.Name = "NumericUpDownDeleteOlderFiles"
        Me.NumericUpDownDeleteOlderFiles.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'LabelVersions
        '
        resources.ApplyResources(Me.LabelVersions, "LabelVersions")
        Me.LabelVersions.Name = "LabelVersions"
        '
        'NumericUpDownVersions
        '
        resources.ApplyResources(Me.NumericUpDownVersions, "NumericUpDownVersions")
        Me.NumericUpDownVersions.Maximum = New Decimal(New Integer() {10, 0, 0, 0})
        Me.NumericUpDownVersions.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownVersions.Name = "NumericUpDownVersions"
        Me.NumericUpDownVersions.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'CheckBoxSaveBackupOnFileload
        '
        resources.ApplyResources(Me.CheckBoxSaveBackupOnFileload, "CheckBoxSaveBackupOnFileload")
        Me.CheckBoxSaveBackupOnFileload.Name = "CheckBoxSaveBackupOnFileload"
        Me.CheckBoxSaveBackupOnFileload.UseVisualStyleBackColor = True
        '
        'NumericUpDownIntervalCommands
        '
        resources.ApplyResources(Me.NumericUpDownIntervalCommands, "NumericUpDownIntervalCommands")
        Me.NumericUpDownIntervalCommands.Maximum = New Decimal(New Integer() {500, 0, 0, 0})
        Me.NumericUpDownIntervalCommands.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownIntervalCommands.Name = "NumericUpDownIntervalCommands"
        Me.NumericUpDownIntervalCommands.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'RadioButtonBackupByTime
        '
        resources.ApplyResources(Me.RadioButtonBackupByTime, "RadioButtonBackupByTime")
        Me.RadioButtonBackupByTime.Name = "RadioButtonBackupByTime"
        Me.RadioButtonBackupByTime.UseVisualStyleBackColor = True
        '
        'RadioButtonBackupByCommands
        '
        resources.ApplyResources(Me.RadioButtonBackupByCommands, "RadioButtonBackupByCommands")
        Me.RadioButtonBackupByCommands.Checked = True
        Me.RadioButtonBackupByCommands.Name = "RadioButtonBackupByCommands"
        Me.RadioButtonBackupByCommands.TabStop = True
        Me.RadioButtonBackupByCommands.UseVisualStyleBackColor = True
        '
        'CheckBoxbackupenabled
        '
        resources.ApplyResources(Me.CheckBoxbackupenabled, "CheckBoxbackupenabled")
        Me.CheckBoxbackupenabled.Name = "CheckBoxbackupenabled"
        Me.CheckBoxbackupenabled.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.settings)
        Me.TabControl1.Controls.Add(Me.commandstab)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'settings
        '
        Me.settings.Controls.Add(Me.CheckBoxbackupenabled)
        Me.settings.Controls.Add(Me.GroupBoxSettings)
        resources.ApplyResources(Me.settings, "settings")
        Me.settings.Name = "settings"
        Me.settings.UseVisualStyleBackColor = True
        '
        'commandstab
        '
        Me.commandstab.Controls.Add(Me.GroupBoxCommands)
        resources.ApplyResources(Me.commandstab, "commandstab")
        Me.commandstab.Name = "commandstab"
        Me.commandstab.UseVisualStyleBackColor = True
        '
        'GroupBoxCommands
        '
        Me.GroupBoxCommands.Controls.Add(Me.DataGridViewCommands)
        resources.ApplyResources(Me.GroupBoxCommands, "GroupBoxCommands")
        Me.GroupBoxCommands.Name = "GroupBoxCommands"
        Me.GroupBoxCommands.TabStop = False
        '
        'DataGridViewCommands
        '
        Me.DataGridViewCommands.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        resources.ApplyResources(Me.DataGridViewCommands, "DataGridViewCommands")
        Me.DataGridViewCommands.Name = "DataGridViewCommands"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'Buttonhelp
        '
        resources.ApplyResources(Me.Buttonhelp, "Buttonhelp")
        Me.Buttonhelp.Name = "Buttonhelp"
        Me.Buttonhelp.UseVisualStyleBackColor = True
        '
        'frmOptions
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Buttonhelp)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        CType(Me.NumericUpDownBackUpInterval, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSettings.ResumeLayout(False)
        Me.GroupBoxSettings.PerformLayout()
        CType(Me.NumericUpDownDeleteOlderFiles, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownVersions, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownIntervalCommands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabControl1.ResumeLayout(False)
        Me.settings.ResumeLayout(False)
        Me.settings.PerformLayout()
        Me.commandstab.ResumeLayout(False)
        Me.GroupBoxCommands.ResumeLayout(False)
        CType(Me.DataGridViewCommands, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NumericUpDownBackUpInterval As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxBackupFolder As System.Windows.Forms.TextBox
    Friend WithEvents LabelBackupFolder As System.Windows.Forms.Label
    Friend WithEvents CheckBoxBackupToFileFolder As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonGetFolder As System.Windows.Forms.Button
    Friend WithEvents GroupBoxSettings As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonBackupByTime As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonBackupByCommands As System.Windows.Forms.RadioButton
    Friend WithEvents CheckBoxSaveBackupOnFileload As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownIntervalCommands As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxbackupenabled As System.Windows.Forms.CheckBox
    Friend WithEvents LabelVersions As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownVersions As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxDeleteOlderBackups As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownDeleteOlderFiles As System.Windows.Forms.NumericUpDown
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents settings As System.Windows.Forms.TabPage
    Friend WithEvents commandstab As System.Windows.Forms.TabPage
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents GroupBoxCommands As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewCommands As System.Windows.Forms.DataGridView
    Friend WithEvents Buttonhelp As System.Windows.Forms.Button

End Class
