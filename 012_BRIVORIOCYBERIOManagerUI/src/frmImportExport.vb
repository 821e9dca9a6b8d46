' Runs an import or export of database data against a backup file, using a BackgroundWorker so the
' form stays responsive. Initialize loads persisted settings into the controls and raises
' InitializeComplete. FormClosing writes the settings back and saves them, but refuses to close
' while the worker is running. ButtonApply builds a fresh ImportExport object from the checkboxes,
' disables the controls through StartProcess and starts the worker, whose DoWork calls ExportData
' or ImportData according to m_OpStyle. Every ImportExport event goes through ReportProgress, so
' rows are added to the status list on the UI thread, and RunWorkerCompleted re-enables the form
' and reports any exception. Initialize must run before the form closes, because m_Settings is
' only created there.
#Region "imports"
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.ImportExport
#End Region

Partial Friend Class frmImportExport

#Region "Inline Properties and Methods"
    ''' <summary>
    ''' The integer values double as the combo box SelectedIndex and as the value persisted in the
    ''' settings.
    ''' </summary>
    Private Enum OpStyle
        Import = 0
        Export = 1
    End Enum
#End Region

#Region "Data Members"

    ''' <summary>
    ''' Raised at the very end of Initialize, with Nothing as the event args.
    ''' </summary>
    Friend Event InitializeComplete(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Mirrors the combo box selection and decides which file dialog is shown, which worker call
    ''' runs, the status prefix and whether the preserve checkboxes can be enabled.
    ''' </summary>
    Private m_OpStyle As OpStyle
    Private m_FileName As String
    ''' <summary>
    ''' Created only in Initialize, and FormClosing dereferences it.
    ''' </summary>
    Private m_Settings As CYBERIOSettings.ImportExport
#End Region

