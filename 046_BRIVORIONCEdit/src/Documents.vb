''' <summary>
''' Keeps the editor's open documents as a typed list and handles opening, activating, saving,
''' closing and copying them, together with the file-type filters used by the open and save dialogs.
''' Paths reach Open from a dialog, from drag and drop or from callers. A path with the .ncl
''' extension is treated as a list of files and expanded by LoadFileList into several documents. Any
''' other path becomes one new Document that is loaded, initialized and added, after which
''' MainForm.UpdateMRU is called; opening the same path again reloads and activates the existing
''' document instead of adding a second one. FileTypes is parsed from, and saved back to, one
''' pipe-separated settings string of alternating description and pattern, each FileType holds one
''' such pair, and the same string feeds the dialogs' Filter property.
''' </summary>
Public Class Documents
    Inherits System.Collections.CollectionBase

    ''' <summary>
    ''' Created by the CommentTokens property on first read and Nothing until then.
    ''' </summary>
    Private m_CommentTokens As CommentTokens

    Friend ReadOnly Property CommentTokens() As CommentTokens
        Get
            If (m_CommentTokens Is Nothing) Then
                m_CommentTokens = New CommentTokens
            End If
            Return m_CommentTokens
        End Get
    End Property

    ''' <summary>
    ''' Closes documents in order and stops at the first whose Close returns False, leaving the rest
    ''' open. Returns the last Close result, so the result is False for an empty collection as well
    ''' as for a refusal.
    ''' </summary>
    Public Function CloseAll() As Boolean
        Dim doc As Document
        Dim boolStatus As Boolean = False
        ' Iterates a snapshot array, so the loop is not disturbed if closing a document changes
        ' the collection.
        For Each doc In InnerList.ToArray()
            boolStatus = doc.Close()
            If boolStatus = False Then
                Exit For
            End If
        Next
        Return boolStatus
    End Function

    Public Property ActiveDocument() As Document
        Get
            Dim doc As Document
            For Each doc In Me
                ' A document matches when its form is the main window's active MDI child.
                ' Documents without a form are skipped, and Nothing comes back when no form
                ' matches.
                If Not doc.DocumentForm Is Nothing AndAlso doc.DocumentForm.Equals(MainForm.ActiveMdiChild) Then
                    Return doc
                End If
            Next
            Return Nothing
        End Get
        Set(ByVal doc As Document)
            ' Setting Nothing is ignored. Otherwise, activating the document's form is what makes
            ' the getter return it.
            If doc Is Nothing Then Exit Property
            doc.DocumentForm.Activate()
        End Set
    End Property

    ''' <summary>
    ''' Opens each dropped path that exists as a file, one at a time through Open, so list files,
    ''' duplicates and load errors are handled there. The loop stops at the first Nothing entry, and
    ''' paths that are folders or missing are skipped.
    ''' </summary>
    Friend Sub OpenFilesFromDragDrop(ByVal Data As IDataObject)
        If Data.GetDataPresent(DataFormats.FileDrop) Then
            Dim i As IEnumerator, oFileInfo As IO.FileInfo
            Dim Files As Array = Data.GetData(DataFormats.FileDrop)
            i = Files.GetEnumerator
            While i.MoveNext AndAlso Not (i.Current Is Nothing)
                oFileInfo = New IO.FileInfo(i.Current)
                If oFileInfo.Exists Then
                    Open(CStr(i.Current))
                End If
            End While
        End If
    End Sub

    Public Sub InitializeSavedSettings()
        Dim doc As Document
        For Each doc In Me
            doc.IntializeSavedSettings()
        Next
    End Sub


    Public Sub SaveAll()
        Dim doc As Document
        For Each doc In Me
            doc.Save()
        Next
    End Sub


    Private m_FileTypes As New FileTypes
    Public ReadOnly Property FileTypes() As FileTypes
        Get
            Return m_FileTypes
        End Get
    End Property

    ''' <summary>
    ''' Raised by Add and by the normal branch of Open and never lowered by Remove, so it counts
    ''' documents created rather than documents open; after two calls to Add it reads 2.
    ''' </summary>
    Private m_NextDocumentNumber As Integer
    Friend ReadOnly Property NextDocumentNumber() As Integer
        Get
            Return m_NextDocumentNumber
        End Get
    End Property

    Default Public Property Item(ByVal index As Integer) As Document
        Get
            ' The Item property is the default property, so you can
            ' use the following syntax to access a Doc in this collection:
            '
            '     myDocumentsCollection(i)
            '
            Return CType(List(index), Document)
        End Get
        Set(ByVal value As Document)
            ' Assignment goes through CollectionBase, so OnValidate rejects anything that is not a
            ' Document.
            List(index) = value
        End Set
    End Property


    ''' <summary>
    ''' Increments the counter, adds an empty Document and only then gives it its back reference to
    ''' this collection; the caller loads content into it afterwards.
    ''' </summary>
    Function Add() As Document
        Dim doc As New Document
        m_NextDocumentNumber += 1
        List.Add(doc)
        doc.Documents = Me
        Return doc
    End Function

    ''' <summary>
    ''' Picks an encoding by matching the file's first four bytes against byte-order marks, and
    ''' falls back to Encoding.Default when none matches. For example, a file beginning EF BB BF
    ''' returns UTF8, and an empty file leaves the buffer all zero and gets Default. The stream is
    ''' opened read-only with read sharing.
    ''' </summary>
    Function GetEncoding(ByVal filePath As String) As Text.Encoding
        Dim enc As Text.Encoding = Nothing
        Dim oRead As New IO.FileStream(filePath, IO.FileMode.Open, IO.FileAccess.Read, IO.FileShare.Read)

        If oRead.CanSeek Then
            ' Holds four bytes, indices 0 to 3. Unread positions stay zero when the file is
            ' shorter, so a two-byte file FF FE still passes the Unicode test.
            Dim bom(3) As Byte
            oRead.Read(bom, 0, 4)

            If bom(0) = &HEF AndAlso bom(1) = &HBB AndAlso bom(2) = &HBF Then
                enc = Text.Encoding.UTF8
            ElseIf bom(0) = &HFF AndAlso bom(1) = &HFE Then
                enc = Text.Encoding.Unicode
            ElseIf bom(0) = &HFE AndAlso bom(1) = &HFF Then
                enc = Text.Encoding.BigEndianUnicode
            ElseIf bom(0) = 0 AndAlso bom(1) = 0 AndAlso bom(2) = &HFE AndAlso bom(3) = &HFF Then
                enc = Text.Encoding.UTF32
            ElseIf bom(0) = &H2B AndAlso bom(1) = &H2F AndAlso bom(2) = 76 Then
                enc = Text.Encoding.UTF7
            End If
        Else
            ' Streams that cannot seek are given UTF7 without any bytes being read.
            enc = Text.Encoding.UTF7
        End If

        oRead.Seek(0, IO.SeekOrigin.Begin)
        oRead.Close()

        If enc Is Nothing Then enc = Text.Encoding.Default
        Return enc

    End Function

    ''' <summary>
    ''' Returns the opened or already-open Document. Returns Nothing when the dialog is cancelled,
    ''' the file is missing or loading fails, and also for a list file, because the .ncl branch
    ''' reaches End Function without a Return.
    ''' </summary>
    Public Overloads Function Open(ByVal Filename As String) As Document
        ' An empty name asks the user through the open dialog. A cancelled dialog also yields an
        ' empty name and ends the call.
        If Filename = "" Then
            Filename = GetOpenFileName()
        End If
        If Filename = "" Then Return Nothing
        ' check if already open
        Dim doc As Document

        ' Both the reload of an already-open file and the load of a new one use this code-page-0
        ' encoding; within this class GetEncoding is called only from LoadFileList.
        Dim enc As Text.Encoding = Text.Encoding.GetEncoding(0)

        If IO.File.Exists(Filename) = False Then
            ' The message shown is the default text of a new FileLoadException and does not name
            ' the file.
            Utilities.ShowError(New System.IO.FileLoadException().Message)
            Return Nothing
        End If
        ' Paths are compared as plain strings, so the same file reached through different casing
        ' or a relative path counts as new. A match is activated and loaded again from disk.
        For Each doc In Me
            If doc.Filename = Filename Then
                ActiveDocument = doc
                doc.LoadFile(Filename, enc)
                Return doc
            End If
        Next doc

        Dim nclExtension As String
        ' The extension is lower-cased, so .NCL and .ncl both take the list branch.
        nclExtension = LCase(IO.Path.GetExtension(Filename))
        Dim OpenedFileReadOnly As Boolean
        If nclExtension = ".ncl" Then
            ' LoadFileList runs outside the Try below, so its exceptions reach the caller of Open.
            LoadFileList(Filename)
        Else
            Try
                Dim newDocument As Document
                newDocument = New Document
                ' LoadFile and Initialize run before List.Add, so if either throws, the document
                ' is never added and the error is shown instead.
                newDocument.LoadFile(Filename, enc)
                newDocument.Documents = Me
                newDocument.Initialize(Filename)
                ' Same counter update as in Add, done here because this document is built directly
                ' rather than through Add.
                m_NextDocumentNumber += 1
                List.Add(newDocument)
                MainForm.UpdateMRU()
                Dim TmpName As String
                TmpName = newDocument.Name
                Return newDocument
            Catch ex As Exception
                Utilities.ShowError(ex.Message)
                Return Nothing
            End Try
        End If
    End Function

    ''' <summary>
    ''' LoadFileList
    ''' </summary>
    Private Sub LoadFileList(ByVal Filename As String)
        ' Expands an .ncl list file into documents. This happens at once, or, when ShowNCLDialog
        ' is set, after the user edits the list in a dialog that can also merge all the files into
        ' one document.
        Dim fNclFile As New IO.FileInfo(Filename)
        Dim fncfileinfo As IO.FileInfo
        Dim FileNames As New ArrayList
        If fNclFile.Exists Then
            Dim NCListRead As ArrayList = IxriRia.FileIO.GetTextFileArray(fNclFile.FullName)
            Dim i As IEnumerator, ListFileName As String
            Dim FileEncoding As System.Text.Encoding
            ' The first line of the list file is skipped. Entries are read only up to the
            ' first one that does not name an existing file, and the rest are ignored;
            ' relative entries are checked against the list file's folder.
            NCListRead.RemoveAt(0)
            i = NCListRead.GetEnumerator
            While i.MoveNext = True
                ListFileName = CStr(i.Current)
                If IO.File.Exists(IO.Path.Combine(fNclFile.DirectoryName, ListFileName)) = True Then
                    FileNames.Add(ListFileName)
                Else
                    Exit While
                End If
            End While
            ' Without the dialog, each kept entry becomes its own document, named after the file.
            If Settings.ShowNCLDialog = False Then
                Dim fle As IEnumerator = FileNames.GetEnumerator
                While fle.MoveNext = True
                    ListFileName = CStr(fle.Current)
                    ' The encoding is detected from the list file's own leading bytes and used for
                    ' every entry.
                    FileEncoding = GetEncoding(Filename)
                    ' Relative entries are resolved against the list file's folder, as in the
                    ' existence check above; full paths stand as they are.
                    fncfileinfo = New IO.FileInfo(IO.Path.Combine(fNclFile.DirectoryName, ListFileName))
                    If fncfileinfo.Exists = True Then
                        With Add()
                            .Name = fncfileinfo.Name
                            .LoadFile(fncfileinfo.FullName, FileEncoding)
                        End With
                    End If
                End While
            Else

                ' The dialog receives the kept entries and the list's folder. After it closes, its
                ' FileNames replaces the local list.
                Dim ncledit As New frmNCLoadNCList(FileNames, fNclFile.DirectoryName)
                Dim drfiles As System.Windows.Forms.DialogResult
                drfiles = ncledit.ShowDialog(MainForm)
                FileNames = ncledit.FileNames
                ncledit.Dispose()
                If drfiles = Windows.Forms.DialogResult.OK Then
                    ' An OK with an emptied list loads nothing.
                    If FileNames.Count = 0 Then Exit Sub
                    Dim NewDocument As Document
                    Dim FileTXT As String
                    ' Merging creates one document and appends each file's text, plus a line
                    ' break, at its end. It does this by placing the selection start at the
                    ' current text length and replacing the selection, so the document ends up
                    ' named after the last file appended.
                    If ncledit.CheckBoxLoadasOneDoc.Checked = True Then
                        NewDocument = Add()
                        Dim FileReader As IEnumerator = FileNames.GetEnumerator
                        While FileReader.MoveNext = True
                            ListFileName = CStr(FileReader.Current)
                            ' Entries returned by the dialog are used as paths by themselves, not
                            ' combined with the list file's folder, and missing files are skipped.
                            fncfileinfo = New IO.FileInfo(ListFileName)
                            If fncfileinfo.Exists Then
                                FileTXT = IxriRia.FileIO.GetTextFile(fncfileinfo.FullName)
                                NewDocument.Name = fncfileinfo.Name
                                With NewDocument.Editor.SelectedView
                                    .Selection.StartOffset = NewDocument.Text.Length
                                    .SelectedText = FileTXT + vbCrLf
                                End With
                            End If

                        End While
                    Else
                        ' Separate documents are loaded with the encoding detected from the list
                        ' file, as in the branch without the dialog.
                        Dim fle As IEnumerator = FileNames.GetEnumerator
                        While fle.MoveNext = True
                            ListFileName = CStr(fle.Current)
                            fncfileinfo = New IO.FileInfo(ListFileName)
                            If fncfileinfo.Exists = True Then
                                FileEncoding = GetEncoding(Filename)
                                With Add()
                                    .LoadFile(fncfileinfo.FullName, FileEncoding)
                                    .Name = fncfileinfo.Name
                                End With
                            End If
                        End While

                    End If
                Else
                    ' Cancelling the dialog while no document is open disposes the main form.
                    If Count = 0 Then
                        MainForm.Dispose()
                    End If
                End If

            End If

        End If

    End Sub

    ''' <summary>
    ''' Saves every document, then copies each one's file on disk into a target folder, overwriting
    ''' files of the same name.
    ''' </summary>
    Sub SendAllToFolder()
        Dim doc As Document
        For Each doc In Me
            doc.Save()
        Next

        Dim strFolder As String
        strFolder = Settings.DefaultSendToFolder
        ' A missing stored folder brings up a folder picker. The chosen folder is checked again,
        ' and only a valid one is stored as the new default.
        If Not IO.Directory.Exists(strFolder) Then
            strFolder = IxriRia.FileIO.GetFolder(MainForm, My.Resources.IDS_23, "")
        End If
        If strFolder = "" Then Exit Sub
        If Not IO.Directory.Exists(strFolder) Then
            Utilities.ShowError("Invalid folder!")
            Exit Sub
        End If
        Settings.DefaultSendToFolder = strFolder

        If strFolder <> "" Then
            For Each doc In Me
                Dim fi As New IO.FileInfo(doc.Filename)
                ' Documents whose Filename does not exist on disk are skipped. A failed copy of
                ' one file is ignored, so the remaining files are still copied.
                If fi.Exists Then
                    Try
                        fi.CopyTo(strFolder & "\" & fi.Name, True)
                    Catch ex As Exception
                    End Try
                End If
            Next
        End If
    End Sub


    ''' <summary>
    ''' Returns the chosen path, or an empty string on cancel. The filter is preselected by matching
    ''' the file's extension against the file types, and with no match the index is 0.
    ''' </summary>
    Function GetSaveFileName(ByVal FileName As String) As String
        Dim dlg As New SaveFileDialog
        Dim FilterIndex As Integer = m_FileTypes.GetFilterIndex(FileName)
        With dlg
            .AddExtension = True
            .DefaultExt = System.IO.Path.GetExtension(FileName)
            .FileName = FileName
            .Filter = m_FileTypes.FilterString
            .Title = My.Resources.IDS_27
            .FilterIndex = FilterIndex
            If Settings.UseOpenFileDefault = True Then .InitialDirectory = Settings.DefaultSavefolder
        End With

        Dim Result As Windows.Forms.DialogResult = dlg.ShowDialog(MainForm)
        Dim FileNameStr As String = ""
        If Result = Windows.Forms.DialogResult.OK Then
            If dlg.FileName <> "" Then
                FileNameStr = dlg.FileName
            End If
        End If

        dlg.Dispose()
        dlg = Nothing
        Return FileNameStr
    End Function

    ''' <summary>
    ''' Returns the chosen path or an empty string, and remembers the filter the user last selected.
    ''' </summary>
    Function GetOpenFileName() As String

        Dim dlg As New OpenFileDialog
        ' Static, so it persists across calls. It is written back after every dialog, even a
        ' cancelled one, and the next call opens on that filter.
        Static FilterIndex As Integer = 1

        With dlg
            .AddExtension = True
            .DefaultExt = ".txt"
            .Filter = m_FileTypes.FilterString
            .Title = My.Resources.IDS_30
            .FilterIndex = FilterIndex
            .CheckFileExists = True
            If Settings.UseOpenFileDefault = True Then .InitialDirectory = Settings.DefaultOpenFolder
        End With

        Dim Result As Windows.Forms.DialogResult
        Dim FileNameStr As String = ""
        Result = dlg.ShowDialog(MainForm)
        FilterIndex = dlg.FilterIndex
        If Result = Windows.Forms.DialogResult.OK Then
            If dlg.FileName <> "" Then
                FileNameStr = dlg.FileName
            End If
        End If
        dlg.Dispose()
        Windows.Forms.Application.DoEvents()

        Return FileNameStr
    End Function

    Public Function IndexOf(ByVal value As Document) As Integer
        ' Find the 0 based index of the Doc object in the collection.
        ' If the Doc is not found in the collection, a -1 will be
        ' returned.
        '
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Document)
        ' Insert adds an Doc object into the collection at the 
        ' specified location.  This can also be obtained by using the
        ' Add method.
        '
        List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' An out-of-range index is caught and nothing is removed, so no exception reaches the caller.
    ''' </summary>
    Public Sub RemoveAt(ByVal Index As Integer)
        Dim Doc As Document = Nothing
        Try
            Doc = Item(Index)
        Catch ex As Exception
        End Try
        If Not Doc Is Nothing Then Remove(Doc)
    End Sub

    Public Sub Remove(ByVal Doc As Document)
        ' Remove allows us to delete a single object from the collection.
        '
        List.Remove(Doc)
    End Sub

    Public Function Contains(ByVal value As Document) As Boolean
        ' If value is not of type Document, this will return false.
        '
        Return List.Contains(value)
    End Function


    Protected Overrides Sub OnInsert(ByVal index As Integer, _
        ByVal value As Object)
        ' Insert additional code to be run only when inserting values.
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, _
        ByVal value As Object)
        ' Insert additional code to be run only when removing values.
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, _
        ByVal oldValue As Object, ByVal newValue As Object)
        ' Insert additional code to be run only when setting values.
    End Sub

    Protected Overrides Sub OnValidate(ByVal value As Object)
        ' A Nothing value fails at GetType with a NullReferenceException rather than this
        ' ArgumentException; subclasses of Document pass the check.
        If Not GetType(Document).IsAssignableFrom(value.GetType()) Then
            Throw New ArgumentException("value must be of type Document.", _
                "value")
        End If
    End Sub
