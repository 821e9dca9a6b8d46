' A dialog for adding or editing a process item. The constructor loads the item's name,
' description and recognition rule into text boxes. OK copies them back into the passed
' ProcessItem and closes with DialogResult.OK, while Cancel closes without writing anything. The
' expression text box is the main editing surface: toolbar buttons, context-menu commands, an
' external expression builder and loading or saving text files all edit or replace its text. Each
' text change refreshes a remaining-character counter measured against a 250-character limit.
Imports BRIVORIO.CYBERIORuleProcessor
Imports System.ComponentModel
Imports System.IO
Imports System.Windows.Forms.VisualStyles.VisualStyleElement.ProgressBar
Friend Class frmAddEditProcessItem

    ''' <summary>
    ''' IsEdit only picks the window title; loading and saving work the same way in both modes.
    ''' </summary>
    Friend Sub New(ByRef PI As ProcessItem, ByVal IsEdit As Boolean)

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        If IsEdit Then
            Me.Text = My.Resources.EditProcess
        Else
            Me.Text = My.Resources.AddNewProcess
        End If

        ' m_PI must be set before DoReset, which reads from it. SetGUI runs afterwards because an
        ' empty rule raises no TextChanged event, so the counter label would otherwise never be
        ' initialised.
        m_PI = PI
        DoReset()
        SetGUI()

    End Sub
    Private m_Expression As String
    ''' <summary>
    ''' The limit is only reported, not enforced. A 260-character expression shows "-10" remaining
    ''' on a LightCoral background.
    ''' </summary>
    Private Const MaxExpLength As Integer = 250
    Private m_PI As ProcessItem

    ''' <summary>
    ''' The getter returns the last value passed to the setter, not the live text box contents, so
    ''' edits typed afterwards are not reflected in it.
    ''' </summary>
    Public Property Expression() As String
        Get
            Return m_Expression
        End Get
        Set(ByVal Value As String)
            m_Expression = Value
            ' Every CR and LF is removed, so a multi-line value becomes a single line. For
            ' example, "A" CRLF "B" is stored as "AB".
            m_Expression = Replace(m_Expression, Chr(13) & Chr(10), "")
            m_Expression = Replace(m_Expression, Chr(13), "")
            m_Expression = Replace(m_Expression, Chr(10), "")
            TextBoxExpression.Text = m_Expression
            SetGUI()
        End Set
    End Property
    Private Sub SetGUI()

        ' Remaining characters are 250 minus the current length. A 240-character expression shows
        ' "10".
        LabelMaxChars.Text = ((MaxExpLength) - TextBoxExpression.Text.Length).ToString & " " & My.Resources.CharactersRemaining
        ' The comparison is strictly greater than, so exactly 250 characters still shows
        ' MintCream.
        If TextBoxExpression.Text.Length > MaxExpLength Then
            LabelMaxChars.BackColor = Color.LightCoral
        Else
            LabelMaxChars.BackColor = Color.MintCream
        End If

    End Sub
    
    ''' <summary>
    ''' Reloads all three fields from the process object, discarding unsaved edits. m_Expression is
    ''' left untouched.
    ''' </summary>
    Private Sub DoReset()

        TextBoxName.Text = m_PI.CYBERIOProcess.Name
        TextBoxDescription.Text = m_PI.CYBERIOProcess.Description
        TextBoxExpression.Text = m_PI.CYBERIOProcess.RecognitionRule

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonReset.Click

        DoReset()

    End Sub
   
    ''' <summary>
    ''' The expression is copied as typed, with no length check and no newline stripping, so a rule
    ''' longer than 250 characters is still saved.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

        m_PI.Name = TextBoxName.Text
        m_PI.CYBERIOProcess.Description = TextBoxDescription.Text
        m_PI.CYBERIOProcess.RecognitionRule = TextBoxExpression.Text

        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.Close()

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.DialogResult = Windows.Forms.DialogResult.Cancel
        Me.Close()

    End Sub

    ''' <summary>
    ''' The builder receives the current text and this form. An empty result is treated as "no
    ''' change", so the builder cannot be used to clear the expression.
    ''' </summary>
    Private Sub ExpressionBuilder()

        Dim NewExpression As String
        Dim OldExpression As String

        OldExpression = Me.TextBoxExpression.Text

        Dim eb As New ExpressionBuilder

        NewExpression = eb.EditExpression(OldExpression, Me)

        If NewExpression <> "" Then
            TextBoxExpression.Text = NewExpression
        End If
    End Sub
    Private Sub CheckExpression()
        Dim NewExpression As String
        NewExpression = TextBoxExpression.Text
        Dim b As Boolean = False

    End Sub
    Private Sub TextBoxExpression_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExpression.TextChanged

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
        ' Replacing the selection with an empty string deletes it. With nothing selected, the text
        ' is unchanged.
        TextBoxExpression.SelectedText = ""
    End Sub

    Private Sub ToolStripMenuItemExpressionsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsSelectAll.Click
        TextBoxExpression.SelectAll()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' Only the text box is cleared. The process item keeps its rule until OK is pressed.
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
    ''' <summary>
    ''' Returns an empty string when the user cancels, and callers treat that as "no file". The
    ''' chosen name is read before the dialog is disposed.
    ''' </summary>
    Private Function GetSaveFileName() As String

        Dim FileName As String = ""

        Dim saveFileDialog1 As New SaveFileDialog()

        With saveFileDialog1
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt|" & My.Resources.TextFile & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.SaveTextFile
            .AddExtension = True
        End With
        If saveFileDialog1.ShowDialog() = DialogResult.OK Then
            FileName = saveFileDialog1.FileName
        End If
        saveFileDialog1.Dispose()

        Return FileName

    End Function
    Private Function GetOpenFileName() As String

        Dim FileName As String = ""

        Dim openFileDialog1 As New OpenFileDialog()

        With openFileDialog1
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt|" & My.Resources.TextFile & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.OpenTextFile
            ' The dialog itself refuses names of files or folders that do not exist, although the
            ' file can still disappear before it is read.
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With

        If openFileDialog1.ShowDialog() = DialogResult.OK Then
            FileName = openFileDialog1.FileName
        End If
        openFileDialog1.Dispose()

        Return FileName

    End Function
    ''' <summary>
    ''' Any exception from creating or writing the file is shown in a message box, and the form
    ''' stays open.
    ''' </summary>
    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Dim FileName As String = GetSaveFileName()

        If FileName <> "" Then
            Try
                WriteTextFile(FileName, TextBoxExpression.Text, False)
            Catch ex As Exception
                MessageBox.Show(ex.Message)
            End Try
        End If
    End Sub
    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
        ' With append set to False, an existing file is overwritten and a missing one is created.
        ' If the constructor throws, the exception goes to the caller's Try block.
        Dim sw As New System.IO.StreamWriter(Filename, append)
        Try
            sw.Write(sContents)
        Finally
            sw.Close()
        End Try
        sw = Nothing
    End Sub

    ''' <summary>
    ''' Read errors are swallowed silently and the text box keeps its previous contents. Loaded text
    ''' keeps any line breaks, unlike text passed through the Expression setter.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click

        Dim FileName As String = GetOpenFileName()

        If FileName <> "" Then
            Try
                Dim Contents As String = GetTextFile(FileName)
                TextBoxExpression.Text = Contents

            Catch ex As Exception

            End Try
        End If

    End Sub
    ''' <summary>
    ''' Reads the entire file into one string. StreamReader detects the encoding from a byte-order
    ''' mark and otherwise reads UTF-8.
    ''' </summary>
    Private Function GetTextFile(ByVal Filename As String) As String

        Dim sText As String

        Dim sr As New System.IO.StreamReader(Filename)
        Try
            sText = sr.ReadToEnd()
        Finally
            sr.Close()
        End Try
        sr = Nothing

        Return sText

    End Function

End Class
