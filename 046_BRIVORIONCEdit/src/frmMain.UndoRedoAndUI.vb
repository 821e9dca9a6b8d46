' Keeps the main form's toolbar and menu tools in step with the active document by enabling,
' disabling and recaptioning them from what that document can do, with a reduced layout when no
' document is open. A timer tick calls UpdateUI unless Processing is set. UpdateUI either hands
' off to SetGUINoDoc or sets each tool's state from the active document, then refreshes the
' recent-file entries through UpdateMRU, all within one BeginUpdate/EndUpdate pair. SetRedoPopUp
' fills the redo drop-down with up to ten step names, and MultiUndoRedo turns a clicked step's key
' into a step count for the document. ShowOptions reloads saved settings only when the options
' dialog returns OK.
Imports System.IO
Imports ActiproSoftware.SyntaxEditor
Imports ActiproSoftware.Shared
Imports Infragistics.Win.UltraWinToolbars
Imports Infragistics.Shared
Imports ActiproSoftware.Drawing
Imports System.Resources
Imports Infragistics.Win.UltraWinTree

Partial Public Class frmMain
    Inherits System.Windows.Forms.Form

#Region "Undo/Redo"

    ''' <summary>
    ''' Fills the RedoPopUp child tools from the active document's RedoSteps and does nothing when
    ''' no document is active. The popup's children are copied into a ten-slot array, so the popup
    ''' is expected to hold at most ten tools.
    ''' </summary>
    Private Sub SetRedoPopUp()

        Dim currentdoc As Document = Documents.ActiveDocument
        If currentdoc Is Nothing Then Exit Sub
        Dim undoSteps() As String = currentdoc.RedoSteps

        Dim count As Integer = undoSteps.Length
        Dim i As Integer
        Dim undoTool As ToolBase
        Dim undoTools() As ToolBase = New ToolBase(9) {}
        Dim mainPopUp As PopupMenuTool

        'Get the menu
        mainPopUp = CType(UltraToolbarsManager1.Tools.Item("RedoPopUp"), PopupMenuTool)

        'Clear all values
        i = 0
        ' Every existing entry is blanked and hidden first, so entries from an earlier, longer
        ' redo list do not stay visible.
        For Each undoTool In mainPopUp.Tools
            undoTools(i) = undoTool
            undoTool.SharedProps.Caption = ""
            undoTool.SharedProps.Visible = False
            i += 1
        Next

        ' With no redo steps, the first entry becomes a disabled "(No Actions)" placeholder, which
        ' needs the popup to have at least one child tool.
        If count = 0 Then
            undoTools(0).SharedProps.Caption = "(No Actions)"
            undoTools(0).SharedProps.Visible = True
            undoTools(0).SharedProps.Enabled = False
        Else
            undoTools(0).SharedProps.Enabled = True
        End If

        'Fill in the undo steps
        Dim j As Integer
        Dim value As String
        j = 0

        ' Walks RedoSteps from its last element to its first, so the last element goes in the top
        ' entry. With five steps, undoSteps(4) lands in entry 0 and undoSteps(0) in entry 4.
        For i = (count - 1) To 0 Step -1
            value = undoSteps(i)
            undoTools(j).SharedProps.Caption = value
            undoTools(j).SharedProps.Visible = True
            undoTools(j).SharedProps.Enabled = True
            j += 1
            ' Stops once all ten slots are filled, so steps beyond the tenth are not listed.
            If j = undoTools.Length Then Exit For
        Next

    End Sub

    ''' <summary>
    ''' Key is the clicked entry's key, such as "Undo-3" or "Redo-3". The prefix is removed and the
    ''' rest converted to the step count passed to UndoMultiStep or RedoMultiStep. Nothing happens
    ''' when no document is active.
    ''' </summary>
    Private Sub MultiUndoRedo(ByVal Key As String, ByVal bUndo As Boolean)

        Dim currentdoc As Document = Documents.ActiveDocument

        If currentdoc Is Nothing Then Exit Sub

        Try

            If bUndo Then
                ' "Undo-3" becomes "3", then 3. If the remainder is not numeric, CType throws and
                ' the empty Catch swallows it, so no undo or redo happens.
                Dim numsteps As Integer = CType(Replace(Key, "Undo-", ""), Integer)
                currentdoc.UndoMultiStep(numsteps)
            Else
                Dim numsteps As Integer = CType(Replace(Key, "Redo-", ""), Integer)
                currentdoc.RedoMultiStep(numsteps)
            End If

        Catch ex As Exception

        End Try


    End Sub

