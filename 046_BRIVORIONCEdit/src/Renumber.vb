Option Strict On
Option Explicit On
Imports System.IO
Imports System.Text

''' <summary>
''' Prefixes each line of the active document with a new block number. Options are copied from
''' Globals.Settings on creation, and Save copies them back.
''' </summary>
Public Class Renumber

    Public Event OnRenumberComplete(ByVal Sender As Object, ByVal e As System.EventArgs)

    Private m_UseBeginningCharacters As Boolean

    Private mvarStartingNumber As Integer

    Private m_resequence As Boolean

    Private mvarStepIncrement As Integer

    Private mvarMaxDigits As Integer

    Private mvarBeginningCharacters As String

    Private mvarSkipCharacters As String

    Private mvarResequenceCharacters As String

    Private mvarLeadingZeros As Boolean

    Private mvarNumberBlankLines As Boolean

    Private mvarRenumberSelectionOnly As Boolean

    Private mvarRenumberPreviousLines As Boolean

    Friend Sub New()
        With Globals.Settings
            Me.ResequenceCharacters = .RenumberSearchBeginChars
            Me.StartingNumber = .RenumberStartNumber
            Me.MaxDigits = .RenumberMaxDigits
            Me.StepIncrement = .RenumberStepInc

            Me.BeginningCharacters = .RenumberBeginChars
            Me.SkipCharacters = .RenumberSkipchars

            Me.RenumberSelectionOnly = .RenumberRenumberSelection

            Me.RenumberPreviousLines = .RenumberResequencePrevious

            Me.LeadingZeros = .RenumberLeadingZeros
            Me.NumberBlankLines = .RenumberNumberBlankLines
            Me.Resequence = .RenumberResequenceLines
            Me.UseBeginningCharacters = .RenumberUseBeginningCharacters
        End With
    End Sub


    ''' <summary>
    ''' Only copies into Globals.Settings. Nothing reaches the registry until Settings.Save runs.
    ''' </summary>
    Friend Sub Save()
        With Globals.Settings
            .RenumberSearchBeginChars = Me.ResequenceCharacters
            .RenumberStartNumber = Me.StartingNumber
            .RenumberMaxDigits = Me.MaxDigits
            .RenumberStepInc = Me.StepIncrement

            .RenumberBeginChars = Me.BeginningCharacters
            .RenumberSkipchars = Me.SkipCharacters

            .RenumberRenumberSelection = Me.RenumberSelectionOnly

            .RenumberResequencePrevious = Me.RenumberPreviousLines

            .RenumberLeadingZeros = Me.LeadingZeros
            .RenumberNumberBlankLines = Me.NumberBlankLines
            .RenumberResequenceLines = Me.Resequence
            .RenumberUseBeginningCharacters = Me.UseBeginningCharacters
        End With
    End Sub

    ' When resequencing, determines whether original beginning characters are kept 
    ' or if they are replaced with the BeginningCharacters string.
    Public Property UseBeginningCharacters() As Boolean
        Get
            Return m_UseBeginningCharacters
        End Get
        Set(ByVal value As Boolean)
            m_UseBeginningCharacters = value
        End Set
    End Property

    ' The first number to use in the resequencing process.
    Public Property StartingNumber() As Integer
        Get
            Return mvarStartingNumber
        End Get
        Set(ByVal value As Integer)
            mvarStartingNumber = value
        End Set
    End Property

    ' Determines if a line should be renumbered based on which beginning 
    ' characters, specified by the ResequenceCharacters string, appear at the 
    ' beginning of a line.
    ' If Resequence is True, then ResequenceCharacters are treated as filtering criteria.
    ' If Resequence is False, then ResequenceCharacters are ignored.
    Public Property Resequence() As Boolean
        Get
            Return m_resequence
        End Get
        Set(ByVal value As Boolean)
            m_resequence = value
        End Set
    End Property

    ' The amount by which the next line is renumbered.
    Public Property StepIncrement() As Integer
        Get
            Return mvarStepIncrement
        End Get
        Set(ByVal value As Integer)
            mvarStepIncrement = value
        End Set
    End Property

    ' The line numbering scheme will not exceed the max number of digits.
    Public Property MaxDigits() As Integer
        Get
            Return mvarMaxDigits
        End Get
        Set(ByVal value As Integer)
            mvarMaxDigits = value
        End Set
    End Property

    ' Identifies the beginning characters that should appear at 
    ' the beginning of the renumbered line.
    Public Property BeginningCharacters() As String
        Get
            Return mvarBeginningCharacters
        End Get
        Set(ByVal value As String)
            mvarBeginningCharacters = value
        End Set
    End Property

    ' Identifies a list of beginning characters, separated by commas, that exclude
    ' a line from the renumbering.
    Public Property SkipCharacters() As String
        Get
            Return mvarSkipCharacters
        End Get
        Set(ByVal value As String)
            mvarSkipCharacters = value
        End Set
    End Property

    ' Represents a string of beginning characters separated by commas
    ' or a single character. When Resequence is True, this property 
    ' serves as a filter so only those lines beginning with one of 
    ' the specified beginning characters are renumbered.
    Public Property ResequenceCharacters() As String
        Get
            Return mvarResequenceCharacters
        End Get
        Set(ByVal value As String)
            mvarResequenceCharacters = value
        End Set
    End Property

    ' When LeadingZeros is True, the line numbers are padded with zeros
    ' up to the MaxDigits value.
    Public Property LeadingZeros() As Boolean
        Get
            Return mvarLeadingZeros
        End Get
        Set(ByVal value As Boolean)
            mvarLeadingZeros = value
        End Set
    End Property

    ' Determines whether blank lines are numbered.
    Public Property NumberBlankLines() As Boolean
        Get
            Return mvarNumberBlankLines
        End Get
        Set(ByVal value As Boolean)
            mvarNumberBlankLines = value
        End Set
    End Property

    ' Renumber only the currently selected lines. If false then renumber
    ' the entire file.
    Public Property RenumberSelectionOnly() As Boolean
        Get
            Return mvarRenumberSelectionOnly
        End Get
        Set(ByVal value As Boolean)
            mvarRenumberSelectionOnly = value
        End Set
    End Property

    ' Determines whether lines that do not match the resequence criteria are still numbered.
    Public Property RenumberPreviousLines() As Boolean
        Get
            Return mvarRenumberPreviousLines
        End Get
        Set(ByVal value As Boolean)
            mvarRenumberPreviousLines = value
        End Set
    End Property

    ' Shows the renumber dialog for this instance.
    Public Sub ShowRenumberDialog()

        With New frmRenumber(Me)
            .ShowDialog(Globals.MainForm)
            .Dispose()
        End With

    End Sub

    ' Renumbers the lines of the active document. This method takes
    ' the current settings to determine the first line number, increment (step), whether or
    ' not leading zeros are added, and so forth.
    Public Sub Renumber()

        Dim Doc As Document = Globals.MainForm.Documents.ActiveDocument
        If Doc Is Nothing Then Exit Sub
        If Doc.Text = "" Then Exit Sub

        ' line_num advances only when a line actually receives a number, so skipped, blank and
        ' unmatched lines do not use up numbers.
        Dim line_num As Integer = Me.StartingNumber
        Dim Lines As List(Of String)
        Dim EndIndex As Integer
        Dim StartIndex As Integer
        Dim ret As StringBuilder
        Dim increment As Integer = Me.StepIncrement

        Lines = New List(Of String)
        Lines = Me.GetLines(Doc)

        ' Without the selection option, every line is in range. Lines outside StartIndex..EndIndex
        ' are copied unchanged.
        If Me.RenumberSelectionOnly Then
            GetSelectedLineindexes(StartIndex, EndIndex, Doc)
        Else
            StartIndex = 0
            EndIndex = Doc.Editor.Document.Lines.Count - 1
        End If

        ret = New StringBuilder
        For i As Integer = 0 To Lines.Count - 1
            Application.DoEvents()
            Dim Ln As String = Lines.Item(i)
            Dim RetBeginningCharacters As New StringBuilder


            ' SkipCharacters is tested on the line as it stands, before leading spaces are
            ' removed, so an indented line does not match a skip prefix.
            If (i >= StartIndex) And (i <= EndIndex) Then
                'Check to see if we should skip this line.
                If Not Me.CheckSkipChars(Ln) Then

                    With RetBeginningCharacters

                        ' Wraps back to StartingNumber when the next number is too long. Example:
                        ' start 10, step 10, MaxDigits 4: after 9990 comes 10000, which has five
                        ' digits, so 10 is used. If StartingNumber itself is too long, the next
                        ' check numbers nothing.
                        If Len(line_num.ToString) > Me.MaxDigits Then line_num = Me.StartingNumber

                        If Len(line_num.ToString) <= Me.MaxDigits Then
                            If (Ln <> "") Or (Me.NumberBlankLines) Then
                                Dim BeginChars As String = ""

                                ' ShouldRenumber takes Ln by reference. It trims leading spaces
                                ' and, when resequencing, removes the matched prefix and old
                                ' number, so the changed line is what gets written. The trim
                                ' happens even when it returns False.
                                If Me.ShouldRenumber(Ln, BeginChars) Then
                                    .Append(BeginChars)
                                    If Me.LeadingZeros Then
                                        .Append(AddLeadingZeros(line_num, Me.MaxDigits))
                                    Else
                                        .Append(line_num.ToString)
                                    End If
                                    .Append(" ")
                                    line_num += increment

                                End If
                            End If
                        End If
                    End With
                End If
            End If
            ' Every line except the last is written with a line ending, and the whole
            ' document is replaced in a single call.
            ret.Append(RetBeginningCharacters.ToString & Ln)
            If i < Lines.Count - 1 Then ret.AppendLine()

        Next
        Doc.Editor.Document.ReplaceText(CType(9, ActiproSoftware.SyntaxEditor.DocumentModificationType), _
                                        0, Doc.Editor.Document.Length, ret.ToString)
        RaiseEvent OnRenumberComplete(Me, Nothing)

    End Sub

    ''' <summary>
    ''' Both tests include the line's end offset. When an offset satisfies more than one line, the
    ''' last in document order wins. If no line contains an offset, the index keeps the caller's
    ''' value, which is 0 from Renumber.
    ''' </summary>
    Private Sub GetSelectedLineindexes(ByRef StartIndex As Integer, _
                                       ByRef EndIndex As Integer, _
                                       ByVal Doc As Document)
        Dim ln As ActiproSoftware.SyntaxEditor.DocumentLine
        Dim LineStartOffset As Integer
        Dim LineEndOffset As Integer

        'Copy the starting offset and ending offset to cache variables.
        LineStartOffset = Doc.Editor.SelectedView.Selection.StartOffset
        LineEndOffset = Doc.Editor.SelectedView.Selection.EndOffset

        'Get the collection of lines.
        For Each ln In Doc.Editor.Document.Lines
            Application.DoEvents()
            'Is the current document line within the selection's range?
            If (LineStartOffset >= ln.StartOffset) And (LineStartOffset <= ln.EndOffset) Then
                StartIndex = ln.Index
            End If

            If (LineEndOffset >= ln.StartOffset) And (LineEndOffset <= ln.EndOffset) Then
                EndIndex = ln.Index
            End If

        Next

    End Sub

    Private Function GetLines(ByVal Doc As Document) As List(Of String)
        Dim ln As ActiproSoftware.SyntaxEditor.DocumentLine
        Dim Strings As New List(Of String)

        For Each ln In Doc.Editor.Document.Lines
            Strings.Add(ln.Text)
            Application.DoEvents()
        Next
        Return Strings
    End Function

    ''' <summary>
    ''' Returns True when the line starts with any comma-separated entry, compared case-sensitively.
    ''' Empty entries, e.g. from a trailing comma, are skipped because a zero-length prefix would
    ''' match every line.
    ''' </summary>
    Private Function CheckSkipChars(ByVal Line As String) As Boolean
        Dim arr() As String
        Dim UpperBound As Integer

        arr = Split(Me.SkipCharacters.Trim, ",", -1, CompareMethod.Binary)
        UpperBound = arr.GetUpperBound(0)

        For i As Integer = 0 To UpperBound
            If arr(i) = "" Then Continue For
            If Mid(Line, 1, Len(arr(i))) = arr(i) Then Return True
        Next

        Return False

    End Function

    ''' <summary>
    ''' Pads with Digits zeros and keeps the rightmost Digits characters: 25 with 4 gives "000025",
    ''' then "0025". A longer number would lose its leading digits, which the MaxDigits check in
    ''' Renumber prevents.
    ''' </summary>
    Private Function AddLeadingZeros(ByVal Number As Integer, ByVal Digits As Integer) As String
        Dim sb As New StringBuilder
        Dim str As String
        str = StrDup(Digits, "0") & Number.ToString
        AddLeadingZeros = Mid(str, str.Length - Digits + 1)
    End Function

    Private Function ShouldRenumber(ByRef Ln As String, ByRef RetBeginningCharacter As String) As Boolean
        Dim arr() As String
        Dim ShouldUpdate As Boolean
        Dim word As String
        Dim DigitPosition As Integer
        Dim NumberEnd As Integer

        'Trim off any preceeding spaces.
        Ln = Ln.TrimStart

        'See if we are supposed to check beginning characters.
        If Not Me.Resequence Then
            ' Without resequencing, the existing number is not removed. The new number goes in
            ' front of it, after BeginningCharacters.
            RetBeginningCharacter = Me.BeginningCharacters
            Return True
        End If

        'Get the beginning characters that are to be used 
        'as the criteria for resequencing.
        arr = Split(Me.ResequenceCharacters,
               ",", -1, CompareMethod.Binary)

        ' Entries are tried in order and the first prefix match wins, so longer prefixes must come
        ' before shorter ones they start with. Entries are not trimmed, so "N, O" holds " O" with
        ' a leading space.
        For Each word In arr
            ShouldUpdate = False

            'See if there is anything to check.
            If Me.ResequenceCharacters.Length = 0 Then
                ' An empty ResequenceCharacters matches every line, and the number scan starts at
                ' the first character.
                ShouldUpdate = True
            Else
                'Compare the beginning characters to the beginning of line
                'characters.
                If Mid(Ln, 1, word.Length) = word Then ShouldUpdate = True
            End If

            If ShouldUpdate Then
                'Locate the end of the line's existing line number.
                For DigitPosition = (word.Length + 1) To Ln.Length + 1
                    ' Scans past the prefix for the first character IsNumeric rejects. Past the
                    ' end, Mid returns "", which IsNumeric rejects, so the scan always stops.
                    ' Example: word "N" and line "N0010 G01": positions 2 to 5 are digits,
                    ' NumberEnd is 6, and the line becomes "G01" after trimming.
                    If Not IsNumeric(Mid(Ln, DigitPosition, 1)) Then
                        NumberEnd = DigitPosition
                        Exit For
                    End If
                Next

                'Only remove the beginning if we found the line number.
                If NumberEnd > 0 Then Ln = Mid(Ln, NumberEnd)

                'Skip any white spaces
                Ln = Ln.TrimStart

                ' With UseBeginningCharacters, the matched prefix is replaced by
                ' BeginningCharacters. Otherwise the line keeps the prefix it had.
                If Me.UseBeginningCharacters Then
                    RetBeginningCharacter = Me.BeginningCharacters
                Else
                    RetBeginningCharacter = word
                End If

                Return True
            End If

        Next

        ' No prefix matched, so RenumberPreviousLines decides whether the line is still numbered.
        ' The text is left as it was apart from leading spaces.
        RetBeginningCharacter = Me.BeginningCharacters
        Return Me.RenumberPreviousLines

    End Function

End Class
