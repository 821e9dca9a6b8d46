' Routes every toolbar and menu command to the active document, the document collection, find and
' replace, help, or the global settings, choosing by the clicked tool's key string. Keys that
' start with "Undo-", "Redo-" or "TBM-" are handled by prefix before the fixed keys are matched.
' Just before a dropdown opens, BeforeToolDropdown refreshes that dropdown's contents and check
' states. It keeps m_IgnoreMenuClick set while it does so, which makes the ReadOnly command do
' nothing during that window. File drops onto the tree open those files, and selecting a tree node
' activates the document stored in its Tag.
Imports BRIVORIO.NCEdit.Globals

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' True only while BeforeToolDropdown is running; the ReadOnly case in the click handler is the
    ''' only code that reads it.
    ''' </summary>
    Private m_IgnoreMenuClick As Boolean

    ''' <summary>
    ''' Builds a per-user settings path in the executable's folder, so each Windows user name on the
    ''' machine gets its own XML file.
    ''' </summary>
    Public Shared Function GetToolbarFileName() As String
        Dim u As String = System.Environment.UserName
        Dim SettingsFile As String = System.Windows.Forms.Application.ExecutablePath
        SettingsFile = System.IO.Path.GetDirectoryName(SettingsFile)
        ' GetDirectoryName returns the folder without a trailing separator, which is why the
        ' appended name starts with a backslash.
        SettingsFile &= "\ESPRIT.NCEdit_" & u & "_CommandSettings.xml"
        Return SettingsFile
    End Function

    ''' <summary>
    ''' Closes documents from the last index down to 0, so the lower indices still to be visited
    ''' stay valid if Close removes a document from the collection.
    ''' </summary>
    Friend Sub Quit()
        Dim r As Boolean
        Dim d As Document
        For i As Integer = Documents.Count - 1 To 0 Step -1
            d = Documents.Item(i)
            r = d.Close
            ' When any Close returns False, the form stays open; documents already closed in this
            ' loop stay closed.
            If r = False Then Return
        Next
        Close()
    End Sub
    ''' <summary>
    ''' Central dispatcher for every tool click: it checks the key prefixes first, then matches
    ''' exact keys. Keys that match nothing are ignored.
    ''' </summary>
    Private Sub UltraToolbarsManager1_ToolClick(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.ToolClickEventArgs) Handles UltraToolbarsManager1.ToolClick
        Dim d As Document
        Dim st As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Dim tbv As String
        Dim uL As Infragistics.Win.UltraWinToolbars.UltraToolbar
        Dim tb As Infragistics.Win.UltraWinToolbars.StateButtonTool

        ' IgnoreCommands is a shared flag; while it is True, every click is dropped, including the
        ' prefix cases.
        If IgnoreCommands = True Then Return
        ' d is Nothing when no document is open, so each document command below is wrapped in a
        ' null check and silently does nothing.
        d = Documents.ActiveDocument

        ' Mid is 1-based, so this compares the first five characters. The whole key, suffix
        ' included, is passed on, and MultiUndoRedo is left to interpret it.
        If Mid(e.Tool.Key, 1, 5) = "Undo-" Then
            MultiUndoRedo(e.Tool.Key, True)
            Return
        End If

        If Mid(e.Tool.Key, 1, 5) = "Redo-" Then
            MultiUndoRedo(e.Tool.Key, False)
            Return
        End If

        ' For a key such as "TBM-Standard", tbv becomes "Standard". The toolbar with that key is
        ' then shown or hidden to match the clicked state button's Checked value, so the tool must
        ' be a StateButtonTool.
        If Mid(e.Tool.Key, 1, 4) = "TBM-" Then
            tbv = Mid(e.Tool.Key, 5)
            st = UltraToolbarsManager1.Tools.Item(e.Tool.Key)
            uL = UltraToolbarsManager1.Toolbars.Item(tbv)
            uL.Visible = st.Checked
            Return
        End If

        Select Case e.Tool.Key
            'Menu Commands
            Case "Open"
                Documents.Open("")
            Case "Close"
                If d Is Nothing = False Then d.Close()
            Case "Save"
                If d Is Nothing = False Then d.Save()
            Case "SaveAs"
                If d Is Nothing = False Then d.SaveAs()
            Case "SaveAll"
                Documents.SaveAll()
            Case "Print"
                If d Is Nothing = False Then d.Print(True)
            Case "PrintNodlg"
                If d Is Nothing = False Then d.Print(False)
            Case "PrintPreview"
                If d Is Nothing = False Then d.PrintPreview()
            Case "PageSetup"
                If d Is Nothing = False Then d.PrintPageSetUp(d)
            Case "Exit"
                Quit()
            Case "ReverttoSaved"
                If d Is Nothing = False Then d.RevertToSaved()
            Case "SendAllToFolder"
                Documents.SendAllToFolder()
            Case "DeleteActiveFile"
                If d Is Nothing = False Then d.DeleteFile()
            Case "InsertFile"
                If d Is Nothing = False Then d.InsertFile()
            Case "Backup File"
                If d Is Nothing = False Then d.BackupFile()
            Case "Undo"
                If d Is Nothing = False Then d.Undo()
            Case "Redo"
                If d Is Nothing = False Then d.Redo()
            ' Clicking the popup's own button performs a single undo, the same as "Undo".
            Case "UndoPopUp"
                If d Is Nothing = False Then d.Undo()
            Case "RedoPopUp"
                If d Is Nothing = False Then d.Redo()
            Case "customize"
                UltraToolbarsManager1.Customize()
            Case "Cut"
                If d Is Nothing = False Then d.CutToClipboard(False)
            Case "Copy"
                If d Is Nothing = False Then d.CopyToClipboard(False)
            Case "Paste"
                If d Is Nothing = False Then d.PasteFromClipboard()
            Case "CutAppend"
                If d Is Nothing = False Then d.CutToClipboard(True)
            Case "CopyAppend"
                If d Is Nothing = False Then d.CopyToClipboard(True)
            Case "CopyPath"
                If d Is Nothing = False Then d.CopyPath()
            Case "SelectAll"
                If d Is Nothing = False Then d.SelectAll()
            Case "GotTo"
                If d Is Nothing = False Then d.GoToLine()
            Case "Renumber"
                If d Is Nothing = False Then d.Renumber()
            Case "Find"
                FindReplace.ShowFindDialog(False)
            Case "FindNext"
                If d Is Nothing = False Then
                    ' Runs only when earlier search text exists; with none stored, FindNext does
                    ' nothing and no dialog is opened.
                    If FindReplace.FindText <> "" Then
                        FindReplace.Find(True, d)
                    End If
                End If
            Case "FindPrevious"
                If d Is Nothing = False Then
                    If FindReplace.FindText <> "" Then
                        FindReplace.FindPrevious(True, d)
                    End If
                End If
            Case "Replace"
                FindReplace.ShowFindDialog(True)
            Case "ToUpperCase"
                If d Is Nothing = False Then d.ChangeCharacterCasing(Constants.CharacterCasing.UpperCase)
            Case "ToLowerCase"
                If d Is Nothing = False Then d.ChangeCharacterCasing(Constants.CharacterCasing.LowerCase)
            Case "InvertCase"
                If d Is Nothing = False Then d.ChangeCharacterCasing(Constants.CharacterCasing.Invert)
            Case "Capitalize"
                If d Is Nothing = False Then d.ChangeCharacterCasing(Constants.CharacterCasing.Capitalize)
            Case "TrimSpaces"
                If d Is Nothing = False Then d.TrimAllSpaces()
            Case "TrimLeadingSpaces"
                If d Is Nothing = False Then d.TrimLeadingSpaces()
            Case "TrimTrailingSpaces"
                If d Is Nothing = False Then d.TrimTrailingSpaces()
            Case "Font"
                EditFont()
            Case "ToggleBookmark"
                If d Is Nothing = False Then d.ToggleBookMark()
            Case "MoveToNextBookmark"
                If d Is Nothing = False Then d.GoToNextBookMark()
            Case "MoveToPreviousBookmark"
                If d Is Nothing = False Then d.GoToPreviousBookMark()
            Case "RemoveAllBookMarks"
                If d Is Nothing = False Then d.ClearBookMark()
            Case "CompileESPRITPostFile"
                If d Is Nothing = False Then Utilities.CompilePostProcessor(d)
            Case "Calculator"
                Utilities.ShowCalculator()
            Case "Wdnc"
                Utilities.ShowWDNC()
            Case "Options"
                ShowOptions()


            Case "TileHorizontal"
                NewHorizontalTabGroup()
            Case "TileVertical"
                NewVerticalTabGroup()
            Case "CloseAll"
                Documents.CloseAll()
            Case "Contents"
                HelpSystem.OpenHelpContents()
            Case "Index"
                HelpSystem.OpenHelpIndex()
            Case "Search"
                HelpSystem.OpenHelpSearch()
            Case "DateTime"
                If d Is Nothing = False Then d.InsertDateTime()

            ' Each global display setting is flipped and then LoadSavedSettings is called; the
            ' later Settings toggles follow the same two steps.
            Case "LineNumbers"
                Settings.LineNumbersVisible = Not Settings.LineNumbersVisible
                LoadSavedSettings()
            Case "OnTop"
                Settings.OnTop = Not Settings.OnTop
                LoadSavedSettings()
            Case "StatusBar"
                Settings.StatusBarVisible = Not Settings.StatusBarVisible
                LoadSavedSettings()
            Case "ProjectManagerWindow"
                Settings.ProjectManagerVisible = Not Settings.ProjectManagerVisible
                LoadSavedSettings()
            Case "WordWrap"
                ' Word wrap is stored on the document itself rather than in Settings, so it
                ' applies only to the active document.
                If d Is Nothing = False Then d.WordWrap = Not d.WordWrap
            Case "ReadOnly"
                ' Ignored while a dropdown is being refreshed, so a click raised while
                ' BeforeToolDropdown syncs the ReadOnly check state cannot toggle the document's
                ' flag.
                If m_IgnoreMenuClick = True Then Return
                If d Is Nothing = False Then d.ReadOnly = Not d.ReadOnly
            ' Recent-file entries carry the file path as their caption, and that caption is what
            ' gets opened.
            Case "MRU1", "MRU2", "MRU3", "MRU4", "MRU5", "MRU6", "MRU7", "MRU8", "MRU9", "MRU10"
                Documents.Open(e.Tool.SharedProps.Caption)

            Case "New"
                Documents.Add()
            Case "ESPRITPostHelp"
                HelpSystem.ShowBrivorioPostHelp()

            Case "SplitFourWay"
                ' Both gives a four-way split and None removes any split; all four split commands
                ' share the one SplitView call.
                If d Is Nothing = False Then d.SplitView(ActiproSoftware.SyntaxEditor.SyntaxEditorSplitType.Both)
            Case "SplitHorizontal"
                If d Is Nothing = False Then d.SplitView(ActiproSoftware.SyntaxEditor.SyntaxEditorSplitType.Horizontal)
            Case "SplitVertical"
                If d Is Nothing = False Then d.SplitView(ActiproSoftware.SyntaxEditor.SyntaxEditorSplitType.Vertical)
            Case "RemoveSplit"
                If d Is Nothing = False Then d.SplitView(ActiproSoftware.SyntaxEditor.SyntaxEditorSplitType.None)

            Case "IndentationGuides"
                Settings.IndentationGuidesVisible = Not Settings.IndentationGuidesVisible
                LoadSavedSettings()
            Case "WhiteSpaceLineEnds"
                Settings.WhitespaceLineEndsVisible = Not Settings.WhitespaceLineEndsVisible
                LoadSavedSettings()
            Case "WhiteSpace"
                Settings.WhitespaceSpacesVisible = Not Settings.WhitespaceSpacesVisible
                LoadSavedSettings()
            Case "WhiteSpaceTabs"
                Settings.WhitespaceTabsVisible = Not Settings.WhitespaceTabsVisible
                LoadSavedSettings()
            Case "LineModificationMarker"
                Settings.LineModificationMarkingEnabled = Not Settings.LineModificationMarkingEnabled
                LoadSavedSettings()
            Case "CurrentLineMarker"
                Settings.CurrentLineHighlightingVisible = Not Settings.CurrentLineHighlightingVisible
                LoadSavedSettings()
            Case "AcceptTabs"
                Settings.AcceptsTab = Not Settings.AcceptsTab
                LoadSavedSettings()
            Case "SelectDown"
                If d Is Nothing = False Then d.SelectDown()
            Case "SelectLeft"
                If d Is Nothing = False Then d.SelectLeft()
            Case "SelectLine"
                If d Is Nothing = False Then d.SelectLine()
            Case "SelectPageDown"
                If d Is Nothing = False Then d.SelectPageDown()
            Case "SelectPageUp"
                If d Is Nothing = False Then d.SelectPageUp()
            Case "SelectRight"
                If d Is Nothing = False Then d.SelectRight()
            Case "SelectToDocumentEnd"
                If d Is Nothing = False Then d.SelectDocEnd()
            Case "SelectToDocumentStart"
                If d Is Nothing = False Then d.SelectDocStart()
            Case "SelectToLineEnd"
                If d Is Nothing = False Then d.SelectLineEnd()
            Case "SelectToLineStart"
                If d Is Nothing = False Then d.SelectLineStart()
            Case "SelectToNextWord"
                If d Is Nothing = False Then d.SelectNextWord()
            Case "SelectToPreviousWord"
                If d Is Nothing = False Then d.SelectPreviousWord()
            Case "SelectToVisibleBottom"
                If d Is Nothing = False Then d.SelectVisibleBottom()
            Case "SelectToVisibleTop"
                If d Is Nothing = False Then d.SelectVisibleTop()
            Case "SelectUp"
                If d Is Nothing = False Then d.SelectUp()
            Case "SelectWord"
                If d Is Nothing = False Then d.SelectWord()
            Case "Indent"
                If d Is Nothing = False Then d.Indent()
            Case "Outdent"
                If d Is Nothing = False Then d.OutDent()
            Case "CommentSelection"
                If d Is Nothing = False Then d.CommentLines()
            Case "UncommentSelection"
                If d Is Nothing = False Then d.UnCommentLines()
            Case "CustomizeMenusToolbars"
                UltraToolbarsManager1.Customize()
            Case "LockToolbars"
                ' The lock state is read from the button's Checked value after the click rather
                ' than toggled here, so the button and the manager stay in step.
                tb = UltraToolbarsManager1.Tools.Item("LockToolbars")
                UltraToolbarsManager1.LockToolbars = tb.Checked
            Case "Toolbars"
                CreateToolbarMenu()
        End Select

    End Sub
    ''' <summary>
    ''' Moves the active MDI tab into a new tab group placed after the current one, stacked
    ''' horizontally; NewVerticalTabGroup differs only in orientation.
    ''' </summary>
    Private Sub NewHorizontalTabGroup()
        UltraTabbedMdiManager1.MoveToNewGroup(UltraTabbedMdiManager1.ActiveTab, _
        Infragistics.Win.UltraWinTabbedMdi.MdiTabGroupPosition.Next, _
        Orientation.Horizontal)
    End Sub
    Private Sub NewVerticalTabGroup()
        UltraTabbedMdiManager1.MoveToNewGroup(UltraTabbedMdiManager1.ActiveTab, _
        Infragistics.Win.UltraWinTabbedMdi.MdiTabGroupPosition.Next, _
        Orientation.Vertical)
    End Sub


    ''' <summary>
    ''' Each tree node's Tag holds its Document. An empty selection, which makes index 0 throw, or a
    ''' Tag of another type is swallowed by the empty Catch, and d stays Nothing.
    ''' </summary>
    Private Sub UltraTree1_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles UltraTree1.AfterSelect
        Dim d As Document = Nothing
        Try
            d = CType(e.NewSelections(0).Tag, Document)
        Catch ex As Exception
        End Try
        If d Is Nothing = False Then d.Activate()
    End Sub

    Private Sub frmMain_DragDrop(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop

    End Sub

    Private Sub frmMain_DragOver(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ' Only file drops are offered the Copy effect; any other dragged data gets None, so it
        ' cannot be dropped.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub UltraTree1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraTree1.DragOver
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub UltraTree1_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraTree1.DragDrop
        ' The raw data object is handed to the document collection, which opens the dropped files.
        Documents.OpenFilesFromDragDrop(e.Data)
    End Sub

    ''' <summary>
    ''' Rebuilds or resyncs a dropdown just before it is shown, so its contents reflect the active
    ''' document at that moment.
    ''' </summary>
    Private Sub UltraToolbarsManager1_BeforeToolDropdown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinToolbars.BeforeToolDropdownEventArgs) Handles UltraToolbarsManager1.BeforeToolDropdown
        m_IgnoreMenuClick = True
        Dim d As Document
        Dim st As Infragistics.Win.UltraWinToolbars.StateButtonTool
        Select Case e.Tool.Key
            Case "UndoPopUp"
                SetUndoPopUp()
            Case "RedoPopUp"
                SetRedoPopUp()
            Case "Toolbars"
                CreateToolbarMenu()
            Case "EditPopUpMenu"
                d = Documents.ActiveDocument
                If d Is Nothing = False Then
                    st = UltraToolbarsManager1.Tools.Item("ReadOnly")
                    ' Checked is assigned only when it differs, so no assignment happens when the
                    ' state already matches.
                    If st.Checked <> d.ReadOnly Then st.Checked = d.ReadOnly

                    st = UltraToolbarsManager1.Tools.Item("WordWrap")
                    ' Unlike ReadOnly, WordWrap is assigned on every open; the WordWrap click case
                    ' has no m_IgnoreMenuClick guard.
                    st.Checked = d.WordWrap

                End If
        End Select
        ' Cleared at the end so that later ReadOnly clicks are acted on again.
        m_IgnoreMenuClick = False
    End Sub

    ''' <summary>
    ''' Reuses the undo popup's existing child tools instead of creating new ones. f holds at most
    ''' ten of them; all are cleared and hidden, then refilled with undo step captions.
    ''' </summary>
    Private Sub SetUndoPopUp()
        Dim Steps As String()
        Dim d As Document
        Dim p As Infragistics.Win.UltraWinToolbars.PopupMenuTool
        Dim f As Infragistics.Win.UltraWinToolbars.ToolBase() = New Infragistics.Win.UltraWinToolbars.ToolBase(9) {}
        Dim SC As Integer
        Dim c As Integer
        Dim z As Integer
        Dim s As String
        d = Documents.ActiveDocument
        If d Is Nothing Then Exit Sub
        ' UndoSteps is taken to be ordered oldest first, which is why the fill loop below walks it
        ' backwards.
        Steps = d.UndoSteps
        SC = Steps.Length()
        p = UltraToolbarsManager1.Tools.Item("UndoPopUp")
        z = 0
        Dim tePoo As Infragistics.Win.UltraWinToolbars.ToolBase
        For Each tePoo In p.Tools
            f(z) = tePoo
            tePoo.SharedProps.Caption = ""
            tePoo.SharedProps.Visible = False
            z = z + 1
        Next
        ' With no undo steps, the first slot shows a disabled placeholder, and the other slots
        ' stay hidden.
        If SC = 0 Then
            f(0).SharedProps.Caption = "(No Actions)"
            f(0).SharedProps.Visible = True
            f(0).SharedProps.Enabled = False
        Else
            ' Re-enables the first slot in case an earlier empty-history refresh left it disabled.
            f(0).SharedProps.Enabled = True
        End If

        c = 0
        ' Walks the steps from newest to oldest into slots 0 upward. For example, steps {a, b, c}
        ' give captions c, b, a; with 15 steps, only the 10 newest appear.
        For z = SC - 1 To 0 Step -1
            s = Steps(z)
            f(c).SharedProps.Caption = s
            f(c).SharedProps.Visible = True
            f(c).SharedProps.Enabled = True
            c = c + 1
            ' Stops once all ten slots in f are filled, so any older steps are left out of the
            ' popup.
            If c = f.Length Then Exit For
        Next
    End Sub
End Class
