''' <summary>
''' Runs the database setup on a background worker while a timer animates the progress bar and
''' updates an elapsed-time label. Messages raised by the DatabaseSetup object go through
''' ReportProgress, so the ProgressChanged handler adds them to the status list on the UI thread.
''' When the worker completes, StopProcess stops the timer and turns the exit and report buttons
''' back on. The report is rebuilt from the ImportExportEventArgs stored in each list item's Tag. It
''' can be saved to a .log file or copied to the clipboard. The form refuses to close while the
''' worker is busy.
''' </summary>
Public Class frmDBSetUp

    ''' <summary>
    ''' Created anew on every StartProcess call; its ticks only drive the progress animation and the
    ''' elapsed-time text, not the setup itself.
    ''' </summary>
    Private WithEvents m_Timer As Timer

    ''' <summary>
    ''' Stored as a time of day; the timer subtracts it from the current time of day to get the
    ''' elapsed time.
    ''' </summary>
    Private m_StartTime As New TimeSpan
    ''' <summary>
    ''' Declared WithEvents so that its three events reach the handlers in the region below once an
    ''' instance is assigned.
    ''' </summary>
    Private WithEvents m_DatabaseSetup As DatabaseSetup
    Private m_toolTip As ToolTip
    ''' <summary>
    ''' Set only by the constructor and passed unchanged to SetUpDatabase in DoWork.
    ''' </summary>
    Private m_bCheckVersion As Boolean

    Public Sub New(ByVal bCheckVersion As Boolean)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        m_bCheckVersion = bCheckVersion
    End Sub

    Private Sub frmDBSetUp_FormClosing(sender As Object, e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Cancelling here keeps the form open until RunWorkerCompleted has run; the tooltip is
        ' disposed only when the close goes ahead.
        If Me.BackgroundWorkerDBSetup.IsBusy Then
            e.Cancel = True
        Else
            Me.m_toolTip.Dispose()
        End If
    End Sub


    Private Sub frmDBSetUp_Load(sender As Object, e As System.EventArgs) Handles MyBase.Load
        ' Held in the form's components, so disposing the form also disposes the tooltip.
        Me.m_toolTip = New ToolTip(Me.components)
        Me.m_toolTip.SetToolTip(ButtonSaveReport, My.Resources.String476)
        Me.m_toolTip.SetToolTip(ButtonReportToClipboard, My.Resources.String477)

        ' The report buttons stay disabled until the worker finishes, so a report is never built
        ' from a partial list.
        Me.ButtonSaveReport.Enabled = False
        Me.ButtonReportToClipboard.Enabled = False

        StartProcess()
    End Sub

    Private Sub StartProcess()
        ' This must be assigned before RunWorkerAsync, because DoWork uses it and the WithEvents
        ' assignment connects its event handlers.
        m_DatabaseSetup = New DatabaseSetup
        m_StartTime = DateTime.Now.TimeOfDay
        Me.ListViewStatus.Items.Clear()

        m_Timer = New Timer
        ' A tick every 10 ms keeps the bar moving; each tick also calls DoEvents.
        m_Timer.Interval = 10
        m_Timer.Start()
        m_Timer.Enabled = True

        Me.ButtonExit.Enabled = False
        Me.ButtonReportToClipboard.Enabled = False
        Me.ButtonSaveReport.Enabled = False

        ' Started last, after the list is cleared and the buttons are disabled, so that no message
        ' arrives at a stale list.
        Me.BackgroundWorkerDBSetup.RunWorkerAsync()
    End Sub

    ''' <summary>
    ''' Called from RunWorkerCompleted whether or not setup failed; it resets the bar and re-enables
    ''' every button that StartProcess disabled.
    ''' </summary>
    Private Sub StopProcess()
        If Not m_Timer Is Nothing Then
            m_Timer.Stop()
            m_Timer.Dispose()
        End If
        Me.ProgressBar1.Value = 0
        Me.ButtonExit.Enabled = True

        Me.ButtonSaveReport.Enabled = True
        Me.ButtonReportToClipboard.Enabled = True
    End Sub


    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Timer.Tick
        With Me.ProgressBar1
            ' The bar wraps instead of stopping: with Minimum 0 and Maximum 100, the values run
            ' 99, 100, 1, 2 and so on, so it cycles for as long as the worker runs.
            If .Value = .Maximum Then
                .Value = .Minimum
            End If
            .Value += 1
        End With

        Dim StopTime As TimeSpan = DateTime.Now.TimeOfDay
        ' Elapsed time is the current time of day minus m_StartTime, formatted by
        ' Utilities.GetFormatedTime.
        Dim dblCurrentLength As String = Utilities.GetFormatedTime(StopTime.Subtract(m_StartTime))
        Me.LabelEllapsedTime.Text = My.Resources.String486 & " " & dblCurrentLength

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub BackgroundWorker_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerDBSetup.DoWork
        m_DatabaseSetup.SetUpDatabase(m_bCheckVersion)
    End Sub

    Private Sub BackgroundWorker_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerDBSetup.ProgressChanged
        'Get the UserSate from the event arguments
        Dim EventArg As ImportExportEventArgs = CType(e.UserState, ImportExportEventArgs)
        Dim strType As String = Utilities.GetEventTypeString(EventArg.MessageType)
        Dim oItem As New ListViewItem
        oItem.Tag = EventArg
        ' The image index is the numeric value of MessageType, so the list's images must follow
        ' the order of that enum.
        oItem.ImageIndex = CInt(EventArg.MessageType)

        oItem.Text = strType
        oItem.SubItems.Add(EventArg.Time)
        oItem.SubItems.Add(EventArg.Message)
        Me.ListViewStatus.Items.Add(oItem)
        ' Scrolls to the item just added, so the newest message is always in view.
        Me.ListViewStatus.EnsureVisible(Me.ListViewStatus.Items.Count - 1)

        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub BackgroundWorker_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerDBSetup.RunWorkerCompleted
        Me.StopProcess()
        ' e.Error holds any exception that SetUpDatabase threw inside DoWork; it is shown after
        ' the buttons have been re-enabled.
        If Not e.Error Is Nothing Then
            MessageBox.Show(e.Error.Message, My.Resources.String482, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
        Dim StopTime As DateTime = DateTime.Now
        Dim strTime As String = StopTime.Subtract(m_StartTime).ToString
    End Sub

#Region "Database setup event handlers"
    Private Sub m_DatabaseSetup_OnBeginOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_DatabaseSetup.OnBeginOperation
        WriteOutputMessage(e)
    End Sub

    Private Sub m_DatabaseSetup_OnEndOperation(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_DatabaseSetup.OnEndOperation
        WriteOutputMessage(e)
    End Sub

    Private Sub m_DatabaseSetup_OutputMessage(ByVal Sender As Object, ByVal e As ImportExportEventArgs) Handles m_DatabaseSetup.OutputMessage
        WriteOutputMessage(e)
    End Sub

    Private Sub WriteOutputMessage(ByVal EventArg As ImportExportEventArgs)
        ' The percentage is always 0 because the handler reads only UserState.
        Me.BackgroundWorkerDBSetup.ReportProgress(0, EventArg)
    End Sub

#End Region

    Private Sub ListViewStatus_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatus.DoubleClick

        Dim EventArg As ImportExportEventArgs = Nothing
        Try
            ' SelectedItems(0) throws when nothing is selected; the catch leaves EventArg as
            ' Nothing, so the method returns without showing anything.
            EventArg = CType(Me.ListViewStatus.SelectedItems(0).Tag, ImportExportEventArgs)
        Catch ex As Exception

        End Try
        If EventArg Is Nothing Then Return

        Dim strType As String = Utilities.GetEventTypeString(EventArg.MessageType)

        Dim strExceptionMessage As String = String.Empty
        If Not EventArg.Exception Is Nothing Then
            strExceptionMessage = EventArg.Exception.Message
        Else
            strExceptionMessage = ""
        End If

        Dim strText As New System.Text.StringBuilder
        With strText
            .Append(My.Resources.String478 & " " & strType).Append(vbNewLine)
            .Append(My.Resources.String479 & " " & EventArg.Time).Append(vbNewLine)
            .Append(My.Resources.String480 & " " & EventArg.Message).Append(vbNewLine).Append(vbNewLine)

            ' The exception section is added only when the message carried an exception with a
            ' non-empty message.
            If Not strExceptionMessage = "" Then
                .Append(My.Resources.String481).Append(vbNewLine).Append(vbNewLine)
                .Append(strExceptionMessage)
            End If

        End With

        ' Display a message to the user.
        Select Case EventArg.MessageType
            ' Only these three styles show a box; any other MessageType value shows nothing on
            ' double-click.
            Case ImportExport.MessageOutputStyle.Warning
                MessageBox.Show(strText.ToString, My.Resources.String482, MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
            Case ImportExport.MessageOutputStyle.Information
                MessageBox.Show(strText.ToString, My.Resources.String482, MessageBoxButtons.OK, MessageBoxIcon.Information)
            Case ImportExport.MessageOutputStyle.CriticalError
                MessageBox.Show(strText.ToString, My.Resources.String482, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub
    Private Sub ListViewStatus_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListViewStatus.SelectedIndexChanged

    End Sub

#Region "Buttons"
    Private Sub ButtonListBox1_Load(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ButtonExit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonExit.Click
        ' Disposing the form closes it; this button is enabled only after the worker has
        ' completed.
        Me.Dispose()
    End Sub

    Private Sub ButtonSaveReport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonSaveReport.Click
        Dim strFilePath As String = GetSaveFileName()
        ' An empty path means the dialog was cancelled or returned no name, so nothing is written.
        If strFilePath = "" Then Return
        Dim strText As String = GetReportText()
        Utilities.WriteTextFile(strFilePath, strText, False)
    End Sub

    Private Function GetReportText() As String
        Dim strText As New System.Text.StringBuilder

        For Each item As ListViewItem In Me.ListViewStatus.Items
            Dim EventArg As ImportExportEventArgs = Nothing
            Try
                EventArg = CType(item.Tag, ImportExportEventArgs)
            Catch ex As Exception

            End Try
            ' If any item's Tag is not an ImportExportEventArgs, the whole report becomes an empty
            ' string, not just that entry; an empty list also gives an empty string.
            If EventArg Is Nothing Then Return ""
            Dim strType As String = Utilities.GetEventTypeString(EventArg.MessageType)
            Dim strExceptionMessage As String = String.Empty
            If Not EventArg.Exception Is Nothing Then
                strExceptionMessage = EventArg.Exception.Message
            Else
                strExceptionMessage = ""
            End If

            ' Each entry is a type line, a time line, a message line, an optional exception line,
            ' then a blank line that separates it from the next entry.
            strText.AppendLine(My.Resources.String483 & " " & Utilities.GetEventTypeString(EventArg.MessageType))
            strText.AppendLine(My.Resources.String479 & " " & EventArg.Time)
            strText.AppendLine(My.Resources.String480 & " " & EventArg.Message)
            If Not EventArg.Exception Is Nothing Then
                strText.AppendLine(My.Resources.String481 & " " & EventArg.Exception.Message)
            End If
            strText.AppendLine()
        Next

        Return strText.ToString()

    End Function

    Private Function GetSaveFileName() As String
        Dim saveFileDialog As New System.Windows.Forms.SaveFileDialog
        ' A Static local keeps the chosen filter index from one save to the next on this form
        ' instance.
        Static filterIndex As Integer = 1
        With saveFileDialog
            .AddExtension = True
            .Filter = My.Resources.String485 & " (*.log)|*.log"
            .Title = My.Resources.String484
            .FilterIndex = filterIndex
            .FileName = "DatabaseSetup.log"
        End With

        Dim dlgResult As DialogResult = saveFileDialog.ShowDialog(Me.Parent)
        filterIndex = saveFileDialog.FilterIndex
        If dlgResult = Windows.Forms.DialogResult.OK _
            AndAlso Not saveFileDialog.FileName = "" Then
            Return saveFileDialog.FileName
        End If

        Return ""
    End Function

    Private Sub ButtonReportToClipboard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonReportToClipboard.Click
        Dim strText As String = GetReportText()
        ' An empty report leaves the clipboard untouched; any exception from the Clipboard calls
        ' is caught and ignored.
        If Not strText = "" Then
            Try
                Clipboard.Clear()
                Clipboard.SetData("Text", strText)
            Catch ex As Exception
            End Try
        End If
    End Sub
#End Region
End Class
