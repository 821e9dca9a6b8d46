' Provides a dialog for adding or editing one feature type held by a FeatureItem: name,
' description and a recognition-rule expression. The constructor copies the type's values into
' text boxes and also binds the same object to a property grid. OK writes the text boxes back,
' asks the item to save itself and marks it dirty if the save fails. The expression box has
' clipboard commands, an external expression builder and plain-text load and save, and SetGUI
' keeps a remaining-characters counter in step with every text change.
Imports System.IO

Friend Class frmEditFeatureType
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Only drives the counter and colour in SetGUI; nothing here stops longer text from being
    ''' typed, loaded or saved.
    ''' </summary>
    Private Const MaxExpLength = 250
    ''' <summary>
    ''' Holds the last value set through Expression; typing in the box does not update it, so the
    ''' getter returns what was set, not the current box text.
    ''' </summary>
    Private m_Expression As String
    Private m_FT As FeatureItem

    Public Property Expression() As String
        Get
            Return (m_Expression)
        End Get
        Set(ByVal Value As String)
            ' Removes every line break so the rule stays on one line, for example "a" & vbCrLf &
            ' "b" becomes "ab"; pairs go first, then lone CR and LF.
            m_Expression = Value
            m_Expression = Replace(m_Expression, vbCrLf, "")
            m_Expression = Replace(m_Expression, vbCr, "")
            m_Expression = Replace(m_Expression, vbLf, "")
            TextBoxExpression.Text = m_Expression
            ' Assigning Text raises TextChanged only when the value differs, so this call
            ' refreshes the counter even when the text is unchanged.
            SetGUI()
        End Set
    End Property

    Private Sub SetGUI()
        ' Counts down from the limit and can go negative, for example 260 characters shows "-10"
        ' followed by the resource text.
        LabelMaxChars.Text = (MaxExpLength - TextBoxExpression.Text.Length).ToString & " " & My.Resources.CharactersRemaining
        ' Exactly 250 characters still counts as within the limit and keeps the neutral colour.
        If TextBoxExpression.Text.Length > MaxExpLength Then
            LabelMaxChars.BackColor = System.Drawing.Color.LightCoral
        Else
            LabelMaxChars.BackColor = System.Drawing.Color.MintCream
        End If
    End Sub

    ''' <summary>
    ''' FT and its CYBERIOFeatureType must not be Nothing; DoReset and the grid read them at once.
    ''' IsEdit only picks the title.
    ''' </summary>
    Friend Sub New(ByRef FT As FeatureItem, ByVal IsEdit As Boolean)
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
        If (IsEdit) Then
            Me.Text = My.Resources.EditFeatureType
        Else
            Me.Text = My.Resources.AddNewFeatureType
        End If
        m_FT = FT
        ' Filling the boxes may not raise TextChanged if a value is already empty, so SetGUI is
        ' called directly afterwards.
        DoReset()
        SetGUI()
        ' The grid edits the live feature-type object, so its changes apply at once and are not
        ' undone by Cancel, unlike the text boxes, which are copied back only on OK.
        PropertyGrid1.SelectedObject = FT.CYBERIOFeatureType
    End Sub

    ''' <summary>
    ''' Reloads the three boxes from the feature type, which includes any changes already made
    ''' through the property grid.
    ''' </summary>
    Private Sub DoReset()
        TextBoxName.Text = m_FT.CYBERIOFeatureType.Name
        TextBoxDescription.Text = m_FT.CYBERIOFeatureType.Description
        TextBoxExpression.Text = m_FT.CYBERIOFeatureType.RecognitionRule
    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        DoReset()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        m_FT.CYBERIOFeatureType.Name = TextBoxName.Text
        m_FT.CYBERIOFeatureType.Description = TextBoxDescription.Text
        m_FT.CYBERIOFeatureType.RecognitionRule = TextBoxExpression.Text
        Dim Result As Boolean = False
        ' The item saves itself; its True or False result decides the dirty flag below.
        Result = Me.m_FT.SaveFeatureTypeToCYBERIO
        ' A failed save leaves the item dirty, yet the dialog still closes with OK, so callers
        ' must check Dirty to detect the failure.
        m_FT.Dirty = Not Result
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Close()
    End Sub

    Private Sub ExpressionBuilder()
        Dim Exp As String = TextBoxExpression.Text
        Dim Editor As New CYBERIORuleProcessor.ExpressionBuilder
        Exp = Editor.EditExpression(Exp, Me)
        ' An empty result from the builder is taken as no change, so the box keeps its current
        ' text.
        If Exp <> "" Then TextBoxExpression.Text = Exp
    End Sub

    Private Sub CheckExpression()
        Dim Exp As String = TextBoxExpression.Text
        Dim Result As Boolean = False
    End Sub

    Private Sub TextBoxExpression_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TextBoxExpression.TextChanged
        SetGUI()
    End Sub

    Private Sub ToolStripButtonCheckExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        CheckExpression()
    End Sub

    Private Sub ToolStripButtonExpressionBuilder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExpressionBuilder.Click
        ExpressionBuilder()
    End Sub

    Private Sub ContextMenuStripExpressions_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub ToolStripMenuItemExpressionsUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsUndo.Click
        TextBoxExpression.Undo()
    End Sub

    Private Sub ToolStripMenuItemExpressionsCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsCut.Click
        TextBoxExpression.Cut()
    End Sub

    Private Sub ToolStripMenuItemExpressionsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsCopy.Click
        TextBoxExpression.Copy()
    End Sub

    Private Sub ToolStripMenuItemExpressionsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsPaste.Click
        TextBoxExpression.Paste()
    End Sub

    Private Sub ToolStripMenuItemExpressionsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsDelete.Click
        ' Removes only the selection; with nothing selected the text is unchanged.
        TextBoxExpression.SelectedText = ""
    End Sub

    Private Sub ToolStripMenuItemExpressionsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsSelectAll.Click
        TextBoxExpression.SelectAll()
    End Sub

    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' Clears the box, which fires TextChanged and resets the counter to the full limit.
        TextBoxExpression.Text = ""
    End Sub

    Private Sub CutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripButton.Click
        TextBoxExpression.Cut()
    End Sub

    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click
        TextBoxExpression.Copy()
    End Sub

    Private Sub PasteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripButton.Click
        TextBoxExpression.Paste()
    End Sub

    Private Function GetSaveFileName() As String
        Dim FileName As String = ""
        Dim ofd As System.Windows.Forms.SaveFileDialog = New System.Windows.Forms.SaveFileDialog()
        With ofd
            ' Both filter entries match *.txt, so either choice shows the same files.
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt|" & My.Resources.TextFile & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.SaveTextFile
            .AddExtension = True
        End With

        ' Anything other than OK leaves FileName empty, which callers treat as cancelled.
        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileName = ofd.FileName
        End If
        ofd.Dispose()

        Return FileName
    End Function

    Private Function GetOpenFileName() As String
        Dim FileName As String = ""
        Dim ofd As System.Windows.Forms.OpenFileDialog = New System.Windows.Forms.OpenFileDialog()
        With ofd
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt|" & My.Resources.TextFile & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.OpenTextFile
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With

        If ofd.ShowDialog() = Windows.Forms.DialogResult.OK Then
            FileName = ofd.FileName
        End If
        ofd.Dispose()
        Return FileName
    End Function

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Dim FileName As String = GetSaveFileName()
        If FileName <> "" Then
            Try
                ' Passing False overwrites an existing file rather than appending to it.
                WriteTextFile(FileName, TextBoxExpression.Text, False)
            Catch ex As Exception
                ' Errors from opening or writing the file end up here and are shown to the user.
                System.Windows.Forms.MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub

    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
        ' The constructor can throw before the Try, so that error passes to the caller's handler
        ' instead.
        Dim objWriter As New StreamWriter(Filename, append)
        Try
            'Write the string to text file
            objWriter.Write(sContents)
        Finally
            ' Closing inside Finally releases the file even when Write throws.
            objWriter.Close()
        End Try
        objWriter = Nothing
    End Sub

    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        Dim FileName As String = GetOpenFileName()
        If FileName <> "" Then
            Try
                Dim Result As String = GetTextFile(FileName)
                ' The loaded text goes into the box as it is, line breaks included, because only
                ' the Expression setter strips them.
                TextBoxExpression.Text = Result
            Catch ex As Exception

            End Try

        End If
    End Sub

    Private Function GetTextFile(ByVal Filename As String) As String
        ' Sets the default return value, which ReadToEnd replaces; an error while opening or
        ' reading throws to the caller.
        GetTextFile = ""
        'Define a reader to get the text file
        Dim objReader As New StreamReader(Filename)
        Try
            'Read the text file content into a string variable
            GetTextFile = objReader.ReadToEnd()
        Finally
            'Clean up the reader
            objReader.Close()
        End Try
        objReader = Nothing
    End Function

End Class