#End Region

    ''' <summary>
    ''' While Processing is set the tick does nothing, and tool states stay as they are until a
    ''' later tick finds it cleared.
    ''' </summary>
    Private Sub m_GuiTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_GuiTimer.Tick

        If Processing Then Exit Sub
        UpdateUI()

    End Sub
    ''' <summary>
    ''' Shows frmOptions modally with this form as owner. Only an OK result reloads the documents'
    ''' saved settings; Cancel or closing the dialog skips the reload.
    ''' </summary>
    Friend Sub ShowOptions()

        Dim dlg As frmOptions
        dlg = New frmOptions
        Dim ret As DialogResult = dlg.ShowDialog(Me)
        If ret = Windows.Forms.DialogResult.OK Then
            Documents.InitializeSavedSettings()
        End If


    End Sub


    ''' <summary>
    ''' Recomputes tool enabled states and the undo/redo captions from the active document. It exits
    ''' early while m_IgnoreMenuClick or Processing is set, and it switches to the no-document
    ''' layout when there is no active document.
    ''' </summary>
    Friend Sub UpdateUI()
        Dim CurrentDoc As Document
        Dim bSearch As Boolean
        Dim tool As ToolBase
        Dim mainPopUp As PopupMenuTool
        If m_IgnoreMenuClick Then Exit Sub

        If Processing Then Exit Sub
        With Me
            ' Or evaluates both sides. Either an empty collection or a missing active document
            ' leads to SetGUINoDoc.
            If Documents.Count = 0 Or Documents.ActiveDocument Is Nothing Then

                SetGUINoDoc()
                Exit Sub

            Else

                If Documents.ActiveDocument IsNot Nothing Then
                    CurrentDoc = Documents.ActiveDocument

                    ' Batches the many property changes below. The matching EndUpdate comes after
                    ' UpdateMRU, so any early exit added between them must also call EndUpdate.
                    .UltraToolbarsManager1.BeginUpdate()

                    ' Every tool is re-enabled only when EditPopUpMenu is disabled. SetGUINoDoc
                    ' leaves EditPopUpMenu enabled, so after the no-document layout this blanket
                    ' enable is skipped and tools are set one by one below.
                    If Not .UltraToolbarsManager1.Tools.Item("EditPopUpMenu").SharedProps.Enabled Then
                        For Each tool In .UltraToolbarsManager1.Tools
                            tool.SharedProps.Enabled = True
                        Next
                    End If

                    ' Disable the tagged tools of the Select menu
                    mainPopUp = CType(UltraToolbarsManager1.Tools.Item("Select"), PopupMenuTool)
                    ' Children of the Select popup with a non-empty string Tag are disabled, and
                    ' untagged ones keep their state. A Nothing tag compares equal to "" in VB and
                    ' counts as untagged.
                    For Each tool In mainPopUp.Tools
                        If CType(tool.SharedProps.Tag, String) <> "" Then
                            tool.SharedProps.Enabled = False
                        End If
                    Next


                    ' Enable for document menus
                    Dim mdiTool As MdiWindowListTool
                    mdiTool = CType(UltraToolbarsManager1.Tools("MDIWindowListTool"), MdiWindowListTool)
                    mdiTool.SharedProps.Enabled = True


                    ' bSearch is True when the document has any text. It gates the find, bookmark,
                    ' indent, select and conversion tools below.
                    If CurrentDoc.Text.Length > 0 Then
                        bSearch = True
                    Else
                        bSearch = False
                    End If

                    With .UltraToolbarsManager1
                        'Edit Submenu
                        If Documents.Count > 1 Then
                            .Tools.Item("TileHorizontal").SharedProps.Enabled = True
                            .Tools.Item("TileVertical").SharedProps.Enabled = True
                        End If

                        .Tools.Item("Paste").SharedProps.Enabled = CurrentDoc.CanPaste
                        .Tools.Item("Copy").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("Cut").SharedProps.Enabled = CurrentDoc.CanCopy
                        ' Save follows the document's Modified flag, so it is disabled right after
                        ' a save until the next edit.
                        .Tools.Item("Save").SharedProps.Enabled = CurrentDoc.Modified
                        .Tools.Item("SaveAll").SharedProps.Enabled = (Documents.Count > 1)

                        .Tools.Item("ToUpperCase").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("ToLowerCase").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("Capitalize").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("InvertCase").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("CopyAppend").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("CutAppend").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("TrimLeadingSpaces").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("TrimSpaces").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("TrimTrailingSpaces").SharedProps.Enabled = CurrentDoc.CanCopy
                        .Tools.Item("Undo").SharedProps.Enabled = (CurrentDoc.CanUndo)
                        .Tools.Item("Redo").SharedProps.Enabled = (CurrentDoc.CanRedo)
                        .Tools.Item("UndoPopUp").SharedProps.Enabled = (CurrentDoc.CanUndo)
                        .Tools.Item("RedoPopUp").SharedProps.Enabled = (CurrentDoc.CanRedo)
                        'Find Submenu
                        .Tools.Item("FindPopUpMenu").SharedProps.Enabled = bSearch
                        .Tools.Item("SelectAll").SharedProps.Enabled = bSearch
                        .Tools.Item("GotTo").SharedProps.Enabled = bSearch
                        .Tools.Item("Find").SharedProps.Enabled = bSearch
                        .Tools.Item("Replace").SharedProps.Enabled = bSearch
                        .Tools.Item("BookMarksPopUpMenu").SharedProps.Enabled = bSearch
                        .Tools.Item("FindNext").SharedProps.Enabled = bSearch
                        .Tools.Item("FindPrevious").SharedProps.Enabled = bSearch
                        .Tools.Item("Renumber").SharedProps.Enabled = bSearch
                        .Tools.Item("togglebookmark").SharedProps.Enabled = bSearch
                        .Tools.Item("movetonextbookmark").SharedProps.Enabled = bSearch
                        .Tools.Item("movetopreviousbookmark").SharedProps.Enabled = bSearch
                        .Tools.Item("removeallbookmarks").SharedProps.Enabled = bSearch

                        .Tools.Item("Indent").SharedProps.Enabled = bSearch
                        .Tools.Item("Outdent").SharedProps.Enabled = bSearch
                        ' The comment tools depend only on whether the document defines a comment
                        ' string, not on its text or selection.
                        .Tools.Item("CommentSelection").SharedProps.Enabled = (CurrentDoc.CommentString <> "")
                        .Tools.Item("UnCommentSelection").SharedProps.Enabled = (CurrentDoc.CommentString <> "")
                        .Tools.Item("Select").SharedProps.Enabled = bSearch
                        .Tools.Item("ConversionsPopUpMenu").SharedProps.Enabled = bSearch
                        ' CloseAll is hidden, not just disabled, while a document is open.
                        .Tools.Item("CloseAll").SharedProps.Visible = False
                        .Tools.Item("DateTime").SharedProps.Enabled = True
                        .Tools.Item("WordWrap").SharedProps.Enabled = True
                        .Tools.Item("Wdnc").SharedProps.Enabled = True

                        .Tools.Item("SelectDown").SharedProps.Enabled = True
                        .Tools.Item("SelectLeft").SharedProps.Enabled = True
                        .Tools.Item("SelectLine").SharedProps.Enabled = True
                        .Tools.Item("SelectPageDown").SharedProps.Enabled = True
                        .Tools.Item("SelectPageUp").SharedProps.Enabled = True
                        .Tools.Item("SelectRight").SharedProps.Enabled = True
                        .Tools.Item("SelectToDocumentEnd").SharedProps.Enabled = True
                        .Tools.Item("SelectToDocumentStart").SharedProps.Enabled = True
                        .Tools.Item("SelectToLineEnd").SharedProps.Enabled = True
                        .Tools.Item("SelectToLineStart").SharedProps.Enabled = True
                        .Tools.Item("SelectToNextWord").SharedProps.Enabled = True
                        .Tools.Item("SelectToPreviousWord").SharedProps.Enabled = True
                        .Tools.Item("SelectToVisibleBottom").SharedProps.Enabled = True
                        .Tools.Item("SelectToVisibleTop").SharedProps.Enabled = True
                        .Tools.Item("SelectUp").SharedProps.Enabled = True
                        .Tools.Item("SelectWord").SharedProps.Enabled = True
                        ' This unconditional True comes after the bSearch-based value set earlier
                        ' for Select, so Select ends up enabled even for an empty document.
                        .Tools.Item("Select").SharedProps.Enabled = True

                        .Tools.Item("SyntaxLanguageConfiguration").SharedProps.Enabled = True
                        .Tools.Item("SaveAs").SharedProps.Enabled = True
                        .Tools.Item("Print").SharedProps.Enabled = True
                        .Tools.Item("PrintNodlg").SharedProps.Enabled = True

                        .Tools.Item("PrintPreview").SharedProps.Enabled = True
                        .Tools.Item("PageSetUp").SharedProps.Enabled = True


                        ' This overrides the count-based SaveAll value set earlier, so SaveAll
                        ' ends up enabled whenever a document is active, even a single one.
                        .Tools.Item("SaveAll").SharedProps.Enabled = True
                        .Tools.Item("SaveAs").SharedProps.Enabled = True

                        .Tools.Item("SpecialPopUpMenu").SharedProps.Enabled = True
                        .Tools.Item("SendAllToFolder").SharedProps.Enabled = True
                        .Tools.Item("InsertFile").SharedProps.Enabled = True
                        .Tools.Item("AcceptTabs").SharedProps.Enabled = True
                        .Tools.Item("AdvancedPopUpMenu").SharedProps.Enabled = True
                        .Tools.Item("ReadOnly").SharedProps.Enabled = True
                        .Tools.Item("Backup File").SharedProps.Enabled = True
                        .Tools.Item("DeleteActiveFile").SharedProps.Enabled = True
                        .Tools.Item("RevertToSaved").SharedProps.Enabled = True
                        .Tools.Item("Outlining").SharedProps.Enabled = True
                        .Tools.Item("OutliningHideSelection").SharedProps.Enabled = True
                        .Tools.Item("ToggleOutliningExpansion").SharedProps.Enabled = True
                        .Tools.Item("ToggleAllOutlining").SharedProps.Enabled = True
                        .Tools.Item("EnableOutlining").SharedProps.Enabled = True
                        .Tools.Item("StopHidingCurrent").SharedProps.Enabled = True
                        .Tools.Item("CollapseToDefinitions").SharedProps.Enabled = True

                        ' The caption names the most recent undo step, the entry at Count - 1 of
                        ' the editor's undo stack. With three entries, GetName(2) is used. The
                        ' stack is read only when CanUndo is True.
                        If CurrentDoc.CanUndo Then
                            .Tools.Item("Undo").SharedProps.Caption = "Undo " & CurrentDoc.Editor.Document.UndoRedo.UndoStack.GetName(CurrentDoc.Editor.Document.UndoRedo.UndoStack.Count - 1)
                        Else
                            .Tools.Item("Undo").SharedProps.Caption = "Undo"
                        End If

                        ' The redo caption follows the same rule, using the top of the redo stack.
                        If CurrentDoc.CanRedo Then
                            .Tools.Item("Redo").SharedProps.Caption = "Redo " & CurrentDoc.Editor.Document.UndoRedo.RedoStack.GetName(CurrentDoc.Editor.Document.UndoRedo.RedoStack.Count - 1)
                        Else
                            .Tools.Item("Redo").SharedProps.Caption = "Redo"
                        End If

                        ' bSearch is reused here with a new meaning: True when word wrap is off.
                        ' It gates the split-view tools.
                        If Documents.ActiveDocument.WordWrap = False Then
                            bSearch = True
                        Else
                            bSearch = False
                        End If

                        .Tools.Item("SplitFourWay").SharedProps.Enabled = bSearch
                        .Tools.Item("SplitHorizontal").SharedProps.Enabled = bSearch
                        .Tools.Item("SplitVertical").SharedProps.Enabled = bSearch
                        .Tools.Item("RemoveSplit").SharedProps.Enabled = bSearch

                        .Tools.Item("CopyPath").SharedProps.Enabled = True

                        ' Enabled only when the file's extension, lower-cased, is ".asc". For
                        ' example, "POST.ASC" qualifies, but "post.asc.bak" does not, because its
                        ' extension is ".bak".
                        .Tools.Item("CompileESPRITPostFile").SharedProps.Enabled = (LCase(Path.GetExtension(CurrentDoc.Filename)) = ".asc")

                    End With
                    ' The recent-file entries are refreshed inside the same update batch as the
                    ' other tools.
                    UpdateMRU()
                    .UltraToolbarsManager1.EndUpdate()
                End If
            End If
        End With
    End Sub

    ''' <summary>
    ''' Builds the layout used when no document is open. It exits while Processing is set; otherwise
    ''' it disables every tool and then turns back on a fixed set of file, help, view, tools, window
    ''' and options entries.
    ''' </summary>
    Private Sub SetGUINoDoc()

        If Processing Then Exit Sub

        UltraToolbarsManager1.BeginUpdate()

        Dim mainPopup As PopupMenuTool
        Dim tool As ToolBase

        ' Disable all menu and toolbar items
        With UltraToolbarsManager1
            ' Everything is disabled first and a list is re-enabled afterwards. A newly added tool
            ' therefore stays disabled here unless it is added to that list.
            For Each tool In .Tools
                tool.SharedProps.Enabled = False
            Next
            .Tools.Item("New").SharedProps.Enabled = True
            .Tools.Item("Exit").SharedProps.Enabled = True
            .Tools.Item("Open").SharedProps.Enabled = True
            .Tools.Item("FilePopUpMenu").SharedProps.Enabled = True
            .Tools.Item("HelpPopUpMenu").SharedProps.Enabled = True
            .Tools.Item("RecentFilesPopUpMenu").SharedProps.Enabled = True
            .Tools.Item("ToolsPopUpMenu").SharedProps.Enabled = True
            .Tools.Item("ViewPopUpMenu").SharedProps.Enabled = True
            .Tools.Item("EditPopUpMenu").SharedProps.Enabled = True
            .Tools.Item("WindowPopUpMenu").SharedProps.Enabled = True
            .Tools.Item("Calculator").SharedProps.Enabled = True
            .Tools.Item("Options").SharedProps.Enabled = True
            .Tools.Item("SyntaxLanguageConfiguration").SharedProps.Enabled = True

            .Tools.Item("Close").SharedProps.Enabled = True

            ' Change undo redo text on main toolbars
            .Tools.Item("Undo").SharedProps.Caption = My.Resources.Resources.IDS_157
            ' Both captions are reset from resources, so neither names a step from a document that
            ' is no longer active.
            .Tools.Item("Redo").SharedProps.Caption = My.Resources.Resources.IDS_158

        End With

        mainPopup = CType(UltraToolbarsManager1.Tools("RecentFilesPopUpMenu"), PopupMenuTool)
        ' Recent-file entries are enabled only if they have a caption. UpdateMRU blanks unused
        ' slots, so those slots stay disabled.
        For Each tool In mainPopup.Tools
            If tool.SharedProps.Caption <> "" Then
                tool.SharedProps.Enabled = True
            End If
        Next

        mainPopup = CType(UltraToolbarsManager1.Tools("ViewPopUpMenu"), PopupMenuTool)
        For Each tool In mainPopup.Tools
            tool.SharedProps.Enabled = True
        Next

        ' All children of the Select popup are disabled regardless of Tag, whereas UpdateUI
        ' disables only the tagged ones.
        mainPopup = CType(UltraToolbarsManager1.Tools("Select"), PopupMenuTool)
        For Each tool In mainPopup.Tools
            tool.SharedProps.Enabled = False
        Next

        mainPopup = CType(UltraToolbarsManager1.Tools("HelpPopUpMenu"), PopupMenuTool)
        For Each tool In mainPopup.Tools
            tool.SharedProps.Enabled = True
        Next

        UltraToolbarsManager1.EndUpdate()

    End Sub

    ''' <summary>
    ''' Maps RecentFiles onto ten fixed tools keyed "MRU1" to "MRU10", with list position i going to
    ''' "MRU" &amp; (i + 1). When the list is empty, it disables the popup and leaves the entries as
    ''' they were.
    ''' </summary>
    Public Sub UpdateMRU()

        Dim i As Integer
        Dim filename As String

        If RecentFiles.Count = 0 Then
            UltraToolbarsManager1.Tools.Item("RecentFilesPopUpMenu").SharedProps.Enabled = False
            Exit Sub
        Else
            UltraToolbarsManager1.Tools.Item("RecentFilesPopUpMenu").SharedProps.Enabled = True
        End If

        ' Runs exactly ten times, for i from 0 to 9, so only the first ten recent files appear. If
        ' reading RecentFiles(i) fails, the Catch leaves filename empty and that slot is hidden.
        i = 0
        Do
            filename = ""
            Try
                filename = RecentFiles(i)
            Catch ex As Exception

            End Try

            Try
                ' A filled slot gets the path as both its caption and its tool Tag, while an empty
                ' slot is hidden with both cleared. If a tool key is missing, the Catch skips that
                ' slot.
                If filename <> "" Then
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).SharedProps.Visible = True
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).SharedProps.Enabled = True
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).SharedProps.Caption = filename
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).Tag = filename
                Else
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).SharedProps.Visible = False
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).SharedProps.Caption = ""
                    UltraToolbarsManager1.Tools.Item("MRU" & CStr(i + 1)).Tag = ""
                End If
            Catch ex As Exception
            End Try
            i += 1
        Loop Until i > 9

    End Sub


End Class
