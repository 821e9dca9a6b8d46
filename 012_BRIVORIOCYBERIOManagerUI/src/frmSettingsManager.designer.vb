<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSettingsManager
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSettingsManager))
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBoxdatabase = New System.Windows.Forms.GroupBox
        Me.CheckBoxIgnoreErrorsOnUpdate = New System.Windows.Forms.CheckBox
        Me.NumericUpDownDatabaseTimeout = New System.Windows.Forms.NumericUpDown
        Me.LabelConnectiontimeout = New System.Windows.Forms.Label
        Me.GroupBoxSpeedFeeds = New System.Windows.Forms.GroupBox
        Me.NumericUpDownZFeedrateFactor = New System.Windows.Forms.NumericUpDown
        Me.LabelZFeedrateFactor = New System.Windows.Forms.Label
        Me.GroupBoxProcessManager = New System.Windows.Forms.GroupBox
        Me.CheckBoxFilterProcessByMaterial = New System.Windows.Forms.CheckBox
        Me.CheckBoxAutoSaveDirtyProcesses = New System.Windows.Forms.CheckBox
        Me.CheckBoxPromptToSaveChanges = New System.Windows.Forms.CheckBox
        Me.ComboBoxProcessListReturnStyle = New System.Windows.Forms.ComboBox
        Me.LabelProcessListreturnStyle = New System.Windows.Forms.Label
        Me.NumericUpDownMaximumProcesses = New System.Windows.Forms.NumericUpDown
        Me.LabelMaximumProcesses = New System.Windows.Forms.Label
        Me.Button1 = New System.Windows.Forms.Button
        Me.ButtonReset = New System.Windows.Forms.Button
        Me.GroupBoxdefaults = New System.Windows.Forms.GroupBox
        Me.ComboBoxDefaultUnit = New System.Windows.Forms.ComboBox
        Me.LabelDefaultUnit = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.CheckBoxLoadLastUserDefaults = New System.Windows.Forms.CheckBox
        Me.GroupBoxRuleProcessor = New System.Windows.Forms.GroupBox
        Me.CheckBoxShowVBA = New System.Windows.Forms.CheckBox
        Me.TabControl1 = New System.Windows.Forms.TabControl
        Me.TabPage1 = New System.Windows.Forms.TabPage
        Me.LabelDatabase = New System.Windows.Forms.Label
        Me.TabPage2 = New System.Windows.Forms.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.ColorSettings1 = New BRIVORIO.CYBERIOManagerUI.ColorSettings
        Me.TabPage3 = New System.Windows.Forms.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Button3 = New System.Windows.Forms.Button
        Me.TextBoxCYBERIOUserRules = New System.Windows.Forms.TextBox
        Me.LabelCYBERIOUserRules = New System.Windows.Forms.Label
        Me.Button2 = New System.Windows.Forms.Button
        Me.TextBoxCYBERIOUserVBModules = New System.Windows.Forms.TextBox
        Me.LabelCYBERIOUserVBModules = New System.Windows.Forms.Label
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.GroupBoxdatabase.SuspendLayout()
        CType(Me.NumericUpDownDatabaseTimeout, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxSpeedFeeds.SuspendLayout()
        CType(Me.NumericUpDownZFeedrateFactor, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxProcessManager.SuspendLayout()
        CType(Me.NumericUpDownMaximumProcesses, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxdefaults.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBoxRuleProcessor.SuspendLayout()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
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
        'GroupBoxdatabase
        '
        Me.GroupBoxdatabase.Controls.Add(Me.CheckBoxIgnoreErrorsOnUpdate)
        Me.GroupBoxdatabase.Controls.Add(Me.NumericUpDownDatabaseTimeout)
        Me.GroupBoxdatabase.Controls.Add(Me.LabelConnectiontimeout)
        Me.GroupBoxdatabase.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.GroupBoxdatabase, "GroupBoxdatabase")
        Me.GroupBoxdatabase.Name = "GroupBoxdatabase"
        Me.GroupBoxdatabase.TabStop = False
        '
        'CheckBoxIgnoreErrorsOnUpdate
        '
        resources.ApplyResources(Me.CheckBoxIgnoreErrorsOnUpdate, "CheckBoxIgnoreErrorsOnUpdate")
        Me.CheckBoxIgnoreErrorsOnUpdate.Name = "CheckBoxIgnoreErrorsOnUpdate"
        Me.CheckBoxIgnoreErrorsOnUpdate.UseVisualStyleBackColor = True
        '
        'NumericUpDownDatabaseTimeout
        '
        Me.NumericUpDownDatabaseTimeout.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.NumericUpDownDatabaseTimeout, "NumericUpDownDatabaseTimeout")
        Me.NumericUpDownDatabaseTimeout.Maximum = New Decimal(New Integer() {120, 0, 0, 0})
        Me.NumericUpDownDatabaseTimeout.Minimum = New Decimal(New Integer() {5, 0, 0, 0})
        Me.NumericUpDownDatabaseTimeout.Name = "NumericUpDownDatabaseTimeout"
        Me.NumericUpDownDatabaseTimeout.Value = New Decimal(New Integer() {5, 0, 0, 0})
        '
        'LabelConnectiontimeout
        '
        resources.ApplyResources(Me.LabelConnectiontimeout, "LabelConnectiontimeout")
        Me.LabelConnectiontimeout.Name = "LabelConnectiontimeout"
        '
        'GroupBoxSpeedFeeds
        '
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.NumericUpDownZFeedrateFactor)
        Me.GroupBoxSpeedFeeds.Controls.Add(Me.LabelZFeedrateFactor)
        resources.ApplyResources(Me.GroupBoxSpeedFeeds, "GroupBoxSpeedFeeds")
        Me.GroupBoxSpeedFeeds.Name = "GroupBoxSpeedFeeds"
        Me.GroupBoxSpeedFeeds.TabStop = False
        '
        'NumericUpDownZFeedrateFactor
        '
        Me.NumericUpDownZFeedrateFactor.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        resources.ApplyResources(Me.NumericUpDownZFeedrateFactor, "NumericUpDownZFeedrateFactor")
        Me.NumericUpDownZFeedrateFactor.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownZFeedrateFactor.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownZFeedrateFactor.Name = "NumericUpDownZFeedrateFactor"
        Me.NumericUpDownZFeedrateFactor.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelZFeedrateFactor
        '
        resources.ApplyResources(Me.LabelZFeedrateFactor, "LabelZFeedrateFactor")
        Me.LabelZFeedrateFactor.Name = "LabelZFeedrateFactor"
        '
        'GroupBoxProcessManager
        '
        Me.GroupBoxProcessManager.Controls.Add(Me.CheckBoxFilterProcessByMaterial)
        Me.GroupBoxProcessManager.Controls.Add(Me.CheckBoxAutoSaveDirtyProcesses)
        Me.GroupBoxProcessManager.Controls.Add(Me.CheckBoxPromptToSaveChanges)
        Me.GroupBoxProcessManager.Controls.Add(Me.ComboBoxProcessListReturnStyle)
        Me.GroupBoxProcessManager.Controls.Add(Me.LabelProcessListreturnStyle)
        Me.GroupBoxProcessManager.Controls.Add(Me.NumericUpDownMaximumProcesses)
        Me.GroupBoxProcessManager.Controls.Add(Me.LabelMaximumProcesses)
        resources.ApplyResources(Me.GroupBoxProcessManager, "GroupBoxProcessManager")
        Me.GroupBoxProcessManager.Name = "GroupBoxProcessManager"
        Me.GroupBoxProcessManager.TabStop = False
        '
        'CheckBoxFilterProcessByMaterial
        '
        resources.ApplyResources(Me.CheckBoxFilterProcessByMaterial, "CheckBoxFilterProcessByMaterial")
        Me.CheckBoxFilterProcessByMaterial.Name = "CheckBoxFilterProcessByMaterial"
        Me.CheckBoxFilterProcessByMaterial.UseVisualStyleBackColor = True
        '
        'CheckBoxAutoSaveDirtyProcesses
        '
        resources.ApplyResources(Me.CheckBoxAutoSaveDirtyProcesses, "CheckBoxAutoSaveDirtyProcesses")
        Me.CheckBoxAutoSaveDirtyProcesses.Name = "CheckBoxAutoSaveDirtyProcesses"
        Me.CheckBoxAutoSaveDirtyProcesses.UseVisualStyleBackColor = True
        '
        'CheckBoxPromptToSaveChanges
        '
        resources.ApplyResources(Me.CheckBoxPromptToSaveChanges, "CheckBoxPromptToSaveChanges")
        Me.CheckBoxPromptToSaveChanges.Name = "CheckBoxPromptToSaveChanges"
        Me.CheckBoxPromptToSaveChanges.UseVisualStyleBackColor = True
        '
        'ComboBoxProcessListReturnStyle
        '
        Me.ComboBoxProcessListReturnStyle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxProcessListReturnStyle.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxProcessListReturnStyle, "ComboBoxProcessListReturnStyle")
        Me.ComboBoxProcessListReturnStyle.Name = "ComboBoxProcessListReturnStyle"
        '
        'LabelProcessListreturnStyle
        '
        resources.ApplyResources(Me.LabelProcessListreturnStyle, "LabelProcessListreturnStyle")
        Me.LabelProcessListreturnStyle.Name = "LabelProcessListreturnStyle"
        '
        'NumericUpDownMaximumProcesses
        '
        resources.ApplyResources(Me.NumericUpDownMaximumProcesses, "NumericUpDownMaximumProcesses")
        Me.NumericUpDownMaximumProcesses.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownMaximumProcesses.Name = "NumericUpDownMaximumProcesses"
        Me.NumericUpDownMaximumProcesses.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelMaximumProcesses
        '
        resources.ApplyResources(Me.LabelMaximumProcesses, "LabelMaximumProcesses")
        Me.LabelMaximumProcesses.Name = "LabelMaximumProcesses"
        '
        'Button1
        '
        resources.ApplyResources(Me.Button1, "Button1")
        Me.Button1.Name = "Button1"
        Me.Button1.UseVisualStyleBackColor = True
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'GroupBoxdefaults
        '
        Me.GroupBoxdefaults.Controls.Add(Me.ComboBoxDefaultUnit)
        Me.GroupBoxdefaults.Controls.Add(Me.LabelDefaultUnit)
        resources.ApplyResources(Me.GroupBoxdefaults, "GroupBoxdefaults")
        Me.GroupBoxdefaults.Name = "GroupBoxdefaults"
        Me.GroupBoxdefaults.TabStop = False
        '
        'ComboBoxDefaultUnit
        '
        Me.ComboBoxDefaultUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxDefaultUnit, "ComboBoxDefaultUnit")
        Me.ComboBoxDefaultUnit.FormattingEnabled = True
        Me.ComboBoxDefaultUnit.Name = "ComboBoxDefaultUnit"
        '
        'LabelDefaultUnit
        '
        resources.ApplyResources(Me.LabelDefaultUnit, "LabelDefaultUnit")
        Me.LabelDefaultUnit.Name = "LabelDefaultUnit"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.CheckBoxLoadLastUserDefaults)
        Me.GroupBox3.Controls.Add(Me.Button1)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'CheckBoxLoadLastUserDefaults
        '
        resources.ApplyResources(Me.CheckBoxLoadLastUserDefaults, "CheckBoxLoadLastUserDefaults")
        Me.CheckBoxLoadLastUserDefaults.Name = "CheckBoxLoadLastUserDefaults"
        Me.CheckBoxLoadLastUserDefaults.UseVisualStyleBackColor = True
        '
        'GroupBoxRuleProcessor
        '
        Me.GroupBoxRuleProcessor.Controls.Add(Me.CheckBoxShowVBA)
        Me.GroupBoxRuleProcessor.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        resources.ApplyResources(Me.GroupBoxRuleProcessor, "GroupBoxRuleProcessor")
        Me.GroupBoxRuleProcessor.Name = "GroupBoxRuleProcessor"
        Me.GroupBoxRuleProcessor.TabStop = False
        '
        'CheckBoxShowVBA
        '
        resources.ApplyResources(Me.CheckBoxShowVBA, "CheckBoxShowVBA")
        Me.CheckBoxShowVBA.Name = "CheckBoxShowVBA"
        Me.CheckBoxShowVBA.UseVisualStyleBackColor = True
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage1)
        Me.TabControl1.Controls.Add(Me.TabPage2)
        Me.TabControl1.Controls.Add(Me.TabPage3)
        resources.ApplyResources(Me.TabControl1, "TabControl1")
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.LabelDatabase)
        Me.TabPage1.Controls.Add(Me.GroupBoxdatabase)
        Me.TabPage1.Controls.Add(Me.GroupBoxRuleProcessor)
        Me.TabPage1.Controls.Add(Me.GroupBoxSpeedFeeds)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBoxProcessManager)
        Me.TabPage1.Controls.Add(Me.GroupBoxdefaults)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'LabelDatabase
        '
        resources.ApplyResources(Me.LabelDatabase, "LabelDatabase")
        Me.LabelDatabase.Name = "LabelDatabase"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ColorSettings1)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ColorSettings1
        '
        resources.ApplyResources(Me.ColorSettings1, "ColorSettings1")
        Me.ColorSettings1.Name = "ColorSettings1"
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.TabPage3, "TabPage3")
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Button3)
        Me.GroupBox2.Controls.Add(Me.TextBoxCYBERIOUserRules)
        Me.GroupBox2.Controls.Add(Me.LabelCYBERIOUserRules)
        Me.GroupBox2.Controls.Add(Me.Button2)
        Me.GroupBox2.Controls.Add(Me.TextBoxCYBERIOUserVBModules)
        Me.GroupBox2.Controls.Add(Me.LabelCYBERIOUserVBModules)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'Button3
        '
        resources.ApplyResources(Me.Button3, "Button3")
        Me.Button3.Name = "Button3"
        Me.Button3.UseVisualStyleBackColor = True
        '
        'TextBoxCYBERIOUserRules
        '
        resources.ApplyResources(Me.TextBoxCYBERIOUserRules, "TextBoxCYBERIOUserRules")
        Me.TextBoxCYBERIOUserRules.Name = "TextBoxCYBERIOUserRules"
        Me.TextBoxCYBERIOUserRules.ReadOnly = True
        '
        'LabelCYBERIOUserRules
        '
        resources.ApplyResources(Me.LabelCYBERIOUserRules, "LabelCYBERIOUserRules")
        Me.LabelCYBERIOUserRules.Name = "LabelCYBERIOUserRules"
        '
        'Button2
        '
        resources.ApplyResources(Me.Button2, "Button2")
        Me.Button2.Name = "Button2"
        Me.Button2.UseVisualStyleBackColor = True
        '
        'TextBoxCYBERIOUserVBModules
        '
        resources.ApplyResources(Me.TextBoxCYBERIOUserVBModules, "TextBoxCYBERIOUserVBModules")
        Me.TextBoxCYBERIOUserVBModules.Name = "TextBoxCYBERIOUserVBModules"
        Me.TextBoxCYBERIOUserVBModules.ReadOnly = True
        '
        'LabelCYBERIOUserVBModules
        '
        resources.ApplyResources(Me.LabelCYBERIOUserVBModules, "LabelCYBERIOUserVBModules")
        Me.LabelCYBERIOUserVBModules.Name = "LabelCYBERIOUserVBModules"
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.Name = "ButtonHelp"
        Me.ButtonHelp.UseVisualStyleBackColor = True
        '
        'frmSettingsManager
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSettingsManager"
        Me.ShowInTaskbar = False
        Me.GroupBoxdatabase.ResumeLayout(False)
        Me.GroupBoxdatabase.PerformLayout()
        CType(Me.NumericUpDownDatabaseTimeout, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxSpeedFeeds.ResumeLayout(False)
        Me.GroupBoxSpeedFeeds.PerformLayout()
        CType(Me.NumericUpDownZFeedrateFactor, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxProcessManager.ResumeLayout(False)
        Me.GroupBoxProcessManager.PerformLayout()
        CType(Me.NumericUpDownMaximumProcesses, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxdefaults.ResumeLayout(False)
        Me.GroupBoxdefaults.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBoxRuleProcessor.ResumeLayout(False)
        Me.GroupBoxRuleProcessor.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxdatabase As System.Windows.Forms.GroupBox
    Friend WithEvents LabelConnectiontimeout As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSpeedFeeds As System.Windows.Forms.GroupBox
    Friend WithEvents NumericUpDownZFeedrateFactor As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelZFeedrateFactor As System.Windows.Forms.Label
    Friend WithEvents GroupBoxProcessManager As System.Windows.Forms.GroupBox
    Friend WithEvents LabelProcessListreturnStyle As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownMaximumProcesses As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelMaximumProcesses As System.Windows.Forms.Label
    Friend WithEvents ComboBoxProcessListReturnStyle As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxFilterProcessByMaterial As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAutoSaveDirtyProcesses As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPromptToSaveChanges As System.Windows.Forms.CheckBox
    Friend WithEvents NumericUpDownDatabaseTimeout As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxIgnoreErrorsOnUpdate As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents GroupBoxdefaults As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxDefaultUnit As System.Windows.Forms.ComboBox
    Friend WithEvents LabelDefaultUnit As System.Windows.Forms.Label
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxLoadLastUserDefaults As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBoxRuleProcessor As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxShowVBA As System.Windows.Forms.CheckBox
    Friend WithEvents TabControl1 As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ColorSettings1 As BRIVORIO.CYBERIOManagerUI.ColorSettings
    Friend WithEvents TabPage3 As System.Windows.Forms.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Button3 As System.Windows.Forms.Button
    Friend WithEvents TextBoxCYBERIOUserRules As System.Windows.Forms.TextBox
    Friend WithEvents LabelCYBERIOUserRules As System.Windows.Forms.Label
    Friend WithEvents Button2 As System.Windows.Forms.Button
    Friend WithEvents TextBoxCYBERIOUserVBModules As System.Windows.Forms.TextBox
    Friend WithEvents LabelCYBERIOUserVBModules As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
End Class
