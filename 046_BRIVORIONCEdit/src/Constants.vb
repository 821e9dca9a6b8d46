Imports System
Imports System.Collections.Generic

''' <summary>
''' Comment markers per file extension, parsed from the pipe-separated CommentStrings setting.
''' Each entry reads "extension=marker", for example "*.nc=;|*.txt=#".
''' </summary>
Friend Class CommentTokens
    Inherits List(Of CommentToken)

    ''' <summary>
    ''' Entry "*.nc=;" becomes Extension ".nc" and CommentString "; ". Every "*" is removed from
    ''' the extension and one space is appended to the marker. Text after a second "=" in an
    ''' entry is dropped.
    ''' </summary>
    Friend Sub New()
        Dim sCmtStrings As String = Globals.Settings.CommentStrings
        Dim sa() As String = Split(sCmtStrings, "|")
        Dim sExt, sCmtString As String
        For Each s In sa
            sExt = ""
            sCmtString = ""
            ' Each entry needs an "=". Without one, sa1 has a single element and the entry
            ' is skipped. An empty setting is handled the same way, since Split of an empty
            ' string gives one empty element.
            Dim sa1() As String = Split(s, "=")
            If sa1.Length < 2 Then Continue For
            sExt = sa1(0)
            sExt = Replace(sExt, "*", "")
            sCmtString = sa1(1) & " "
            Me.Add(New CommentToken(sExt, sCmtString))
        Next
    End Sub

    ''' <summary>
    ''' The match ignores case and compares against the stored extension, which has no "*", so
    ''' pass ".nc" to find the "*.nc" entry. If an extension is listed twice, the first entry
    ''' wins. No match returns "".
    ''' </summary>
    Friend Function GetCommentString(ByVal FileExtension As String) As String
        For Each c As CommentToken In Me
            If LCase(FileExtension) = LCase(c.Extension) Then
                Return c.CommentString
            End If
        Next
        Return ""
    End Function

    ''' <summary>
    ''' Rebuilds the setting as "ext=marker" pairs joined by "|", with no separator before the
    ''' first pair or after the last. An empty list writes "". The "*" removed on load is not
    ''' written back, and the marker loses the one space that load appended.
    ''' </summary>
    Friend Sub Save()
        Dim sb As New System.Text.StringBuilder
        Dim cnt As Integer = 1
        For Each c As CommentToken In Me
            ' cnt only serves to skip the separator before the first pair.
            If cnt > 1 Then sb.Append("|")
            sb.Append(c.Extension)
            sb.Append("=")
            Dim sCmt As String = c.CommentString
            If Right(sCmt, 1) = " " Then sCmt = Left(sCmt, Len(sCmt) - 1)
            sb.Append(sCmt)
            cnt += 1
        Next
        Globals.Settings.CommentStrings = sb.ToString
    End Sub

End Class

''' <summary>
''' Holds one extension and its marker. Both properties are writable, and Save writes whatever
''' they hold at the time it runs.
''' </summary>
Friend Class CommentToken

    Private m_Extension As String
    Private m_CommentString As String

    Friend Sub New(ByVal Extension As String, ByVal CommentString As String)
        m_Extension = Extension
        m_CommentString = CommentString
    End Sub

    Public Property Extension() As String
        Get
            Return m_Extension
        End Get
        Set(ByVal value As String)
            m_Extension = value
        End Set
    End Property

    Public Property CommentString() As String
        Get
            Return m_CommentString
        End Get
        Set(ByVal value As String)
            m_CommentString = value
        End Set
    End Property

End Class

''' <summary>
''' Option enums for the editor. Each member carries an explicit Integer value, so adding or
''' reordering members leaves the existing numbers unchanged.
''' </summary>
Public Class Constants

    ''' <summary>
    ''' Represents different character casing options.
    ''' </summary>
    Public Enum CharacterCasing As Integer

        ''' <summary>
        ''' The selection is in it's original case.
        ''' </summary>
        Normal = 0

        ''' <summary>
        ''' The selection is converted to upper case.
        ''' </summary>
        UpperCase = 1

        ''' <summary>
        ''' The selection is converted to lower case.
        ''' </summary>
        LowerCase = 2

        ''' <summary>
        ''' The first letter of each word is capitalized.
        ''' </summary>
        Capitalize = 3

        ''' <summary>
        ''' The selection is inverted (upper case to lower case, lower case to upper case).
        ''' </summary>
        Invert = 4

    End Enum

    ''' <summary>
    ''' Represents different find and replace search types.
    ''' </summary>
    Public Enum FindReplaceSearchType As Integer

        ''' <summary>
        ''' Standard text search using no wildcards (fastest).
        ''' </summary>
        Normal = 0

        ''' <summary>
        ''' Searching using regular expressions.
        ''' </summary>
        RegularExpression = 1

        ''' <summary>
        ''' Searching using simple wildcards (i.e. *?).
        ''' </summary>
        WildCard = 2

    End Enum

    ''' <summary>
    ''' Represents different indenting types.
    ''' </summary>
    Public Enum IndentType As Integer

        ''' <summary>
        ''' Always places the caret in column 1 of the following line when a <b>ENTER</b> is pressed.
        ''' </summary>
        None = 0

        ''' <summary>
        ''' Intelligently positions the caret in the proper column of the following line when a <b>ENTER</b> is pressed.
        ''' </summary>
        Smart = 1

    End Enum

    ''' <summary>
    ''' Represents different line end styles.
    ''' </summary>
    Public Enum LineEndStyle As Integer

        ''' <summary>
        ''' Line endings will be saved as a only a line feed.
        ''' </summary>
        NewLine = 0

        ''' <summary>
        ''' Line endings will be saved as a carriage return plus a line feed.
        ''' </summary>
        CarriageReturnNewLine = 1

    End Enum

    ''' <summary>
    ''' Represents different recording states for a macro.
    ''' </summary>
    Public Enum MacroRecordState As Integer

        ''' <summary>
        ''' Not recording nor paused.
        ''' </summary>
        Stopped = 0

        ''' <summary>
        ''' Macro is recording (either from a stop state or resumed from a paused state).
        ''' </summary>
        Recording = 1

        ''' <summary>
        ''' Macro is paused.
        ''' </summary>
        Paused = 2

    End Enum

    ''' <summary>
    ''' Represents the mode of outlining operations a project file can support (automatic vs. manual).
    ''' </summary>
    Public Enum OutliningMode As Integer

        ''' <summary>
        ''' The project file does not support outlining.
        ''' </summary>
        None = 0

        ''' <summary>
        ''' The project file supports manually defined outline sections.
        ''' </summary>
        Manual = 1

        ''' <summary>
        ''' The project files supports automatically generated outline sections.
        ''' </summary>
        Automatic = 2

    End Enum

    ''' <summary>
    ''' Represents different undo/redo action group types.
    ''' </summary>
    Public Enum UndoRedoGroupType As Integer

        ''' <summary>
        ''' A group of actions representing typed text.
        ''' </summary>
        Typing = 0

        ''' <summary>
        ''' A group of actions representing an <b>ENTER</b> keystroke.
        ''' </summary>
        [Enter] = 1

        ''' <summary>
        ''' A group of actions representing a <b>DELETE</b> keystroke.
        ''' </summary>
        [Delete] = 2

        ''' <summary>
        ''' A group of actions representing a <b>BACKSPACE</b> keystroke.
        ''' </summary>
        BackSpace = 3

        ''' <summary>
        ''' A group of actions representing a cut-to-clipboard operation.
        ''' </summary>
        Cut = 4

        ''' <summary>
        ''' A group of actions representing a paste-from-clipboard operation.
        ''' </summary>
        Paste = 5

        ''' <summary>
        ''' A group of actions representing a drag drop operation.
        ''' </summary>
        DragDrop = 6

        ''' <summary>
        ''' A group of actions representing an indent operation.
        ''' </summary>
        Indent = 7

        ''' <summary>
        ''' A group of actions representing an outdent operation.
        ''' </summary>
        Outdent = 8

        ''' <summary>
        ''' A group of actions representing a replace operation.
        ''' </summary>
        Replace = 9

        ''' <summary>
        ''' A group of actions representing a replace all operation.
        ''' </summary>
        ReplaceAll = 10

        ''' <summary>
        ''' A group of actions representing a '.NET auto-indent' operation.
        ''' </summary>
        AutoIndent = 11

        ''' <summary>
        ''' A group of actions representing a 'list member auto-complete' operation.
        ''' </summary>
        AutoComplete = 12

        ''' <summary>
        ''' A group of actions representing an auto-replace operation.
        ''' </summary>
        AutoReplace = 13

        ''' <summary>
        ''' A group of actions representing a change to a text range's character casing.
        ''' </summary>
        ChangeCase = 14

        ''' <summary>
        ''' A group of actions representing a comment lines operation.
        ''' </summary>
        CommentLines = 15

        ''' <summary>
        ''' A group of actions representing an uncomment lines operation.
        ''' </summary>
        UncommentLines = 16

        ''' <summary>
        ''' A group of actions representing a spelling change performed from the Spelling Checker dialog box.
        ''' </summary>
        SpellingChange = 17

    End Enum

    ''' <summary>
    ''' Represents different code editor view splitting types.
    ''' </summary>
    Public Enum ViewSplitType As Integer

        ''' <summary>
        ''' The view is not split.
        ''' </summary>
        None = 0

        ''' <summary>
        ''' The view is split horizontally.
        ''' </summary>
        DualHorizontal = 1

        ''' <summary>
        ''' The view is split vertically.
        ''' </summary>
        DualVertical = 2

        ''' <summary>
        ''' The view is split both horizontally and vertically.
        ''' </summary>
        FourWay = 3

    End Enum

    ''' <summary>
    ''' Represents different word wrapping types.
    ''' </summary>
    Public Enum WordWrapType As Integer

        ''' <summary>
        ''' Representing no native word wrapping is applied.
        ''' </summary>
        None = 0

        ''' <summary>
        ''' Representing a request for the language-defined default word wrapping type to be applied.
        ''' </summary>
        Character = 1

        ''' <summary>
        ''' Representing a request for the language-defined default word wrapping type to be applied.
        ''' </summary>
        Token = 2

        ''' <summary>
        ''' Representing a request for the language-defined default word wrapping type to be applied.
        ''' </summary>
        Word = 3

    End Enum

End Class
