#Region "Imported Types"

Imports System.Text
Imports ActiproSoftware.SyntaxEditor
Imports System.IO
Imports System.Windows.Forms
Imports System.Drawing.Printing

#End Region

''' <summary>
''' Represents a document
''' </summary>
''' <remarks></remarks>
Public Class Document
    Implements IDisposable

    ''' <summary>
    ''' Tree node
    ''' </summary>
    ''' <remarks>used for mainform absolutely do not TOUCH uneless you know what you are doing!!!</remarks>
    Friend m_TreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode

#Region "Constructors"
    ''' <summary>
    ''' Creates a new document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub New()
        ' DocumentForm must exist before anything that reads Editor, because Editor goes through
        ' the form.
        m_DocumentForm = New frmDocument
        m_DocumentForm.WindowState = FormWindowState.Minimized
        ' The form's Tag points back to this document, so form-level code can find its Document.
        m_DocumentForm.Tag = Me
        m_Editor = m_DocumentForm.Editor
        ' Documents must be assigned before Name is built, because the numbered name comes from
        ' this collection.
        Documents = MainForm.Documents
        IntializeSavedSettings()
        ' The Name setter also writes the form caption, so the form must already exist.
        Name = "Document(" & Documents.NextDocumentNumber & ")"

        'make treenode
        m_TreeNode = MainForm.UltraTree1.Nodes.Add()
        m_TreeNode.Text = Name
        ' The node's Tag points back to this document, so tree handlers can get from a node to its
        ' Document.
        m_TreeNode.Tag = Me
        m_DocumentForm.Show()
        m_DocumentForm.MdiParent = MainForm

    End Sub
#End Region

