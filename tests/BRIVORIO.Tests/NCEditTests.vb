Imports System.IO
Imports System.Reflection
Imports System.Threading
Imports Microsoft.Win32
Imports BRIVORIO.NCEdit
Imports Xunit

' 046: the NC code editor, started the way its start runs it and driven through its menu and
' toolbar commands, its dialogs answered the way a user would. Each test starts the editor afresh,
' without saved settings or layouts, and ends it with all its windows and its thread.
<Collection("Registry")>
Public Class NCEditTests
    Implements IDisposable

    ''' <summary>
    ''' Lines end in CR LF on disk but the editor holds them as LF, which is why reads compare
    ''' against Program.Replace(vbCrLf, vbLf) while saved files equal Program.
    ''' </summary>
    Private Const Program As String = "%" & vbCrLf & "O1000" & vbCrLf & "N10 G90 G54" & vbCrLf & "N20 G00 X10. Y20." & vbCrLf & "N30 M30" & vbCrLf & "%"
    ''' <summary>
    ''' A new folder per test instance; Dispose deletes it with its contents.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "ncedit-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Directory.CreateDirectory(Folder)
        ' clean:=True drops saved settings and layouts. Start first stops any earlier editor and
        ' returns with no document open.
        NCEditApp.Start(clean:=True)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Stop sits in Try so the folder is deleted even when Stop throws, either for a thread
        ' that did not end or for exceptions the editor raised; that exception still fails the
        ' test.
        Try
            NCEditApp.Stop()
        Finally
            Directory.Delete(Folder, True)
        End Try
    End Sub

    Private Function NcFile(ByVal name As String, Optional ByVal text As String = Program) As String
        ' VB names ignore case, so this local named file hides the File class, hence IO.File
        ' below. WriteAllText writes UTF-8 without a byte order mark.
        Dim file As String = Path.Combine(Folder, name)
        IO.File.WriteAllText(file, text)
        Return file
    End Function

    Private Function Open(ByVal file As String) As Document
        Dim doc As Document = Nothing
        ' Documents.Open runs on the editor's thread; the document comes out through the closure,
        ' and any message box it shows is answered with OK.
        NCEditApp.Ui(Sub() doc = NCEditApp.Main.Documents.Open(file))
        Return doc
    End Function

    Private Shared Function Text(ByVal doc As Document) As String
        Dim t As String = Nothing
        ' Read on the UI thread; line ends come back as LF.
        NCEditApp.Ui(Sub() t = doc.Text)
        Return t
    End Function

    Private Shared Sub SelectText(ByVal doc As Document, ByVal start As Integer, ByVal length As Integer)
        NCEditApp.Ui(Sub()
                         ' Offsets count characters of the editor's text with LF line ends. Equal
                         ' start and end place the caret with nothing selected.
                         doc.Editor.SelectedView.Selection.StartOffset = start
                         doc.Editor.SelectedView.Selection.EndOffset = start + length
                     End Sub)
    End Sub

    <Fact>
    Public Sub OpensFilesInTabsAndAgainFromRecentFiles()
        Dim a As String = NcFile("a.nc")
        Dim b As String = NcFile("b.nc", "N10 G01 X1." & vbCrLf)
        Dim docA As Document = Open(a)
        Dim docB As Document = Open(b)

        Assert.Equal(2, NCEditApp.Main.Documents.Count)
        Assert.Equal(Program.Replace(vbCrLf, vbLf), Text(docA))
        Assert.Equal("b.nc", docB.Name)
        ' The recent list is newest first, and b was opened last.
        Assert.Equal(b, NCEditApp.Main.RecentFiles(0))
        Assert.Equal(a, NCEditApp.Main.RecentFiles(1))

        NCEditApp.Ui(Sub() docB.Close())
        ' With b closed, MRU1 reopens b, the newest entry, as the active document.
        NCEditApp.Click("MRU1")
        Assert.Equal(b, NCEditApp.Main.Documents.ActiveDocument.Filename)
        Dim c As String = NcFile("c.nc")
        ' The drop carries a file and a folder. The file c opens and becomes active, and any
        ' exception caused by the folder would fail this call through OnUi.
        NCEditApp.Ui(Sub() NCEditApp.Main.Documents.OpenFilesFromDragDrop(New DataObject(DataFormats.FileDrop, New String() {c, Folder})))
        Assert.Equal(c, NCEditApp.Main.Documents.ActiveDocument.Filename)
        Dim utf As String = Path.Combine(Folder, "u.nc")
        ' UTF8Encoding(True) writes a byte order mark; the non-ASCII character must come back
        ' unchanged.
        File.WriteAllText(utf, "(" & ChrW(216) & "20)", New Text.UTF8Encoding(True))
        Assert.Equal("(" & ChrW(216) & "20)", Text(Open(utf)))
    End Sub

    <Fact>
    Public Sub OpeningAMissingFileShowsAnErrorAndOpensNothing()
        ' Ui returns the texts of the message boxes shown during the call: here one error, with no
        ' document added.
        Dim shown As List(Of String) = NCEditApp.Ui(Sub() NCEditApp.Main.Documents.Open(Path.Combine(Folder, "none.nc")))
        Assert.Single(shown)
        Assert.Equal(0, NCEditApp.Main.Documents.Count)
    End Sub

    <Fact>
    Public Sub AnNcListOpensTheFilesChosenInItsDialog()
        Dim a As String = NcFile("a.nc")
        Dim b As String = NcFile("b.nc", "N10 M30")
        ' An NC list starts with an "NC list" line followed by one file per line, here as full
        ' paths.
        Dim list As String = NcFile("job.ncl", "NC list" & vbCrLf & a & vbCrLf & b & vbCrLf)
        NCEditApp.Ui(Sub() NCEditApp.Main.Documents.Open(list), DialogResult.OK,
                     Sub(f)
                         Dim dlg As frmNCLoadNCList = TryCast(f, frmNCLoadNCList)
                         If dlg Is Nothing Then Return
                         ' Unselecting entry 0 leaves only b.nc chosen, so one document opens,
                         ' holding "N10 M30".
                         dlg.ListBoxFiles.SetSelected(0, False)
                         dlg.ButtonOK.PerformClick()
                     End Sub)
        Assert.Equal(1, NCEditApp.Main.Documents.Count)
        Assert.Equal("N10 M30", Text(NCEditApp.Main.Documents(0)))
        ' Entries named beside the list are found there, whatever the current folder; without the
        ' dialog, every file of a list of names or of full paths opens.
        Dim names As String = NcFile("names.ncl", "NC list" & vbCrLf & "a.nc" & vbCrLf & "b.nc" & vbCrLf)
        Dim listed As Integer = -1
        NCEditApp.Ui(Sub() NCEditApp.Main.Documents.Open(names), DialogResult.OK,
                     Sub(f)
                         If TypeOf f IsNot frmNCLoadNCList Then Return
                         listed = CType(f, frmNCLoadNCList).ListBoxFiles.Items.Count
                         ' Setting DialogResult closes the modal dialog as a cancel after the
                         ' callback has counted its two entries; nothing opens.
                         f.DialogResult = DialogResult.Cancel
                     End Sub)
        Assert.Equal(2, listed)
        ' Without the dialog, each list opens all its files. After b from the first step that
        ' gives b, a, b, a, b, and Skip(1) leaves a, b, a, b.
        NCEditApp.Ui(Sub() Globals.Settings.ShowNCLDialog = False)
        Open(names)
        Open(list)
        Assert.Equal({"a.nc", "b.nc", "a.nc", "b.nc"}, NCEditApp.Main.Documents.Cast(Of Document)().Skip(1).Select(Function(d) Path.GetFileName(d.Filename)).ToArray())
    End Sub

    <Fact>
    Public Sub NewMakesAnEmptyNumberedDocument()
        NCEditApp.Click("New")
        Dim doc As Document = NCEditApp.Main.Documents(0)
        Assert.Equal("", Text(doc))
        ' "Document(" followed by a number names a new unsaved document.
        Assert.StartsWith("Document(", doc.Name)
    End Sub

    <Fact>
    Public Sub SaveWritesTheFileAndSaveAllEveryModifiedFile()
        Dim a As String = NcFile("a.nc")
        Dim b As String = NcFile("b.nc", "N10 M30")
        Dim docA As Document = Open(a)
        Dim docB As Document = Open(b)
        NCEditApp.Ui(Sub() docB.Text = "N10 M02")
        ' Save writes the active document, b, which was opened last.
        NCEditApp.Click("Save")
        Assert.Equal("N10 M02", File.ReadAllText(b))
        Assert.False(docB.Modified)

        NCEditApp.Ui(Sub() docA.Text = "N1" & vbLf & "N2")
        NCEditApp.Click("SaveAll")
        ' SaveAll also writes a, turning the editor's LF line ends back into CR LF.
        Assert.Equal("N1" & vbCrLf & "N2", File.ReadAllText(a))

        ' A file loaded as Unicode is saved as Unicode, its characters kept.
        Dim u As String = Path.Combine(Folder, "u.nc")
        File.WriteAllText(u, "(" & ChrW(&H3042) & ")", System.Text.Encoding.Unicode)
        Dim docU As Document = Open(u)
        NCEditApp.Ui(Sub() docU.Text = "(" & ChrW(&H3042) & ChrW(216) & ")")
        NCEditApp.Ui(Sub() docU.Save())
        ' A UTF-16 little-endian file starts with the bytes FF FE, and "(" is 28 00 in that
        ' encoding, so the first four bytes show the encoding was kept.
        Assert.Equal(New Byte() {&HFF, &HFE, &H28, 0}, File.ReadAllBytes(u).Take(4).ToArray())
        Assert.Equal("(" & ChrW(&H3042) & ChrW(216) & ")", File.ReadAllText(u))
    End Sub

    <Fact>
    Public Sub SaveAsWritesTheChosenFile()
        Dim doc As Document = Open(NcFile("a.nc"))
        Dim target As String = Path.Combine(Folder, "copy.nc")
        ' The callback types target into the save dialog and accepts it. The file gets Program
        ' exactly, CR LF included, and both the document and the recent list take the new name.
        NCEditApp.Ui(Sub() NCEditApp.Click("SaveAs"), DialogResult.OK, Sub(f) NCEditApp.AnswerFileDialog(f, target))
        Assert.Equal(Program, File.ReadAllText(target))
        Assert.Equal(target, doc.Filename)
        Assert.Equal(target, NCEditApp.Main.RecentFiles(0))

        ' A file loaded as Unicode is written as Unicode.
        Dim u As String = Path.Combine(Folder, "u.nc")
        File.WriteAllText(u, "(" & ChrW(&H3042) & ")", System.Text.Encoding.Unicode)
        Open(u)
        ' target exists from the first save and is written again; the byte-for-byte match with u
        ' shows the byte order mark and UTF-16 encoding carried over.
        NCEditApp.Ui(Sub() NCEditApp.Click("SaveAs"), DialogResult.OK, Sub(f) NCEditApp.AnswerFileDialog(f, target))
        Assert.Equal(File.ReadAllBytes(u), File.ReadAllBytes(target))
    End Sub

    <Fact>
    Public Sub AReadOnlyFileIsNotOverwritten()
        Dim file As String = NcFile("ro.nc")
        Dim doc As Document = Open(file)
        Assert.True(doc.ReadOnly = False)
        ' The attribute is set after opening, so the document was not opened read-only, and Save
        ' meets the read-only file only when it writes.
        IO.File.SetAttributes(file, FileAttributes.ReadOnly)
        Dim shown As List(Of String) = NCEditApp.Ui(Sub()
                                                         doc.Text = "X"
                                                         doc.Save()
                                                     End Sub)
        ' One message, and the document is still modified: nothing was written.
        Assert.Single(shown)
        Assert.True(doc.Modified)
        ' The attribute is cleared because Directory.Delete refuses read-only files, which would
        ' break Dispose.
        IO.File.SetAttributes(file, FileAttributes.Normal)
        Assert.Equal(Program, IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub CloseAsksForUnsavedChanges()
        Dim a As String = NcFile("a.nc")
        Dim docA As Document = Open(a)
        Open(NcFile("b.nc"))
        NCEditApp.Ui(Sub() docA.Activate())
        NCEditApp.Ui(Sub() docA.Text = "changed")
        ' Answering No to the save question closes a without writing it, leaving b open and the
        ' file as it was.
        Dim shown As List(Of String) = NCEditApp.Ui(Sub() NCEditApp.Click("Close"), DialogResult.No)
        Assert.Single(shown)
        Assert.Equal(1, NCEditApp.Main.Documents.Count)
        Assert.Equal(Program, File.ReadAllText(a))
    End Sub

    <Fact>
    Public Sub RevertReloadsTheFileAndDeleteRemovesIt()
        Dim file As String = NcFile("a.nc")
        Dim doc As Document = Open(file)
        NCEditApp.Ui(Sub() doc.Text = "changed")
        ' Revert reloads from disk, so the text is the file's again, with LF line ends and nothing
        ' modified.
        NCEditApp.Click("ReverttoSaved")
        Assert.Equal(Program.Replace(vbCrLf, vbLf), Text(doc))
        Assert.False(doc.Modified)

        ' Delete asks first; answered Yes, it removes the file and closes the document.
        NCEditApp.Ui(Sub() NCEditApp.Click("DeleteActiveFile"), DialogResult.Yes)
        Assert.False(IO.File.Exists(file))
        Assert.Equal(0, NCEditApp.Main.Documents.Count)
    End Sub

    <Fact>
    Public Sub BackupCopiesTheFileAndSendAllToFolderCopiesEveryFile()
        Dim a As String = NcFile("a.nc")
        Open(NcFile("b.nc"))
        Open(a)
        ' The backup is of the active file, a, opened last; it is copied to its full name with
        ' ".Bak" appended.
        NCEditApp.Click("Backup File")
        Assert.Equal(Program, File.ReadAllText(a & ".Bak"))

        Dim target As String = Directory.CreateDirectory(Path.Combine(Folder, "out")).FullName
        NCEditApp.Ui(Sub() Globals.Settings.DefaultSendToFolder = target)
        ' Sends the file of every open document into DefaultSendToFolder under its own name.
        NCEditApp.Click("SendAllToFolder")
        Assert.True(File.Exists(Path.Combine(target, "a.nc")))
        Assert.True(File.Exists(Path.Combine(target, "b.nc")))
    End Sub

    <Fact>
    Public Sub InsertFileAndDateTimePutTextAtTheCaret()
        Dim doc As Document = Open(NcFile("a.nc", "N10" & vbCrLf & "N20"))
        Dim part As String = NcFile("part.txt", "(TOOL 1)")
        ' Offset 4 is past "N10" and its LF, at the start of the second line, so the inserted text
        ' goes before "N20".
        SelectText(doc, 4, 0)
        NCEditApp.Ui(Sub() NCEditApp.Click("InsertFile"), DialogResult.OK, Sub(f) NCEditApp.AnswerFileDialog(f, part))
        Assert.Equal("N10" & vbLf & "(TOOL 1)N20", Text(doc))

        SelectText(doc, 0, 0)
        NCEditApp.Ui(Sub() NCEditApp.Click("DateTime"), DialogResult.OK,
                     Sub(f)
                         Dim dlg As frmDateTime = TryCast(f, frmDateTime)
                         If dlg Is Nothing Then Return
                         ' Entry 0 of the date and time list starts with the weekday name, and it
                         ' is inserted at offset 0, before "N10".
                         dlg.ListBox1.SelectedIndex = 0
                         dlg.ButtonOK.PerformClick()
                     End Sub)
        Assert.StartsWith(Date.Now.DayOfWeek.ToString() & "N10", Text(doc))
    End Sub

    <Fact>
    Public Sub UndoAndRedoStepBackAndForthAlsoSeveralStepsAtOnce()
        Dim doc As Document = Open(NcFile("a.nc", "N10"))
        For Each c As String In New String() {"A", "B", "C"}
            SelectText(doc, 0, 0)
            ' Each insertion goes in at offset 0, so the last one, "C ", ends up first.
            NCEditApp.Ui(Sub() doc.InsertText(c & " "))
        Next
        Assert.Equal("C B A N10", Text(doc))
        NCEditApp.Click("Undo")
        Assert.Equal("B A N10", Text(doc))
        NCEditApp.Click("Redo")
        Assert.Equal("C B A N10", Text(doc))
        NCEditApp.OpenMenu("UndoPopUp")
        ' From "C B A N10", item 1 of the undo list undoes two steps at once, leaving "A N10";
        ' item 0 of the redo list then redoes one step.
        NCEditApp.Click("Undo-1")
        Assert.Equal("A N10", Text(doc))
        NCEditApp.OpenMenu("RedoPopUp")
        NCEditApp.Click("Redo-0")
        Assert.Equal("B A N10", Text(doc))
        ' The lists opened at once after the last document closed, before the menus caught up.
        NCEditApp.Ui(Sub()
                         ' Click and OpenMenu run inline here because this lambda is already on
                         ' the UI thread. DialogResult.No discards the changes when Close asks,
                         ' and any exception from the popups fails the Ui call.
                         NCEditApp.Click("Close")
                         NCEditApp.OpenMenu("UndoPopUp")
                         NCEditApp.OpenMenu("RedoPopUp")
                     End Sub, DialogResult.No)
        Assert.Equal(0, NCEditApp.Main.Documents.Count)
    End Sub

    <Fact>
    Public Sub CutCopyAndPasteGoThroughTheClipboardAlsoAppending()
        Dim file As String = NcFile("a.nc", "G01 X10")
        Dim doc As Document = Open(file)
        SelectText(doc, 0, 3)
        NCEditApp.Click("Copy")
        SelectText(doc, 4, 3)
        ' CopyAppend adds the selection "X10" to the clipboard text with no separator. CutAppend
        ' on the same selection adds it again and removes it from the document.
        NCEditApp.Click("CopyAppend")
        Assert.Equal("G01X10", NCEditApp.ClipboardText())
        NCEditApp.Click("CutAppend")
        Assert.Equal("G01X10X10", NCEditApp.ClipboardText())
        Assert.Equal("G01 ", Text(doc))
        SelectText(doc, 4, 0)
        ' Pasting at offset 4, the end of "G01 ", inserts the whole gathered text.
        NCEditApp.Click("Paste")
        Assert.Equal("G01 G01X10X10", Text(doc))
        ' CopyPath puts the document's full file name on the clipboard.
        NCEditApp.Click("CopyPath")
        Assert.Equal(file, NCEditApp.ClipboardText())
    End Sub

    <Fact>
    Public Sub SelectCommandsMoveTheSelection()
        Dim doc As Document = Open(NcFile("a.nc", "N10 G01" & vbCrLf & "N20 G02" & vbCrLf & "N30"))
        ' Offset 9 is just past the "N" of the second line, since "N10 G01" and its LF take
        ' offsets 0 to 7.
        SelectText(doc, 9, 0)
        NCEditApp.Click("SelectLine")
        Assert.Equal("N20 G02", doc.SelectedText)
        SelectText(doc, 9, 0)
        NCEditApp.Click("SelectWord")
        Assert.Equal("N20", doc.SelectedText)
        SelectText(doc, 9, 0)
        NCEditApp.Click("SelectToDocumentEnd")
        Assert.Equal("20 G02" & vbLf & "N30", doc.SelectedText)
        SelectText(doc, 9, 0)
        ' SelectUp extends from offset 9 to the same column of the line above, offset 1.
        NCEditApp.Click("SelectUp")
        Assert.Equal("10 G01" & vbLf & "N", doc.SelectedText)
        SelectText(doc, 18, 0)
        ' Offset 18 is after "N3" on the third line; page up reaches the first line at the same
        ' column, offset 2.
        NCEditApp.Click("SelectPageUp")
        Assert.Equal("0 G01" & vbLf & "N20 G02" & vbLf & "N3", doc.SelectedText)
        NCEditApp.Click("SelectAll")
        Assert.Equal(Text(doc), doc.SelectedText)
    End Sub

    <Fact>
    Public Sub CommentUsesTheMarkerOfTheExtensionAndIndentShiftsLines()
        Dim doc As Document = Open(NcFile("a.nc", "N10" & vbCrLf & "N20"))
        NCEditApp.Click("SelectAll")
        ' For .nc files the marker "; " goes at the start of each selected line, and uncommenting
        ' removes it.
        NCEditApp.Click("CommentSelection")
        Assert.Equal("; N10" & vbLf & "; N20", Text(doc))
        NCEditApp.Click("UncommentSelection")
        Assert.Equal("N10" & vbLf & "N20", Text(doc))
        NCEditApp.Click("SelectAll")
        NCEditApp.Click("Indent")
        Assert.Equal(vbTab & "N10" & vbLf & vbTab & "N20", Text(doc))
        NCEditApp.Click("Outdent")
        Assert.Equal("N10" & vbLf & "N20", Text(doc))

        Dim post As Document = Open(NcFile("post.asc", "WORD"))
        NCEditApp.Click("SelectAll")
        ' A .asc file takes "## " as its marker. An extension the editor does not know gets no
        ' marker, so CommentLines leaves the text unchanged.
        NCEditApp.Click("CommentSelection")
        Assert.Equal("## WORD", Text(post))
        Dim plain As Document = Open(NcFile("notes.xyz", "WORD"))
        NCEditApp.Click("SelectAll")
        NCEditApp.Ui(Sub() plain.CommentLines())
        Assert.Equal("WORD", Text(plain))
    End Sub

    <Fact>
    Public Sub CaseCommandsAndTrimChangeTheSelection()
        Dim doc As Document = Open(NcFile("a.nc", "g01 X10 y5  "))
        NCEditApp.Click("SelectAll")
        NCEditApp.Click("ToUpperCase")
        Assert.Equal("G01 X10 Y5  ", Text(doc))
        NCEditApp.Click("ToLowerCase")
        Assert.Equal("g01 x10 y5  ", Text(doc))
        NCEditApp.Click("Capitalize")
        ' Here Capitalize raises only the first letter of the selection, leaving "x10" and "y5" in
        ' lower case.
        Assert.Equal("G01 x10 y5  ", Text(doc))
        NCEditApp.Click("InvertCase")
        Assert.Equal("g01 X10 Y5  ", Text(doc))
        NCEditApp.Click("TrimTrailingSpaces")
        ' The two spaces at the end of the line go.
        Assert.Equal("g01 X10 Y5", Text(doc))
        NCEditApp.Click("SelectAll")
        NCEditApp.Click("TrimSpaces")
        ' TrimSpaces removes every space in the selection, including those between words.
        Assert.Equal("g01X10Y5", Text(doc))
        Dim lines As Document = Open(NcFile("b.nc", "X10  " & vbCrLf & "Y5"))
        ' Offsets 0 to 6 cover "X10  " and its LF, the whole first line, so only that line's
        ' trailing spaces go.
        SelectText(lines, 0, 6)
        NCEditApp.Click("TrimTrailingSpaces")
        Assert.Equal("X10" & vbLf & "Y5", Text(lines))
        Dim lead As Document = Open(NcFile("c.nc", "  X10" & vbCrLf & "Y5"))
        NCEditApp.Click("SelectAll")
        NCEditApp.Click("TrimLeadingSpaces")
        Assert.Equal("X10" & vbLf & "Y5", Text(lead))
    End Sub

    <Fact>
    Public Sub GoToLineMovesTheCaretAndRefusesALineOutOfRange()
        Dim doc As Document = Open(NcFile("a.nc"))
        Dim shown As List(Of String) = NCEditApp.Ui(Sub() NCEditApp.Click("GotTo"), DialogResult.OK,
            Sub(f)
                Dim dlg As frmGoTo = TryCast(f, frmGoTo)
                If dlg Is Nothing Then Return
                ' The program has six lines, so 99 is refused with one message and the dialog
                ' stays open for the second try.
                dlg.TextBoxLineNumber.Text = "99"
                dlg.ButtonOK.PerformClick()
                dlg.TextBoxLineNumber.Text = "4"
                dlg.ButtonOK.PerformClick()
            End Sub)
        Assert.Single(shown)
        Assert.Equal(4, doc.Editor.Caret.DisplayDocumentPosition.Line)
    End Sub

    <Fact>
    Public Sub BookmarksAreSetVisitedAndRemoved()
        Dim doc As Document = Open(NcFile("a.nc"))
        For Each line As Integer In New Integer() {1, 4}
            NCEditApp.Ui(Sub() doc.GoToLine(line))
            NCEditApp.Click("ToggleBookmark")
        Next
        NCEditApp.Ui(Sub() doc.GoToLine(0))
        NCEditApp.Click("MoveToNextBookmark")
        Assert.Equal(2, doc.Editor.Caret.DisplayDocumentPosition.Line)
        NCEditApp.Click("MoveToNextBookmark")
        Assert.Equal(5, doc.Editor.Caret.DisplayDocumentPosition.Line)
        NCEditApp.Click("MoveToPreviousBookmark")
        Assert.Equal(2, doc.Editor.Caret.DisplayDocumentPosition.Line)
        ' Toggling at a bookmarked caret removes that bookmark, leaving one line indicator before
        ' RemoveAllBookMarks clears the rest.
        NCEditApp.Click("ToggleBookmark")
        Assert.Equal(1, doc.Editor.Document.LineIndicators.Count)
        NCEditApp.Click("RemoveAllBookMarks")
        Assert.Equal(0, doc.Editor.Document.LineIndicators.Count)
    End Sub

    <Fact>
    Public Sub FindAndReplaceWithPlainTextWildcardsAndRegularExpressions()
        Dim doc As Document = Open(NcFile("a.nc"))
        Dim shown As List(Of String) = NCEditApp.Ui(Sub() NCEditApp.Click("Replace"), DialogResult.OK,
            Sub(f)
                Dim dlg As frmFindReplace = TryCast(f, frmFindReplace)
                If dlg Is Nothing Then Return
                ' Search type index 1 makes "#" match one digit, as the three replacements of N10,
                ' N20 and N30 by "N" show. Index 0 below takes the pattern as a regular expression
                ' with $1 and $2 as its groups, so "X10." becomes "X10.0".
                dlg.findTextBox.Text = "N#0"
                dlg.replaceTextBox.Text = "N"
                dlg.CheckBoxSearchType.Checked = True
                dlg.searchTypeDropDownList.SelectedIndex = 1
                dlg.replaceAllButton.PerformClick()
                dlg.findTextBox.Text = "([XY])(\d+)\."
                dlg.replaceTextBox.Text = "$1$2.0"
                dlg.searchTypeDropDownList.SelectedIndex = 0
                dlg.replaceAllButton.PerformClick()
                dlg.CheckBoxSearchType.Checked = False
                dlg.findTextBox.Text = "M30"
                ' With the search type off, a plain find selects M30. The dialog stays open
                ' without being modal, so the close button is what ends Ui's wait for it.
                dlg.findButton.PerformClick()
                dlg.closeButton.PerformClick()
            End Sub)
        ' Each replace-all reports in a message box; the wait lasts until both texts are recorded,
        ' the first starting with its count, 3.
        NCEditApp.WaitUntil(Function() shown.Count = 2)
        Assert.Equal("%" & vbLf & "O1000" & vbLf & "N G90 G54" & vbLf & "N G00 X10.0 Y20.0" & vbLf & "N M30" & vbLf & "%", Text(doc))
        Assert.StartsWith("NC Editor|3 ", shown(0))
        Assert.Equal("M30", doc.SelectedText)

        SelectText(doc, 0, 0)
        NCEditApp.Click("FindNext")
        Assert.Equal("M30", doc.SelectedText)
        ' M30 has no later match, so a second FindNext shows one not-found message.
        shown = NCEditApp.Ui(Sub() NCEditApp.Click("FindNext"))
        Assert.Single(shown)

        ' In find mode, typing leaves Replace All off.
        Dim replaceAll As Boolean = True
        NCEditApp.Ui(Sub() NCEditApp.Click("Find"), DialogResult.OK,
            Sub(f)
                Dim dlg As frmFindReplace = TryCast(f, frmFindReplace)
                If dlg Is Nothing Then Return
                dlg.findTextBox.Text = "G"
                ' Read after typing into the find box while the dialog is in find mode.
                replaceAll = dlg.replaceAllButton.Enabled
                dlg.closeButton.PerformClick()
            End Sub)
        Assert.False(replaceAll)
    End Sub

    <Fact>
    Public Sub RenumberWrapsAtMaxDigitsAndKeepsToTheSelection()
        Dim doc As Document = Open(NcFile("a.nc", "N1" & vbCrLf & "N2 X1" & vbCrLf & "N3" & vbCrLf & "N4" & vbCrLf & "N5"))
        ' Offsets 3 to 13 run from the start of "N2 X1" to the start of "N4", so three lines are
        ' renumbered while N1 and N5 keep their numbers.
        SelectText(doc, 3, 10)
        NCEditApp.Ui(Sub()
                         Dim r As New Renumber With {.Resequence = True, .ResequenceCharacters = "N", .StartingNumber = 98, .StepIncrement = 1,
                                                     .MaxDigits = 2, .RenumberSelectionOnly = True, .SkipCharacters = "", .BeginningCharacters = ""}
                         r.Renumber()
                     End Sub)
        ' Numbering runs 98, 99 and then, because 100 needs three digits while MaxDigits is 2,
        ' wraps back to 98. Lines holding only the number word get a space after the new number.
        Assert.Equal("N1" & vbLf & "N98 X1" & vbLf & "N99 " & vbLf & "N98 " & vbLf & "N5", Text(doc))
    End Sub

    <Fact>
    Public Sub FindHonoursCaseWholeWordsAndDirection()
        Dim doc As Document = Open(NcFile("a.nc", "X10 x1 X1"))
        Dim fr As FindReplace = NCEditApp.Main.FindReplace
        Dim found As String = Nothing
        NCEditApp.Ui(Sub()
                         fr.SearchType = Constants.FindReplaceSearchType.Normal
                         fr.FindText = "X1"
                         fr.MatchCase = True
                         fr.MatchWholeWord = True
                         fr.SearchUp = False
                         fr.SearchInSelection = False
                         ' Searching down from the start with case and whole words on, "X10" is
                         ' not a whole word and "x1" has the wrong case, so the match is "X1" at
                         ' offset 7.
                         fr.Find(False, doc)
                         found = doc.Editor.SelectedView.Selection.StartOffset.ToString()
                         fr.MatchCase = False
                         fr.SearchUp = True
                         ' Searching up from that match with case now ignored, the nearer match is
                         ' "x1" at offset 4.
                         fr.Find(False, doc)
                         found &= "," & doc.Editor.SelectedView.Selection.StartOffset.ToString()
                     End Sub)
        Assert.Equal("7,4", found)
    End Sub

    <Fact>
    Public Sub RecentFilesKeepTheTenNewestThatStillExist()
        Dim files As New List(Of String)
        For i As Integer = 1 To 12
            files.Add(NcFile("r" & i & ".nc"))
        Next
        NCEditApp.Ui(Sub()
                         For Each f As String In files
                             ' After twelve additions the list keeps the ten newest, files(11)
                             ' down to files(2).
                             NCEditApp.Main.RecentFiles.Add(f)
                         Next
                         File.Delete(files(10))
                         ' Adding files(0) again puts it first and pushes files(2) out of the ten.
                         ' The deleted files(10) is not counted, so nine remain.
                         NCEditApp.Main.RecentFiles.Add(files(0))
                     End Sub)
        Assert.Equal(9, NCEditApp.Main.RecentFiles.Count)
        Assert.Equal(files(0), NCEditApp.Main.RecentFiles(0))
        Assert.Equal(files(11), NCEditApp.Main.RecentFiles(1))
        Assert.False(NCEditApp.Main.RecentFiles.Contains(files(10)))
        ' Saved and loaded again, as between two starts, the order stays.
        Dim reloaded As RecentFiles = Nothing
        NCEditApp.Ui(Sub()
                         NCEditApp.Main.RecentFiles.Save()
                         ' A new RecentFiles reads what Save stored, as a later start would.
                         reloaded = New RecentFiles()
                     End Sub)
        Assert.Equal(files(0), reloaded(0))
        Assert.Equal(files(11), reloaded(1))
    End Sub

    <Fact>
    Public Sub RenumberRewritesTheBlockNumbers()
        Dim doc As Document = Open(NcFile("a.nc"))
        NCEditApp.Ui(Sub() NCEditApp.Click("Renumber"), DialogResult.OK,
            Sub(f)
                Dim dlg As frmRenumber = TryCast(f, frmRenumber)
                If dlg Is Nothing Then Return
                dlg.CheckBoxresequencelines.Checked = True
                dlg.TextBoxRenumberSearchChar.Text = "N"
                dlg.NumericUpDownStartNumber.Value = 100
                dlg.NumericUpDownStepIncrement.Value = 5
                dlg.NumericUpDownMaxDigits.Value = 4
                dlg.CheckBoxLeadingZeros.Checked = True
                dlg.TextBoxSkipchars.Text = "%"
                ' Apply renumbers with start 100, step 5 and four digits with leading zeros, so
                ' N10, N20 and N30 become N0100, N0105 and N0110. "%" lines are skipped and O1000,
                ' with no N word, is unchanged; the later Cancel keeps both the text and the saved
                ' start number.
                dlg.ButtonApply.PerformClick()
                dlg.ButtonCancel.PerformClick()
            End Sub)
        Assert.Equal("%" & vbLf & "O1000" & vbLf & "N0100 G90 G54" & vbLf & "N0105 G00 X10. Y20." & vbLf & "N0110 M30" & vbLf & "%", Text(doc))
        Assert.Equal(100, Globals.Settings.RenumberStartNumber)
    End Sub

    <Fact>
    Public Sub PrintSendsThePagesToThePrinter()
        Dim doc As Document = Open(NcFile("a.nc"))
        Dim pages As Integer = 0
        ' The handler counts every page printed from the document's PrintDocument, both when
        ' printing and when previewing.
        NCEditApp.Ui(Sub() AddHandler doc.Editor.PrintSettings.PrintDocument.PrintPage, Sub(s, e) pages += 1)
        NCEditApp.Click("PrintNodlg")
        Assert.Equal(1, pages)
        NCEditApp.Ui(Sub() NCEditApp.Click("PrintPreview"), DialogResult.OK,
                     Sub(f) If TypeOf f Is PrintPreviewDialog Then f.Close())
        Assert.True(pages >= 2)
    End Sub

    <Fact>
    Public Sub CompileHandsThePostFileToThePostCompilerAndRefusesOtherFiles()
        ' NewInstall makes an install folder, and Clean in Finally removes it; the empty gpc.exe
        ' goes into its prog folder.
        Dim install As String = SetupFixture.NewInstall()
        Try
            File.WriteAllText(Path.Combine(install, "prog", "gpc.exe"), "")
            Open(NcFile("a.nc"))
            ' The active document is an .nc file, so compiling is refused with one message naming
            ' the .asc extension.
            Dim shown As List(Of String) = NCEditApp.Ui(Sub() Utilities.CompilePostProcessor(NCEditApp.Main.Documents.ActiveDocument))
            Assert.Single(shown)
            Assert.Contains("(.asc)", shown(0))

            Open(NcFile("post.asc", "{ post }"))
            shown = NCEditApp.Ui(Sub() NCEditApp.Click("CompileESPRITPostFile"))
            Assert.Single(shown)
            ' A post source compiles to a .pst of the same name beside it, with one message.
            Assert.True(File.Exists(Path.Combine(Folder, "post.pst")))

            Open(NcFile("bad.asc", "{ post"))
            shown = NCEditApp.Ui(Sub() NCEditApp.Click("CompileESPRITPostFile"), DialogResult.Yes)
            Assert.Single(shown)
            ' For a source that fails, the one message is answered Yes, and gpc.err from the
            ' source's folder opens as the active document.
            Assert.Equal(Path.Combine(Folder, "gpc.err"), NCEditApp.Main.Documents.ActiveDocument.Filename)
        Finally
            SetupFixture.Clean(install)
        End Try
    End Sub

    <Fact>
    Public Sub DncSendSavesTheFileAndKeepsTheTemplate()
        Dim doc As Document = Open(NcFile("a.nc"))
        Dim template As String = NcFile("machine.srs", "[DNC]")
        NCEditApp.Ui(Sub()
                         Globals.Settings.UseDefaultDNCTemplate = True
                         Globals.Settings.DefaultDNCTemplate = template
                         doc.Text = "N10 M30"
                     End Sub)
        ' Sending saves the changed document first, so it is no longer modified and the file holds
        ' the new text; the default template setting stays as it was set.
        NCEditApp.Click("Wdnc")
        Assert.False(doc.Modified)
        Assert.Equal("N10 M30", File.ReadAllText(doc.Filename))
        Assert.Equal(template, Globals.Settings.DefaultDNCTemplate)
    End Sub

    <Fact>
    Public Sub CalculatorThatCannotStartIsReported()
        Dim shown As List(Of String) = NCEditApp.Ui(Sub()
                                                         Globals.Settings.CalculatorFile = ""
                                                         NCEditApp.Click("Calculator")
                                                     End Sub)
        Assert.Single(shown)
        ' An empty calculator setting fails to start, shows one message and is reset to the
        ' default calculator file.
        Assert.Equal(Utilities.GetDefaultCalculatorFile(), Globals.Settings.CalculatorFile)
    End Sub

    <Fact>
    Public Sub ViewSettingsAndOptionsPersistBetweenStarts()
        Dim doc As Document = Open(NcFile("a.nc"))
        ' Read before toggling, so the assertions hold whatever the default is.
        Dim numbers As Boolean = Globals.Settings.LineNumbersVisible
        NCEditApp.Click("LineNumbers")
        Assert.Equal(Not numbers, doc.Editor.LineNumberMarginVisible)
        NCEditApp.Click("WordWrap")
        Assert.True(doc.WordWrap)
        NCEditApp.Ui(Sub() NCEditApp.Click("Options"), DialogResult.OK,
            Sub(f)
                Dim dlg As frmOptions = TryCast(f, frmOptions)
                If dlg Is Nothing Then Return
                dlg.NumericUpDownTabSize.Value = 8
                dlg.ButtonOK.PerformClick()
            End Sub)
        Assert.Equal(8, doc.Editor.Document.TabSize)

        ' Exit saves the settings, and Start without clean reads them back, as a new start of the
        ' editor would.
        NCEditApp.Click("Exit")
        NCEditApp.Start()
        Assert.Equal(Not numbers, Globals.Settings.LineNumbersVisible)
        Assert.Equal(8, Globals.Settings.TabSize)
        Dim esprit As RegistryKey = Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit")
        ' One subkey of the editor's settings key holds TabSize 8, the saved option.
        Assert.Contains(esprit.GetSubKeyNames(), Function(k) CInt(esprit.OpenSubKey(k).GetValue("TabSize", 0)) = 8)
    End Sub

    <Fact>
    Public Sub SplitViewsAndTileWindows()
        Dim doc As Document = Open(NcFile("a.nc"))
        NCEditApp.Click("SplitHorizontal")
        Assert.True(doc.Editor.HasHorizontalSplit)
        Assert.False(doc.Editor.HasVerticalSplit)
        NCEditApp.Click("SplitFourWay")
        Assert.True(doc.Editor.HasHorizontalSplit And doc.Editor.HasVerticalSplit)
        NCEditApp.Click("RemoveSplit")
        Assert.False(doc.Editor.HasHorizontalSplit Or doc.Editor.HasVerticalSplit)

        Dim other As Document = Open(NcFile("b.nc"))
        NCEditApp.Click("TileVertical")
        ' DoEvents lets the tiling lay out the windows before their positions are read: side by
        ' side, with the same top and different lefts.
        NCEditApp.Ui(Sub() Application.DoEvents())
        Assert.NotEqual(doc.DocumentForm.Left, other.DocumentForm.Left)
        Assert.Equal(doc.DocumentForm.Top, other.DocumentForm.Top)
    End Sub

    <Fact>
    Public Sub LockedToolbarsAndLayoutsAreSavedOnExit()
        Open(NcFile("a.nc"))
        NCEditApp.OpenMenu("Toolbars")
        NCEditApp.Click("LockToolbars")
        Assert.True(NCEditApp.Main.UltraToolbarsManager1.LockToolbars)
        ' Exit writes both layout files.
        NCEditApp.Click("Exit")
        Assert.True(File.Exists(Utilities.GetCommandDefaultsFile()))
        Assert.True(File.Exists(Utilities.GetTreeDefaultsFile()))
        NCEditApp.Start()
        ' After the restart View > Toolbars, opened from the menu bar, shows Lock toolbars checked.
        Dim item As Func(Of ToolStripItemCollection, String, ToolStripDropDownItem) =
            Function(items, key) items.OfType(Of ToolStripDropDownItem)().First(Function(i) CType(i.Tag, Infragistics.Win.UltraWinToolbars.ToolBase).Key = key)
        Dim locked As Boolean
        ' item finds a menu entry by the key of the toolbar tool kept in its Tag. OnUi is used
        ' without Dialogs because no window is expected.
        NCEditApp.OnUi(Sub()
                           Dim view As ToolStripDropDownItem = item(NCEditApp.Main.MainMenuStrip.Items, "ViewPopUpMenu")
                           view.ShowDropDown()
                           Dim bars As ToolStripDropDownItem = item(view.DropDownItems, "Toolbars")
                           bars.ShowDropDown()
                           ' DoEvents lets the submenu fill in before its checked state is read.
                           Application.DoEvents()
                           locked = CType(item(bars.DropDownItems, "LockToolbars"), ToolStripMenuItem).Checked
                           view.HideDropDown()
                       End Sub)
        Assert.True(locked)
        Assert.True(NCEditApp.Main.UltraToolbarsManager1.LockToolbars)
    End Sub

#Region "Oversized file"
    <Fact>
    Public Sub AFileOverTenMegabytesOnTheCommandLineIsHandedToWordPadAndTheEditorCloses()
        ' This test runs its own editor thread, so the one started by the constructor is ended
        ' first. Stop clears the thread field, so Dispose's Stop returns at once.
        NCEditApp.Stop()
        ' 10 * 1024 * 1024 + 1 characters of "N", one byte each in UTF-8, make the file one byte
        ' over 10 MiB.
        Dim files As String() = {NcFile("a.nc"), NcFile("big.nc", New String("N"c, 10 * 1024 * 1024 + 1))}
        Dim shown As List(Of String) = Nothing
        Dim failure As Exception = Nothing
        Dim editor As New Thread(Sub()
                                     Try
                                         NCEditApp.SetCommandLine(files)
                                         ' Dialogs is created on the editor's own thread so that
                                         ' it answers the boxes shown there.
                                         Using d As New Dialogs(DialogResult.OK)
                                             shown = d.Shown
                                             StartUp.Main()
                                         End Using
                                     Catch ex As Exception
                                         failure = ex
                                     End Try
                                 End Sub)
        ' STA as WinForms needs; background so a thread that never ends cannot keep the test
        ' process alive.
        editor.SetApartmentState(ApartmentState.STA)
        editor.IsBackground = True
        editor.Start()
        ' Join waits up to 60 s for StartUp.Main to return, which it does once the oversized file
        ' is handed on and the editor closes.
        Assert.True(editor.Join(TimeSpan.FromSeconds(60)), "The editor did not close.")
        Assert.Null(failure)
        ' The notice, then a warning for each file, as no WordPad can start here.
        Assert.Equal(3, shown.Count)
        Assert.Contains("WordPad", shown(0))
        Assert.Contains(files(1), shown(2))
        ' No document was opened, a.nc included.
        Assert.Equal(0, Globals.MainForm.Documents.Count)
    End Sub
#End Region

#Region "Toolbar list and customize"
    <Fact>
    Public Sub ToolbarsShownOrHiddenFromTheListOrTheCustomizeWindowStaySoAfterARestart()
        Open(NcFile("a.nc"))
        Dim bars As Infragistics.Win.UltraWinToolbars.ToolbarsCollection = NCEditApp.Main.UltraToolbarsManager1.Toolbars
        NCEditApp.OpenMenu("Toolbars")
        ' This item of the Toolbars menu toggles the toolbar it names, hiding Advanced Edit.
        NCEditApp.Click("TBM-Advanced Edit")
        Assert.False(bars("Advanced Edit").Visible)
        Dim listed As String() = Nothing
        NCEditApp.Ui(Sub() NCEditApp.Click("CustomizeMenusToolbars"), DialogResult.OK,
            Sub(f)
                Dim list As CheckedListBox = f.Controls.OfType(Of CheckedListBox)().FirstOrDefault()
                If list Is Nothing Then Return
                ' The customize window's checked list shows the visible toolbars by their texts,
                ' File and Edit here. Edit is then unchecked and Bookmarks checked.
                listed = list.CheckedItems.Cast(Of Object)().Select(Function(i) i.ToString()).ToArray()
                list.SetItemChecked(list.Items.IndexOf(bars("Edit").Text), False)
                list.SetItemChecked(list.Items.IndexOf(bars("Bookmarks").Text), True)
                f.Close()
            End Sub)
        Assert.Equal({bars("File").Text, bars("Edit").Text}, listed)

        NCEditApp.Click("Exit")
        NCEditApp.Start()
        bars = NCEditApp.Main.UltraToolbarsManager1.Toolbars
        ' After Exit and a restart, the visibility set from both the menu and the customize window
        ' is kept.
        Assert.Equal({True, False, False, True}, {"File", "Advanced Edit", "Edit", "Bookmarks"}.Select(Function(k) bars(k).Visible))
    End Sub
#End Region

    <Fact>
    Public Sub HelpIsLookedUpInTheInstallFolder()
        Dim install As String = SetupFixture.NewInstall()
        Try
            ' FullHelpPath is empty while no help file exists in the install folder, and it names
            ' the file once that file is created under Help\1033.
            Assert.Equal("", NCEditApp.Main.HelpSystem.FullHelpPath)
            Dim help As String = Path.Combine(install, "Help", "1033", "BRIVORIO.NCEdit.chm")
            Directory.CreateDirectory(Path.GetDirectoryName(help))
            File.WriteAllText(help, "")
            Assert.True(File.Exists(NCEditApp.Main.HelpSystem.FullHelpPath))
            Dim shown As List(Of String) = NCEditApp.Ui(Sub()
                                                             NCEditApp.Click("Contents")
                                                             NCEditApp.Click("ESPRITPostHelp")
                                                         End Sub)
            ' No message boxes means both help commands found what they needed.
            Assert.Empty(shown)
        Finally
            SetupFixture.Clean(install)
        End Try
    End Sub
End Class

''' <summary>
''' The NC editor as its start runs it: StartUp.Main on a UI thread of its own, started with no files
''' named on its command line. Every wait on that thread has a time limit, so a test whose window is
''' never answered fails instead of hanging; Stop ends the editor's windows, dialogs and thread.
''' </summary>
Friend Module NCEditApp
    ''' <summary>
    ''' Limit for each OnUi call; WaitUntil keeps its own 60 s.
    ''' </summary>
    Private Const LimitSeconds As Integer = 90
    ''' <summary>
    ''' The editor's UI thread; Nothing while no editor runs.
    ''' </summary>
    Private m_Thread As Thread
    ' A window of the UI thread that is no form: it carries the calls to that thread even while the
    ' thread's forms are closed or disposed, up to the end of the thread.
    Private m_Marshal As Control
    ''' <summary>
    ''' Exceptions from the editor's thread, gathered by Fault under a lock. OnUi and Stop throw
    ''' when any are present, and Start clears them.
    ''' </summary>
    Private ReadOnly m_Faults As New List(Of String)

    Friend ReadOnly Property Main As frmMain
        Get
            ' Start and Stop set Globals.MainForm to Nothing, so Nothing here means no editor has
            ' reached its main window.
            Return Globals.MainForm
        End Get
    End Property

    ''' <summary>
    ''' Starts the editor, after any earlier one has ended; clean leaves out the settings and window
    ''' layouts that an earlier run saved. Returns once the editor runs its own message loop.
    ''' </summary>
    Sub Start(Optional ByVal clean As Boolean = False)
        ' Stop also throws for an earlier editor that did not end or that raised, before anything
        ' new starts.
        [Stop]()
        If clean Then
            ' False means no error when the key is absent; File.Delete likewise does nothing for
            ' an absent file.
            Registry.CurrentUser.DeleteSubKeyTree("Software\CallaNia\esprit\" & Application.ProductName, False)
            File.Delete(Utilities.GetCommandDefaultsFile())
            File.Delete(Utilities.GetTreeDefaultsFile())
        End If
        ' Cleared so the wait below cannot see the previous editor's form or marshalling window.
        Globals.MainForm = Nothing
        m_Marshal = Nothing
        m_Faults.Clear()
        m_Thread = New Thread(Sub()
                                  Dim marshal As New Control()
                                  Try
                                      ' Reading Handle creates the window on this thread, and from
                                      ' then on BeginInvoke on it runs here.
                                      If marshal.Handle = IntPtr.Zero Then Return
                                      ' The command line names no files, as when the user starts the editor.
                                      SetCommandLine()
                                      ' Published only after its handle exists, because the
                                      ' waiting loop starts posting to it as soon as it is set.
                                      m_Marshal = marshal
                                      ' Returns when the editor's message loop ends.
                                      StartUp.Main()
                                  Catch ex As Exception
                                      Fault(ex)
                                  Finally
                                      ' Disposes what is still open on this thread, then the
                                      ' marshalling window last, since Stop posts through it up to
                                      ' the end.
                                      DisposeWindows()
                                      marshal.Dispose()
                                  End Try
                              End Sub)
        ' STA is what WinForms, the clipboard and drag and drop need; a background thread cannot
        ' hold the test process open if it hangs.
        m_Thread.SetApartmentState(ApartmentState.STA)
        m_Thread.IsBackground = True
        ' Exceptions the editor's message loop leaves unhandled arrive here and are gathered; Stop
        ' removes the handler.
        AddHandler Application.ThreadException, AddressOf Fault
        m_Thread.Start()
        Try
            ' Calls from here would run inside the editor's first showing of its window (Load, Shown)
            ' until its own message loop runs; the tests begin after that.
            Dim running As Boolean = False, asked As Boolean = False
            ' Polls every 50 ms for up to 60 s. The asked flag keeps one question at a time in the
            ' editor's queue, and the answer is computed on the UI thread, where
            ' Application.MessageLoop tells whether its loop runs.
            WaitUntil(Function()
                          ' A thread that died while starting ends the wait and reports the
                          ' gathered faults.
                          If Not m_Thread.IsAlive Then Throw New InvalidOperationException("The editor ended while starting: " & String.Join(vbLf, m_Faults))
                          If m_Marshal IsNot Nothing AndAlso Not asked Then
                              asked = True
                              m_Marshal.BeginInvoke(New MethodInvoker(Sub()
                                                                          running = Main IsNot Nothing AndAlso Application.MessageLoop
                                                                          asked = False
                                                                      End Sub))
                          End If
                          Return running
                      End Function)
            ' CloseAll closes whatever document the editor opened at start, so tests begin with
            ' none; the assertion fails if it refuses.
            Ui(Sub() Assert.True(Main.Documents.CloseAll(), "The editor's first document did not close."))
        Catch
            ' Stop ends a half-started editor before the failure is rethrown.
            [Stop]()
            Throw
        End Try
    End Sub

    ''' <summary>The files the editor's command line names (My.Application's, as StartUp.Main reads them).</summary>
    Sub SetCommandLine(ParamArray ByVal files As String())
        ' The editor's My.Application is reached through the non-public static property of its
        ' My.MyProject type. InternalCommandLine, a non-public property of ConsoleApplicationBase,
        ' is then set to the files; with no files, ParamArray gives an empty array, so the command
        ' line is empty rather than Nothing.
        Dim app As Object = GetType(frmMain).Assembly.GetType("BRIVORIO.NCEdit.My.MyProject").GetProperty("Application", BindingFlags.NonPublic Or BindingFlags.Static).GetValue(Nothing, Nothing)
        GetType(ApplicationServices.ConsoleApplicationBase).GetProperty("InternalCommandLine", BindingFlags.NonPublic Or BindingFlags.Instance).SetValue(app, New System.Collections.ObjectModel.ReadOnlyCollection(Of String)(files), Nothing)
    End Sub

    ''' <summary>
    ''' Ends the editor: every window of its thread is disposed, modal dialogs included, and its message
    ''' loops are ended (a dialog's loop takes the first quit, so it is asked again until the thread
    ''' ends). Fails when the thread does not end or the editor raised an unhandled exception.
    ''' </summary>
    Sub [Stop]()
        ' Without a running editor there is nothing to end.
        If m_Thread Is Nothing Then Return
        ' The lambda posted below uses this copy, not the field that is cleared at the end.
        Dim marshal As Control = m_Marshal
        ' Round 1 waits 100 ms and each later round 3 s, so the joins take at most 0.1 + 9 × 3 =
        ' 27.1 s before the thread is judged not ended.
        For round As Integer = 1 To 10
            If m_Thread.Join(If(round = 1, 100, 3000)) Then Exit For
            Try
                ' If marshal is Nothing, as when the thread ended before publishing it, this
                ' throws, and the catch below absorbs it.
                marshal.BeginInvoke(New MethodInvoker(Sub()
                                                          DisposeWindows()
                                                          Quit(marshal)
                                                      End Sub))
            Catch ex As Exception
                ' The thread ends while its marshalling window goes.
            End Try
        Next
        Dim ended As Boolean = Not m_Thread.IsAlive
        RemoveHandler Application.ThreadException, AddressOf Fault
        m_Thread = Nothing
        m_Marshal = Nothing
        ' Cleared whether or not the thread ended, so the next Start begins afresh; the exceptions
        ' are thrown after that.
        Globals.MainForm = Nothing
        If Not ended Then Throw New TimeoutException("The editor's thread did not end.")
        If m_Faults.Count > 0 Then Throw New InvalidOperationException("The editor raised: " & String.Join(vbLf, m_Faults))
    End Sub

    ''' <summary>Disposes the windows of the calling (UI) thread, dialogs included.</summary>
    Private Sub DisposeWindows()
        ' ToList takes a copy first, since disposing a form removes it from OpenForms; the filter
        ' keeps the forms whose handles belong to this thread.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.IsHandleCreated AndAlso Not w.InvokeRequired).ToList()
            Try
                f.Dispose()
            Catch ex As Exception
                ' Recorded rather than thrown, so the remaining forms are still disposed and Stop
                ' reports the fault.
                Fault(ex)
            End Try
        Next
    End Sub

    ''' <summary>
    ''' Ends the innermost message loop of the UI thread, through a window of that thread that is still
    ''' there. Application.ExitThread does not serve: once the main window is gone, Mono posts that quit
    ''' to the thread that first used WinForms (or to no window, and it is lost).
    ''' </summary>
    Private Sub Quit(ByVal marshal As Control)
        ' XplatUI and Msg are non-public types of the forms assembly, so both are taken by
        ' reflection.
        Dim forms As Assembly = GetType(Control).Assembly
        Dim msg As Type = forms.GetType("System.Windows.Forms.Msg")
        Dim post As MethodInfo = forms.GetType("System.Windows.Forms.XplatUI").GetMethod("PostMessage", BindingFlags.NonPublic Or BindingFlags.Static, Nothing, New Type() {GetType(IntPtr), msg, GetType(IntPtr), GetType(IntPtr)}, Nothing)
        ' The message is posted to the marshalling window's handle, so it reaches this thread's
        ' queue and ends whichever message loop is innermost there.
        post.Invoke(Nothing, New Object() {marshal.Handle, [Enum].ToObject(msg, &H12), IntPtr.Zero, IntPtr.Zero})
    End Sub

    ''' <summary>
    ''' Matches the signature of Application.ThreadException's handler.
    ''' </summary>
    Private Sub Fault(ByVal sender As Object, ByVal e As ThreadExceptionEventArgs)
        Fault(e.Exception)
    End Sub

    Private Sub Fault(ByVal ex As Exception)
        ' Locked because the handler and the editor thread's Catch blocks add entries while the
        ' test thread reads the list.
        SyncLock m_Faults
            m_Faults.Add(ex.ToString())
        End SyncLock
    End Sub

    Sub WaitUntil(ByVal condition As Func(Of Boolean))
        ' A limit of 60 s, separate from LimitSeconds. The condition is evaluated on the calling
        ' thread every 50 ms, and an exception from it ends the wait.
        Dim limit As Date = Date.Now.AddSeconds(60)
        While Not condition()
            If Date.Now > limit Then Throw New TimeoutException()
            Thread.Sleep(50)
        End While
    End Sub

    ''' <summary>
    ''' Runs the action on the UI thread and waits for it at most LimitSeconds; its exception is thrown
    ''' here. Called on the UI thread, it runs at once.
    ''' </summary>
    Sub OnUi(ByVal action As Action)
        ' Runs inline when no editor has published its window or when already on the UI thread.
        ' Calls nested in a Ui action, such as Click, therefore do not post to the thread and then
        ' wait on themselves.
        If m_Marshal Is Nothing OrElse Not m_Marshal.InvokeRequired Then
            action()
            Return
        End If
        ' A dead thread would never run the posted action, so this fails at once with the faults.
        If Not m_Thread.IsAlive Then Throw New InvalidOperationException("The editor has ended: " & String.Join(vbLf, m_Faults))
        Dim failure As Exception = Nothing
        Dim done As New ManualResetEvent(False)
        m_Marshal.BeginInvoke(New MethodInvoker(Sub()
                                                    Try
                                                        action()
                                                    Catch ex As Exception
                                                        failure = ex
                                                    Finally
                                                        done.Set()
                                                    End Try
                                                End Sub))
        ' On timeout the visible windows are named in the message, showing which window was left
        ' waiting.
        If Not done.WaitOne(TimeSpan.FromSeconds(LimitSeconds)) Then
            Dim open As String = String.Join(", ", Application.OpenForms.Cast(Of Form)().Where(Function(f) f.Visible).Select(Function(f) f.GetType().Name & " """ & f.Text & """"))
            Throw New TimeoutException("The editor did not answer within " & LimitSeconds & " s; open windows: " & open)
        End If
        ' Capture and Throw rethrow the action's exception with its original stack trace.
        If failure IsNot Nothing Then System.Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(failure).Throw()
        ' Also fails when the editor raised elsewhere during the action.
        If m_Faults.Count > 0 Then Throw New InvalidOperationException("The editor raised: " & String.Join(vbLf, m_Faults))
    End Sub

    ''' <summary>Runs the action on the UI thread; returns the message boxes shown meanwhile.</summary>
    Function Ui(ByVal action As Action, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onWindow As Action(Of Form) = Nothing) As List(Of String)
        Dim shown As List(Of String) = Nothing
        OnUi(Sub()
                 ' Dialogs is created on the UI thread inside OnUi, so it covers every message box
                 ' the action shows there. shown is taken before the action runs, so its list
                 ' fills during the call.
                 Using d As New Dialogs(answer, onWindow)
                     shown = d.Shown
                     action()
                     If onWindow IsNot Nothing Then
                         ' A window that stays open (not modal) is answered once it shows; the test's answer closes it.
                         Dim until As Date = Date.Now.AddSeconds(20)
                         ' For up to 20 s, pumps messages until no visible window of this thread
                         ' is left besides the main and document windows; if one stays open, the
                         ' wait ends without failing.
                         Do
                             Application.DoEvents()
                             Thread.Sleep(20)
                         Loop While Date.Now < until AndAlso Application.OpenForms.Cast(Of Form)().Any(
                             Function(f) Not f.InvokeRequired AndAlso f.Visible AndAlso Not (TypeOf f Is frmMain OrElse TypeOf f Is frmDocument))
                     End If
                 End Using
             End Sub)
        Return shown
    End Function

    ''' <summary>Clicks a menu or toolbar command as the user would, after the menus caught up with the document.</summary>
    Sub Click(ByVal key As String)
        ' PerformClick is non-public on the toolbars manager, so it is found by reflection on the
        ' test thread and invoked on the UI thread.
        Dim perform As MethodInfo = Main.UltraToolbarsManager1.GetType().GetMethod("PerformClick", BindingFlags.NonPublic Or BindingFlags.Instance)
        OnUi(Sub()
                 ' Brings the commands up to date with the active document first, so the click
                 ' meets the state a user would see.
                 Main.UpdateUI()
                 perform.Invoke(Main.UltraToolbarsManager1, New Object() {key})
             End Sub)
    End Sub

    ''' <summary>Opens a popup menu as the user would (its contents are set up for the document), then closes it.</summary>
    Sub OpenMenu(ByVal key As String)
        ' ClosePopups, also non-public, closes the popup once ShowPopup has filled it.
        Dim close As MethodInfo = Main.UltraToolbarsManager1.GetType().GetMethod("ClosePopups", BindingFlags.NonPublic Or BindingFlags.Instance)
        OnUi(Sub()
                 Main.UltraToolbarsManager1.ShowPopup(key)
                 close.Invoke(Main.UltraToolbarsManager1, Nothing)
             End Sub)
    End Sub

    Function ClipboardText() As String
        Dim t As String = Nothing
        ' Read on the UI thread, which is STA, as the clipboard requires.
        OnUi(Sub() t = Clipboard.GetText())
        Return t
    End Function

    ''' <summary>Types the file name into an open or save file dialog and accepts it.</summary>
    Sub AnswerFileDialog(ByVal f As Form, ByVal file As String)
        Dim box As Control = Nothing, accept As Button = Nothing
        ' Walks the dialog's control tree depth first with a stack. The text box is the first
        ' combo box popped whose style allows typing, and the accept button is the form's
        ' AcceptButton.
        Dim all As New Stack(Of Control)(f.Controls.Cast(Of Control)())
        While all.Count > 0
            Dim c As Control = all.Pop()
            If TypeOf c Is ComboBox AndAlso CType(c, ComboBox).DropDownStyle <> ComboBoxStyle.DropDownList AndAlso box Is Nothing Then box = c
            If TypeOf c Is Button AndAlso f.AcceptButton Is c Then accept = CType(c, Button)
            For Each child As Control In c.Controls
                all.Push(child)
            Next
        End While
        ' A window without both controls is left alone, so this can serve as a callback that also
        ' sees other windows.
        If box Is Nothing OrElse accept Is Nothing Then Return
        box.Text = file
        accept.PerformClick()
    End Sub
End Module
