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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControlOptions = New System.Windows.Forms.TabControl
        Me.TabPageEditor = New System.Windows.Forms.TabPage
        Me.TabPageFiles = New System.Windows.Forms.TabPage
        Me.TabPageFileTypes = New System.Windows.Forms.TabPage
        Me.CheckBoxLineNumbers = New System.Windows.Forms.CheckBox
        Me.CheckBoxIndicatorMargin = New System.Windows.Forms.CheckBox
        Me.CheckBoxCurrentLine = New System.Windows.Forms.CheckBox
        Me.CheckBoxModifiedLines = New System.Windows.Forms.CheckBox
        Me.CheckBoxIndentationGuides = New System.Windows.Forms.CheckBox
        Me.CheckBoxWhiteSpace = New System.Windows.Forms.CheckBox
        Me.CheckBoxTabs = New System.Windows.Forms.CheckBox
        Me.CheckBoxLineEnds = New System.Windows.Forms.CheckBox
        Me.CheckBoxAcceptTabs = New System.Windows.Forms.CheckBox
        Me.CheckBoxCopyBlankLine = New System.Windows.Forms.CheckBox
        Me.LabelTabSize = New System.Windows.Forms.Label
        Me.NumericUpDownTabSize = New System.Windows.Forms.NumericUpDown
        Me.LabelUndoCapacity = New System.Windows.Forms.Label
        Me.NumericUpDownUndoCapacity = New System.Windows.Forms.NumericUpDown
        Me.LabelFirstLineNumber = New System.Windows.Forms.Label
        Me.NumericUpDownFirstLineNumber = New System.Windows.Forms.NumericUpDown
        Me.LabelIndentType = New System.Windows.Forms.Label
        Me.ComboBoxIndentType = New System.Windows.Forms.ComboBox
        Me.LabelWordWrap = New System.Windows.Forms.Label
        Me.ComboBoxWordWrap = New System.Windows.Forms.ComboBox
        Me.CheckBoxUseFolders = New System.Windows.Forms.CheckBox
        Me.LabelOpenFolder = New System.Windows.Forms.Label
        Me.TextBoxOpenFolder = New System.Windows.Forms.TextBox
        Me.LabelSaveFolder = New System.Windows.Forms.Label
        Me.TextBoxSaveFolder = New System.Windows.Forms.TextBox
        Me.CheckBoxShowNCLDialog = New System.Windows.Forms.CheckBox
        Me.LabelCalculator = New System.Windows.Forms.Label
        Me.TextBoxCalculator = New System.Windows.Forms.TextBox
        Me.CheckBoxUseDNCTemplate = New System.Windows.Forms.CheckBox
        Me.TextBoxDNCTemplate = New System.Windows.Forms.TextBox
        Me.ListBoxFileTypes = New System.Windows.Forms.ListBox
        Me.ButtonUp = New System.Windows.Forms.Button
        Me.ButtonDown = New System.Windows.Forms.Button
        Me.ButtonRemove = New System.Windows.Forms.Button
        Me.ButtonResetTypes = New System.Windows.Forms.Button
        Me.LabelDescription = New System.Windows.Forms.Label
        Me.TextBoxDescription = New System.Windows.Forms.TextBox
        Me.LabelPattern = New System.Windows.Forms.Label
        Me.TextBoxPattern = New System.Windows.Forms.TextBox
        Me.ButtonAdd = New System.Windows.Forms.Button
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.TabControlOptions.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControlOptions
        '
        Me.TabControlOptions.Controls.Add(Me.TabPageEditor)
        Me.TabControlOptions.Controls.Add(Me.TabPageFiles)
        Me.TabControlOptions.Controls.Add(Me.TabPageFileTypes)
        Me.TabControlOptions.Location = New System.Drawing.Point(8, 8)
        Me.TabControlOptions.Size = New System.Drawing.Size(464, 318)
        Me.TabPageEditor.Text = "Editor"
        Me.TabPageFiles.Text = "Files"
        Me.TabPageFileTypes.Text = "File Types"
        '
        'Editor page
        '
        Me.CheckBoxLineNumbers.Text = "Line numbers"
        Me.CheckBoxLineNumbers.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxIndicatorMargin.Text = "Bookmark margin"
        Me.CheckBoxIndicatorMargin.Location = New System.Drawing.Point(12, 36)
        Me.CheckBoxCurrentLine.Text = "Current line marker"
        Me.CheckBoxCurrentLine.Location = New System.Drawing.Point(12, 60)
        Me.CheckBoxModifiedLines.Text = "Line modification marker"
        Me.CheckBoxModifiedLines.Location = New System.Drawing.Point(12, 84)
        Me.CheckBoxIndentationGuides.Text = "Indentation guides"
        Me.CheckBoxIndentationGuides.Location = New System.Drawing.Point(12, 108)
        Me.CheckBoxWhiteSpace.Text = "White space"
        Me.CheckBoxWhiteSpace.Location = New System.Drawing.Point(12, 132)
        Me.CheckBoxTabs.Text = "Tabs"
        Me.CheckBoxTabs.Location = New System.Drawing.Point(12, 156)
        Me.CheckBoxLineEnds.Text = "Line ends"
        Me.CheckBoxLineEnds.Location = New System.Drawing.Point(12, 180)
        Me.CheckBoxAcceptTabs.Text = "Accept tabs"
        Me.CheckBoxAcceptTabs.Location = New System.Drawing.Point(12, 204)
        Me.CheckBoxCopyBlankLine.Text = "Cut and copy a blank line without a selection"
        Me.CheckBoxCopyBlankLine.Location = New System.Drawing.Point(12, 228)
        For Each chk As System.Windows.Forms.CheckBox In New System.Windows.Forms.CheckBox() {Me.CheckBoxLineNumbers, Me.CheckBoxIndicatorMargin, Me.CheckBoxCurrentLine, Me.CheckBoxModifiedLines, Me.CheckBoxIndentationGuides, Me.CheckBoxWhiteSpace, Me.CheckBoxTabs, Me.CheckBoxLineEnds, Me.CheckBoxAcceptTabs, Me.CheckBoxCopyBlankLine}
            chk.Size = New System.Drawing.Size(235, 22)
        Next
        Me.CheckBoxCopyBlankLine.Size = New System.Drawing.Size(420, 22)
        Me.LabelTabSize.Text = "Tab size:"
        Me.LabelTabSize.Location = New System.Drawing.Point(250, 14)
        Me.LabelTabSize.Size = New System.Drawing.Size(110, 20)
        Me.NumericUpDownTabSize.Location = New System.Drawing.Point(365, 12)
        Me.NumericUpDownTabSize.Size = New System.Drawing.Size(70, 22)
        Me.NumericUpDownTabSize.Minimum = 1
        Me.NumericUpDownTabSize.Maximum = 16
        Me.LabelUndoCapacity.Text = "Undo steps:"
        Me.LabelUndoCapacity.Location = New System.Drawing.Point(250, 42)
        Me.LabelUndoCapacity.Size = New System.Drawing.Size(110, 20)
        Me.NumericUpDownUndoCapacity.Location = New System.Drawing.Point(365, 40)
        Me.NumericUpDownUndoCapacity.Size = New System.Drawing.Size(70, 22)
        Me.NumericUpDownUndoCapacity.Maximum = 10000
        Me.LabelFirstLineNumber.Text = "First line number:"
        Me.LabelFirstLineNumber.Location = New System.Drawing.Point(250, 70)
        Me.LabelFirstLineNumber.Size = New System.Drawing.Size(110, 20)
        Me.NumericUpDownFirstLineNumber.Location = New System.Drawing.Point(365, 68)
        Me.NumericUpDownFirstLineNumber.Size = New System.Drawing.Size(70, 22)
        Me.LabelIndentType.Text = "Indenting:"
        Me.LabelIndentType.Location = New System.Drawing.Point(250, 100)
        Me.LabelIndentType.Size = New System.Drawing.Size(80, 20)
        Me.ComboBoxIndentType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxIndentType.Location = New System.Drawing.Point(335, 98)
        Me.ComboBoxIndentType.Size = New System.Drawing.Size(100, 22)
        Me.LabelWordWrap.Text = "Word wrap:"
        Me.LabelWordWrap.Location = New System.Drawing.Point(250, 130)
        Me.LabelWordWrap.Size = New System.Drawing.Size(80, 20)
        Me.ComboBoxWordWrap.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxWordWrap.Location = New System.Drawing.Point(335, 128)
        Me.ComboBoxWordWrap.Size = New System.Drawing.Size(100, 22)
        Me.TabPageEditor.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxLineNumbers, Me.CheckBoxIndicatorMargin, Me.CheckBoxCurrentLine, Me.CheckBoxModifiedLines, Me.CheckBoxIndentationGuides, Me.CheckBoxWhiteSpace, Me.CheckBoxTabs, Me.CheckBoxLineEnds, Me.CheckBoxAcceptTabs, Me.CheckBoxCopyBlankLine, Me.LabelTabSize, Me.NumericUpDownTabSize, Me.LabelUndoCapacity, Me.NumericUpDownUndoCapacity, Me.LabelFirstLineNumber, Me.NumericUpDownFirstLineNumber, Me.LabelIndentType, Me.ComboBoxIndentType, Me.LabelWordWrap, Me.ComboBoxWordWrap})
        '
        'Files page
        '
        Me.CheckBoxUseFolders.Text = "Open and save in these folders"
        Me.CheckBoxUseFolders.Location = New System.Drawing.Point(12, 12)
        Me.CheckBoxUseFolders.Size = New System.Drawing.Size(400, 22)
        Me.LabelOpenFolder.Text = "Open folder:"
        Me.LabelOpenFolder.Location = New System.Drawing.Point(12, 42)
        Me.LabelOpenFolder.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxOpenFolder.Location = New System.Drawing.Point(115, 40)
        Me.TextBoxOpenFolder.Size = New System.Drawing.Size(320, 22)
        Me.LabelSaveFolder.Text = "Save folder:"
        Me.LabelSaveFolder.Location = New System.Drawing.Point(12, 72)
        Me.LabelSaveFolder.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxSaveFolder.Location = New System.Drawing.Point(115, 70)
        Me.TextBoxSaveFolder.Size = New System.Drawing.Size(320, 22)
        Me.CheckBoxShowNCLDialog.Text = "Choose the files of an NC list before opening them"
        Me.CheckBoxShowNCLDialog.Location = New System.Drawing.Point(12, 106)
        Me.CheckBoxShowNCLDialog.Size = New System.Drawing.Size(400, 22)
        Me.LabelCalculator.Text = "Calculator:"
        Me.LabelCalculator.Location = New System.Drawing.Point(12, 142)
        Me.LabelCalculator.Size = New System.Drawing.Size(100, 20)
        Me.TextBoxCalculator.Location = New System.Drawing.Point(115, 140)
        Me.TextBoxCalculator.Size = New System.Drawing.Size(320, 22)
        Me.CheckBoxUseDNCTemplate.Text = "Always use this DNC template:"
        Me.CheckBoxUseDNCTemplate.Location = New System.Drawing.Point(12, 176)
        Me.CheckBoxUseDNCTemplate.Size = New System.Drawing.Size(400, 22)
        Me.TextBoxDNCTemplate.Location = New System.Drawing.Point(115, 202)
        Me.TextBoxDNCTemplate.Size = New System.Drawing.Size(320, 22)
        Me.TabPageFiles.Controls.AddRange(New System.Windows.Forms.Control() {Me.CheckBoxUseFolders, Me.LabelOpenFolder, Me.TextBoxOpenFolder, Me.LabelSaveFolder, Me.TextBoxSaveFolder, Me.CheckBoxShowNCLDialog, Me.LabelCalculator, Me.TextBoxCalculator, Me.CheckBoxUseDNCTemplate, Me.TextBoxDNCTemplate})
        '
        'File types page
        '
        Me.ListBoxFileTypes.Location = New System.Drawing.Point(12, 12)
        Me.ListBoxFileTypes.Size = New System.Drawing.Size(320, 170)
        Me.ButtonUp.Text = "Up"
        Me.ButtonUp.Location = New System.Drawing.Point(345, 12)
        Me.ButtonDown.Text = "Down"
        Me.ButtonDown.Location = New System.Drawing.Point(345, 42)
        Me.ButtonRemove.Text = "Remove"
        Me.ButtonRemove.Location = New System.Drawing.Point(345, 72)
        Me.ButtonResetTypes.Text = "Reset"
        Me.ButtonResetTypes.Location = New System.Drawing.Point(345, 102)
        Me.LabelDescription.Text = "Description:"
        Me.LabelDescription.Location = New System.Drawing.Point(12, 196)
        Me.LabelDescription.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxDescription.Location = New System.Drawing.Point(105, 194)
        Me.TextBoxDescription.Size = New System.Drawing.Size(227, 22)
        Me.LabelPattern.Text = "Pattern:"
        Me.LabelPattern.Location = New System.Drawing.Point(12, 226)
        Me.LabelPattern.Size = New System.Drawing.Size(90, 20)
        Me.TextBoxPattern.Location = New System.Drawing.Point(105, 224)
        Me.TextBoxPattern.Size = New System.Drawing.Size(227, 22)
        Me.ButtonAdd.Text = "Add"
        Me.ButtonAdd.Location = New System.Drawing.Point(345, 222)
        For Each btn As System.Windows.Forms.Button In New System.Windows.Forms.Button() {Me.ButtonUp, Me.ButtonDown, Me.ButtonRemove, Me.ButtonResetTypes, Me.ButtonAdd}
            btn.Size = New System.Drawing.Size(90, 26)
        Next
        Me.TabPageFileTypes.Controls.AddRange(New System.Windows.Forms.Control() {Me.ListBoxFileTypes, Me.ButtonUp, Me.ButtonDown, Me.ButtonRemove, Me.ButtonResetTypes, Me.LabelDescription, Me.TextBoxDescription, Me.LabelPattern, Me.TextBoxPattern, Me.ButtonAdd})
        '
        'ButtonOK
        '
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.Location = New System.Drawing.Point(296, 336)
        Me.ButtonOK.Size = New System.Drawing.Size(85, 26)
        '
        'ButtonCancel
        '
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(387, 336)
        Me.ButtonCancel.Size = New System.Drawing.Size(85, 26)
        '
        'frmOptions
        '
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(480, 372)
        Me.Controls.Add(Me.TabControlOptions)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.TabControlOptions.ResumeLayout(False)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents TabControlOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPageEditor As System.Windows.Forms.TabPage
    Friend WithEvents TabPageFiles As System.Windows.Forms.TabPage
    Friend WithEvents TabPageFileTypes As System.Windows.Forms.TabPage
    Friend WithEvents CheckBoxLineNumbers As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIndicatorMargin As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCurrentLine As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxModifiedLines As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxIndentationGuides As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxWhiteSpace As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTabs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxLineEnds As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxAcceptTabs As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCopyBlankLine As System.Windows.Forms.CheckBox
    Friend WithEvents LabelTabSize As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownTabSize As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelUndoCapacity As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownUndoCapacity As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelFirstLineNumber As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownFirstLineNumber As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelIndentType As System.Windows.Forms.Label
    Friend WithEvents ComboBoxIndentType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelWordWrap As System.Windows.Forms.Label
    Friend WithEvents ComboBoxWordWrap As System.Windows.Forms.ComboBox
    Friend WithEvents CheckBoxUseFolders As System.Windows.Forms.CheckBox
    Friend WithEvents LabelOpenFolder As System.Windows.Forms.Label
    Friend WithEvents TextBoxOpenFolder As System.Windows.Forms.TextBox
    Friend WithEvents LabelSaveFolder As System.Windows.Forms.Label
    Friend WithEvents TextBoxSaveFolder As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxShowNCLDialog As System.Windows.Forms.CheckBox
    Friend WithEvents LabelCalculator As System.Windows.Forms.Label
    Friend WithEvents TextBoxCalculator As System.Windows.Forms.TextBox
    Friend WithEvents CheckBoxUseDNCTemplate As System.Windows.Forms.CheckBox
    Friend WithEvents TextBoxDNCTemplate As System.Windows.Forms.TextBox
    Friend WithEvents ListBoxFileTypes As System.Windows.Forms.ListBox
    Friend WithEvents ButtonUp As System.Windows.Forms.Button
    Friend WithEvents ButtonDown As System.Windows.Forms.Button
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button
    Friend WithEvents ButtonResetTypes As System.Windows.Forms.Button
    Friend WithEvents LabelDescription As System.Windows.Forms.Label
    Friend WithEvents TextBoxDescription As System.Windows.Forms.TextBox
    Friend WithEvents LabelPattern As System.Windows.Forms.Label
    Friend WithEvents TextBoxPattern As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