#Region "Properties and Methods not exposed in the Document Model"
    Public Sub Initialize(ByVal [FileName] As String)

        m_DocumentForm.Text = Name
        ' The tree Key is the full path. FormClosing uses it to find the node to remove, and
        ' SaveAs rewrites it after a rename.
        m_TreeNode.Key = Me.Filename
        m_TreeNode.Text = Me.Filename
        m_TreeNode.Tag = Me
        ' This adds the node's first and only base image. The modified marker code expects exactly
        ' one image here, and the Activated handler swaps the image at index 0.
        m_TreeNode.LeftImages.Add(MainForm.ImageListTree.Images.Item(1))

        m_DocumentForm.Icon = Utilities.ImageToIcon(MainForm.ImageListTree.Images.Item(0))
        m_TreeNode.Selected = True
        MainForm.UltraStatusBar1.Panels.Item("LineColumnPos").Text = "Ln" & Editor.Caret.DisplayDocumentPosition.Line.ToString & "     Col" & Editor.Caret.DisplayCharacterColumn.ToString


    End Sub

    ''' <summary>
    ''' Renumbers the NC program
    ''' </summary>
    Public Sub Renumber()
        Dim mRenumber As New Renumber
        mRenumber.ShowRenumberDialog()
    End Sub

#End Region

#Region "Syntax Editor methods"
    ''' <summary>
    ''' Intializes Settings for document based on the default goptions
    ''' </summary>
    ''' <remarks></remarks>
    Friend Sub IntializeSavedSettings()
        With Editor
            .Document.ReadOnly = False
            .AllowDrop = Settings.AllowDrop
            ' Parsing and outlining are turned off, so the text is handled as plain text with no
            ' language rules.
            .Document.SemanticParsingEnabled = False
            .Document.LexicalParsingEnabled = False
            .Document.Outlining.Mode = OutliningMode.None
            .WordWrap = WordWrapType.None
            .ContentDividersVisible = False
            .AcceptsTab = Settings.AcceptsTab
            ' The renderer is swapped before the RendererResolved colors below are set. Those
            ' colors have to be applied to the renderer that ends up in use.
            Dim VSrenderer As New VisualStudio2005SyntaxEditorRenderer
            VSrenderer.TextAreaBackgroundFill = New ActiproSoftware.Drawing.SolidColorBackgroundFill(Settings.BackColor)
            Editor.Renderer = VSrenderer
            .Caret.BlinkInterval = 500
            .CurrentLineHighlightingVisible = Settings.CurrentLineHighlightingVisible
            .CutCopyBlankLineWhenNoSelection = Settings.CutCopyBlankLineWhenNoSelection
            .Document.LineModificationMarkingEnabled = Settings.LineModificationMarkingEnabled
            .Document.LineModificationMarkingEnabled = Settings.LineModificationMarkingEnabled
            .Document.TabSize = Settings.TabSize
            .Document.UndoRedo.RedoStack.Capacity = Settings.RedoCapacity
            .Document.UndoRedo.UndoStack.Capacity = Settings.UndoCapacity
            ' The text area and the line number margin each get their own Font instance built from
            ' the same settings.
            .Font = New Font(Settings.DocumentFontName, Settings.DocumentFontSize, CType(Settings.DocumentFontStyle, FontStyle))
            .IndentationGuidesVisible = Settings.IndentationGuidesVisible
            .IndentType = Settings.IndentType
            .IndicatorMarginVisible = Settings.IndicatorMarginVisible
            .IndicatorMarginWidth = 18
            .LineNumberMarginFont = New Font(Settings.DocumentFontName, Settings.DocumentFontSize, CType(Settings.DocumentFontStyle, FontStyle))
            .LineNumberMarginVisible = Settings.LineNumbersVisible
            .LineNumberMarginWidth = 20
            .RendererResolved.IndentationGuideColor = Settings.IndentationGuideColor
            .RendererResolved.LineModificationMarkingUnsavedColor = Settings.LineModificationMarkingUnsavedColor
            .RendererResolved.SelectionFocusedBackColor = Settings.SelectionBackColor
            .RendererResolved.SelectionFocusedForeColor = Settings.SelectionForeColor
            .RendererResolved.SelectionUnfocusedBackColor = Settings.SelectionBackColor
            .RendererResolved.SelectionUnfocusedForeColor = Settings.SelectionForeColor
            .RendererResolved.WhitespaceTabForeColor = Settings.WhitespaceTabForeColor
            .RendererResolved.WordWrapGlyphColor = Settings.WordWrapGlyphColor
            .SelectionMarginWidth = 14
            .VerticalScrollBarHintEnabled = Settings.VerticalScrollBarHintEnabled
            .WhitespaceHardLineEndCharacter = Settings.WhitespaceHardLineEndCharacter
            .WhitespaceLineEndsVisible = Settings.WhitespaceLineEndsVisible
            .WhitespaceSoftLineEndCharacter = Settings.WhitespaceSoftLineEndCharacter
            .WhitespaceSpacesVisible = Settings.WhitespaceSpacesVisible
            .WhitespaceTabsVisible = Settings.WhitespaceTabsVisible
            .WordWrapGlyphVisible = False
            .Document.AutoLineNumberingBase = Settings.AutoLineNumberingBase
        End With
    End Sub
    ''' <summary>
    ''' ReadOnly status of the document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property [ReadOnly]() As Boolean
        Get
            Return Editor.Document.ReadOnly
        End Get
        Set(ByVal Value As Boolean)
            Editor.Document.ReadOnly = Value
        End Set
    End Property
    ''' <summary>
    ''' Activates the document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Activate()
        Try
            ' A failure to activate the form is ignored.
            m_DocumentForm.Activate()
        Catch ex As Exception
            'unable to activate form
        End Try
    End Sub
#End Region

#Region "Locally Declared Events and other Declarations"

    ''' <summary>
    ''' The syntax editor
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents m_Editor As SyntaxEditor

    ''' <summary>
    ''' Gets the internal syntax editor
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property Editor() As SyntaxEditor
        Get
            Return DocumentForm.Editor
        End Get
    End Property

    ''' <summary>
    ''' Represents the documents collection that owns this document
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Documents As Documents

    ''' <summary>
    ''' Represents the documents collection that owns this document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Documents() As Documents
        Get
            Return m_Documents
        End Get
        Friend Set(ByVal value As Documents)
            m_Documents = value
        End Set
    End Property
#End Region

#Region "Exposed Instance Members"

#Region "Properties"

#Region "Document Properties"

    ''' <summary>
    ''' Returns or sets the name of this document
    ''' </summary>
    ''' <remarks></remarks>
    Private m_Name As String = ""

    Private m_CanRedo As Boolean

    Private mvarUndoRedo As UndoRedo

    Private mvarContentDividerColor As System.Drawing.Color

    ''' <summary>
    ''' Loads a file into the buffer
    ''' </summary>
    ''' <remarks>if filename is empty then you will be prompted for a filename to load</remarks>
    Public Sub LoadFile(ByVal File As String)
        Try
            If File = "" Then
                File = Documents.GetOpenFileName()
            End If
            If File <> "" Then
                ' The encoding is detected from the file itself. A new load replaces the whole
                ' buffer, and the later Modified = False keeps the unsaved marker and close prompt
                ' off.
                DocumentForm.Editor.Document.LoadFile(File, Utilities.GetFileEncoding(File))
                Modified = False
                Name = System.IO.Path.GetFileName(File)
                DocumentForm.Text = Name
            Else
                Exit Sub
            End If
            MainForm.RecentFiles.Add(File)
            ' Filename now returns the loaded path, so Name and the tree text follow from it.
            Name = System.IO.Path.GetFileName(Filename)
            m_TreeNode.Text = Filename
            ' The main title shows the full path only while this form is the active child.
            If CType(MainForm.ActiveMdiChild, frmDocument).Equals(DocumentForm) Then
                MainForm.Text = AppName & " - " & Filename
            End If
            Dim fi As New System.IO.FileInfo(Filename)
            ' The editor becomes read-only whenever the file on disk has the read-only attribute.
            Me.ReadOnly = fi.IsReadOnly
            fi = Nothing

        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' Loads a file into the buffer
    ''' </summary>
    ''' <remarks>if filename is empty then you will be prompted for a filename to load</remarks>
    Public Sub LoadFile(ByVal File As String, ByVal Encoding As System.Text.Encoding)
        Try
            If File = "" Then
                File = Documents.GetOpenFileName()
            End If
            If File <> "" Then
                DocumentForm.Editor.Document.LoadFile(File, Encoding)
                Modified = False
            End If
            MainForm.RecentFiles.Add(File)
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
    ''' <summary>
    ''' The name of this document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Name() As String
        Get
            Try
                ' Once the editor has a file name, the cached name is always replaced with that
                ' file's name. Until then, a numbered "Document(n)" name is made on first read and
                ' kept.
                If DocumentForm.Editor.Document.Filename IsNot Nothing Then
                    If DocumentForm.Editor.Document.Filename = String.Empty Then
                        If m_Name = "" Then
                            ' A new number is taken from the collection only while m_Name is still
                            ' empty. After that, the same name is returned.
                            m_Name = "Document(" & Documents.NextDocumentNumber & ")"
                        End If
                    Else
                        m_Name = IO.Path.GetFileName(Filename)
                    End If
                Else
                    If m_Name = "" Then
                        m_Name = "Document(" & Documents.NextDocumentNumber & ")"
                    End If
                End If

                Return m_Name
            Catch ex As Exception
                If m_Name = "" Then
                    m_Name = "Document(" & Documents.NextDocumentNumber & ")"
                End If
                Return m_Name
            End Try
        End Get
        Set(ByVal value As String)
            ' For a document that already has a file name, the assigned value does not last. The
            ' getter overwrites it with the file name on the next read.
            m_Name = value
            ' This reads Name back rather than using the new value, so the caption always matches
            ' the getter.
            m_DocumentForm.Text = Name
        End Set
    End Property

    ''' <summary>
    ''' The filename associated with the document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks>filename here not the fullname, but the full filename <> name</remarks>
    Public ReadOnly Property Filename() As String
        Get

            Try
                ' Filename and Name call each other only on separate branches. Name asks Filename
                ' only when the editor has a file name, and this asks Name only when it does not,
                ' so they never recurse.
                If DocumentForm.Editor.Document.Filename IsNot Nothing Then
                    If DocumentForm.Editor.Document.Filename = String.Empty Then
                        ' An unsaved document reports its display name here, for example
                        ' "Document(3)". Path-based callers then resolve it against the current
                        ' directory.
                        Return Name
                    Else
                        Return DocumentForm.Editor.Document.Filename
                    End If
                Else
                    Return Name
                End If

            Catch ex As Exception
                Return Name
            End Try

        End Get
    End Property

    ''' <summary>
    ''' The text of this document
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Text() As String
        Get
            Try
                Return DocumentForm.Editor.Document.Text
            Catch ex As Exception
                Utilities.ShowError(ex)
                ' If the text cannot be read, the error is shown and an empty string is returned.
                Return ""
            End Try
        End Get
        Set(ByVal value As String)
            DocumentForm.Editor.Document.Text = value
        End Set
    End Property
    Public Property Tag() As Object
        Get
            Return DocumentForm.Editor.Document.Tag
        End Get
        Set(ByVal value As Object)
            DocumentForm.Editor.Document.Tag = value
        End Set
    End Property
#End Region

    Public Function CanCopy() As Boolean
        Try
            Try
                Return Editor.SelectedView.SelectedText.Length > 0
            Catch ex As Exception
                Utilities.ShowError(ex)
                ' An error reading the selection is reported and treated as nothing to copy.
                Return False
            End Try
        Catch ex As Exception
            Utilities.ShowError(ex)
        End Try
    End Function

    ''' <summary>
    ''' Gets a value indicating whether the members can be pasted from the Clipboard
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property CanPaste() As Boolean
        Get
            Try
                System.Windows.Forms.Clipboard.GetDataObject()
                Return DocumentForm.Editor.SelectedView.CanPaste
            Catch ex As Exception
                ' Any failure, such as the clipboard being unavailable, reads as nothing to paste.
                Return False
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Gets the underlying collection of selected members.
    ''' </summary>
    ''' <remarks></remarks>
    Public Property SelectedText() As String
        Get
            Return DocumentForm.Editor.SelectedView.SelectedText
        End Get
        Set(ByVal Value As String)
            DocumentForm.Editor.SelectedView.SelectedText = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets a number of columns that are currently visible in the view
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VisibleColumnCount() As Integer
        Get
            Return DocumentForm.Editor.SelectedView.VisibleColumnCount
        End Get
    End Property

    ''' <summary>
    ''' Gets a number of display lines that are fully or partially visible in the view
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property VisibleDisplayLineCount() As Integer
        Get
            Return DocumentForm.Editor.SelectedView.VisibleDisplayLineCount
        End Get
    End Property

    Public ReadOnly Property ClipBounds() As System.Drawing.Rectangle
        Get
            Return DocumentForm.Editor.SelectedView.ClipBounds
        End Get
    End Property

#End Region

#Region "Methods"

    ''' <summary>
    ''' Inserts a file at the insertion point
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsertFile()
        Dim fFileName As String = Me.Documents.GetOpenFileName
        If fFileName <> "" Then
            Dim rFI As New IO.FileInfo(fFileName)
            If rFI.Exists Then
                ' The file's text replaces the current selection. An empty file, or one that does
                ' not exist, inserts nothing.
                Dim sCommentString As String = IxriRia.FileIO.GetTextFile(rFI.FullName)
                If sCommentString <> "" Then
                    SelectedText = sCommentString
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Reverts to last saved version of document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RevertToSaved()
        Dim fi As New FileInfo(Filename)
        ' A document with no file on disk is left as it is.
        If fi.Exists Then
            ' Clear marks the document modified. LoadFile then reloads the file from disk and
            ' resets the flag.
            Clear()
            LoadFile(Filename) 'will set modified to false
            Modified = False
        End If
    End Sub
    ''' <summary>
    ''' Copies the specified file to a backup file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BackupFile()
        Dim fi As New IO.FileInfo(Filename)
        ' Nothing is backed up for a document that has never been saved.
        If fi.Exists Then
            Dim sBackupfile As String = fi.FullName
            ' The extension is cut off and then put back with ".Bak" after it. For example,
            ' "part.nc" becomes "part.nc.Bak", and a name with no extension such as "part" becomes
            ' "part.Bak".
            sBackupfile = Mid$(sBackupfile, 1, Len(sBackupfile) - Len(fi.Extension))
            sBackupfile = sBackupfile & fi.Extension & ".Bak"
            Try
                ' An earlier backup is overwritten. A copy that fails is ignored, so callers get
                ' no sign that there is no backup.
                fi.CopyTo(sBackupfile, True)
            Catch ex As Exception
                'eat it no successful backup is performed
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Saves the specified file
    ''' </summary>
    ''' <remarks>will get a filename if one is not already specified</remarks>
    Public Sub Save()
        ' An unsaved document's Filename is its display name. When no such file exists, the save
        ' is handed to SaveAs, which prompts for a path.
        Dim fi As New System.IO.FileInfo(Filename)
        If fi.Exists Then
            ' A file with the read-only attribute is never overwritten. The user is told, and
            ' Modified stays as it was.
            If fi.IsReadOnly Then
                MessageBox.Show(My.Resources.Resources.IDS_16, AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
            'Set encoding
            Try
                ' An unmodified file is not rewritten, so its timestamp and bytes on disk stay the
                ' same.
                If Modified Then
                    ' The file is written in the encoding its byte order mark names, as it was
                    ' loaded, else in the system default ANSI code page, with CR LF line ends.
                    Dim mEncoding As System.Text.Encoding = Documents.GetEncoding(Filename)
                    Dim enc2 As System.Text.Encoding = System.Text.Encoding.GetEncoding(mEncoding.CodePage)
                    ' If this write throws, the catch below shows a message and Modified stays
                    ' True. FormClosing relies on this to keep the window open.
                    DocumentForm.Editor.Document.SaveFile(Filename, enc2, LineTerminator.CarriageReturnNewline)
                    DocumentForm.Editor.Document.Filename = Filename
                    Modified = False
                    DocumentForm.Editor.Document.Modified = False
                End If
            Catch ex As Exception
                MessageBox.Show(My.Resources.Resources.IDS_17, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        Else
            SaveAs()
        End If
        fi = Nothing
    End Sub
    ''' <summary>
    ''' Selects the word the caret is currently on
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectWord()
        Editor.SelectedView.Selection.SelectWord()
    End Sub
    ''' <summary>
    ''' Selects the character to the left of the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectLeft()
        Editor.SelectedView.Selection.SelectLeft()
    End Sub
    ''' <summary>
    ''' Selects the line that the caret is currently in
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectLine()
        ' Moving to the start of the line first means the whole line is selected, wherever the
        ' caret was on it.
        Editor.SelectedView.Selection.MoveToLineStart()
        Editor.SelectedView.Selection.SelectToLineEnd()
    End Sub
    ''' <summary>
    ''' Selects to a "Page down" from the location of the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectPageDown()
        Editor.SelectedView.Selection.SelectPageDown()
    End Sub
    ''' <summary>
    ''' Selects to a "Page up" from the location of the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectPageUp()
        Editor.SelectedView.Selection.SelectPageUp()
    End Sub
    ''' <summary>
    ''' Selects to the next character from the location of the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectRight()
        Editor.SelectedView.Selection.SelectRight()
    End Sub
    ''' <summary>
    ''' Selects from the caret to the end of the document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectDocEnd()
        Editor.SelectedView.Selection.SelectToDocumentEnd()
    End Sub
    ''' <summary>
    ''' Selects from the caret to the beginning of the document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectDocStart()
        Editor.SelectedView.Selection.SelectToDocumentStart()
    End Sub
    ''' <summary>
    ''' Selects from the caret to the end of the line the caret is on
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectLineEnd()
        Editor.SelectedView.Selection.SelectToLineEnd()
    End Sub
    ''' <summary>
    ''' Selects from the start of the line the caret is on to the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectLineStart()
        Editor.SelectedView.Selection.SelectToLineStart()
    End Sub
    ''' <summary>
    ''' Selects to the next word from the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectNextWord()
        Editor.SelectedView.Selection.SelectToNextWord()
    End Sub
    ''' <summary>
    ''' Selects to the previous word from the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectPreviousWord()
        Editor.SelectedView.Selection.SelectToPreviousWord()
    End Sub
    ''' <summary>
    ''' Selects from the caret to the bottom of the current view
    ''' </summary>
    ''' <remarks>Even if the view has been scrolled, the caret will be at the top of the view</remarks>
    Public Sub SelectVisibleBottom()
        Editor.SelectedView.Selection.SelectToVisibleBottom()
    End Sub
    ''' <summary>
    ''' Selects from the caret to the top of the current view
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectVisibleTop()
        Editor.SelectedView.Selection.SelectToVisibleTop()
    End Sub
    ''' <summary>
    ''' Selects a character above the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectUp()
        Editor.SelectedView.Selection.SelectUp()
    End Sub
    ''' <summary>
    ''' Selects a character below the caret
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectDown()
        Editor.SelectedView.Selection.SelectDown()
    End Sub

    ''' <summary>
    ''' Selects all text in the buffer
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SelectAll()
        Editor.SelectedView.Selection.SelectAll()
    End Sub
    ''' <summary>
    ''' Saves the current file as a new filename
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SaveAs()
        Dim mFileName As String = Documents.GetSaveFileName(Filename)
        ' An empty string means the user cancelled the dialog. The document is left unchanged and
        ' still marked modified.
        If mFileName = "" Then Exit Sub
        Dim fi As New FileInfo(mFileName)
        If fi.Exists Then
            ' Only an existing read-only target is refused. A new path is created by SaveFile.
            If fi.IsReadOnly = True Then
                MessageBox.Show(My.Resources.Resources.IDS_16, AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Exit Sub
            End If
        End If
        fi = Nothing
        Try
            ' The file is written in the encoding of the file loaded, as Save writes it; a document
            ' with no file on disk is written in the system default ANSI code page.
            Dim mEncoding As System.Text.Encoding = If(File.Exists(Filename), Documents.GetEncoding(Filename), System.Text.Encoding.GetEncoding(0))
            Dim enc2 As System.Text.Encoding = System.Text.Encoding.GetEncoding(mEncoding.CodePage)
            DocumentForm.Editor.Document.SaveFile(mFileName, enc2, LineTerminator.CarriageReturnNewline)
            ' The editor file name must be set before the caption, tree key and title are updated.
            ' Name and Filename are derived from it.
            DocumentForm.Editor.Document.Filename = mFileName
            m_DocumentForm.Text = Name
            m_TreeNode.Key = Filename
            If CType(MainForm.ActiveMdiChild, frmDocument).Equals(m_DocumentForm) Then
                MainForm.Text = AppName & " - " & Filename
            End If
            m_TreeNode.Text = Name
            Modified = False
            DocumentForm.Editor.Document.Modified = False
            MainForm.RecentFiles.Add(Filename)
        Catch ex As Exception
            MessageBox.Show(My.Resources.Resources.IDS_17, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
    End Sub

    ''' <summary>
    ''' Shows the window as the active window
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Show()
        ' The window is brought to the front before the collection records it as active.
        DocumentForm.Editor.FindForm.BringToFront()
        Documents.ActiveDocument = Me
    End Sub
    ''' <summary>
    ''' Gets the redo steps
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property RedoSteps() As String()
        Get
            ' When the stack is empty the bound is -1, which gives an empty array rather than
            ' Nothing.
            Dim rsteps(Editor.Document.UndoRedo.RedoStack.Count - 1) As String
            For i As Integer = 0 To Editor.Document.UndoRedo.RedoStack.Count - 1
                rsteps(i) = Editor.Document.UndoRedo.RedoStack.GetName(i)
            Next
            Return rsteps
        End Get
    End Property

    ''' <summary>
    ''' Gets the undo steps
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property UndoSteps() As String()
        Get
            ' With an empty undo stack this declares an array with bound -1, so callers get a
            ' zero-length array.
            Dim usteps(Editor.Document.UndoRedo.UndoStack.Count - 1) As String
            For i As Integer = 0 To Editor.Document.UndoRedo.UndoStack.Count - 1
                usteps(i) = Editor.Document.UndoRedo.UndoStack.GetName(i)
            Next
            Return usteps
        End Get
    End Property

    ''' <summary>
    ''' Gets a value indicating whether the underlying components collection can undo
    ''' </summary>
    ''' <remarks></remarks>
    Public Function CanUndo() As Boolean
        Return Editor.Document.UndoRedo.CanUndo
    End Function

    ''' <summary>
    ''' Gets a value indicating whether the underlying component collection can redo
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Canredo() As Boolean
        Return Editor.Document.UndoRedo.CanRedo
    End Function

    ''' <summary>
    ''' Redoes the last undone change to the underlying component collection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Redo()
        Editor.Document.UndoRedo.Redo()
    End Sub

    ''' <summary>
    ''' Undoes the last change to the underlying component collection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Undo()
        Editor.Document.UndoRedo.Undo()
    End Sub

    ''' <summary>
    ''' Undoes designated change to the underlying component collection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UndoMultiStep(ByVal UndoLevel As Integer)
        ' The method exits when no document is active. The steps are still undone on this
        ' document, not on the active one.
        Dim mDocument As Document = Documents.ActiveDocument
        If mDocument Is Nothing Then Exit Sub

        ' The loop runs from 0 to UndoLevel inclusive. An UndoLevel of 2 undoes three steps, and a
        ' negative value undoes none.
        For i As Integer = 0 To UndoLevel
            Undo()
        Next
    End Sub

    ''' <summary>
    ''' Redoes designated change to the underlying component collection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub RedoMultiStep(ByVal RedoLevel As Integer)
        Dim mDocument As Document = Documents.ActiveDocument
        If mDocument Is Nothing Then Exit Sub

        ' As with undo, a RedoLevel of 2 redoes three steps.
        For i As Integer = 0 To RedoLevel
            Redo()
        Next
    End Sub

    ''' <summary>
    ''' Starts a group of undo/redo steps.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UndoRedoStartGroup(ByVal ModificationType As ActiproSoftware.SyntaxEditor.DocumentModificationType)
        Editor.Document.UndoRedo.StartGroup(ModificationType)
    End Sub
    ''' <summary>
    ''' Ends the current group of undo/redo steps
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UndoRedoEndGroup()
        Editor.Document.UndoRedo.EndGroup()
    End Sub
    ''' <summary>
    ''' Splits the view into the specified type.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SplitView(ByVal SplitType As SyntaxEditorSplitType)
        ' Assigning Nothing sets SplitType to the enum's zero value first. The requested type is
        ' then always applied after a reset.
        Editor.SplitType = Nothing
        Editor.SplitType = SplitType

        Select Case SplitType
            Case SyntaxEditorSplitType.None
                ' A removed split clears only the positions that are present.
                If Editor.HasHorizontalSplit Then
                    Editor.HorizontalSplitPosition = Nothing
                End If
                If Editor.HasVerticalSplit Then
                    Editor.VerticalSplitPosition = Nothing
                End If
            Case SyntaxEditorSplitType.FourWay
                If Editor.HasHorizontalSplit = False Then
                    ' The split is placed at half the client height. For example, a height of 301
                    ' gives 150.5 before it is converted to the position's type.
                    Editor.HorizontalSplitPosition = Editor.ClientRectangle.Height / 2
                End If
                If Editor.HasVerticalSplit = False Then
                    Editor.VerticalSplitPosition = Editor.ClientRectangle.Width / 2
                End If
            Case SyntaxEditorSplitType.DualHorizontal
                If Editor.HasVerticalSplit Then
                    Editor.VerticalSplitPosition = Nothing
                End If
                If Editor.HasHorizontalSplit = False Then
                    Editor.HorizontalSplitPosition = Editor.ClientRectangle.Height / 2
                End If
            Case SyntaxEditorSplitType.DualVertical
                If Editor.HasHorizontalSplit Then
                    Editor.HorizontalSplitPosition = Nothing
                End If
                If Editor.HasVerticalSplit = False Then
                    Editor.VerticalSplitPosition = Editor.ClientRectangle.Width / 2
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Inserts a specified date/time string at the insertion point
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsertDateTime()
        Dim fDateTime As New frmDateTime
        fDateTime.Location = Settings.DateTimeFormPosition
        Dim mOK As DialogResult = fDateTime.ShowDialog(MainForm)
        If mOK = Windows.Forms.DialogResult.OK Then
            If fDateTime.InsertText IsNot Nothing Then Me.SelectedText = fDateTime.InsertText
        End If
        ' The position is stored even when the dialog was cancelled. InsertText being Nothing
        ' means there is nothing to insert.
        Settings.DateTimeFormPosition = fDateTime.Location
        fDateTime.Dispose()
    End Sub

    ''' <summary>
    ''' Sets the printer settings for this document
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub SetPrinterSettings()
        With DocumentForm.Editor.PrintSettings
            .DocumentTitle = ""
            .LineNumberMarginVisible = DocumentForm.Editor.LineNumberMarginVisible
            .WhitespaceLineEndsVisible = DocumentForm.Editor.WhitespaceLineEndsVisible
            .WhitespaceSpacesVisible = DocumentForm.Editor.WhitespaceSpacesVisible
            .WhitespaceTabsVisible = DocumentForm.Editor.WhitespaceTabsVisible
            .WordWrap = DocumentForm.Editor.WordWrap
            .WordWrapGlyphVisible = DocumentForm.Editor.WordWrapGlyphVisible
        End With
    End Sub
#Region "Printing Stuff"
    ''' <summary>
    ''' Initiates the page-setup Windows dialog box, and then saves the settings.
    ''' </summary>
    ''' <param name="mDocument">The document to print from</param>
    ''' <remarks></remarks>
    Public Sub PrintPageSetUp(ByRef mDocument As Document)
        SetPrinterSettings()
        Dim mPageSetupDialog As New PageSetupDialog
        mPageSetupDialog.Document = DocumentForm.Editor.PrintSettings.PrintDocument
        Dim mResult As DialogResult = mPageSetupDialog.ShowDialog(MainForm)
        If mResult = Windows.Forms.DialogResult.OK Then
            ' Save updated margin settings
            Settings.PageSetUpLeftMargin = DocumentForm.Editor.PrintSettings.PrintDocument.DefaultPageSettings.Margins.Left
            ' Margins are read only after OK, in hundredths of an inch, the unit that
            ' System.Drawing.Printing uses.
            Settings.PageSetUpRightMargin = DocumentForm.Editor.PrintSettings.PrintDocument.DefaultPageSettings.Margins.Right
            Settings.PageSetUpTopMargin = DocumentForm.Editor.PrintSettings.PrintDocument.DefaultPageSettings.Margins.Top
            Settings.PageSetUpBottomMargin = DocumentForm.Editor.PrintSettings.PrintDocument.DefaultPageSettings.Margins.Bottom
        End If
    End Sub
    ''' <summary>
    ''' Prints the document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Print(ByVal ShowDialog As Boolean)
        SetPrinterSettings()
        'disable the current line highlighting
        'the chances of it printing correctly are slim of course depending on printer
        Dim bCurrentLineHightLighting As Boolean = CurrentLineHighlightingVisible
        ' Line highlighting is switched off only while the print runs, then set back to the value
        ' it had before.
        CurrentLineHighlightingVisible = False
        DocumentForm.Editor.Print(ShowDialog)
        CurrentLineHighlightingVisible = bCurrentLineHightLighting
    End Sub
    ''' <summary>
    ''' Initiates the print preview Windows dialog box, and then saves the settings.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PrintPreview()
        Dim mPrintPreviewDialog As New PrintPreviewDialog
        SetPrinterSettings()
        mPrintPreviewDialog.Document = DocumentForm.Editor.PrintSettings.PrintDocument

        Dim mPrintPreviewControl As PrintPreviewControl = Nothing
        ' The preview control is matched by its exact type, so a subclass of PrintPreviewControl
        ' would not be found.
        For Each mControl As Control In mPrintPreviewDialog.Controls
            If GetType(PrintPreviewControl).Equals(mControl.GetType) Then
                mPrintPreviewControl = mControl
            End If
        Next

        If mPrintPreviewControl IsNot Nothing Then
            'The following is order important
            mPrintPreviewControl.AutoZoom = Settings.PrintPreviewAutoZoom
            mPrintPreviewControl.Zoom = Settings.PrintPreviewZoom
        End If

        mPrintPreviewDialog.Location = Settings.PrintPreviewPosition

        mPrintPreviewDialog.ShowDialog(MainForm)

        ' The zoom state and window position read back here are used for the next preview.
        If mPrintPreviewControl IsNot Nothing Then
            Settings.PrintPreviewAutoZoom = mPrintPreviewControl.AutoZoom
            Settings.PrintPreviewZoom = mPrintPreviewControl.Zoom
        End If
        Settings.PrintPreviewPosition = mPrintPreviewDialog.Location
        mPrintPreviewDialog.Dispose()

    End Sub
