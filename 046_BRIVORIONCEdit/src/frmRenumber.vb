''' <summary>
''' Dialog that loads the options of a Renumber object into its controls, writes them back and saves
''' them on Apply or Cancel, and on Apply runs the renumbering. Apply goes through Resequence, which
''' copies and saves the settings, calls BeginProcessing to disable both buttons and set
''' m_Processing, then invokes Renumber. The buttons come back only when the Renumber object raises
''' OnRenumberComplete, whose handler calls EndProcessing. While m_Processing is True the form
''' refuses to close.
''' </summary>
Friend Class frmRenumber

    ''' <summary>
    ''' Snapshot of the active document's text and selection range, taken in Initialize; within this
    ''' form these fields are only written.
    ''' </summary>
    Private CurrentText As String
    Private CurrentSelStart As Integer
    Private CurrentSelLength As Integer
    ''' <summary>
    ''' WithEvents lets this form handle OnRenumberComplete; the same instance is read on open and
    ''' written on Apply and Cancel.
    ''' </summary>
    Friend WithEvents m_Renumber As Renumber
    ''' <summary>
    ''' Set True by BeginProcessing and False by EndProcessing; FormClosing reads it to block
    ''' closing during a run.
    ''' </summary>
    Private m_Processing As Boolean

    ' ************************************************************
    ' * Subroutine Name : frmRenumber (Constructor)
    ' ************************************************************
    Public Sub New(ByVal oRenumber As Renumber)

        ' *******************************************************
        ' * This call is required by the Windows Form Designer. *
        ' *******************************************************
        InitializeComponent()

        ' ******************************************************************
        ' * This statement is required in order for Renumber to work. It   *
        ' * allows Renumber (executed in a separate thread) to change      *
        ' * controls owned by this form.                                   *
        ' ******************************************************************

        m_Renumber = oRenumber
        ' Turns off the WinForms check that throws when a control is touched from a thread other
        ' than its creator; the setting is shared by the whole application, not just this form.
        Control.CheckForIllegalCrossThreadCalls = False
        ' Must follow the assignment above, because Initialize reads every option from m_Renumber.
        Initialize()
    End Sub

    Private Sub Initialize()
        With m_Renumber
            'checking Beginning Characters enabled or disabled
            CheckBoxUseBeginningCharacters.Checked = .UseBeginningCharacters
            CheckBoxResequencePrevious.Checked = .RenumberPreviousLines
            TextBoxRenumberSearchChar.Text = .ResequenceCharacters
            ' NumericUpDown.Value throws if the stored value lies outside the control's Minimum
            ' and Maximum, so saved settings must fit those ranges.
            NumericUpDownStartNumber.Value = .StartingNumber
            NumericUpDownMaxDigits.Value = .MaxDigits
            NumericUpDownStepIncrement.Value = .StepIncrement
            TextBoxBeginningCharacters.Text = .BeginningCharacters
            TextBoxSkipchars.Text = .SkipCharacters
            CheckBoxRenumberSelection.Checked = .RenumberSelectionOnly
            CheckBoxResequencePrevious.Checked = .RenumberPreviousLines
            CheckBoxLeadingZeros.Checked = .LeadingZeros
            CheckBoxNumberBlankLines.Checked = .NumberBlankLines
            CheckBoxresequencelines.Checked = .Resequence
        End With

        CurrentText = MainForm.Documents.ActiveDocument.Text
        CurrentSelStart = MainForm.Documents.ActiveDocument.Editor.SelectedView.Selection.StartOffset
        CurrentSelLength = MainForm.Documents.ActiveDocument.Editor.SelectedView.Selection.Length

        ButtonCancel.Enabled = True
        ' Matches the checkbox handler below, so the option group follows the Resequence flag from
        ' the start.
        GroupBoxResOptions.Enabled = m_Renumber.Resequence
        ' Starts the dialog with m_Processing False, both buttons enabled and the main form out of
        ' its processing state.
        EndProcessing()
        Me.Location = Globals.Settings.RenumberDialogPosition
    End Sub

    ' ************************************************************
    ' * Subroutine Name : Resequence
    ' ************************************************************
    Private Sub Resequence()
        With m_Renumber
            ' Settings are pushed and saved before the run so the Renumber object works from the
            ' dialog's current values.
            .StartingNumber = Convert.ToInt32(NumericUpDownStartNumber.Value)
            .StepIncrement = Convert.ToInt32(NumericUpDownStepIncrement.Value)
            .MaxDigits = Convert.ToInt32(NumericUpDownMaxDigits.Value)
            ' Beginning and search characters are trimmed, but skip characters are kept as typed,
            ' so a space can be one of them.
            .BeginningCharacters = TextBoxBeginningCharacters.Text.Trim
            .SkipCharacters = TextBoxSkipchars.Text
            .ResequenceCharacters = TextBoxRenumberSearchChar.Text.Trim
            .LeadingZeros = CheckBoxLeadingZeros.Checked
            .RenumberPreviousLines = CheckBoxResequencePrevious.Checked
            .RenumberSelectionOnly = CheckBoxRenumberSelection.Checked
            .NumberBlankLines = CheckBoxNumberBlankLines.Checked
            .Resequence = CheckBoxresequencelines.Checked
            .UseBeginningCharacters = CheckBoxUseBeginningCharacters.Checked
            .Save()
        End With

        ' Must come before the call so the buttons stay locked and closing is refused for the
        ' length of the run.
        BeginProcessing()
        ' Invoke runs the delegate on the thread owning this form's handle and waits for it; since
        ' the Apply click already runs on that thread, Renumber finishes before this method
        ' returns.
        Invoke(New MethodInvoker(AddressOf Renumber))
    End Sub

    ' ************************************************************
    ' * Subroutine Name : BeginProcessing
    ' ************************************************************
    Private Sub BeginProcessing()
        ' Puts the main form into its processing state; EndProcessing takes it out again.
        MainForm.BeginProcessing()

        ButtonApply.Enabled = False
        ButtonCancel.Enabled = False

        m_Processing = True
    End Sub

    ' ************************************************************
    ' * Subroutine Name : EndProcessing
    ' ************************************************************
    Private Sub EndProcessing()
        ' * End processing.
        m_Processing = False

        ' * Allow the main form to also terminate processing.
        MainForm.EndProcessing()

        ' * Enable the Apply and Cancel buttons.
        ButtonApply.Enabled = True
        ButtonCancel.Enabled = True
    End Sub

    ' ************************************************************
    ' * Subroutine Name : Renumber
    ' ************************************************************
    Private Sub Renumber()
        m_Renumber.Renumber()
    End Sub

    Private Sub ButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonHelp.Click
        MainForm.HelpSystem.OpenHelpTopic(1000)
    End Sub

    ''' <summary>
    ''' Cancel still copies and saves the current control values, so edits made in the dialog
    ''' persist even when nothing is renumbered.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        With m_Renumber
            .StartingNumber = Convert.ToInt32(NumericUpDownStartNumber.Value)
            .StepIncrement = Convert.ToInt32(NumericUpDownStepIncrement.Value)
            .MaxDigits = Convert.ToInt32(NumericUpDownMaxDigits.Value)
            .BeginningCharacters = TextBoxBeginningCharacters.Text.Trim
            .SkipCharacters = TextBoxSkipchars.Text
            .ResequenceCharacters = TextBoxRenumberSearchChar.Text.Trim
            .LeadingZeros = CheckBoxLeadingZeros.Checked
            .RenumberPreviousLines = CheckBoxResequencePrevious.Checked
            .RenumberSelectionOnly = CheckBoxRenumberSelection.Checked
            .NumberBlankLines = CheckBoxNumberBlankLines.Checked
            .Resequence = CheckBoxresequencelines.Checked
            .UseBeginningCharacters = CheckBoxUseBeginningCharacters.Checked
            .Save()
        End With

        ' Disposes the form directly rather than calling Close.
        Me.Dispose()
    End Sub

    Private Sub NumericUpDownStartNumber_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownStartNumber.GotFocus
        Dim i As Windows.Forms.NumericUpDown
        i = sender
        ' Selects the whole displayed number so typing replaces it; for a value of 100, three
        ' characters from offset 0 are selected.
        i.Select(0, Len(i.Value.ToString))
    End Sub

    Private Sub NumericUpDownMaxDigits_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownMaxDigits.GotFocus
        Dim i As Windows.Forms.NumericUpDown
        i = sender
        i.Select(0, Len(i.Value.ToString))
    End Sub

    Private Sub NumericUpDownStepIncrement_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles NumericUpDownStepIncrement.GotFocus
        Dim i As Windows.Forms.NumericUpDown
        i = sender
        i.Select(0, Len(i.Value.ToString))
    End Sub

    Private Sub CheckBoxresequencelines_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxresequencelines.CheckedChanged
        GroupBoxResOptions.Enabled = CheckBoxresequencelines.Checked
    End Sub

    Private Sub m_Renumber_OnRenumberComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_Renumber.OnRenumberComplete
        ' Runs when the Renumber object reports completion, re-enabling the buttons and clearing
        ' m_Processing.
        EndProcessing()
    End Sub

    Private Sub frmRenumber_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Blocks any close attempt while a run is active; the position below is recorded either
        ' way.
        e.Cancel = m_Processing

        ' Stored position is applied by Initialize the next time the dialog opens.
        Globals.Settings.RenumberDialogPosition = Me.Location
    End Sub

    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click
        Resequence()
    End Sub

End Class
