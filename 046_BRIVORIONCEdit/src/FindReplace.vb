' The FindReplace class keeps one SyntaxEditor FindReplaceOptions object. It loads that object
' from Globals.Settings in its constructor and writes it back only when SaveConfiguration is
' called. Find, FindPrevious, Replace, ReplaceAll and MarkAll each run the matching library
' operation on the selected view of the given document's editor with those options, and can report
' the outcome in message boxes. Each wraps the library result in a FindReplaceResultSet, which
' copies every match into a FindReplaceResult. The public properties read and write the options
' directly, so a value set on them applies to the next search. ShowFindDialog keeps at most one
' dialog open, and its Closed handler clears it.
Imports System.Windows.Forms
Imports ActiproSoftware.SyntaxEditor

Public Class FindReplace

    ''' <summary>
    ''' Every search call reads this object, and the properties change it in place; Find also sets
    ''' ChangeSelection to True here, and that value stays for later calls.
    ''' </summary>
    Private mvarOptions As New ActiproSoftware.SyntaxEditor.FindReplaceOptions

    ''' <summary>
    ''' Reads Globals.Settings, so Globals.Settings must be assigned before this object is created
    ''' or the first property access throws a NullReferenceException.
    ''' </summary>
    Friend Sub New()
        With mvarOptions
            .ChangeSelection = Globals.Settings.FindReplaceChangeSelection
            .FindText = Globals.Settings.FindReplaceFindText
            .MatchCase = Globals.Settings.FindReplaceMatchCase
            .MatchWholeWord = Globals.Settings.FindReplaceMatchWholeWord
            .ReplaceText = Globals.Settings.FindReplaceReplaceText
            .SearchHiddenText = Globals.Settings.FindReplaceSearchHiddenText
            .SearchInSelection = Globals.Settings.FindReplaceSearchInSelection
            .SearchType = Globals.Settings.FindreplaceSearchType
            .SearchUp = Globals.Settings.FindReplaceSearchUp
        End With
    End Sub
    ''' <summary>
    ''' Copies the current options back to the settings. Any earlier Find leaves ChangeSelection
    ''' True, so that is the value saved afterwards.
    ''' </summary>
    Friend Sub SaveConfiguration()
        With mvarOptions
            Globals.Settings.FindReplaceChangeSelection = .ChangeSelection
            Globals.Settings.FindReplaceFindText = .FindText
            Globals.Settings.FindReplaceMatchCase = .MatchCase
            Globals.Settings.FindReplaceMatchWholeWord = .MatchWholeWord
            Globals.Settings.FindReplaceReplaceText = .ReplaceText
            Globals.Settings.FindReplaceSearchHiddenText = .SearchHiddenText
            Globals.Settings.FindReplaceSearchInSelection = .SearchInSelection
            Globals.Settings.FindreplaceSearchType = .SearchType
            Globals.Settings.FindReplaceSearchUp = .SearchUp
        End With
    End Sub

    ''' <summary>
    ''' Declared WithEvents so that the Closed handler below can clear it once the dialog closes.
    ''' </summary>
    Private WithEvents mvarfrmFindReplace As frmFindReplace

    ''' <summary>
    ''' The replace flag and the seeded find text only matter when a new dialog is created; if one
    ''' is already open, it is just brought to the front.
    ''' </summary>
    Public Sub ShowFindDialog(ByVal replace As Boolean)
        If mvarfrmFindReplace Is Nothing Then
            Dim findText As String = String.Empty

            If Not Globals.MainForm.Documents.ActiveDocument Is Nothing Then
                findText = Globals.MainForm.Documents.ActiveDocument.SelectedText
                ' VB treats a Nothing string as equal to String.Empty, so the non-short-circuit Or
                ' does not throw here and a Nothing selection becomes "".
                If findText Is Nothing Or findText = String.Empty Then findText = ""
            End If
            mvarfrmFindReplace = New frmFindReplace(replace, findText)
            mvarfrmFindReplace.Show()
            ' As an owned form, the dialog stays above the main form and minimizes with it; its
            ' location is then restored from the saved settings.
            Globals.MainForm.AddOwnedForm(mvarfrmFindReplace)
            mvarfrmFindReplace.Location = Globals.Settings.FindDialogPosition
        Else
            mvarfrmFindReplace.Activate()
        End If
    End Sub

    ''' <summary>
    ''' On failure with ShowMessages set, the error is shown and Nothing is returned, so callers
    ''' must check for Nothing. Without ShowMessages, the exception is wrapped with the resource
    ''' text and the original kept as InnerException.
    ''' </summary>
    Public Function ReplaceAll(ByVal ShowMessages As Boolean, ByVal mDocument As Document) As FindReplaceResultSet
        Dim result As ActiproSoftware.SyntaxEditor.FindReplaceResultSet
        Try
            result = mDocument.Editor.SelectedView.FindReplace.ReplaceAll(Me.mvarOptions)
        Catch ex As Exception
            If ShowMessages Then
                MessageBox.Show(My.Resources.IDS_301 & vbCrLf & ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Else
                Throw New Exception(My.Resources.IDS_301 & vbCrLf & ex.Message, ex)
            End If
        End Try

        If ShowMessages Then
            If result.Count = 0 Then
                MessageBox.Show(My.Resources.IDS_299, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return New FindReplaceResultSet(result)
            Else
                ' The count goes before the resource text; for example, 3 replacements gives "3 "
                ' followed by IDS_300.
                MessageBox.Show(result.Count.ToString & " " & My.Resources.IDS_300, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If
        Return New FindReplaceResultSet(result)
    End Function
    ''' <summary>
    ''' Handles errors the same way as ReplaceAll, but reports only the case with no matches; a
    ''' successful marking shows no message.
    ''' </summary>
    Public Function MarkAll(ByVal ShowMessages As Boolean, ByVal mDocument As Document) As FindReplaceResultSet
        Dim result As ActiproSoftware.SyntaxEditor.FindReplaceResultSet

        Try
            result = mDocument.Editor.SelectedView.FindReplace.MarkAll(Me.mvarOptions)
        Catch ex As Exception
            If ShowMessages Then
                MessageBox.Show(My.Resources.IDS_301 & vbCrLf & ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Else
                Throw New Exception(My.Resources.IDS_301 & vbCrLf & ex.Message, ex)
            End If

        End Try

        If ShowMessages Then
            If result.Count = 0 Then
                MessageBox.Show(My.Resources.IDS_299, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
            End If
        End If

        Return New FindReplaceResultSet(result)

    End Function
    Public Function Replace(ByVal ShowMessages As Boolean, ByVal mDocument As Document) As FindReplaceResultSet
        Dim result As ActiproSoftware.SyntaxEditor.FindReplaceResultSet
        Try
            result = mDocument.Editor.SelectedView.FindReplace.Replace(Me.mvarOptions)
        Catch ex As Exception
            If ShowMessages Then
                MessageBox.Show(My.Resources.IDS_301 & vbCrLf & ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Else
                Throw New Exception(My.Resources.IDS_301 & vbCrLf & ex.Message, ex)
            End If
        End Try

        If ShowMessages Then
            If result.Count = 0 Then
                ' When nothing is left to replace but the pass went past the document end after
                ' replacing, IDS_302 is shown instead of the plain not-found text IDS_299.
                If result.PastDocumentEnd And result.ReplaceOccurred Then
                    MessageBox.Show(My.Resources.IDS_302, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Else
                    MessageBox.Show(My.Resources.IDS_299, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            End If
        End If
        Return New FindReplaceResultSet(result)
    End Function
    ''' <summary>
    ''' Flips the search direction for a single Find call and restores it in Finally, even if Find
    ''' throws. For example, with SearchUp False, the search runs upward and SearchUp is False again
    ''' afterwards.
    ''' </summary>
    Public Function FindPrevious(ByVal ShowMessages As Boolean, ByVal mDocument As Document) As FindReplaceResultSet
        SearchUp = Not SearchUp
        Try
            FindPrevious = Find(ShowMessages, mDocument)
        Finally
            SearchUp = Not SearchUp
        End Try
    End Function

    Public Function Find(ByVal ShowMessages As Boolean, ByVal mDocument As Document) As FindReplaceResultSet
        Dim result As ActiproSoftware.SyntaxEditor.FindReplaceResultSet
        ' Forces the found match to be selected in the editor; this stays in the shared options
        ' and is what SaveConfiguration later stores.
        mvarOptions.ChangeSelection = True
        Try
            result = mDocument.Editor.SelectedView.FindReplace.Find(mvarOptions)
        Catch ex As Exception
            If ShowMessages Then
                MessageBox.Show(My.Resources.IDS_301 & vbCrLf & ex.Message, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Return Nothing
            Else
                Throw New Exception(My.Resources.IDS_301 & vbCrLf & ex.Message, ex)
            End If
        End Try

        If ShowMessages Then
            ' The wrap-past-start check comes first, so a search that wrapped shows IDS_302 and
            ' never the not-found message, whatever the count. Every path returns the same wrapped
            ' result.
            If result.PastSearchStartOffset Then
                MessageBox.Show(My.Resources.IDS_302, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return New FindReplaceResultSet(result)
            End If
            If result.Count = 0 Then
                MessageBox.Show(My.Resources.IDS_299, Globals.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                Return New FindReplaceResultSet(result)
            End If
        End If
        Return New FindReplaceResultSet(result)


    End Function


#Region "Properties"
    Public Property SearchType() As Constants.FindReplaceSearchType
        Get
            Return mvarOptions.SearchType
        End Get
        Set(ByVal value As Constants.FindReplaceSearchType)
            mvarOptions.SearchType = value
        End Set
    End Property
    Public Property SearchInSelection() As Boolean
        Get
            Return mvarOptions.SearchInSelection
        End Get
        Set(ByVal value As Boolean)
            mvarOptions.SearchInSelection = value
        End Set
    End Property
    Public Property SearchUp() As Boolean
        Get
            Return mvarOptions.SearchUp
        End Get
        Set(ByVal value As Boolean)
            mvarOptions.SearchUp = value
        End Set
    End Property
    Public Property SearchHiddenText() As Boolean
        Get
            Return mvarOptions.SearchHiddenText
        End Get
        Set(ByVal value As Boolean)
            mvarOptions.SearchHiddenText = value
        End Set
    End Property

    ''' <summary>
    ''' Passes on the options object's own Modified flag; this class never resets it.
    ''' </summary>
    Public ReadOnly Property Modified() As Boolean
        Get
            Return mvarOptions.Modified
        End Get
    End Property
    Public Property MatchWholeWord() As Boolean
        Get
            Return mvarOptions.MatchWholeWord
        End Get
        Set(ByVal value As Boolean)
            mvarOptions.MatchWholeWord = value
        End Set
    End Property

    Public Property MatchCase() As Boolean
        Get
            Return mvarOptions.MatchCase
        End Get
        Set(ByVal value As Boolean)
            mvarOptions.MatchCase = value
        End Set
    End Property
    Public Property ChangeSelection() As Boolean
        Get
            Return mvarOptions.ChangeSelection
        End Get
        Set(ByVal value As Boolean)
            mvarOptions.ChangeSelection = value
        End Set
    End Property
    Public Property FindText() As String
        Get
            Return mvarOptions.FindText
        End Get
        Set(ByVal value As String)
            mvarOptions.FindText = value
        End Set
    End Property
    Public Property ReplaceText() As String
        Get
            Return mvarOptions.ReplaceText
        End Get
        Set(ByVal value As String)
            mvarOptions.ReplaceText = value
        End Set
    End Property

#End Region

    Private Sub mvarfrmFindReplace_Closed(ByVal sender As Object, ByVal e As System.EventArgs) Handles mvarfrmFindReplace.Closed
        ' Clearing the reference makes the next ShowFindDialog build a fresh dialog instead of
        ' activating a closed one.
        mvarfrmFindReplace = Nothing
    End Sub
End Class

#Region "-[FindReplaceResult]-"
Public Class FindReplaceResult
    Private mvarResultSet As ActiproSoftware.SyntaxEditor.FindReplaceResult

    Friend Sub New(ByVal ResultSet As ActiproSoftware.SyntaxEditor.FindReplaceResult)
        mvarResultSet = ResultSet
    End Sub

    Public ReadOnly Property text() As String
        Get
            Return mvarResultSet.Text
        End Get
    End Property
    ''' <summary>
    ''' Returns the end offset of the match, not its start.
    ''' </summary>
    Public ReadOnly Property Offset() As Integer
        Get
            Return mvarResultSet.EndOffset
        End Get
    End Property
End Class
#End Region

''' <summary>
''' The list of FindReplaceResult items is filled once in the constructor, because Add is private.
''' The three flag properties read live from the wrapped library set.
''' </summary>
Public Class FindReplaceResultSet
    Inherits CollectionBase
    Private mvarResultSet As ActiproSoftware.SyntaxEditor.FindReplaceResultSet
    Friend Sub New(ByVal ResultSet As ActiproSoftware.SyntaxEditor.FindReplaceResultSet)
        mvarResultSet = ResultSet

        Dim objFindReplaceResult As ActiproSoftware.SyntaxEditor.FindReplaceResult

        ' A Nothing ResultSet makes For Each throw, so callers must pass a real result set.
        For Each objFindReplaceResult In ResultSet
            Add(New FindReplaceResult(objFindReplaceResult))

        Next

    End Sub

    Public ReadOnly Property PastEndOfDocument() As Boolean
        Get
            Return mvarResultSet.PastDocumentEnd
        End Get
    End Property
    Public ReadOnly Property PastSearchStartOffset() As Boolean
        Get
            Return mvarResultSet.PastSearchStartOffset
        End Get
    End Property

    Public ReadOnly Property ReplaceOccurred() As Boolean
        Get
            Return mvarResultSet.ReplaceOccurred
        End Get
    End Property

    ''' <summary>
    ''' Casts the stored object back, which holds because only the constructor adds
    ''' FindReplaceResult items.
    ''' </summary>
    Default Public ReadOnly Property Items(ByVal index As Integer) As FindReplaceResult
        Get
            Return CType(Me.List(index), FindReplaceResult)
        End Get
    End Property

    Private Function Add(ByVal value As FindReplaceResult) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As FindReplaceResult) As Integer
        Return List.IndexOf(value)
    End Function

    Public Function Contains(ByVal value As FindReplaceResult) As Boolean
        Return Me.List.Contains(value)
    End Function

End Class