End Class


''' <summary>
''' Ordered file-type filters. Each entry's index plus one is its position in a dialog Filter
''' string, which GetFilterIndex relies on.
''' </summary>
Public Class FileTypes
    Inherits CollectionBase
    Dim mvarRootKeyName As String

    Friend Sub New()
        Init(Settings.FileTypes)
    End Sub

    ''' <summary>
    ''' Reads alternating description and pattern pairs; for example "Text files|*.txt|All
    ''' files|*.*" yields two FileTypes named *.txt and *.*. A trailing odd element makes strList(i
    ''' + 1) throw, and that pair is skipped silently, as is any pair Add rejects.
    ''' </summary>
    Private Sub Init(ByVal FileTypeString As String)
        Dim strList() As String
        strList = Split(FileTypeString, "|")
        Dim i As Integer
        For i = 0 To strList.GetUpperBound(0) Step 2
            Try

                Add(strList(i + 1), strList(i))
            Catch ex As Exception
            End Try
        Next
    End Sub

    Public Sub ResetToDefault()
        ' Reads the stored string before clearing, so the list is rebuilt from whatever was last
        ' saved to Settings.
        Dim FiletypeString As String = Settings.FileTypes
        Clear()
        Init(FiletypeString)
    End Sub

    Public Sub save()
        ' FilterString produces the same description|pattern layout that Init parses, so saving
        ' and reloading keeps the order.
        Settings.FileTypes = FilterString
    End Sub

    Function Add(ByVal mFileType As FileType) As FileType
        ' Comparing with "" also treats a Nothing name or description as empty. A rejected type
        ' shows a message and returns Nothing without being added.
        If mFileType.Name = "" Then
            MessageBox.Show(My.Resources.IDS_24, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        If mFileType.Description = "" Then
            MessageBox.Show(My.Resources.IDS_25, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return Nothing
        End If
        List.Add(mFileType)
        Return mFileType
    End Function

    Public Function Add(ByVal Name As String, ByVal Description As String) As FileType
        Dim ft As New FileType
        ft.Name = Name
        ft.Description = Description
        Return Add(ft)
    End Function

    ''' <summary>
    ''' Returns a 1-based position for the dialog's FilterIndex, or 0 when no entry matches. A match
    ''' needs the whole name to equal "*" plus the extension, ignoring case. So "report.TXT" finds
    ''' "*.txt" but not "*.txt;*.log", and a file with no extension matches only "*".
    ''' </summary>
    Public Function GetFilterIndex(ByVal FileName As String) As Integer
        Dim ext As String = System.IO.Path.GetExtension(FileName)
        Dim ft As FileType
        Dim i As Integer = 1
        For Each ft In Me
            If LCase(ft.Name) = "*" & LCase(ext) Then
                Return i
            End If
            i += 1
        Next
        Return 0
    End Function


    ''' <summary>
    ''' Out-of-range indexes return Nothing instead of throwing.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Index As Integer) As FileType
        Get
            Try
                Return CType(List(Index), FileType)
            Catch ex As Exception
                Return Nothing
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Case-sensitive exact match; when names repeat, the first entry with that name is returned.
    ''' </summary>
    Default Public ReadOnly Property Item(ByVal Name As String) As FileType
        Get
            Dim ft As FileType
            For Each ft In List
                If ft.Name = Name Then
                    Return ft
                End If
            Next
            Return Nothing
        End Get
    End Property

    ''' <summary>
    ''' Joins each entry as description|pattern, separated by | with no trailing bar; an empty
    ''' collection gives an empty string.
    ''' </summary>
    Public ReadOnly Property FilterString() As String
        Get
            Dim length As Integer = Count - 1
            Dim sb As New System.Text.StringBuilder
            Dim i As Integer
            For i = 0 To length
                sb.Append(Item(i).Description)
                sb.Append("|")
                sb.Append(Item(i).Name)
                If i < length Then sb.Append("|")
            Next

            Return sb.ToString
        End Get
    End Property


    Public Function IndexOf(ByVal value As FileType) As Integer
        ' Find the 0 based index of the FileType object in the collection.
        ' If the FileType is not found in the collection, a -1 will be
        ' returned.
        '
        Dim index As Integer
        ' If IndexOf throws, a message is shown and the default value 0 is returned.
        Try
            index = List.IndexOf(value)
        Catch ex As Exception
            MessageBox.Show(My.Resources.IDS_26, Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return index
    End Function


    Public Sub Remove(ByVal value As FileType)
        ' Remove allows us to delete a single object from the collection.
        '
        Try
            ' CollectionBase throws when the value is not present, and the catch turns removing a
            ' missing type into a no-op.
            List.Remove(value)
        Catch ex As Exception
        End Try
    End Sub

    Public Function Contains(ByVal value As FileType) As Boolean
        ' If value is not of type FileType, this will return false.
        '
        Return List.Contains(value)
    End Function

    ''' <summary>
    ''' Compares names case-sensitively, like the string Item property.
    ''' </summary>
    Public Function Contains(ByVal Name As String) As Boolean
        Dim ft As FileType
        For Each ft In List
            If ft.Name = Name Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Swaps the name and description values of entries Index and Index - 1 rather than moving the
    ''' objects, so a FileType reference held elsewhere now shows its neighbour's values. Valid for
    ''' 1 to Count - 1; for example, Index 2 swaps with 1 and returns True, while Index 0 returns
    ''' False.
    ''' </summary>
    Public Function MoveItemUp(ByVal Index As Integer) As Boolean
        Dim TmpCol As New Collection
        Dim TmpName As String, TmpDesc As String, TmpName2 As String, TmpDesc2 As String
        If Index > 0 And Index <= (List.Count - 1) Then
            TmpName = Item(Index).Name()
            TmpDesc = Item(Index).Description

            TmpName2 = Item(Index - 1).Name()
            TmpDesc2 = Item(Index - 1).Description

            Item(Index - 1).Name() = TmpName
            Item(Index - 1).Description = TmpDesc

            Item(Index).Name() = TmpName2
            Item(Index).Description = TmpDesc2

            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Works like MoveItemUp but swaps values with Index + 1. Valid for 0 to Count - 2, so the last
    ''' entry returns False.
    ''' </summary>
    Public Function MoveItemDown(ByVal Index As Integer) As Boolean
        Dim TmpCol As New Collection
        Dim TmpName As String, TmpDesc As String, TmpName2 As String, TmpDesc2 As String
        If Index >= 0 And Index < (List.Count - 1) Then
            TmpName = Item(Index).Name()
            TmpDesc = Item(Index).Description

            TmpName2 = Item(Index + 1).Name()
            TmpDesc2 = Item(Index + 1).Description

            Item(Index + 1).Name() = TmpName
            Item(Index + 1).Description = TmpDesc

            Item(Index).Name() = TmpName2
            Item(Index).Description = TmpDesc2

            Return True
        Else
            Return False
        End If


    End Function


End Class

''' <summary>
''' One filter entry: Name holds the wildcard pattern compared by GetFilterIndex, and Description
''' holds the label written before it in the filter string.
''' </summary>
Public Class FileType
    Dim mvarName As String
    Public Property Name() As String
        Get
            Return mvarName
        End Get
        Set(ByVal Value As String)
            mvarName = Value
        End Set
    End Property

    Dim mvarDescription As String
    Public Property Description() As String
        Get
            Return mvarDescription
        End Get
        Set(ByVal Value As String)
            mvarDescription = Value
        End Set
    End Property

End Class
