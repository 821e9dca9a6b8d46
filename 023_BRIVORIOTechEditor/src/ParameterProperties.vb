' Shows one parameter in a dialog so the user can view and edit its caption, expression text,
' hidden and locked flags, and the source of its value. The constructor keeps the tech handler and
' the parameter, and DoReset copies the parameter's values into the controls. SetGUI keeps a
' remaining-characters counter in step with the expression box. The expression text can be edited
' through toolbar and context-menu commands, loaded from or saved to a text file, and passed to
' the handler's expression builder or debug check.
Imports System.IO
Imports System.ComponentModel

Public Class ParameterProperties
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Parameter being shown; DoReset reads it, and CheckExpression briefly replaces its
    ''' expression. Friend, so other code in the assembly can reach it.
    ''' </summary>
    Friend m_Param As ValvaFen.Parameter
    Private m_TechHandler As BaseTechHandler

    ''' <summary>
    ''' Used only by SetGUI for the counter and its colour. This code does not stop the text box
    ''' from going past it.
    ''' </summary>
    Const MaxExpLength As Integer = 250
    ''' <summary>
    ''' Set only through the Expression property setter. Typing in the text box does not update it.
    ''' </summary>
    Dim m_Expression As String

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' InitializeComponent has to run before DoReset, because DoReset writes into the controls it
    ''' creates.
    ''' </summary>
    Public Sub New(ByRef TH As BaseTechHandler, ByRef Param As ValvaFen.Parameter)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        Me.m_TechHandler = TH
        Me.m_Param = Param
        ' SetGUI is called directly so the counter is right even when loading the expression
        ' leaves the box text unchanged.
        Me.DoReset()
        SetGUI()

        ' Runs after DoReset, so in viewer mode the caption box ends up writable and enabled even
        ' if the read-only flag made it read-only above.
        If TH.TechEditType = EspritConstants.espTechEditType.espTechEditViewer Then
            TextBoxCaption.ReadOnly = False
            TextBoxCaption.Enabled = True
        End If

    End Sub




#End Region

    Public Property Expression() As String
        Get
            Return Me.m_Expression
        End Get
        Set(ByVal Value As String)
            ' CrLf pairs, lone CR and lone LF are all removed, so a multi-line value becomes one
            ' line, e.g. "A" CrLf "B" becomes "AB". The result is shown in the box and the counter
            ' is refreshed.
            Me.m_Expression = Value
            Me.m_Expression = Replace(Me.m_Expression, vbCrLf, "")
            Me.m_Expression = Replace(Me.m_Expression, vbCr, "")
            Me.m_Expression = Replace(Me.m_Expression, vbLf, "")
            Me.TextBoxExpression.Text = Me.m_Expression
            SetGUI()
        End Set
    End Property

    Private Sub SetGUI()

        ' The count is the limit minus the current box length, e.g. 40 characters gives "210"; 260
        ' characters gives "-10".
        Me.LabelMaxChars.Text = (MaxExpLength - Me.TextBoxExpression.Text.Length).ToString & " " & My.Resources.CharactersRemaining
        ' Strictly greater than, so exactly 250 characters still shows MintCream.
        If Me.TextBoxExpression.Text.Length > MaxExpLength Then
            Me.LabelMaxChars.BackColor = Color.LightCoral

        Else
            Me.LabelMaxChars.BackColor = Color.MintCream
        End If

    End Sub

    ''' <summary>
    ''' Copies every displayed value from the parameter. Used at construction and by the Reset
    ''' button, so Reset throws away the user's edits.
    ''' </summary>
    Private Sub DoReset()
        Me.Text = My.Resources.EditProperty & " " & Me.m_Param.Name & " (" & Me.m_Param.ClCode.ToString & ")"

        Me.TextBoxCaption.Text = Me.m_Param.Caption
        Me.TextBoxExpression.Text = Me.m_Param.Expression()

        Me.CheckBoxHidden.Checked = Me.m_Param.Hidden
        Me.CheckBoxLocked.Checked = Me.m_Param.Locked
        ' The bit with value 4 in Flag drives the read-only checkbox.
        Me.CheckBoxreadOnly.Checked = ((Me.m_Param.Flag And 4) <> 0)
        ' The controls are only ever disabled here; nothing in this method enables them again.
        If Me.CheckBoxreadOnly.Checked Then
            Me.CheckBoxHidden.Enabled = False
            Me.CheckBoxLocked.Enabled = False
            Me.TextBoxCaption.ReadOnly = True
            Me.TextBoxExpression.ReadOnly = True
        End If

        ' Background and Foreground are read as Win32 colour values and converted with
        ' ColorTranslator.FromWin32.
        Me.PanelSource.BackColor = ColorTranslator.FromWin32(CInt(Me.m_Param.Background()))
        Me.LabelSource.ForeColor = ColorTranslator.FromWin32(CInt(Me.m_Param.Foreground()))
        ' Maps the source to a resource caption; TechCat shows the Default text and TechCalculated
        ' the Computed text. A value not listed leaves the label as it was.
        Select Case Me.m_Param.Source
            Case EspritConstants.espTechItemSourceType.espSourceCYBERIODefault : Me.LabelSource.Text = My.Resources.Source_CYBERIODefault
            Case EspritConstants.espTechItemSourceType.espSourceCYBERIOProcessStep : Me.LabelSource.Text = My.Resources.Source_CYBERIOProcessStep
            Case EspritConstants.espTechItemSourceType.espSourceNone : Me.LabelSource.Text = My.Resources.Source_None
            Case EspritConstants.espTechItemSourceType.espSourceSpeedFeed : Me.LabelSource.Text = My.Resources.Source_SpeedFeed
            Case EspritConstants.espTechItemSourceType.espSourceTechCat : Me.LabelSource.Text = My.Resources.Source_Default
            Case EspritConstants.espTechItemSourceType.espSourceTechCalculated : Me.LabelSource.Text = My.Resources.Source_Computed
            Case EspritConstants.espTechItemSourceType.espSourceUser : Me.LabelSource.Text = My.Resources.Source_User
        End Select

    End Sub

    Private Sub ButtonReset_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReset.Click
        Me.DoReset()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click

    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

    End Sub

    ''' <summary>
    ''' Passes the current text to the handler's builder. The box is overwritten only if the
    ''' variable is non-empty after the call, so an empty result keeps the old text.
    ''' </summary>
    Private Sub ExpressionBuilder()
        Dim Expression As String
        Expression = Me.TextBoxExpression.Text
        Me.m_TechHandler.ExpressionBuilder(Expression)
        If Expression <> "" Then
            Me.TextBoxExpression.Text = Expression
        End If

    End Sub

    ''' <summary>
    ''' Puts the box text into the parameter for the duration of the handler's debug check, then
    ''' restores the original expression. The Failed value is not used afterwards.
    ''' </summary>
    Private Sub CheckExpression()
        Dim Expression As String = Me.TextBoxExpression.Text
        Dim OriginalExpression As String
        Dim Failed As Boolean = False

        OriginalExpression = Me.m_Param.Expression
        Me.m_Param.Expression() = Me.TextBoxExpression.Text
        Me.m_TechHandler.ExpressionDebug(Me.m_Param.ClCode, Expression, Failed)
        Me.m_Param.Expression() = OriginalExpression
    End Sub

#Region " Expression Put "
    ''' <summary>
    ''' Keeps the counter current while typing and whenever code replaces the text.
    ''' </summary>
    Private Sub TextBoxExpression_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TextBoxExpression.TextChanged
        SetGUI()
    End Sub



    Private Sub ToolStripButtonCheckExpression_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonCheckExpression.Click
        CheckExpression()
    End Sub

    Private Sub ToolStripButtonExpressionBuilder_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripButtonExpressionBuilder.Click
        ExpressionBuilder()

    End Sub

    Private Sub ContextMenuStripExpressions_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs)

    End Sub

    Private Sub ToolStripMenuItemExpressionsUndo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsUndo.Click
        Me.TextBoxExpression.Undo()

    End Sub

    Private Sub ToolStripMenuItemExpressionsCut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsCut.Click
        Me.TextBoxExpression.Cut()
    End Sub

    Private Sub ToolStripMenuItemExpressionsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsCopy.Click
        Me.TextBoxExpression.Copy()
    End Sub

    Private Sub ToolStripMenuItemExpressionsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsPaste.Click
        Me.TextBoxExpression.Paste()
    End Sub

    Private Sub ToolStripMenuItemExpressionsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsDelete.Click
        ' Deletes the selection by replacing it with empty text; unlike Cut, it leaves the
        ' clipboard alone.
        Me.TextBoxExpression.SelectedText = ""
    End Sub

    Private Sub ToolStripMenuItemExpressionsSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpressionsSelectAll.Click
        Me.TextBoxExpression.SelectAll()
    End Sub
    Private Sub NewToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles NewToolStripButton.Click
        ' Clearing the box fires TextChanged, which sets the counter back to the full 250.
        Me.TextBoxExpression.Text = ""
    End Sub


    Private Sub CutToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CutToolStripButton.Click
        Me.TextBoxExpression.Cut()
    End Sub


    Private Sub CopyToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CopyToolStripButton.Click
        Me.TextBoxExpression.Copy()
    End Sub


    Private Sub PasteToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles PasteToolStripButton.Click
        Me.TextBoxExpression.Paste()
    End Sub

    ''' <summary>
    ''' Returns "" when the dialog is cancelled, and callers test for that. Both filter entries
    ''' match *.txt. The dialog is disposed before returning.
    ''' </summary>
    Private Function GetSaveFileName() As String
        Dim fdlg As SaveFileDialog
        Dim strFileName As String
        strFileName = ""
        fdlg = New SaveFileDialog()
        With fdlg
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt|" & My.Resources.TextFile & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.SaveTextFile
            .AddExtension = True
        End With
        If fdlg.ShowDialog() = DialogResult.OK Then
            strFileName = fdlg.FileName


        End If
        fdlg.Dispose()

        Return strFileName
    End Function

    ''' <summary>
    ''' CheckFileExists and CheckPathExists make the dialog accept only an existing file. Cancel
    ''' returns "".
    ''' </summary>
    Private Function GetOpenFileName() As String
        Dim fdlg As OpenFileDialog
        Dim strFileName As String
        strFileName = ""
        fdlg = New OpenFileDialog()
        With fdlg
            .Filter = My.Resources.TextFiles & " (*.txt)|*.txt|" & My.Resources.TextFile & " (*.txt)|*.txt"
            .RestoreDirectory = True
            .Title = My.Resources.OpenTextFile
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With
        If fdlg.ShowDialog() = DialogResult.OK Then
            strFileName = fdlg.FileName

        End If
        fdlg.Dispose()
        Return strFileName

    End Function

    Private Sub SaveToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SaveToolStripButton.Click
        Dim strFileName As String
        strFileName = GetSaveFileName()
        If strFileName <> "" Then
            WriteTextFile(strFileName, Me.TextBoxExpression.Text)
        End If

    End Sub

    ''' <summary>
    ''' With append False an existing file is overwritten. Finally closes the writer even if Write
    ''' throws. StreamWriter uses its default UTF-8 encoding.
    ''' </summary>
    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, Optional ByVal append As Boolean = False)
        Dim sw As IO.StreamWriter

        sw = New IO.StreamWriter(Filename, append)
        Try
            sw.Write(sContents)
        Finally
            sw.Close()
        End Try
        sw = Nothing

    End Sub

    ''' <summary>
    ''' Any exception from reading is swallowed, so on failure the box keeps its text. Loaded line
    ''' breaks are kept, unlike in the Expression setter.
    ''' </summary>
    Private Sub OpenToolStripButton_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OpenToolStripButton.Click
        Dim strFileName As String
        Dim OpenText As String

        strFileName = GetOpenFileName()
        If strFileName <> "" Then
            Try
                OpenText = GetTextFile(strFileName)
                Me.TextBoxExpression.Text = OpenText

            Catch ex As Exception

            End Try

        End If

    End Sub

    ''' <summary>
    ''' Reads the whole file into one string.
    ''' </summary>
    Private Function GetTextFile(ByVal Filename As String) As String
        Dim sr As IO.StreamReader
        Dim s As String
        sr = New IO.StreamReader(Filename)
        s = sr.ReadToEnd()
        sr.Close()
        sr = Nothing
        Return s

    End Function

#End Region

    ''' <summary>
    ''' Escape closes the dialog with Cancel. The form receives key presses aimed at a focused child
    ''' control only when KeyPreview is on.
    ''' </summary>
    Private Sub ParameterProperties_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If e.KeyCode = Keys.Escape Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If
    End Sub
End Class
