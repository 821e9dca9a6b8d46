''' <summary>
''' Editor options: what the editor shows, the folders and programs it uses, and the file types of
''' the open and save dialogs. OK writes them to Settings and the registry; the caller then applies
''' them to the open documents.
''' </summary>
Friend Class frmOptions

    Public Sub New()
        InitializeComponent()

        ' Each item carries an Id next to its caption. SelectItem and ButtonOK_Click match the
        ' setting by that Id, not by list position.
        ComboBoxIndentType.Items.Add(New ComboBoxItem("None", Constants.IndentType.None))
        ComboBoxIndentType.Items.Add(New ComboBoxItem("Smart", Constants.IndentType.Smart))
        ComboBoxWordWrap.Items.Add(New ComboBoxItem("Character", Constants.WordWrapType.Character))
        ComboBoxWordWrap.Items.Add(New ComboBoxItem("Token", Constants.WordWrapType.Token))
        ComboBoxWordWrap.Items.Add(New ComboBoxItem("Word", Constants.WordWrapType.Word))

        With Settings
            CheckBoxLineNumbers.Checked = .LineNumbersVisible
            CheckBoxIndicatorMargin.Checked = .IndicatorMarginVisible
            CheckBoxCurrentLine.Checked = .CurrentLineHighlightingVisible
            CheckBoxModifiedLines.Checked = .LineModificationMarkingEnabled
            CheckBoxIndentationGuides.Checked = .IndentationGuidesVisible
            CheckBoxWhiteSpace.Checked = .WhitespaceSpacesVisible
            CheckBoxTabs.Checked = .WhitespaceTabsVisible
            CheckBoxLineEnds.Checked = .WhitespaceLineEndsVisible
            CheckBoxAcceptTabs.Checked = .AcceptsTab
            CheckBoxCopyBlankLine.Checked = .CutCopyBlankLineWhenNoSelection
            ' NumericUpDown.Value throws when given a value outside Minimum..Maximum, so each
            ' stored number is clamped first. For example, a stored TabSize of 0 with a Minimum of
            ' 1 shows as 1, and a value above Maximum shows as Maximum.
            NumericUpDownTabSize.Value = Math.Max(NumericUpDownTabSize.Minimum, Math.Min(NumericUpDownTabSize.Maximum, .TabSize))
            NumericUpDownUndoCapacity.Value = Math.Max(NumericUpDownUndoCapacity.Minimum, Math.Min(NumericUpDownUndoCapacity.Maximum, .UndoCapacity))
            NumericUpDownFirstLineNumber.Value = Math.Max(NumericUpDownFirstLineNumber.Minimum, Math.Min(NumericUpDownFirstLineNumber.Maximum, .AutoLineNumberingBase))
            ' An IndentType that none of the items carries falls back to the first item, "None".
            ' That choice is then saved on OK.
            SelectItem(ComboBoxIndentType, .IndentType)
            SelectItem(ComboBoxWordWrap, .WordWrapStyle)
            CheckBoxUseFolders.Checked = .UseOpenFileDefault
            TextBoxOpenFolder.Text = .DefaultOpenFolder
            TextBoxSaveFolder.Text = .DefaultSavefolder
            CheckBoxShowNCLDialog.Checked = .ShowNCLDialog
            TextBoxCalculator.Text = .CalculatorFile
            CheckBoxUseDNCTemplate.Checked = .UseDefaultDNCTemplate
            TextBoxDNCTemplate.Text = .DefaultDNCTemplate
        End With
        FillFileTypes(0)
    End Sub

    ''' <summary>
    ''' The loop checks every item, so if two items share the Id, the last one wins. If none
    ''' matches, the first item is selected, which gives ButtonOK_Click a SelectedItem to cast.
    ''' </summary>
    Private Shared Sub SelectItem(ByVal Box As ComboBox, ByVal Id As Integer)
        For Each item As ComboBoxItem In Box.Items
            If item.Id = Id Then Box.SelectedItem = item
        Next
        If Box.SelectedIndex < 0 Then Box.SelectedIndex = 0
    End Sub

    Private ReadOnly Property FileTypes() As FileTypes
        Get
            ' The Up, Down, Remove, Reset and Add buttons all act on the collection this returns
            ' from MainForm.Documents. Their edits therefore need the ResetToDefault in
            ' frmOptions_FormClosed when the dialog is left without OK.
            Return MainForm.Documents.FileTypes
        End Get
    End Property

    Private Sub FillFileTypes(ByVal SelectedIndex As Integer)
        ' The list is rebuilt from FileTypes after every change rather than edited in place. Each
        ' row reads "Description - Name".
        ListBoxFileTypes.Items.Clear()
        For Each ft As FileType In FileTypes
            ListBoxFileTypes.Items.Add(ft.Description & " - " & ft.Name)
        Next
        ' An index of -1, or one past the end (as after emptying the list), leaves the list with
        ' no selection instead of throwing.
        If SelectedIndex >= 0 AndAlso SelectedIndex < ListBoxFileTypes.Items.Count Then ListBoxFileTypes.SelectedIndex = SelectedIndex
    End Sub

    Private Sub ButtonUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonUp.Click
        Dim i As Integer = ListBoxFileTypes.SelectedIndex
        ' The item that moved keeps the selection. An entry moved up from index 3 is reselected at
        ' 2. The list is refilled only when MoveItemUp returns True.
        If FileTypes.MoveItemUp(i) Then FillFileTypes(i - 1)
    End Sub

    Private Sub ButtonDown_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonDown.Click
        Dim i As Integer = ListBoxFileTypes.SelectedIndex
        If FileTypes.MoveItemDown(i) Then FillFileTypes(i + 1)
    End Sub

    Private Sub ButtonRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRemove.Click
        Dim i As Integer = ListBoxFileTypes.SelectedIndex
        If i < 0 Then Exit Sub
        FileTypes.Remove(FileTypes.Item(i))
        ' Removing the last of three entries (i = 2) leaves Count 2, so index 1 is selected.
        ' Removing the only entry gives -1, and FillFileTypes then selects nothing.
        FillFileTypes(Math.Min(i, FileTypes.Count - 1))
    End Sub

    Private Sub ButtonResetTypes_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonResetTypes.Click
        FileTypes.ResetToDefault()
        FillFileTypes(0)
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonAdd.Click
        ' Add refuses an empty pattern or description with its own message.
        If FileTypes.Add(TextBoxPattern.Text.Trim, TextBoxDescription.Text.Trim) IsNot Nothing Then
            TextBoxPattern.Text = ""
            TextBoxDescription.Text = ""
            ' The fields are cleared only when Add returns an object, so refused input stays for
            ' correction. The last entry of the list is selected.
            FillFileTypes(FileTypes.Count - 1)
        End If
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        With Settings
            .LineNumbersVisible = CheckBoxLineNumbers.Checked
            .IndicatorMarginVisible = CheckBoxIndicatorMargin.Checked
            .CurrentLineHighlightingVisible = CheckBoxCurrentLine.Checked
            .LineModificationMarkingEnabled = CheckBoxModifiedLines.Checked
            .IndentationGuidesVisible = CheckBoxIndentationGuides.Checked
            .WhitespaceSpacesVisible = CheckBoxWhiteSpace.Checked
            .WhitespaceTabsVisible = CheckBoxTabs.Checked
            .WhitespaceLineEndsVisible = CheckBoxLineEnds.Checked
            .AcceptsTab = CheckBoxAcceptTabs.Checked
            .CutCopyBlankLineWhenNoSelection = CheckBoxCopyBlankLine.Checked
            .TabSize = CInt(NumericUpDownTabSize.Value)
            .UndoCapacity = CInt(NumericUpDownUndoCapacity.Value)
            ' No control exists for redo, so the redo capacity always follows the undo capacity.
            .RedoCapacity = .UndoCapacity
            .AutoLineNumberingBase = CInt(NumericUpDownFirstLineNumber.Value)
            ' SelectItem in the constructor leaves both combo boxes with a selection, so
            ' SelectedItem is not Nothing here.
            .IndentType = CType(ComboBoxIndentType.SelectedItem, ComboBoxItem).Id
            .WordWrapStyle = CType(ComboBoxWordWrap.SelectedItem, ComboBoxItem).Id
            .UseOpenFileDefault = CheckBoxUseFolders.Checked
            ' One check box drives both the open-folder and the save-folder defaults.
            .UseSaveFileDefault = CheckBoxUseFolders.Checked
            .DefaultOpenFolder = TextBoxOpenFolder.Text.Trim
            .DefaultSavefolder = TextBoxSaveFolder.Text.Trim
            .ShowNCLDialog = CheckBoxShowNCLDialog.Checked
            .CalculatorFile = TextBoxCalculator.Text.Trim
            .UseDefaultDNCTemplate = CheckBoxUseDNCTemplate.Checked
            .DefaultDNCTemplate = TextBoxDNCTemplate.Text.Trim
        End With
        ' The file type edits are written together with the Settings, and only on OK.
        FileTypes.save()
        Settings.Save()
        ' Setting DialogResult closes the modal form. frmOptions_FormClosed then sees OK and keeps
        ' the file type edits.
        DialogResult = Windows.Forms.DialogResult.OK
    End Sub

    Private Sub frmOptions_FormClosed(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosedEventArgs) Handles Me.FormClosed
        ' Without OK, file type edits made here are dropped.
        If DialogResult <> Windows.Forms.DialogResult.OK Then FileTypes.ResetToDefault()
    End Sub

End Class