#End Region

#Region "Drag Drop"

    ''' <summary>
    ''' Starts a drag and drop of the specified data
    ''' </summary>
    ''' <param name="Data"></param>
    ''' <param name="allowedeffects"></param>
    ''' <remarks></remarks>
    Public Sub DoDragDrop(ByVal Data As Object, ByVal allowedeffects As System.Windows.Forms.DragDropEffects)
        DocumentForm.Editor.DoDragDrop(Data, allowedeffects)
    End Sub


#End Region

#End Region

#End Region

#Region "Syntax Editor Calls"
    ''' <summary>
    ''' Gets the proper comment string dependant upon Extension
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property CommentString() As String
        Get
            ' A document with no existing file gets no comment string, so comment and uncomment do
            ' nothing until it is saved.
            If ValidFile = False Then Return ""
            Dim fe As String = System.IO.Path.GetExtension(Filename)
            ' The comment token is chosen by the file extension, dot included.
            Return Documents.CommentTokens.GetCommentString(fe)
        End Get
    End Property
    ''' <summary>
    ''' Comments the current selection or current line if no selection was made
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CommentLines()
        ' CommentString is worked out again on every access, including once for the test and once
        ' for the call.
        If CommentString <> "" Then
            DocumentForm.Editor.SelectedView.CommentLines(CommentString)
        End If
    End Sub
    ''' <summary>
    ''' Uncomments the current line or selection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UnCommentLines()
        If CommentString <> "" Then
            DocumentForm.Editor.SelectedView.UncommentLines(CommentString)
        End If
    End Sub
    ''' <summary>
    ''' Uncomments the current line or selection.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UnCommentLines(ByVal CommentText As String)
        DocumentForm.Editor.SelectedView.UncommentLines(CommentText)
    End Sub
    ''' <summary>
    ''' Deletes the character before the caret.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Backspace()
        DocumentForm.Editor.SelectedView.Backspace()
    End Sub
    ''' <summary>
    ''' Deletes the characters from the caret to the previous word
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub BackspaceToPreviousWord()
        DocumentForm.Editor.SelectedView.BackspaceToPreviousWord()
    End Sub
    ''' <summary>
    ''' Copies the selected text to the Clipboard.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopyToClipboard(ByVal Append As Boolean)
        ' With no selection, the clipboard is left untouched in both modes.
        If SelectedText = "" Then Exit Sub
        If Append = False Then
            DocumentForm.Editor.SelectedView.CopyToClipboard()
        Else
            Dim mdo As New System.Windows.Forms.DataObject
            Dim msCurrentClipboardContent As String = String.Empty
            Dim msString As String = String.Empty
            mdo = System.Windows.Forms.Clipboard.GetDataObject()
            ' The old clipboard text and the selection are joined with no separator. For example,
            ' "G01" appended with "X10" gives "G01X10".
            If mdo.GetDataPresent(DataFormats.Text) Then msCurrentClipboardContent = mdo.GetData(DataFormats.Text)
            msString = msCurrentClipboardContent & SelectedText
            ' The clipboard then holds only this plain string. Any other formats that were on it
            ' before are dropped.
            System.Windows.Forms.Clipboard.SetDataObject(msString)
        End If
    End Sub
    ''' <summary>
    ''' Clears all bookmarks
    ''' </summary>
    ''' <remarks>This actually removes all bookmarks from the entire document</remarks>
    Public Sub ClearBookMark()
        ' This removes every bookmark in the document, not only the one on the current line.
        DocumentForm.Editor.Document.LineIndicators.Clear(BookmarkLineIndicator.DefaultName)
    End Sub
    ''' <summary>
    ''' Toggles the selected bookmark on, if it's on it gets turned off
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ToggleBookMark()
        If DocumentForm.Editor.SelectedView.CurrentDocumentLine.LineIndicators.Contains(BookmarkLineIndicator.DefaultName) Then
            ' Only bookmark indicators are removed from this line; other indicators on the line
            ' are kept.
            DocumentForm.Editor.SelectedView.CurrentDocumentLine.LineIndicators.Clear(BookmarkLineIndicator.DefaultName)
        Else
            ' A new bookmark is added to the line where the selection starts. The check above only
            ' tests the caret's current line.
            DocumentForm.Editor.Document.LineIndicators.Add(New BookmarkLineIndicator, DocumentForm.Editor.SelectedView.Selection.FirstEditPosition.Line)
        End If
    End Sub
    ''' <summary>
    ''' Navigates to the next bookmark in the document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoToNextBookMark()
        DocumentForm.Editor.SelectedView.GotoNextLineIndicator(BookmarkLineIndicator.DefaultName)
    End Sub
    ''' <summary>
    ''' Goes to the previous bookmark in the document
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoToPreviousBookMark()
        DocumentForm.Editor.SelectedView.GotoPreviousLineIndicator(BookmarkLineIndicator.DefaultName)
    End Sub
    ''' <summary>
    ''' Removes trailing spaces from the current line
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TrimTrailingSpaces()
        ' This acts on the selected text, not on the whole line. With no selection, empty text is
        ' replaced with empty text and nothing changes.
        Dim mCurrentSelectionStart As Integer = DocumentForm.Editor.SelectedView.Selection.StartOffset
        ' Trailing spaces and tabs are removed, and trailing line breaks are kept. For example,
        ' "X10  " plus CR LF, seven characters, becomes "X10" plus CR LF, five characters.
        Dim mText As String = DocumentForm.Editor.SelectedView.SelectedText
        Dim mTrimmed As String = mText.TrimEnd(Nothing)
        mTrimmed &= mText.Substring(mTrimmed.Length).Replace(" ", "").Replace(ControlChars.Tab, "")
        Dim mOffset As Integer = mTrimmed.Length
        DocumentForm.Editor.SelectedView.SelectedText = mTrimmed
        ' The trimmed text is selected again from the old start to the old start plus its new
        ' length. With the example above, that is start to start + 5.
        DocumentForm.Editor.SelectedView.Selection.StartOffset = mCurrentSelectionStart
        DocumentForm.Editor.SelectedView.Selection.EndOffset = mCurrentSelectionStart + mOffset
    End Sub
    ''' <summary>
    ''' Removes leading spaces from the current line
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TrimLeadingSpaces()
        Dim mCurrentSelectionStart As Integer = DocumentForm.Editor.SelectedView.Selection.StartOffset
        ' TrimStart(Nothing) strips all leading whitespace, including tabs and line breaks. The
        ' selection is then set to the shortened text.
        Dim mOffset As Integer = DocumentForm.Editor.SelectedView.SelectedText.TrimStart(Nothing).Length
        DocumentForm.Editor.SelectedView.SelectedText = DocumentForm.Editor.SelectedView.SelectedText.TrimStart(Nothing)
        DocumentForm.Editor.SelectedView.Selection.StartOffset = mCurrentSelectionStart
        DocumentForm.Editor.SelectedView.Selection.EndOffset = mCurrentSelectionStart + mOffset
    End Sub
    ''' <summary>
    ''' Removes all spaces from the current line
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub TrimAllSpaces()
        Dim mCurrentSelectionStart As Integer = DocumentForm.Editor.SelectedView.Selection.StartOffset
        ' Only the space character is removed; tabs and line breaks stay. For example, "G01 X10
        ' Y5" becomes "G01X10Y5", and the selection then covers those 8 characters.
        Dim rtrimSource As String = Replace(DocumentForm.Editor.SelectedView.SelectedText, " ", "")
        Dim mOffset As Integer = rtrimSource.Length
        DocumentForm.Editor.SelectedView.SelectedText = rtrimSource
        DocumentForm.Editor.SelectedView.Selection.StartOffset = mCurrentSelectionStart
        DocumentForm.Editor.SelectedView.Selection.EndOffset = mCurrentSelectionStart + mOffset
    End Sub
    ''' <summary>
    ''' Cuts the selected text to the Clipboard.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CutToClipboard(ByVal Append As Boolean)
        ' With no selection, the method exits before the clipboard is read or the text changes.
        If SelectedText = "" Then Exit Sub
        If Append = False Then
            DocumentForm.Editor.SelectedView.CutToClipboard()
        Else
            Dim mdo As New System.Windows.Forms.DataObject
            Dim msCurrentClipboardContent As String = String.Empty
            Dim msString As String = String.Empty
            mdo = System.Windows.Forms.Clipboard.GetDataObject()
            If mdo.GetDataPresent(DataFormats.Text) Then msCurrentClipboardContent = mdo.GetData(DataFormats.Text)
            ' The selection must be read into the combined string before it is cleared on the next
            ' line. Otherwise the cut text would be lost.
            msString = msCurrentClipboardContent & SelectedText
            SelectedText = ""
            System.Windows.Forms.Clipboard.SetDataObject(msString)
        End If
    End Sub
    ''' <summary>
    ''' Changes the CharacterCasing of the text range.
    ''' </summary>
    ''' <param name="Casing">The char.IsUpper and char.ToLower methods do not lend a sufficiently fine control to this. 
    ''' The only real solution is to enumerate all UCase chars and all LCase char variants in code. 
    ''' Unicode makes available about 70,000 charactes, and probably about a 1000 of these are UCASE and 1000 are LCASE, and some are both.
    ''' 
    ''' CharacterCasing.Normal - do nothing
    ''' CharacterCasing.Upper - Change to Upper case
    ''' CharacterCasing.Lower - Change to lower case
    ''' CharacterCasing.Capitalize - The first one will be uppercase the rest will be lowercase
    ''' CharacterCasing.Invert - What's is lowercase will now be uppercase everything else will be converted to lowercased
    ''' </param>
    ''' <remarks></remarks>
    Public Sub ChangeCharacterCasing(ByVal Casing As Constants.CharacterCasing)
        ' The offsets are captured before the replacement, because setting SelectedText moves the
        ' selection.
        Dim mCurrentSelectionStart As Integer = DocumentForm.Editor.SelectedView.Selection.StartOffset
        Dim mCurrentSelectionEnd As Integer = DocumentForm.Editor.SelectedView.Selection.EndOffset

        Select Case Casing
            Case Constants.CharacterCasing.Normal, _
            Constants.CharacterCasing.UpperCase, _
            Constants.CharacterCasing.LowerCase
                DocumentForm.Editor.SelectedView.ChangeCharacterCasing(Casing)
            Case Constants.CharacterCasing.Capitalize
                Dim sstring As String = DocumentForm.Editor.SelectedView.SelectedText
                Dim sstring2 As New StringBuilder, x As Integer, achar As Char
                ' Only the first character of the whole selection is raised to upper case, and
                ' every other character is lowered. For example, "g01 X10 y5" becomes "G01 x10
                ' y5".
                For x = 1 To Len(sstring)
                    achar = CChar(Mid$(sstring, x, 1))
                    If x = 1 Then
                        achar = Char.ToUpper(achar)
                    Else
                        achar = Char.ToLower(achar)
                    End If
                    sstring2.Append(achar)
                Next
                ' Changing one Char at a time keeps the length of the text, so the offsets saved
                ' above still span the replaced text.
                DocumentForm.Editor.SelectedView.SelectedText = sstring2.ToString
            Case Constants.CharacterCasing.Invert
                Dim sstring As String = DocumentForm.Editor.SelectedView.SelectedText
                Dim sstring2 As New StringBuilder, x As Integer, achar As Char
                ' Lower case letters go to upper case, and every other character goes through
                ' ToLower. For example, "Ab1" becomes "aB1".
                For x = 1 To Len(sstring)
                    achar = CChar(Mid$(sstring, x, 1))
                    If Char.IsLower(achar) Then
                        achar = Char.ToUpper(achar)
                    Else
                        achar = Char.ToLower(achar)
                    End If
                    sstring2.Append(achar)
                Next
                DocumentForm.Editor.SelectedView.SelectedText = sstring2.ToString
        End Select
        ' The original selection offsets are restored for every casing mode, so the user can apply
        ' another change to the same range.
        DocumentForm.Editor.SelectedView.Selection.StartOffset = mCurrentSelectionStart
        DocumentForm.Editor.SelectedView.Selection.EndOffset = mCurrentSelectionEnd
    End Sub
    ''' <summary>
    ''' Copies the path of the current file to the Clipboard
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub CopyPath()
        ' Only the path of a file that exists is copied; an unsaved document's name is never
        ' copied.
        If System.IO.File.Exists(Filename) = False Then Exit Sub
        System.Windows.Forms.Clipboard.SetDataObject(Filename)
    End Sub
    ''' <summary>
    ''' Deletes the specified file
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteFile()
        Dim fi As New System.IO.FileInfo(Filename)
        If fi.Exists Then
            ' The file is deleted only after the user answers Yes.
            Dim mResult As DialogResult = MessageBox.Show(My.Resources.Resources.IDS_10, AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
            If mResult = Windows.Forms.DialogResult.Yes Then
                fi.Delete()
                ' Modified is cleared so that closing after the delete does not offer to save the
                ' file again.
                Modified = False
                Close()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Deletes the selected text or the next character.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Delete()
        DocumentForm.Editor.SelectedView.Delete()
    End Sub
    ''' <summary>
    ''' Deletes the characters from the caret to the next word
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub DeleteToNextWord()
        DocumentForm.Editor.SelectedView.DeleteToNextWord()
    End Sub
    ''' <summary>
    ''' Ensures the specified offset (and optionally any required outlining region) is visible in the active view.
    ''' </summary>
    ''' <param name="Offset"></param>
    ''' <param name="ExpandOutlining"></param>
    ''' <remarks></remarks>
    Public Sub EnsureVisible(ByVal Offset As Integer, ByVal ExpandOutlining As Boolean)
        DocumentForm.Editor.SelectedView.EnsureVisible(Offset, ExpandOutlining)
    End Sub
    ''' <summary>
    ''' Looks for the next line indicator with the specified name starting at the line after the caret's current position.
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <remarks></remarks>
    Public Function FindNextLineIndicator(ByVal Name As String) As Integer
        Return DocumentForm.Editor.SelectedView.FindNextLineIndicator(Name).DocumentLineIndex
    End Function

    ''' <summary>
    ''' Looks for the previous line indicator with the specified name starting at the line before the caret's current position.
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <remarks></remarks>
    Public Function FindPreviousLineIndicator(ByVal Name As String) As Integer
        Return DocumentForm.Editor.SelectedView.FindPreviousLineIndicator(Name).DocumentLineIndex
    End Function
    ''' <summary>
    ''' Gives the focus to the view.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Focus()
        DocumentForm.Editor.SelectedView.Focus()
    End Sub
    ''' <summary>
    ''' Inserts a line break at the caret's position, and offsets the view if the insertion point has moved offscreen.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OpenLine()
        DocumentForm.Editor.SelectedView.OpenLineAbove()
    End Sub
    ''' <summary>
    ''' Removes the indentation from the current line or selected lines.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub OutDent()
        DocumentForm.Editor.SelectedView.Outdent()
    End Sub
    ''' <summary>
    ''' Pastes the contents of the Clipboard.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PasteFromClipboard()
        DocumentForm.Editor.SelectedView.PasteFromClipboard()
    End Sub
    ''' <summary>
    ''' Pastes the contents of the specified data object.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PasteFromClipboard(ByVal DataObject As System.Windows.Forms.IDataObject)
        DocumentForm.Editor.SelectedView.PasteFromClipboard(DataObject)
    End Sub
    ''' <summary>
    ''' Simulates inertion-mode typing of the specified char at the insertion point.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PerformInsertTyping(ByVal Character As Char)
        DocumentForm.Editor.SelectedView.PerformInsertTyping(Character)
    End Sub
    ''' <summary>
    ''' Simulates overwrite-mode typing of the specified char at the insertion point.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub PerformOverwriteTyping(ByVal Character As Char)
        DocumentForm.Editor.SelectedView.PerformOverwriteTyping(Character)
    End Sub

    ''' <summary>
    ''' Scrolls the view, if required, in order to force the caret back into the bounds of the viewable area.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub ScrollToCaret()
        DocumentForm.Editor.SelectedView.ScrollToCaret()
    End Sub
    ''' <summary>
    ''' Updates the layout and waits for the user interface (UI) to be in an idle state.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub UpdateLayout()
        DocumentForm.Editor.SelectedView.UpdateLayout()
    End Sub


    ''' <summary>
    ''' Returns true if the file exists otherwise false
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend ReadOnly Property ValidFile() As Boolean
        Get
            Return System.IO.File.Exists(Filename)
        End Get
    End Property

    ''' <summary>
    ''' Clears the text in the window and set the modified flag
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Clear()
        ' Setting the text marks the document modified. Whether the clear can be undone is up to
        ' the editor.
        DocumentForm.Editor.Document.Text = ""
    End Sub
    ''' <summary>
    ''' Moves to the specified line
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoToLine()
        Dim fGoTo As New frmGoTo
        fGoTo.Location = Settings.GotoLineFormPosition
        fGoTo.Doc = Me
        Dim mOK As DialogResult = fGoTo.ShowDialog(MainForm)
        If mOK = Windows.Forms.DialogResult.OK Then
            ' The dialog's line number is one-based and the editor's is zero-based. Entering 1
            ' goes to index 0.
            GoToLine(fGoTo.LineNumber - 1)
        End If
        ' The dialog position is saved whether the user confirmed or cancelled.
        Settings.GotoLineFormPosition = fGoTo.Location
        fGoTo.Dispose()
    End Sub

    ''' <summary>
    ''' Goes to a specific line with the number of lines displayed above it selected
    ''' </summary>
    ''' <param name="Line">Line number to go to</param>
    ''' <param name="DisplayLinesAbove">Display lines above</param>
    ''' <remarks></remarks>
    Public Sub GoToLine(ByVal Line As Integer, ByVal DisplayLinesAbove As Integer)
        DocumentForm.Editor.SelectedView.GoToLine(Line, DisplayLinesAbove)
    End Sub
    Public Sub GoToLine(ByVal Line As Integer)
        DocumentForm.Editor.SelectedView.GoToLine(Line)
    End Sub

    ''' <summary>
    ''' Moves the caret to the next occurrence of a line indicator matching the specified name.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoToNextLineIndicator(ByVal Name As String)
        DocumentForm.Editor.SelectedView.GotoNextLineIndicator(Name)
    End Sub

    ''' <summary>
    ''' Moves the caret to the previous occurrence of a line indicator matching the specified name.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub GoToPreviousLineIndicator(ByVal Name As String)
        DocumentForm.Editor.SelectedView.GotoPreviousLineIndicator(Name)
    End Sub
    ''' <summary>
    ''' Navigates to the next occurrence of a span indicator matching the specified name in the specified layer
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <remarks></remarks>
    Public Sub GotoNextSpanIndicator(ByVal Name As String)
        ' Only the first span indicator layer is searched.
        DocumentForm.Editor.SelectedView.GotoNextSpanIndicator(DocumentForm.Editor.Document.SpanIndicatorLayers(0), Name)
    End Sub
    ''' <summary>
    ''' Navigates to the first occurrence of a span indicator with the specified name in the specified layer
    ''' </summary>
    ''' <param name="Name"></param>
    ''' <remarks></remarks>
    Public Sub GotoPreviousSpanIndicator(ByVal Name As String)
        DocumentForm.Editor.SelectedView.GotoPreviousSpanIndicator(DocumentForm.Editor.Document.SpanIndicatorLayers(0), Name)
    End Sub

    ''' <summary>
    ''' Inserts a line break at the current caret position.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub InsertLineBreak()
        DocumentForm.Editor.SelectedView.InsertLineBreak()
    End Sub
    ''' <summary>
    ''' Inserts pre-text and post-text around the current selection
    ''' </summary>
    ''' <param name="PreText">Text to insert before selection</param>
    ''' <param name="PostText">Text to be inserted after the selection</param>
    ''' <remarks></remarks>
    Public Sub InsertSurroundingText(ByVal PreText As String, ByVal PostText As String)
        DocumentForm.Editor.SelectedView.InsertSurroundingText(PreText, PostText)
    End Sub

    ''' <summary>
    ''' Inserts text that is passed in in to the current file
    ''' </summary>
    ''' <param name="Text"></param>
    ''' <remarks></remarks>
    Public Sub InsertText(ByVal Text As String)
        ' This replaces the current selection, or inserts at the caret, as one InsertText step.
        DocumentForm.Editor.SelectedView.ReplaceSelectedText(DocumentModificationType.InsertText, Text)
    End Sub
    ''' <summary>
    ''' Splits the view into the specified type.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub SplitView(ByVal SplitType As Constants.ViewSplitType)
        ' This overload takes the application's own split enum and assigns it straight to the
        ' editor's SplitType, so the two enums' values must line up.
        DocumentForm.Editor.SplitType = Nothing
        DocumentForm.Editor.SplitType = SplitType

        Select Case SplitType
            Case Constants.ViewSplitType.None
                If DocumentForm.Editor.HasHorizontalSplit Then
                    DocumentForm.Editor.HorizontalSplitPosition = Nothing
                End If
                If DocumentForm.Editor.HasVerticalSplit Then
                    DocumentForm.Editor.VerticalSplitPosition = Nothing
                Else
                End If
            Case Constants.ViewSplitType.FourWay
                If DocumentForm.Editor.HasHorizontalSplit = False Then
                    DocumentForm.Editor.HorizontalSplitPosition = DocumentForm.Editor.ClientRectangle.Height / 2
                End If
                If DocumentForm.Editor.HasVerticalSplit = False Then
                    DocumentForm.Editor.VerticalSplitPosition = DocumentForm.Editor.ClientRectangle.Width / 2
                Else
                End If
            Case Constants.ViewSplitType.DualHorizontal
                If DocumentForm.Editor.HasVerticalSplit Then
                    DocumentForm.Editor.VerticalSplitPosition = Nothing
                End If
                If DocumentForm.Editor.HasHorizontalSplit = False Then
                    DocumentForm.Editor.HorizontalSplitPosition = DocumentForm.Editor.ClientRectangle.Height / 2
                Else
                End If
            Case Constants.ViewSplitType.DualVertical
                If DocumentForm.Editor.HasHorizontalSplit Then
                    DocumentForm.Editor.HorizontalSplitPosition = Nothing
                End If
                If DocumentForm.Editor.HasVerticalSplit = False Then
                    DocumentForm.Editor.VerticalSplitPosition = DocumentForm.Editor.ClientRectangle.Width / 2
                End If
        End Select
    End Sub
    Public Sub Indent()
        DocumentForm.Editor.SelectedView.Indent()
    End Sub
#End Region

#Region "Exposed SET/GET's from SyntaxEditor"

    ''' <summary>
    ''' TextstackEditor.AllowDrop
    ''' Gets or sets a value indicating whether the editor can accept data 
    ''' that the user drags onto it.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property AllowDrop() As Boolean
        Get
            Return DocumentForm.Editor.AllowDrop
        End Get
        Set(ByVal Value As Boolean)
            DocumentForm.Editor.AllowDrop = Value
        End Set
    End Property

    ''' <summary>
    ''' TextstackEditor.CurrentLineHighlightBackColor
    ''' Gets or sets the current line highlight background color.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property CurrentLineHighlightBackColor() As System.Drawing.Color
        Get
            Return DocumentForm.Editor.RendererResolved.CurrentLineHighlightBackColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            DocumentForm.Editor.RendererResolved.CurrentLineHighlightBackColor = Value
        End Set
    End Property

    ''' <summary>
    ''' TextstackEditor.CurrentLineHighlightBorderColor
    ''' Gets or sets the current line highlight border color 
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property CurrentLineHighlightBorderColor() As System.Drawing.Color
        Get
            Return DocumentForm.Editor.RendererResolved.CurrentLineHighlightBorderColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            DocumentForm.Editor.RendererResolved.CurrentLineHighlightBorderColor = Value
        End Set
    End Property

    ''' <summary>
    ''' TextstackEditor.CurrentLineHighlightingVisible
    ''' Gets or sets a value indicating whether the current position's line is to be highlighted.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property CurrentLineHighlightingVisible() As Boolean
        Get
            Return DocumentForm.Editor.CurrentLineHighlightingVisible
        End Get
        Set(ByVal Value As Boolean)
            DocumentForm.Editor.CurrentLineHighlightingVisible = Value
        End Set
    End Property

    ''' <summary>
    ''' TextstackEditor.ContentDividerColor
    ''' Gets or sets an outline around the content display area.
    ''' 
    ''' Note that this property uses a transparent alpha byte to force GDI+ into drawing a 
    ''' one-pixel wide cosmetic pen when drawing to ensure future compatibility.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property ContentDividerColor() As System.Drawing.Color
        Get
            Return DocumentForm.Editor.RendererResolved.ContentDividerColor
        End Get
        Set(ByVal Value As System.Drawing.Color)
            DocumentForm.Editor.RendererResolved.ContentDividerColor = Value
        End Set
    End Property

    ''' <summary>
    ''' TextstackEditor.ContentDividerDashStyle
    ''' Gets or set the style used for drawing the content divider lines.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property ContentDividerDashStyle() As System.Drawing.Drawing2D.DashStyle
        Get
            Return DocumentForm.Editor.RendererResolved.ContentDividerDashStyle
        End Get
        Set(ByVal Value As System.Drawing.Drawing2D.DashStyle)
            DocumentForm.Editor.RendererResolved.ContentDividerDashStyle = Value
        End Set
    End Property

    ''' <summary>
    ''' TextstackEditor.ContentDividersVisible
    ''' Gets or sets a value indicating whether to draw an outline around the content display area.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property ContentDividersVisible() As Boolean
        Get
            Return DocumentForm.Editor.ContentDividersVisible
        End Get
        Set(ByVal Value As Boolean)
            DocumentForm.Editor.ContentDividersVisible = Value
        End Set
    End Property
    ''' <summary>
    ''' TextstackEditor.CutCopyDragWithRtf
    ''' Gets or sets a value indicating whether to put text on the Clipboard with RTF formatting on cut, copy and drag-and-drop operations.
    ''' 
    ''' When text is put onto the clipboard, it is done so with a Rich Text Format (RTF) version and a plain text version. 
    ''' 
    ''' The RTF version includes information about the foreground and background colors.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Friend Property CutCopyDragWithRtf() As Boolean
        Get
            Return DocumentForm.Editor.CutCopyDragWithRtf
        End Get
        Set(ByVal Value As Boolean)
            DocumentForm.Editor.CutCopyDragWithRtf = Value
        End Set
    End Property

    ''' <summary>
    ''' Gets or sets a value indicating whether word wrap is on.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property WordWrap() As Boolean
        Get
            ' Every wrap style other than None reads as True.
            Return DocumentForm.Editor.WordWrap <> WordWrapType.None
        End Get
        Set(ByVal Value As Boolean)
            If Value = True Then
                ' Any split is reset before wrapping is turned on. The wrap style comes from
                ' Settings.WordWrapStyle, cast to the editor's type.
                DocumentForm.Editor.SplitType = Nothing
                DocumentForm.Editor.WordWrap = CType(Settings.WordWrapStyle, WordWrapType)
            Else
                DocumentForm.Editor.WordWrap = WordWrapType.None
            End If
        End Set
    End Property

    Private Sub mvarEditor_KeyUp(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_DocumentForm.KeyUp
        Select Case e.Modifiers
            Case Keys.None
                Select Case e.KeyCode
                    Case Keys.PageDown
                    Case Keys.Down
                    Case Keys.Up
                    Case Keys.End
                    Case Keys.Left
                    Case Keys.Right
                    Case Keys.Back
                    Case Keys.Home
                    Case Keys.Delete
                    Case Else
                End Select
            Case Keys.Shift
            Case Keys.Control
        End Select
    End Sub

    ''' <summary>
    ''' Forces UndoRedoStacks to be kept in sync with each object in the collection before returning the Modified value from the editor.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Property Modified() As Boolean
        Get
            ' This reads and writes the editor document's own flag. The tree marker follows it
            ' through DocumentModifiedChanged.
            Return Editor.Document.Modified
        End Get
        Set(ByVal Value As Boolean)
            Editor.Document.Modified = Value
        End Set
    End Property

#End Region

#Region "BrivorioDocument Events"

    ''' <summary>
    ''' The internal document form for the object
    ''' </summary>
    ''' <remarks></remarks>
    Private WithEvents m_DocumentForm As frmDocument
    ''' <summary>
    ''' Gets the internal document form for this object
    ''' </summary>
    ''' <remarks></remarks>
    Public ReadOnly Property DocumentForm() As frmDocument
        Get
            Return m_DocumentForm
        End Get
    End Property

    Private Sub m_DocumentForm_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_DocumentForm.Activated
        Try
            ' Every node is deselected and set back to image 0 first, so only this document's node
            ' is shown as active with image 1.
            For Each mTreeNode As Infragistics.Win.UltraWinTree.UltraTreeNode In MainForm.UltraTree1.Nodes
                mTreeNode.Selected = False
                mTreeNode.LeftImages.Item(0) = MainForm.ImageListTree.Images.Item(0)
            Next
            m_TreeNode.Selected = True
            m_TreeNode.LeftImages.Item(0) = MainForm.ImageListTree.Images.Item(1)
            m_DocumentForm.Text = Name
            ' The main window title is changed only when this form is the active MDI child.
            If CType(MainForm.ActiveMdiChild, frmDocument).Equals(m_DocumentForm) Then
                MainForm.Text = AppName & " - " & Filename
            End If
            ' The status bar caret position is refreshed when switching windows. Between switches,
            ' SelectionChanged keeps it current.
            MainForm.UltraStatusBar1.Panels.Item("LineColumnPos").Text = "Ln" & Editor.Caret.DisplayDocumentPosition.Line.ToString & "     Col" & Editor.Caret.DisplayCharacterColumn.ToString
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Asks to save changes before the document form closes and removes the document when it closes.
    ''' </summary>
    ''' <remarks></remarks>
    Private Sub m_DocumentForm_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles m_DocumentForm.FormClosing
        Dim mCancel As Boolean
        ' CanClose is cleared first and set again only at the end of this handler. If the handler
        ' exits through an exception, the main form reads this child as not closed.
        MainForm.CanClose = False
        If Modified Then
            Select Case MessageBox.Show(My.Resources.Resources.IDS_19 & " " & Filename, AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
                Case Windows.Forms.DialogResult.Yes
                    Save()
                    ' Save leaves Modified True when the user cancels the save dialog or the write
                    ' fails. The close is then cancelled, so unsaved text is never thrown away
                    ' after a "Yes".
                    mCancel = Modified
                Case Windows.Forms.DialogResult.No
                    mCancel = False
                Case Windows.Forms.DialogResult.Cancel
                    mCancel = True
            End Select
        Else
            mCancel = False
        End If
        If Not mCancel Then
            ' The cleanup runs only while the document is still in its collection, so a second
            ' FormClosing for the same document skips it.
            If Documents.Contains(Me) Then
                ' The tree node is looked up by its Key, which Initialize and SaveAs set to the
                ' full file name. If the Key no longer matches a node, the node is left in the
                ' tree.
                If MainForm.UltraTree1.Nodes.Exists(m_TreeNode.Key) = True Then
                    MainForm.UltraTree1.Nodes.Remove(m_TreeNode)
                End If
                Documents.Remove(Me)
                DocumentForm.Dispose()
                ' After this, DocumentForm is Nothing. Every member that goes through DocumentForm
                ' or Editor will then fail, and Close uses this to report success.
                m_DocumentForm = Nothing
            End If
        Else
            e.Cancel = True
        End If
        ' This reports back to the main form whether this child actually closed. The main form can
        ' use it to decide whether to keep closing the other windows.
        MainForm.CanClose = Not e.Cancel
    End Sub

    ''' <summary>
    ''' Closes the document form; returns True if the document was closed.
    ''' </summary>
    ''' <remarks></remarks>
    Public Function Close() As Boolean
        ' Closing raises FormClosing, which may prompt to save and may cancel the close.
        DocumentForm.Close()
        ' This is True only when FormClosing got through its cleanup. It is False when the user
        ' cancelled or the save failed.
        Return IsNothing(m_DocumentForm)
    End Function
#End Region

#Region "SyntaxEditor Events"


#Region "IDisposable"

    ''' <summary>
    ''' The disposed state of the object
    ''' </summary>
    ''' <remarks></remarks>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ''' <summary>
    ''' Disposes of this editor's object model.
    ''' </summary>
    ''' <param name="disposing"></param>
    ''' <remarks></remarks>
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        If Not Me.disposedValue Then
        End If
        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Disposes of resources used by this textstack editor instance.
    ''' </summary>
    ''' <remarks></remarks>
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        ' Finalization is suppressed, and apart from setting the disposed flag, Dispose releases
        ' nothing.
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#Region "SyntaxEditor Events"

    ''' <summary>
    ''' TextstackEditor.DocumentModifiedChanged
    ''' Occurs when the document's ModifiedChanged event is raised.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub m_Editor_DocumentModifiedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Editor.DocumentModifiedChanged
        If Editor.Document.Modified = True Then
            ' The node's image list is the rule here: one image means saved, and a second image at
            ' index 1 marks unsaved changes. The check on the count keeps the marker from being
            ' added or removed twice.
            If m_TreeNode.LeftImages.Count = 1 Then
                m_TreeNode.LeftImages.Add(MainForm.ImageListTree.Images.Item(2))
            End If
        Else
            If m_TreeNode.LeftImages.Count = 2 Then
                m_TreeNode.LeftImages.RemoveAt(1)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Gets the number of lines in the document.
    ''' </summary>
    ''' <value></value>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public ReadOnly Property LineCount() As Integer
        Get
            Return Editor.Document.Lines.Count
        End Get
    End Property

    ''' <summary>
    ''' TextstackEditor.DragDrop
    ''' Occurs when the user drops an object onto the control's surface.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub m_Editor_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_Editor.DragDrop
        ' Dropped files are opened as documents of their own rather than inserted into this one.
        Documents.OpenFilesFromDragDrop(e.Data)
    End Sub

    ''' <summary>
    ''' TextstackEditor.DragOver
    ''' Occurs when an object is dragged into the control's bounds.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub m_Editor_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_Editor.DragOver
        ' Only file drops are accepted, as a copy. Dragged text is refused here, and a drop opens
        ' files instead of inserting text.
        If e.Data.GetDataPresent(DataFormats.FileDrop) Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None

        End If
    End Sub

    ''' <summary>
    ''' TextstackEditor.MouseUp
    ''' Occurs when a mouse button is released.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub m_Editor_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_Editor.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then
            ' A right click anywhere in the editor shows the shared edit popup menu.
            MainForm.UltraToolbarsManager1.ShowPopup("EditPopUpMenu")
        End If
    End Sub

    ''' <summary>
    ''' TextstackEditor.SelectionChanged
    ''' Occurs when the selection has changed.
    ''' </summary>
    ''' <param name="sender"></param>
    ''' <param name="e"></param>
    ''' <remarks></remarks>
    Private Sub m_Editor_SelectionChanged(ByVal sender As Object, ByVal e As ActiproSoftware.SyntaxEditor.SelectionEventArgs) Handles m_Editor.SelectionChanged
        ' Lines and columns shown here are display positions taken from the event, not read from
        ' the caret.
        MainForm.UltraStatusBar1.Panels.Item("LineColumnPos").Text = "Ln" & e.DisplayCaretDocumentPosition.Line.ToString & "     Col" & e.DisplayCaretCharacterColumn.ToString
    End Sub

#End Region


#End Region
End Class