#Region "Methods"

    Public Sub New()
        Me.InitializeComponent()
    End Sub

    Public Sub Initialize()

        ' Lets the form's KeyDown see F1 even when a child control has focus.
        Me.KeyPreview = True

        ' Get persisted components
        m_Settings = New CYBERIOSettings.ImportExport

        Me.ComboBoxOpType.Items.Add(My.Resources.String470)
        Me.ComboBoxOpType.Items.Add(My.Resources.String471)

        ' Assigning SelectedIndex raises SelectedIndexChanged, which sets m_OpStyle again and
        ' enables or disables the preserve checkboxes. A stored value outside 0..1 would throw,
        ' because the combo box holds only two items.
        m_OpStyle = CType(m_Settings.OpStyle, OpStyle)
        Me.ComboBoxOpType.SelectedIndex = m_OpStyle

        ' The combo box is set first, so the CheckedChanged handlers fired here already see the
        ' correct mode. These handlers fire only when a value actually changes.
        Me.CheckBoxCuttingTool.Checked = m_Settings.ProcessCuttingTools
        Me.CheckBoxDefaults.Checked = m_Settings.ProcessDefaultTechnology
        Me.CheckBoxSecurity.Checked = m_Settings.ProcessSecurity
        Me.CheckBoxSpeedFeed.Checked = m_Settings.ProcessSpeedFeeds
        Me.CheckBoxPartsFeaturesProcesses.Checked = m_Settings.ProcessPartsFeaturesProcesses

        Me.CheckBoxPCCuttingToolData.Checked = m_Settings.PreserveDataCuttingTools
        Me.CheckBoxPCDefaultProcess.Checked = m_Settings.PreserveDataDefaultTechnology
        Me.CheckBoxPCSecurity.Checked = m_Settings.PreserveDataSecurity
        Me.CheckBoxPCSpeedFeed.Checked = m_Settings.PreserveDataSpeedFeeds
        Me.CheckBoxPCPartFeaturesProcesses.Checked = m_Settings.PreserveDataPartsFeaturesProcesses

        ' With an empty saved filename, the text box falls back to the user backup folder.
        If m_Settings.Filename <> "" Then
            Me.TextBoxFilename.Text = m_Settings.Filename
        Else
            Me.TextBoxFilename.Text = Utilities.DatabaseUserBackupFolder

        End If

        RaiseEvent InitializeComplete(Me, Nothing)

    End Sub

    Private Sub frmImportExport_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing

        ' Keeps the form open while the worker runs. RunWorkerCompleted then still has live
        ' controls to update.
        If Me.BackgroundWorker.IsBusy Then
            e.Cancel = True
            Exit Sub
        End If

        ' Save persisted components
        m_Settings.ProcessCuttingTools = Me.CheckBoxCuttingTool.Checked
        m_Settings.ProcessDefaultTechnology = Me.CheckBoxDefaults.Checked
        m_Settings.ProcessSecurity = Me.CheckBoxSecurity.Checked
        m_Settings.ProcessSpeedFeeds = Me.CheckBoxSpeedFeed.Checked
        m_Settings.ProcessPartsFeaturesProcesses = Me.CheckBoxPartsFeaturesProcesses.Checked

        m_Settings.PreserveDataCuttingTools = Me.CheckBoxPCCuttingToolData.Checked
        m_Settings.PreserveDataDefaultTechnology = Me.CheckBoxPCDefaultProcess.Checked
        m_Settings.PreserveDataSecurity = Me.CheckBoxPCSecurity.Checked
        m_Settings.PreserveDataSpeedFeeds = Me.CheckBoxPCSpeedFeed.Checked
        m_Settings.PreserveDataPartsFeaturesProcesses = Me.CheckBoxPCPartFeaturesProcesses.Checked

        ' Stored as an integer and cast back to OpStyle in Initialize.
        m_Settings.OpStyle = Me.ComboBoxOpType.SelectedIndex
        m_Settings.Filename = Me.TextBoxFilename.Text
        m_Settings.Save()

        ' Any parent form that is not frmMain makes the cast throw. The exception is swallowed, so
        ' frmMain stays Nothing and the reference below is left alone.
        Dim frmMain As frmMain = Nothing

        If Not Me.ParentForm Is Nothing Then
            Try
                frmMain = CType(Me.ParentForm, frmMain)
            Catch ex As Exception

            End Try
        End If

        If Not frmMain Is Nothing Then
            ' Clears the main form's reference to this form instance.
            frmMain.m_frmImportExport = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Runs on the worker thread. An exception thrown by ExportData or ImportData is not caught
    ''' here and reaches RunWorkerCompleted as e.Error.
    ''' </summary>
    Private Sub BackgroundWorkerExport_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker.DoWork

        Select Case m_OpStyle
            Case OpStyle.Export
                m_ImportExport.ExportData()
            Case OpStyle.Import
                m_ImportExport.ImportData()
        End Select

    End Sub

    Private Sub BackgroundWorkerExport_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorker.ProgressChanged

        ' UserState is always an ImportExportEventArgs, because WriteOutputMessage is the only
        ' caller of ReportProgress in this class.
        Dim EventArg As ImportExportEventArgs = CType(e.UserState, ImportExportEventArgs)
        Dim MessageText As String = Utilities.GetEventTypeString(EventArg.MessageType)

        Dim OutputItem As New ListViewItem
        OutputItem.Tag = EventArg
        ' The image list order must follow the MessageType numbering, because the enum value is
        ' used directly as the image index.
        OutputItem.ImageIndex = EventArg.MessageType
        OutputItem.Text = MessageText
        OutputItem.SubItems.Add(EventArg.Time)
        OutputItem.SubItems.Add(EventArg.Message)
        Me.ListViewStatus.Items.Add(OutputItem)
        ' Scrolls so the newest row is visible.
        Me.ListViewStatus.EnsureVisible(Me.ListViewStatus.Items.Count - 1)
        Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub BackgroundWorkerExport_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker.RunWorkerCompleted

        ' Called first, so controls are re-enabled and the timer stopped even when the operation
        ' failed.
        StopProcess()

        Dim statusText As String = String.Empty

        Select Case m_OpStyle

            Case OpStyle.Export
                statusText = My.Resources.String470 & " "
            Case OpStyle.Import
                statusText = My.Resources.String471 & " "

        End Select

        ' The message is the operation name, a space, then the exception text.
        If e.Error IsNot Nothing Then
            MessageBox.Show(statusText & e.Error.Message, BRIVORIO.CYBERIOManagerUI.UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If

        If m_ImportExport.HasErrors AndAlso m_ImportExport.HasWarnings Then
            Exit Sub

        End If

        If m_ImportExport.HasErrors Then
            Exit Sub
        End If

        If m_ImportExport.HasWarnings Then
            Exit Sub
        End If

    End Sub

    ' ! Import/Export event notifications.
    Private Sub m_ImportExport_OnBeginOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_ImportExport.OnBeginOperation
        WriteOutputMessage(e)
    End Sub

    Private Sub m_ImportExport_OnEndOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_ImportExport.OnEndOperation
        WriteOutputMessage(e)
    End Sub

    Private Sub m_ImportExport_OutputMessage(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_ImportExport.OutputMessage
        WriteOutputMessage(e)
    End Sub

    ''' <summary>
    ''' ReportProgress raises ProgressChanged on the thread that started the worker, so the ListView
    ''' is updated only from the UI thread. The percentage of 0 is ignored by the handler.
    ''' </summary>
    Private Sub WriteOutputMessage(ByVal EventArg As ImportExportEventArgs)
        BackgroundWorker.ReportProgress(0, EventArg)
    End Sub

    Private Sub StartProcess()

        ' Tells the main form processing has begun. StopProcess makes the matching EndProcessing
        ' call.
        If Not Me.ParentForm Is Nothing Then
            Dim innerfrmMain As frmMain = Nothing
            innerfrmMain = CType(Me.ParentForm, frmMain)
            innerfrmMain.BeginProcessing()
        End If

        ' Time of day, so elapsed time is a difference of clock times. For example, a start at
        ' 10:00:00 and a tick at 10:01:30 give 00:01:30.
        m_StartTime = Date.Now.TimeOfDay

        Me.ListViewStatus.Items.Clear()
        ' A new timer is created for each run. Because T is declared WithEvents, assigning it
        ' rewires T_Tick to the new instance.
        T = New System.Windows.Forms.Timer()
        T.Interval = 10
        T.Start()
        T.Enabled = True
        ' The Apply button and both group boxes are disabled for the whole run.
        Me.ButtonApply.Enabled = False
        Me.GroupBoxDataBaseObjects.Enabled = False
        Me.GroupBoxOptions.Enabled = False


    End Sub

    Private Sub StopProcess()

        If Not Me.ParentForm Is Nothing Then
            Dim innerfrmMain As frmMain = Nothing
            innerfrmMain = CType(Me.ParentForm, frmMain)
            innerfrmMain.EndProcessing()
        End If

        ' The disposed timer stays in the field, so this check only guards the case where no run
        ' has started yet.
        If Not (T Is Nothing) Then
            T.Stop()
            T.Dispose()
        End If

        Me.ButtonApply.Enabled = True
        Me.GroupBoxDataBaseObjects.Enabled = True
        Me.GroupBoxOptions.Enabled = True

    End Sub

    Private Sub T_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles T.Tick
        ' Computes elapsed time since StartProcess, then pumps pending messages every 10 ms tick.
        Dim CurrentSpan As TimeSpan = Date.Now.TimeOfDay
        Dim currentTime As String = Utilities.GetFormatedTime(CurrentSpan.Subtract(m_StartTime))
        Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub CheckBoxCuttingTool_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxCuttingTool.CheckedChanged

        ' All five process checkboxes share this handler, so each preserve option tracks its
        ' process option.
        UpdatePreserveChangesCheckBoxes()

    End Sub

    Private Sub CheckBoxDefaults_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxDefaults.CheckedChanged

        UpdatePreserveChangesCheckBoxes()

    End Sub

    Private Sub CheckBoxSpeedFeed_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSpeedFeed.CheckedChanged

        UpdatePreserveChangesCheckBoxes()

    End Sub

    Private Sub CheckBoxPartsFeaturesProcesses_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxPartsFeaturesProcesses.CheckedChanged

        UpdatePreserveChangesCheckBoxes()

    End Sub

    Private Sub CheckBoxSecurity_CheckedChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CheckBoxSecurity.CheckedChanged

        UpdatePreserveChangesCheckBoxes()

    End Sub

    Private Sub UpdatePreserveChangesCheckBoxes()

        ' Acts only in import mode. In export mode, the combo box handler has already disabled
        ' every preserve checkbox.
        If m_OpStyle = OpStyle.Import Then

            Me.CheckBoxPCSecurity.Enabled = Me.CheckBoxSecurity.Checked
            Me.CheckBoxPCPartFeaturesProcesses.Enabled = Me.CheckBoxPartsFeaturesProcesses.Checked
            Me.CheckBoxPCSpeedFeed.Enabled = Me.CheckBoxSpeedFeed.Checked
            Me.CheckBoxPCDefaultProcess.Enabled = Me.CheckBoxDefaults.Checked
            Me.CheckBoxPCCuttingToolData.Enabled = Me.CheckBoxCuttingTool.Checked

            Windows.Forms.Application.DoEvents()

        End If

    End Sub

    Private Sub ComboBoxOpType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxOpType.SelectedIndexChanged

        ' Changing the mode discards the previous run's messages.
        Me.ListViewStatus.Items.Clear()

        m_OpStyle = CType(CType(sender, ComboBox).SelectedIndex, OpStyle)

        ' First enables all preserve boxes for import only, then narrows them. For example, on
        ' import with Security unchecked, CheckBoxPCSecurity is enabled here and disabled again by
        ' UpdatePreserveChangesCheckBoxes.
        With Me
            .CheckBoxPCCuttingToolData.Enabled = (m_OpStyle = OpStyle.Import)
            .CheckBoxPCDefaultProcess.Enabled = (m_OpStyle = OpStyle.Import)
            .CheckBoxPCSecurity.Enabled = (m_OpStyle = OpStyle.Import)
            .CheckBoxPCSpeedFeed.Enabled = (m_OpStyle = OpStyle.Import)
            .CheckBoxPCPartFeaturesProcesses.Enabled = (m_OpStyle = OpStyle.Import)
        End With

        UpdatePreserveChangesCheckBoxes()

    End Sub

    Private Sub ButtonApply_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonApply.Click

        ' Only import requires the file to exist already, since export creates it.
        If m_OpStyle = OpStyle.Import Then

            If Not IO.File.Exists(Me.TextBoxFilename.Text) Then

                MessageBox.Show(My.Resources.String475, BRIVORIO.CYBERIOManagerUI.UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub

            End If

        End If

        ' Configure the IO components
        m_ImportExport = New ImportExport

        ' A new ImportExport object is built for every run. Because the field is WithEvents, its
        ' events reach the handlers above. The preserve flags are copied even in export mode,
        ' since a disabled checkbox still reports its Checked value.
        With m_ImportExport
            .FileName = Me.TextBoxFilename.Text
            .ProcessCuttingToolData = Me.CheckBoxCuttingTool.Checked
            .ProcessDefaultProcessesData = Me.CheckBoxDefaults.Checked
            .ProcessPartsFeaturesProcessesData = Me.CheckBoxPartsFeaturesProcesses.Checked
            .ProcessSecurityData = Me.CheckBoxSecurity.Checked
            .ProcessSpeedFeedData = Me.CheckBoxSpeedFeed.Checked

            .PreserveCuttingToolData = Me.CheckBoxPCCuttingToolData.Checked
            .PreserveDefaultProcessesData = Me.CheckBoxPCDefaultProcess.Checked
            .PreservePartsFeaturesProcessesData = Me.CheckBoxPCPartFeaturesProcesses.Checked
            .PreserveSpeedFeedData = Me.CheckBoxPCSpeedFeed.Checked
            .PreserveSecurityData = Me.CheckBoxPCSecurity.Checked

            ' Constants are never processed from this form.
            .ProcessConstants = False
        End With

        ' StartProcess must run before the worker starts, so the status list is cleared before the
        ' first message arrives.
        StartProcess()

        BackgroundWorker.RunWorkerAsync()

    End Sub

    Private Sub ButtonGetFile_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonGetFile.Click

        Dim FileName As String = ""

        Select Case m_OpStyle
            Case OpStyle.Export
                FileName = Me.GetSaveFilename()
            Case OpStyle.Import
                FileName = Me.GetOpenFilename()
        End Select

        ' A cancelled dialog returns an empty string and leaves the text box unchanged.
        If FileName <> "" Then
            Me.TextBoxFilename.Text = FileName
        End If

    End Sub

    Private Function GetSaveFilename() As String

        Dim retVal As String = ""
        Dim SaveFileDialog1 As New System.Windows.Forms.SaveFileDialog()

        With SaveFileDialog1

            ' Starts the dialog in the folder of the current path, when one is entered.
            If Me.TextBoxFilename.Text <> "" Then
                .InitialDirectory = IO.Path.GetDirectoryName(Me.TextBoxFilename.Text)
            End If

            .Filter = My.Resources.String473 & " (*.cyberio_bak)|*.cyberio_bak"
            .RestoreDirectory = True
            .Title = My.Resources.String472
            ' With the single filter, AddExtension appends .cyberio_bak when the user types a name
            ' without an extension.
            .AddExtension = True
        End With

        If SaveFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            retVal = SaveFileDialog1.FileName
        End If

        SaveFileDialog1.Dispose()
        Return retVal

    End Function

    Private Function GetOpenFilename() As String

        Dim retVal As String = ""
        Dim OpenFileDialog1 As New System.Windows.Forms.OpenFileDialog

        With OpenFileDialog1
            ' Pre-selects the current path in the dialog.
            .FileName = Me.TextBoxFilename.Text
            .Filter = My.Resources.String473 & " (*.cyberio_bak)|*.cyberio_bak"
            .CheckFileExists = True
            .CheckPathExists = True
            .RestoreDirectory = True
            .Title = My.Resources.String474
            .AddExtension = True
        End With
        If OpenFileDialog1.ShowDialog(Me) = System.Windows.Forms.DialogResult.OK Then
            retVal = OpenFileDialog1.FileName
        End If
        OpenFileDialog1.Dispose()

        ' Returns an empty string on cancel, because File.Exists of an empty string is False. It
        ' also returns an empty string if the chosen file no longer exists.
        If IO.File.Exists(retVal) Then
            Return retVal
        Else
            Return ""
        End If
    End Function
#End Region

#Region "Help Methods"
    Private Sub ShowHelp()
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10533")
    End Sub

#End Region

    ''' <summary>
    ''' F1 opens the help topic. SuppressKeyPress stops the key from also reaching the focused
    ''' control.
    ''' </summary>
    Private Sub frmImportExport_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ShowHelp()
                e.SuppressKeyPress = True
        End Select
    End Sub

#Region "Non-Notifying Members"
    ''' <summary>
    ''' Replaced on every Apply click. The Handles clauses bind to whichever instance is currently
    ''' assigned.
    ''' </summary>
    Private WithEvents m_ImportExport As ImportExport
    ''' <summary>
    ''' Clock time at which the current run started, set by StartProcess.
    ''' </summary>
    Private m_StartTime As TimeSpan
    Private WithEvents T As System.Windows.Forms.Timer
#End Region


End Class
