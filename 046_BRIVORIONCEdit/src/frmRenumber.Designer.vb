<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenumber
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmRenumber))
        Me.NumericUpDownMaxDigits = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownStepIncrement = New System.Windows.Forms.NumericUpDown
        Me.NumericUpDownStartNumber = New System.Windows.Forms.NumericUpDown
        Me.CheckBoxResequencePrevious = New System.Windows.Forms.CheckBox
        Me.PrintDocument1 = New System.Drawing.Printing.PrintDocument
        Me.LabelMaxDigits = New System.Windows.Forms.Label
        Me.CheckBoxLeadingZeros = New System.Windows.Forms.CheckBox
        Me.CheckBoxresequencelines = New System.Windows.Forms.CheckBox
        Me.CheckBoxNumberBlankLines = New System.Windows.Forms.CheckBox
        Me.CheckBoxRenumberSelection = New System.Windows.Forms.CheckBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBoxResOptions = New System.Windows.Forms.GroupBox
        Me.CheckBoxUseBeginningCharacters = New System.Windows.Forms.CheckBox
        Me.LabelSearchBeginningChar = New System.Windows.Forms.Label
        Me.TextBoxRenumberSearchChar = New System.Windows.Forms.TextBox
        Me.LabelSkipChars = New System.Windows.Forms.Label
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.TextBoxSkipchars = New System.Windows.Forms.TextBox
        Me.ButtonApply = New System.Windows.Forms.Button
        Me.LabelStartingNumber = New System.Windows.Forms.Label
        Me.LabelStepIncrement = New System.Windows.Forms.Label
        Me.GroupBoxSequencingOptions = New System.Windows.Forms.GroupBox
        Me.LabelBeginningChar = New System.Windows.Forms.Label
        Me.TextBoxBeginningCharacters = New System.Windows.Forms.TextBox
        CType(Me.NumericUpDownMaxDigits, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownStepIncrement, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.NumericUpDownStartNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBoxResOptions.SuspendLayout()
        Me.GroupBoxSequencingOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'NumericUpDownMaxDigits
        '
        resources.ApplyResources(Me.NumericUpDownMaxDigits, "NumericUpDownMaxDigits")
        Me.NumericUpDownMaxDigits.Name = "NumericUpDownMaxDigits"
        Me.NumericUpDownMaxDigits.Value = New Decimal(New Integer() {4, 0, 0, 0})
        '
        'NumericUpDownStepIncrement
        '
        resources.ApplyResources(Me.NumericUpDownStepIncrement, "NumericUpDownStepIncrement")
        Me.NumericUpDownStepIncrement.Maximum = New Decimal(New Integer() {100000, 0, 0, 0})
        Me.NumericUpDownStepIncrement.Name = "NumericUpDownStepIncrement"
        Me.NumericUpDownStepIncrement.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'NumericUpDownStartNumber
        '
        resources.ApplyResources(Me.NumericUpDownStartNumber, "NumericUpDownStartNumber")
        Me.NumericUpDownStartNumber.Maximum = New Decimal(New Integer() {1000000, 0, 0, 0})
        Me.NumericUpDownStartNumber.Name = "NumericUpDownStartNumber"
        Me.NumericUpDownStartNumber.Value = New Decimal(New Integer() {1, 0, 0, 0})
        '
        'CheckBoxResequencePrevious
        '
        resources.ApplyResources(Me.CheckBoxResequencePrevious, "CheckBoxResequencePrevious")
        Me.CheckBoxResequencePrevious.Name = "CheckBoxResequencePrevious"
        '
        'LabelMaxDigits
        '
        resources.ApplyResources(Me.LabelMaxDigits, "LabelMaxDigits")
        Me.LabelMaxDigits.Name = "LabelMaxDigits"
        '
        'CheckBoxLeadingZeros
        '
        resources.ApplyResources(Me.CheckBoxLeadingZeros, "CheckBoxLeadingZeros")
        Me.CheckBoxLeadingZeros.Name = "CheckBoxLeadingZeros"
        '
        'CheckBoxresequencelines
        '
        resources.ApplyResources(Me.CheckBoxresequencelines, "CheckBoxresequencelines")
        Me.CheckBoxresequencelines.Name = "CheckBoxresequencelines"
        '
        'CheckBoxNumberBlankLines
        '
        resources.ApplyResources(Me.CheckBoxNumberBlankLines, "CheckBoxNumberBlankLines")
        Me.CheckBoxNumberBlankLines.Name = "CheckBoxNumberBlankLines"
        '
        'CheckBoxRenumberSelection
        '
        resources.ApplyResources(Me.CheckBoxRenumberSelection, "CheckBoxRenumberSelection")
        Me.CheckBoxRenumberSelection.Name = "CheckBoxRenumberSelection"
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'GroupBoxResOptions
        '
        Me.GroupBoxResOptions.Controls.Add(Me.CheckBoxUseBeginningCharacters)
        Me.GroupBoxResOptions.Controls.Add(Me.LabelSearchBeginningChar)
        Me.GroupBoxResOptions.Controls.Add(Me.TextBoxRenumberSearchChar)
        Me.GroupBoxResOptions.Controls.Add(Me.CheckBoxResequencePrevious)
        resources.ApplyResources(Me.GroupBoxResOptions, "GroupBoxResOptions")
        Me.GroupBoxResOptions.Name = "GroupBoxResOptions"
        Me.GroupBoxResOptions.TabStop = False
        '
        'CheckBoxUseBeginningCharacters
        '
        resources.ApplyResources(Me.CheckBoxUseBeginningCharacters, "CheckBoxUseBeginningCharacters")
        Me.CheckBoxUseBeginningCharacters.Name = "CheckBoxUseBeginningCharacters"
        Me.CheckBoxUseBeginningCharacters.UseVisualStyleBackColor = True
        '
        'LabelSearchBeginningChar
        '
        resources.ApplyResources(Me.LabelSearchBeginningChar, "LabelSearchBeginningChar")
        Me.LabelSearchBeginningChar.Name = "LabelSearchBeginningChar"
        '
        'TextBoxRenumberSearchChar
        '
        resources.ApplyResources(Me.TextBoxRenumberSearchChar, "TextBoxRenumberSearchChar")
        Me.TextBoxRenumberSearchChar.Name = "TextBoxRenumberSearchChar"
        '
        'LabelSkipChars
        '
        resources.ApplyResources(Me.LabelSkipChars, "LabelSkipChars")
        Me.LabelSkipChars.Name = "LabelSkipChars"
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.Name = "ButtonHelp"
        '
        'TextBoxSkipchars
        '
        resources.ApplyResources(Me.TextBoxSkipchars, "TextBoxSkipchars")
        Me.TextBoxSkipchars.Name = "TextBoxSkipchars"
        '
        'ButtonApply
        '
        resources.ApplyResources(Me.ButtonApply, "ButtonApply")
        Me.ButtonApply.Name = "ButtonApply"
        '
        'LabelStartingNumber
        '
        resources.ApplyResources(Me.LabelStartingNumber, "LabelStartingNumber")
        Me.LabelStartingNumber.Name = "LabelStartingNumber"
        '
        'LabelStepIncrement
        '
        resources.ApplyResources(Me.LabelStepIncrement, "LabelStepIncrement")
        Me.LabelStepIncrement.Name = "LabelStepIncrement"
        '
        'GroupBoxSequencingOptions
        '
        Me.GroupBoxSequencingOptions.Controls.Add(Me.CheckBoxresequencelines)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.CheckBoxNumberBlankLines)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.CheckBoxRenumberSelection)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.LabelSkipChars)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.TextBoxSkipchars)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.CheckBoxLeadingZeros)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.NumericUpDownMaxDigits)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.NumericUpDownStepIncrement)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.NumericUpDownStartNumber)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.LabelMaxDigits)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.LabelStepIncrement)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.LabelStartingNumber)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.LabelBeginningChar)
        Me.GroupBoxSequencingOptions.Controls.Add(Me.TextBoxBeginningCharacters)
        resources.ApplyResources(Me.GroupBoxSequencingOptions, "GroupBoxSequencingOptions")
        Me.GroupBoxSequencingOptions.Name = "GroupBoxSequencingOptions"
        Me.GroupBoxSequencingOptions.TabStop = False
        '
        'LabelBeginningChar
        '
        resources.ApplyResources(Me.LabelBeginningChar, "LabelBeginningChar")
        Me.LabelBeginningChar.Name = "LabelBeginningChar"
        '
        'TextBoxBeginningCharacters
        '
        resources.ApplyResources(Me.TextBoxBeginningCharacters, "TextBoxBeginningCharacters")
        Me.TextBoxBeginningCharacters.Name = "TextBoxBeginningCharacters"
        '
        'frmRenumber
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBoxResOptions)
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonApply)
        Me.Controls.Add(Me.GroupBoxSequencingOptions)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmRenumber"
        Me.ShowInTaskbar = False
        CType(Me.NumericUpDownMaxDigits, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownStepIncrement, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.NumericUpDownStartNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBoxResOptions.ResumeLayout(False)
        Me.GroupBoxResOptions.PerformLayout()
        Me.GroupBoxSequencingOptions.ResumeLayout(False)
        Me.GroupBoxSequencingOptions.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents NumericUpDownMaxDigits As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownStepIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents NumericUpDownStartNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxResequencePrevious As System.Windows.Forms.CheckBox
    Friend WithEvents PrintDocument1 As System.Drawing.Printing.PrintDocument
    Friend WithEvents LabelMaxDigits As System.Windows.Forms.Label
    Friend WithEvents CheckBoxLeadingZeros As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxresequencelines As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxNumberBlankLines As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRenumberSelection As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxResOptions As System.Windows.Forms.GroupBox
    Friend WithEvents LabelSearchBeginningChar As System.Windows.Forms.Label
    Friend WithEvents TextBoxRenumberSearchChar As System.Windows.Forms.TextBox
    Friend WithEvents LabelSkipChars As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents TextBoxSkipchars As System.Windows.Forms.TextBox
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents LabelStartingNumber As System.Windows.Forms.Label
    Friend WithEvents LabelStepIncrement As System.Windows.Forms.Label
    Friend WithEvents GroupBoxSequencingOptions As System.Windows.Forms.GroupBox
    Friend WithEvents LabelBeginningChar As System.Windows.Forms.Label
    Friend WithEvents TextBoxBeginningCharacters As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxUseBeginningCharacters As System.Windows.Forms.CheckBox
End Class
