<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Friend Class FrmImport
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

    Friend WithEvents GroupBoxPointFile As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxPointFile As System.Windows.Forms.TextBox
    Friend WithEvents ButtonGetPointFile As System.Windows.Forms.Button
    Friend WithEvents GroupBoxDelimiter As System.Windows.Forms.GroupBox
    Friend WithEvents RadioButtonTab As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSpace As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonSemicolon As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonComma As System.Windows.Forms.RadioButton
    Friend WithEvents RadioButtonOther As System.Windows.Forms.RadioButton
    Friend WithEvents GroupBoxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents GroupBoxPreview As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridPreview As System.Windows.Forms.DataGrid
    Friend WithEvents CheckBoxCreatePtop As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOptimizePtop As System.Windows.Forms.CheckBox
    Friend WithEvents LabelStartRow As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownStartRow As System.Windows.Forms.NumericUpDown
    Friend WithEvents TextBoxDelimiter As System.Windows.Forms.TextBox
    Friend WithEvents ComboBoxOptimization As System.Windows.Forms.ComboBox
    Friend WithEvents LabelOptimizationType As System.Windows.Forms.Label
    Friend WithEvents GroupBoxFeatures As System.Windows.Forms.GroupBox
    Friend WithEvents LabelXPrefix As System.Windows.Forms.Label
    Friend WithEvents TextBoxXPrefix As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxYPrefix As System.Windows.Forms.TextBox
    Friend WithEvents LabelYPrefix As System.Windows.Forms.Label
    Friend WithEvents TextBoxZPrefix As System.Windows.Forms.TextBox
    Friend WithEvents LabelZPrefix As System.Windows.Forms.Label
    Friend WithEvents TextBoxDefaultZ As System.Windows.Forms.TextBox
    Friend WithEvents LabelDefaultZ As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmImport))
        Me.GroupBoxPointFile = New System.Windows.Forms.GroupBox
        Me.ButtonGetPointFile = New System.Windows.Forms.Button
        Me.TextBoxPointFile = New System.Windows.Forms.TextBox
        Me.GroupBoxDelimiter = New System.Windows.Forms.GroupBox
        Me.TextBoxDelimiter = New System.Windows.Forms.TextBox
        Me.RadioButtonOther = New System.Windows.Forms.RadioButton
        Me.RadioButtonComma = New System.Windows.Forms.RadioButton
        Me.RadioButtonSemicolon = New System.Windows.Forms.RadioButton
        Me.RadioButtonSpace = New System.Windows.Forms.RadioButton
        Me.RadioButtonTab = New System.Windows.Forms.RadioButton
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox
        Me.TextBoxDefaultZ = New System.Windows.Forms.TextBox
        Me.LabelDefaultZ = New System.Windows.Forms.Label
        Me.TextBoxZPrefix = New System.Windows.Forms.TextBox
        Me.LabelZPrefix = New System.Windows.Forms.Label
        Me.TextBoxYPrefix = New System.Windows.Forms.TextBox
        Me.LabelYPrefix = New System.Windows.Forms.Label
        Me.TextBoxXPrefix = New System.Windows.Forms.TextBox
        Me.LabelXPrefix = New System.Windows.Forms.Label
        Me.LabelStartRow = New System.Windows.Forms.Label
        Me.NumericUpDownStartRow = New System.Windows.Forms.NumericUpDown
        Me.LabelOptimizationType = New System.Windows.Forms.Label
        Me.ComboBoxOptimization = New System.Windows.Forms.ComboBox
        Me.CheckBoxOptimizePtop = New System.Windows.Forms.CheckBox
        Me.CheckBoxCreatePtop = New System.Windows.Forms.CheckBox
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.GroupBoxPreview = New System.Windows.Forms.GroupBox
        Me.DataGridPreview = New System.Windows.Forms.DataGrid
        Me.GroupBoxFeatures = New System.Windows.Forms.GroupBox
        Me.GroupBoxPointFile.SuspendLayout()
        Me.GroupBoxDelimiter.SuspendLayout()
        Me.GroupBoxOptions.SuspendLayout()
        CType(Me.NumericUpDownStartRow, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxPreview.SuspendLayout()
        CType(Me.DataGridPreview, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxFeatures.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxPointFile
        '
        Me.GroupBoxPointFile.Controls.Add(Me.ButtonGetPointFile)
        Me.GroupBoxPointFile.Controls.Add(Me.TextBoxPointFile)
        resources.ApplyResources(Me.GroupBoxPointFile, "GroupBoxPointFile")
        Me.GroupBoxPointFile.Name = "GroupBoxPointFile"
        Me.GroupBoxPointFile.TabStop = False
        '
        'ButtonGetPointFile
        '
        resources.ApplyResources(Me.ButtonGetPointFile, "ButtonGetPointFile")
        Me.ButtonGetPointFile.Name = "ButtonGetPointFile"
        '
        'TextBoxPointFile
        '
        resources.ApplyResources(Me.TextBoxPointFile, "TextBoxPointFile")
        Me.TextBoxPointFile.Name = "TextBoxPointFile"
        Me.TextBoxPointFile.ReadOnly = True
        '
        'GroupBoxDelimiter
        '
        Me.GroupBoxDelimiter.Controls.Add(Me.TextBoxDelimiter)
        Me.GroupBoxDelimiter.Controls.Add(Me.RadioButtonOther)
        Me.GroupBoxDelimiter.Controls.Add(Me.RadioButtonComma)
        Me.GroupBoxDelimiter.Controls.Add(Me.RadioButtonSemicolon)
        Me.GroupBoxDelimiter.Controls.Add(Me.RadioButtonSpace)
        Me.GroupBoxDelimiter.Controls.Add(Me.RadioButtonTab)
        resources.ApplyResources(Me.GroupBoxDelimiter, "GroupBoxDelimiter")
        Me.GroupBoxDelimiter.Name = "GroupBoxDelimiter"
        Me.GroupBoxDelimiter.TabStop = False
        '
        'TextBoxDelimiter
        '
        resources.ApplyResources(Me.TextBoxDelimiter, "TextBoxDelimiter")
        Me.TextBoxDelimiter.Name = "TextBoxDelimiter"
        '
        'RadioButtonOther
        '
        resources.ApplyResources(Me.RadioButtonOther, "RadioButtonOther")
        Me.RadioButtonOther.Name = "RadioButtonOther"
        '
        'RadioButtonComma
        '
        resources.ApplyResources(Me.RadioButtonComma, "RadioButtonComma")
        Me.RadioButtonComma.Name = "RadioButtonComma"
        '
        'RadioButtonSemicolon
        '
        resources.ApplyResources(Me.RadioButtonSemicolon, "RadioButtonSemicolon")
        Me.RadioButtonSemicolon.Name = "RadioButtonSemicolon"
        '
        'RadioButtonSpace
        '
        resources.ApplyResources(Me.RadioButtonSpace, "RadioButtonSpace")
        Me.RadioButtonSpace.Name = "RadioButtonSpace"
        '
        'RadioButtonTab
        '
        resources.ApplyResources(Me.RadioButtonTab, "RadioButtonTab")
        Me.RadioButtonTab.Name = "RadioButtonTab"
        '
        'GroupBoxOptions
        '
        Me.GroupBoxOptions.Controls.Add(Me.TextBoxDefaultZ)
        Me.GroupBoxOptions.Controls.Add(Me.LabelDefaultZ)
        Me.GroupBoxOptions.Controls.Add(Me.TextBoxZPrefix)
        Me.GroupBoxOptions.Controls.Add(Me.LabelZPrefix)
        Me.GroupBoxOptions.Controls.Add(Me.TextBoxYPrefix)
        Me.GroupBoxOptions.Controls.Add(Me.LabelYPrefix)
        Me.GroupBoxOptions.Controls.Add(Me.TextBoxXPrefix)
        Me.GroupBoxOptions.Controls.Add(Me.LabelXPrefix)
        Me.GroupBoxOptions.Controls.Add(Me.LabelStartRow)
        Me.GroupBoxOptions.Controls.Add(Me.NumericUpDownStartRow)
        resources.ApplyResources(Me.GroupBoxOptions, "GroupBoxOptions")
        Me.GroupBoxOptions.Name = "GroupBoxOptions"
        Me.GroupBoxOptions.TabStop = False
        '
        'TextBoxDefaultZ
        '
        resources.ApplyResources(Me.TextBoxDefaultZ, "TextBoxDefaultZ")
        Me.TextBoxDefaultZ.Name = "TextBoxDefaultZ"
        '
        'LabelDefaultZ
        '
        resources.ApplyResources(Me.LabelDefaultZ, "LabelDefaultZ")
        Me.LabelDefaultZ.Name = "LabelDefaultZ"
        '
        'TextBoxZPrefix
        '
        resources.ApplyResources(Me.TextBoxZPrefix, "TextBoxZPrefix")
        Me.TextBoxZPrefix.Name = "TextBoxZPrefix"
        '
        'LabelZPrefix
        '
        resources.ApplyResources(Me.LabelZPrefix, "LabelZPrefix")
        Me.LabelZPrefix.Name = "LabelZPrefix"
        '
        'TextBoxYPrefix
        '
        resources.ApplyResources(Me.TextBoxYPrefix, "TextBoxYPrefix")
        Me.TextBoxYPrefix.Name = "TextBoxYPrefix"
        '
        'LabelYPrefix
        '
        resources.ApplyResources(Me.LabelYPrefix, "LabelYPrefix")
        Me.LabelYPrefix.Name = "LabelYPrefix"
        '
        'TextBoxXPrefix
        '
        resources.ApplyResources(Me.TextBoxXPrefix, "TextBoxXPrefix")
        Me.TextBoxXPrefix.Name = "TextBoxXPrefix"
        '
        'LabelXPrefix
        '
        resources.ApplyResources(Me.LabelXPrefix, "LabelXPrefix")
        Me.LabelXPrefix.Name = "LabelXPrefix"
        '
        'LabelStartRow
        '
        resources.ApplyResources(Me.LabelStartRow, "LabelStartRow")
        Me.LabelStartRow.Name = "LabelStartRow"
        '
        'NumericUpDownStartRow
        '
        resources.ApplyResources(Me.NumericUpDownStartRow, "NumericUpDownStartRow")
        Me.NumericUpDownStartRow.Maximum = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.NumericUpDownStartRow.Minimum = New Decimal(New Integer() {1, 0, 0, 0})
        Me.NumericUpDownStartRow.Name = "NumericUpDownStartRow"
        Me.NumericUpDownStartRow.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'LabelOptimizationType
        '
        resources.ApplyResources(Me.LabelOptimizationType, "LabelOptimizationType")
        Me.LabelOptimizationType.Name = "LabelOptimizationType"
        '
        'ComboBoxOptimization
        '
        Me.ComboBoxOptimization.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        resources.ApplyResources(Me.ComboBoxOptimization, "ComboBoxOptimization")
        Me.ComboBoxOptimization.Name = "ComboBoxOptimization"
        '
        'CheckBoxOptimizePtop
        '
        resources.ApplyResources(Me.CheckBoxOptimizePtop, "CheckBoxOptimizePtop")
        Me.CheckBoxOptimizePtop.Name = "CheckBoxOptimizePtop"
        '
        'CheckBoxCreatePtop
        '
        resources.ApplyResources(Me.CheckBoxCreatePtop, "CheckBoxCreatePtop")
        Me.CheckBoxCreatePtop.Name = "CheckBoxCreatePtop"
        '
        'ButtonApply
        '
        resources.ApplyResources(Me.ButtonApply, "ButtonApply")
        Me.ButtonApply.Name = "ButtonApply"
        '
        'ButtonExit
        '
        resources.ApplyResources(Me.ButtonExit, "ButtonExit")
        Me.ButtonExit.Name = "ButtonExit"
        '
        'GroupBoxPreview
        '
        Me.GroupBoxPreview.Controls.Add(Me.DataGridPreview)
        resources.ApplyResources(Me.GroupBoxPreview, "GroupBoxPreview")
        Me.GroupBoxPreview.Name = "GroupBoxPreview"
        Me.GroupBoxPreview.TabStop = False
        '
        'DataGridPreview
        '
        Me.DataGridPreview.DataMember = ""
        Me.DataGridPreview.HeaderForeColor = System.Drawing.SystemColors.ControlText
        resources.ApplyResources(Me.DataGridPreview, "DataGridPreview")
        Me.DataGridPreview.Name = "DataGridPreview"
        Me.DataGridPreview.TabStop = False
        '
        'GroupBoxFeatures
        '
        Me.GroupBoxFeatures.Controls.Add(Me.CheckBoxCreatePtop)
        Me.GroupBoxFeatures.Controls.Add(Me.CheckBoxOptimizePtop)
        Me.GroupBoxFeatures.Controls.Add(Me.ComboBoxOptimization)
        Me.GroupBoxFeatures.Controls.Add(Me.LabelOptimizationType)
        resources.ApplyResources(Me.GroupBoxFeatures, "GroupBoxFeatures")
        Me.GroupBoxFeatures.Name = "GroupBoxFeatures"
        Me.GroupBoxFeatures.TabStop = False
        '
        'FrmImport
        '
        resources.ApplyResources(Me, "$this")
        Me.Controls.Add(Me.GroupBoxFeatures)
        Me.Controls.Add(Me.GroupBoxPreview)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.GroupBoxOptions)
        Me.Controls.Add(Me.GroupBoxDelimiter)
        Me.Controls.Add(Me.GroupBoxPointFile)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmImport"
        Me.ShowInTaskbar = False
        Me.GroupBoxPointFile.ResumeLayout(False)
        Me.GroupBoxPointFile.PerformLayout()
        Me.GroupBoxDelimiter.ResumeLayout(False)
        Me.GroupBoxDelimiter.PerformLayout()
        Me.GroupBoxOptions.ResumeLayout(False)
        Me.GroupBoxOptions.PerformLayout()
        CType(Me.NumericUpDownStartRow, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxPreview.ResumeLayout(False)
        CType(Me.DataGridPreview, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxFeatures.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
