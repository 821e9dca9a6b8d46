' Runs the editor's find and replace dialog. It loads the saved search settings into its controls,
' and each action (find, replace, replace all, mark all) first copies the controls into the main
' form's shared FindReplace object through UpdateFindReplaceOptions, then calls that object on the
' active document. A replace-mode flag decides whether the replace box and Replace All can be
' used, and the Replace button first switches the dialog into that mode before it performs any
' replacement. A toolbar manager supplies edit commands for the focused text box and popup menus
' that insert regular-expression or wildcard tokens into the find box. Enter runs a find from both
' KeyDown and WndProc, and closing stores the dialog position and gives focus back to the main
' form.
Imports BRIVORIO.NCEdit.Constants

Public Class frmFindReplace
    ''' <summary>
    ''' Windows message id for a key press, compared against each message in WndProc to catch Enter.
    ''' </summary>
    Private Const WM_KEYDOWN As Integer = &H100
    Private Const WM_KEYUP As Integer = &H101
    ''' <summary>
    ''' True when the replace box is enabled, Replace All is available and the caption reads as replace.
    ''' </summary>
    Private mvarreplaceMode As Boolean

    ''' <summary>
    ''' ReplaceMode picks the starting layout, and Selectedtext, when not empty, takes precedence
    ''' over the saved find text.
    ''' </summary>
    Friend Sub New(ByVal ReplaceMode As Boolean, ByVal Selectedtext As String)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        ' The flag is set before the text boxes are filled because assigning findTextBox.Text
        ' raises TextChanged, whose handler reads this flag to decide whether Replace All may be
        ' enabled.
        mvarreplaceMode = ReplaceMode

        'Set up form text box with the user’s find and replace settings.
        findTextBox.Text = Globals.Settings.FindReplaceFindText
        replaceTextBox.Text = Globals.Settings.FindReplaceReplaceText
        matchCaseCheckBox.Checked = Globals.Settings.FindReplaceMatchCase
        matchWholeWordCheckBox.Checked = Globals.Settings.FindReplaceMatchWholeWord
        searchUpCheckBox.Checked = Globals.Settings.FindReplaceSearchUp
        searchHiddenTextCheckBox.Checked = Globals.Settings.FindReplaceSearchHiddenText
        searchInSelectionCheckBox.Checked = Globals.Settings.FindReplaceSearchInSelection

        'Add strings to the Regular Expression Reference or Wildcard Search drop-down list.
        With searchTypeDropDownList.Items
            ' The items are added before any SelectedIndex is set below, so that indexes 0 and 1
            ' exist when they are chosen.
            .Add(My.Resources.IDS_295)
            .Add(My.Resources.IDS_296)
        End With

        'Select user search type.
        Select Case Globals.Settings.FindreplaceSearchType
            ' Normal still selects index 0 but leaves the checkbox off, which disables the list;
            ' with the checkbox off, UpdateFindReplaceOptions reports Normal whatever the list
            ' shows. A saved type matching none of these cases leaves the list unselected and the
            ' checkbox as designed.
            Case FindReplaceSearchType.Normal
                searchTypeDropDownList.SelectedIndex = 0
                CheckBoxSearchType.Checked = False
            Case FindReplaceSearchType.RegularExpression
                searchTypeDropDownList.SelectedIndex = 0
                CheckBoxSearchType.Checked = True
            Case FindReplaceSearchType.WildCard
                searchTypeDropDownList.SelectedIndex = 1
                CheckBoxSearchType.Checked = True
        End Select

        'If text is selected, place it in the Find box.
        If Selectedtext <> "" Then
            ' Applied after the saved settings so that the current selection overrides the
            ' remembered find text.
            findTextBox.Text = Selectedtext
        End If

        ' Configure the form for replace mode.
        SetReplaceMode()
        'Add the UI strings
        LoadStrings()
    End Sub

    ''' <summary>
    ''' Fills every caption from resources, including the edit tools handled in
    ''' UltraToolbarsManager1_ToolClick, whose keys must match the ones looked up here.
    ''' </summary>
    Private Sub LoadStrings()
        With Me
            .Text = My.Resources.IDS_103
            .closeButton.Text = My.Resources.IDS_148
            .findButton.Text = My.Resources.IDS_166
            .replaceAllButton.Text = My.Resources.IDS_108
            .markAllButton.Text = My.Resources.IDS_289
            .label1.Text = My.Resources.IDS_293
            .label2.Text = My.Resources.IDS_294
            .matchCaseCheckBox.Text = My.Resources.IDS_111
            .matchWholeWordCheckBox.Text = My.Resources.IDS_112
            .searchUpCheckBox.Text = My.Resources.IDS_83
            .searchHiddenTextCheckBox.Text = My.Resources.IDS_292
            .searchInSelectionCheckBox.Text = My.Resources.IDS_290
            .CheckBoxSearchType.Text = My.Resources.IDS_291
            .replaceButton.Text = My.Resources.IDS_109
        End With
        ' Toolbar Texts
        With UltraToolbarsManager1
            .Tools.Item("Cut").SharedProps.Caption = My.Resources.IDS_159
            .Tools.Item("Copy").SharedProps.Caption = My.Resources.IDS_160
            .Tools.Item("Paste").SharedProps.Caption = My.Resources.IDS_161
            .Tools.Item("SelectAll").SharedProps.Caption = My.Resources.IDS_162
            .Tools.Item("Undo").SharedProps.Caption = My.Resources.IDS_157
            .Tools.Item("Delete").SharedProps.Caption = My.Resources.IDS_288
        End With
    End Sub

    Private Sub closeButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles closeButton.Click
        Me.Close()
    End Sub

    Private Sub findButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles findButton.Click
        Call find()
    End Sub

    ''' <summary>
    ''' Shared by the Find button and both Enter-key paths, so all three search with the same
    ''' options. Errors from the search are shown to the user instead of propagating, and nothing
    ''' happens when no document is open.
    ''' </summary>
    Private Sub find()
        UpdateFindReplaceOptions()

        If Globals.MainForm.Documents.ActiveDocument IsNot Nothing Then
            Try
                Globals.MainForm.FindReplace.Find(True, Globals.MainForm.Documents.ActiveDocument)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub findInsertButton_Click(sender As System.Object, e As System.EventArgs) Handles findInsertButton.Click
        'Show Regular Expression Reference or WildCardSearch popup menu depending on Search Type value
        If (searchTypeDropDownList.SelectedIndex = 0) Then 'Regular Expression is selected
            ' Index 0 is the regular-expression entry, so its popup inserts regex tokens; any
            ' other index shows the wildcard popup. The button is only enabled while
            ' CheckBoxSearchType is checked.
            UltraToolbarsManager1.ShowPopup("ContextRegExp")
        Else
            UltraToolbarsManager1.ShowPopup("ContextWildCard")
        End If
    End Sub

    Private Sub findTextBox_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles findTextBox.TextChanged
        ' Find, Replace and Mark All need a non-empty search string, while Replace All also needs
        ' replace mode; for example, typing "a" outside replace mode enables three buttons but
        ' leaves Replace All off.
        findButton.Enabled = findTextBox.Text.Length > 0
        replaceButton.Enabled = findButton.Enabled
        replaceAllButton.Enabled = mvarreplaceMode AndAlso findTextBox.Text.Length > 0
        markAllButton.Enabled = findButton.Enabled
    End Sub

    Private Sub markAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles markAllButton.Click
        UpdateFindReplaceOptions()

        If Globals.MainForm.Documents.ActiveDocument IsNot Nothing Then
            Try
                Globals.MainForm.FindReplace.MarkAll(True, Globals.MainForm.Documents.ActiveDocument)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        End If
    End Sub

    Private Sub menuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub replaceButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles replaceButton.Click
        ' Outside replace mode, the first click only expands the dialog, enabling the replace box,
        ' and performs no replacement; later clicks do the replacement.
        If mvarreplaceMode = False Then
            mvarreplaceMode = True
            SetReplaceMode()
        Else
            UpdateFindReplaceOptions()
            If Globals.MainForm.Documents.ActiveDocument IsNot Nothing Then
                Try
                    Globals.MainForm.FindReplace.Replace(True, Globals.MainForm.Documents.ActiveDocument)
                Catch ex As Exception
                    MsgBox(ex.Message)
                End Try
            End If
        End If
    End Sub

    Private Sub replaceAllButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles replaceAllButton.Click
        UpdateFindReplaceOptions()
        If Globals.MainForm.Documents.ActiveDocument IsNot Nothing Then
            Try
                ' Lexical parsing is turned off for the whole ReplaceAll run, and the Finally
                ' block turns it back on whether ReplaceAll finishes or throws.
                Globals.MainForm.Documents.ActiveDocument.DocumentForm.Editor.Document.LexicalParsingEnabled = False
                Globals.MainForm.FindReplace.ReplaceAll(True, Globals.MainForm.Documents.ActiveDocument)
            Catch ex As Exception
                MsgBox(ex.Message)
            Finally
                Globals.MainForm.Documents.ActiveDocument.DocumentForm.Editor.Document.LexicalParsingEnabled = True
            End Try
        End If
    End Sub

    Private Sub CheckBoxSearchType_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSearchType.CheckedChanged
        findInsertButton.Enabled = CheckBoxSearchType.Checked
        searchTypeDropDownList.Enabled = CheckBoxSearchType.Checked
    End Sub

    ''' <summary>
    ''' Must run before each FindReplace call, because that object holds the options the call uses,
    ''' not this form.
    ''' </summary>
    Private Sub UpdateFindReplaceOptions()
        Globals.MainForm.FindReplace.FindText = findTextBox.Text
        Globals.MainForm.FindReplace.ReplaceText = replaceTextBox.Text
        Globals.MainForm.FindReplace.MatchCase = matchCaseCheckBox.Checked
        Globals.MainForm.FindReplace.MatchWholeWord = matchWholeWordCheckBox.Checked
        Globals.MainForm.FindReplace.SearchHiddenText = searchHiddenTextCheckBox.Checked
        Globals.MainForm.FindReplace.SearchInSelection = searchInSelectionCheckBox.Checked
        Globals.MainForm.FindReplace.SearchUp = searchUpCheckBox.Checked

        If CheckBoxSearchType.Checked = True Then
            ' The list index is shifted by one and cast to the enum: index 0 gives value 1 and
            ' index 1 gives value 2. The constructor maps RegularExpression to index 0 and
            ' WildCard to index 1, so the two stay in step only while those enum members have
            ' those values.
            Globals.MainForm.FindReplace.SearchType = CType(searchTypeDropDownList.SelectedIndex + 1, FindReplaceSearchType)
        Else
            Globals.MainForm.FindReplace.SearchType = FindReplaceSearchType.Normal
        End If
    End Sub

    ''' <summary>
    ''' Called from the constructor and when Replace switches modes. In the non-replace layout the "
    ''' &gt;&gt;" suffix on the Replace button marks that clicking it expands the dialog. Replace
    ''' All stays tied to the find text length, as in findTextBox_TextChanged.
    ''' </summary>
    Private Sub SetReplaceMode()
        If mvarreplaceMode Then
            Me.Text = My.Resources.IDS_109
            Me.replaceButton.Text = My.Resources.IDS_109
            Me.replaceTextBox.Enabled = True
            Me.label2.Enabled = True
            Me.replaceAllButton.Enabled = findTextBox.Text.Length > 0
        Else
            Me.Text = My.Resources.IDS_103
            Me.replaceButton.Text = My.Resources.IDS_109 + " >>"
            Me.replaceTextBox.Enabled = False
            Me.label2.Enabled = False
            Me.replaceAllButton.Enabled = False
        End If
    End Sub

    Private Sub frmFind_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Enter Then
            Call find()
        End If
    End Sub

    Protected Overrides Sub WndProc(ByRef m As Message)
        If m.Msg = WM_KEYDOWN Then
            ' For WM_KEYDOWN, WParam carries the virtual key code, so Enter (13) equals Keys.Enter
            ' and starts a find. The message is still passed to the base handler afterwards, so
            ' normal key processing goes on.
            If m.WParam.ToInt32 = Keys.Enter Then
                Call find()
            End If
        End If
        MyBase.WndProc(m)
    End Sub

    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        With e
            Select Case .Tool.Key
                Case "Cut"
                    Try
                        Dim ActiveTexBox As TextBox
                        ' ActiveControl is converted to TextBox. If the focused control is not a
                        ' TextBox, or nothing has focus, the resulting exception is caught and the
                        ' tool does nothing; the other edit tools below follow the same pattern.
                        ActiveTexBox = Me.ActiveControl
                        ActiveTexBox.Cut()
                    Catch ex As Exception

                    End Try
                Case "Copy"

                    Try
                        Dim ActiveTexBox As TextBox
                        ActiveTexBox = Me.ActiveControl
                        ActiveTexBox.Copy()
                    Catch ex As Exception

                    End Try
                Case "Paste"
                    Try
                        Dim ActiveTexBox As TextBox
                        ActiveTexBox = Me.ActiveControl
                        ActiveTexBox.Paste()
                    Catch ex As Exception

                    End Try
                Case "SelectAll"
                    Try
                        Dim ActiveTexBox As TextBox
                        ActiveTexBox = Me.ActiveControl
                        ActiveTexBox.SelectAll()
                    Catch ex As Exception

                    End Try
                Case "Undo"
                    Try
                        Dim ActiveTexBox As TextBox
                        ActiveTexBox = Me.ActiveControl
                        ActiveTexBox.Undo()
                    Catch ex As Exception

                    End Try
                Case "Delete"
                    Try
                        Dim ActiveTexBox As TextBox
                        ActiveTexBox = Me.ActiveControl
                        ' With a selection, the selection is removed. With none, one character
                        ' after the caret is selected and removed, so "abc" with the caret at 1
                        ' becomes "ac".
                        If ActiveTexBox.SelectedText <> "" Then
                            ActiveTexBox.SelectedText = ""
                        ElseIf ActiveTexBox.SelectedText = "" AndAlso ActiveTexBox.Text <> "" Then
                            ActiveTexBox.SelectionLength = 1
                            ActiveTexBox.SelectedText = ""
                        End If
                    Catch ex As Exception

                    End Try

                Case "REAnySingleChar"
                    ' Assigning SelectedText replaces the current selection in the find box, or
                    ' inserts at the caret when nothing is selected, so the token lands where the
                    ' user is editing.
                    findTextBox.SelectedText = "."
                Case "REZeroOrMore"
                    findTextBox.SelectedText = "*"
                Case "REBegLine"
                    findTextBox.SelectedText = "^"
                Case "ReEndLine"
                    findTextBox.SelectedText = "$"
                Case "REWordBoundry"
                    findTextBox.SelectedText = "\b"
                Case "REWhiteSpace"
                    findTextBox.SelectedText = "\s"
                Case "RELineBreak"
                    findTextBox.SelectedText = "\n"
                Case "REAnyOneCharInSet"
                    ' The set tokens insert brackets around a space, leaving a slot between them
                    ' for the user to type the characters.
                    findTextBox.SelectedText = "[ ]"
                Case "REAnyOneCharNotInSet"
                    findTextBox.SelectedText = "[^ ]"
                Case "ReOr"
                    findTextBox.SelectedText = "|"
                Case "REEscapeSpecialChar"
                    findTextBox.SelectedText = "\"
                Case "WCZeroorMore"
                    ' The wildcard tokens come from the ContextWildCard popup and are inserted the
                    ' same way as the regex tokens above.
                    findTextBox.SelectedText = "*"
                Case "WCAnySingleChar"
                    findTextBox.SelectedText = "?"
                Case "WCAntSingleDigit"
                    findTextBox.SelectedText = "#"
                Case "WCAnyoneCharInSet"
                    findTextBox.SelectedText = "[ ]"
                Case "WCAnyoneCharNotInSet"
                    findTextBox.SelectedText = "[! ]"
                Case Else
            End Select
        End With
    End Sub

    Private Sub frmFindReplace_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' The position is saved before the form closes, and focus goes back to the main form so
        ' that editing continues in the document.
        Globals.Settings.FindDialogPosition = Me.Location
        Globals.MainForm.Focus()
    End Sub

End Class
