' Imports a machine file into the local database, and deletes or renames machines already stored
' there. Picking or typing a path parses the comma-split file on the UI thread through the shared
' import manager, which fills in the machine name and version. The Import button then runs the
' database import on a background worker. The second tab loads the Machines table into a combo box
' on demand. Delete and rename each run on their own worker against the shared OleDb connection,
' compact the database file, and then force a reload of that list. FormClosing holds the dialog
' open while the import or delete worker is running.
Imports System.ComponentModel
Imports System.IO
Imports BRIVORIO.TALRINIX.Methods
Imports System.Data.OleDb
Imports BRIVORIO.TALRINIX.DataHelpers
Imports System.Collections.Generic
Imports System.Linq

Public Class ImportData

    ''' <summary>
    ''' Path of the chosen machine file. It is set by the browse button and by the file text box,
    ''' and cleared when that box is blank.
    ''' </summary>
    Private strFileName As String
    ''' <summary>
    ''' Reporter for the import worker. The import ProgressChanged handler reads TaskCount from it
    ''' to size the progress bar.
    ''' </summary>
    Private _notifier As ITaskNotify
    ''' <summary>
    ''' Reporter for the delete worker. PerformDelete sets its TaskCount to the total number of
    ''' dependent rows before deleting.
    ''' </summary>
    Private _deleteNotifier As ITaskNotify
    ''' <summary>
    ''' Cleared after each import, delete or rename so that LoadMachineList will read the Machines
    ''' table again.
    ''' </summary>
    Private _machineListLoaded As Boolean
    ''' <summary>
    ''' Set when a close is refused because a worker is busy. The import and delete completion
    ''' handlers then close the dialog themselves.
    ''' </summary>
    Private _closePending As Boolean
    ''' <summary>
    ''' Written by PerformDelete on the worker thread and read in the delete completion handler to
    ''' decide whether to show the deleted message.
    ''' </summary>
    Private _machineDeleteFound As Boolean

    ''' <summary>
    ''' Shared by the machine-list, delete and rename code, each of which closes it after use. It is
    ''' also handed to the import, and is Nothing until one of those has created it.
    ''' </summary>
    Private _localConnection As OleDbConnection
    Private _importManager As Methods.ImportExportEntities
    ''' <summary>
    ''' Machine the delete and rename workers act on. It is set from the combo box selection.
    ''' </summary>
    Private _currentMachine As LocalMachineItem

    Public Sub New()
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        Me.pbImport.Value = 0
        ' Each notifier wraps its own worker, so progress from the import and from the delete goes
        ' to separate ProgressChanged handlers.
        _notifier = New WorkerNotifier(BackgroundWorkerImportData)
        _deleteNotifier = New WorkerNotifier(BackgroundWorkerDeleteData)
        _importManager = New Methods.ImportExportEntities()

        ' Any open MainDatabaseConnection is closed as soon as this dialog is constructed.
        If Not MainDatabaseConnection Is Nothing Then
            If MainDatabaseConnection.State = ConnectionState.Open Then
                MainDatabaseConnection.Close()
            End If
        End If

    End Sub

    ''' <summary>
    ''' Reads every line split on commas and parses it on the UI thread. EndOfStream is tested
    ''' before each read, so an empty file yields an empty list.
    ''' </summary>
    Private Sub ReadFile()
        Dim fs As New IO.StreamReader(strFileName)
        Dim myContents As List(Of String())
        Try
            myContents = New List(Of String())
            Do Until fs.EndOfStream
                myContents.Add(fs.ReadLine().Split(","c))
            Loop
            Dim impX As New Methods.ImportExportEntities

            ' The manager parses the rows and sets MachineName and Version. Writing MachineName
            ' into the text box raises its TextChanged, which re-enables Import.
            Me._importManager.ProcessFileOutput(_notifier, myContents)
            Me.txtMachineName.Text = _importManager.MachineName
            Me.lblImportVersion.Text = Me._importManager.Version
        Finally
            ' The reader is disposed even when parsing throws.
            If fs IsNot Nothing Then
                fs.Dispose()
            End If
        End Try
    End Sub

    Private Sub btnClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click
        ' While an import is running this button leaves the dialog open. Setting DialogResult on a
        ' modal form closes it.
        If Not BackgroundWorkerImportData.IsBusy Then
            Me.DialogResult = Windows.Forms.DialogResult.OK
        End If
    End Sub

    Private Sub btnImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnImport.Click

        ' Import needs an existing file and a non-blank machine name. The name as edited by the
        ' user is copied back into the manager before the worker reads it.
        If CheckFilesExistence() AndAlso Not String.IsNullOrEmpty(Me.txtMachineName.Text.Trim()) Then
            Me._importManager.MachineName = Me.txtMachineName.Text

            ' The tabs and the Import button stay disabled until the import completion handler
            ' turns them back on.
            Me.tbOptions.Enabled = False

            Me.btnImport.Enabled = False

            Me.pnProgress.Visible = True
            Me.lblPercentCompletion.Text = String.Empty
            Me.BackgroundWorkerImportData.RunWorkerAsync()

        End If
    End Sub

    Private Function CheckFilesExistence() As Boolean
        Dim bFilesExist As Boolean = False
        If System.IO.File.Exists(strFileName) Then
            bFilesExist = True
        End If

        Return bFilesExist
    End Function

    Private Sub BackgroundWorkerImportData_DoWork(ByVal sender As Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerImportData.DoWork
        ' e.Cancel is only checked here at the start; once ImportToDatabase begins, this handler
        ' does not look at cancellation again.
        If e.Cancel Then
            Exit Sub
        ElseIf Not (String.IsNullOrEmpty(Me.strFileName)) Then
            ' _localConnection is whichever connection the machine-list, delete or rename code
            ' last set up.
            _importManager.ImportToDatabase(_notifier, _localConnection)
        Else
            MessageBox.Show(My.Resources.ImportMissingMachineFile, My.Resources.DalvoViaMessage, MessageBoxButtons.OK)
        End If
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnCancel.Click

        If BackgroundWorkerImportData.IsBusy Then
            ' If the user answers No, the import keeps running and the dialog stays open.
            If MessageBox.Show(My.Resources.ImportCancelMessage, My.Resources.DalvoViaMessage, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                ' CancelAsync only sets CancellationPending; FormClosing defers the close until
                ' the worker has stopped.
                BackgroundWorkerImportData.CancelAsync()
                Me.DialogResult = Windows.Forms.DialogResult.Cancel
                Me.Close()
            Else
                Exit Sub
            End If
        Else
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
        End If

    End Sub

    Private Sub BackgroundWorkerImportData_RunWorkerCompleted(ByVal sender As Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerImportData.RunWorkerCompleted
        ' By the time this handler runs the worker is no longer busy, so this Close gets past the
        ' FormClosing guard and does not re-enter the pending state.
        If _closePending Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        Me.btnImport.Enabled = True
        Me.tbOptions.Enabled = True
        Me.pnProgress.Visible = False
        If e.Error IsNot Nothing Then
            lblStatusMessage.Text = My.Resources.ImportError
            MessageBox.Show(My.Resources.ImportError, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            ' A finished import may have added a machine, so the list is marked stale and reloads
            ' on the next visit to the second tab.
            _machineListLoaded = False
        End If
    End Sub

    Private Sub btnBrowse_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnBrowse.Click
        Dim filePicker As New OpenFileDialog
        ' The dialog opens in the folder remembered from the last pick. The folder of the new pick
        ' is then saved for next time.
        If Not String.IsNullOrEmpty(My.Settings.LastSelectedPath) Then
            filePicker.InitialDirectory = My.Settings.LastSelectedPath
        End If
        filePicker.Filter = "Talvevio Vision Machine file (*.dat)|*.dat"
        If filePicker.ShowDialog() = Windows.Forms.DialogResult.OK Then
            If Not String.IsNullOrEmpty(filePicker.FileName) AndAlso System.IO.File.Exists(filePicker.FileName) Then
                ' Assigning the path raises txtMachineFile_TextChanged, which reads and parses the
                ' file straight away.
                txtMachineFile.Text = filePicker.FileName
                If System.IO.File.Exists(filePicker.FileName) Then
                    Me.txtMachineFile.Text = filePicker.FileName
                    Me.strFileName = filePicker.FileName
                    Dim selectedFile As FileInfo = New FileInfo(filePicker.FileName)
                    My.Settings("LastSelectedPath") = selectedFile.Directory.FullName
                    My.Settings.Save()
                End If
            End If
        End If

    End Sub

    Private Sub ImportData_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing
        ' A close is refused only while the import or delete worker runs. The completion handler
        ' of that worker then performs the close because _closePending is set.
        If BackgroundWorkerImportData.IsBusy OrElse BackgroundWorkerDeleteData.IsBusy Then
            _closePending = True
            e.Cancel = True
            Exit Sub
        End If
        ' The shared connection is closed and disposed only once no worker can still be using it.
        If _localConnection IsNot Nothing Then

            If _localConnection.State = ConnectionState.Open Then
                _localConnection.Close()
            End If
            _localConnection.Dispose()
        End If
    End Sub

    Private Sub ImportData_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Import stays off until a valid file path is entered.
        Me.btnImport.Enabled = False
    End Sub

    Private Sub txtMachineFile_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtMachineFile.TextChanged

        ' Each edit that leaves an existing file path in the box parses that file again on the UI
        ' thread. For example, typing a path character by character triggers ReadFile only once
        ' the text names a real file.
        If Not String.IsNullOrEmpty(txtMachineFile.Text.Trim()) Then
            strFileName = txtMachineFile.Text
            If System.IO.File.Exists(strFileName) Then

                Me.btnImport.Enabled = True
                ReadFile()
            Else

                Me.btnImport.Enabled = False
            End If
        Else

            ' A blank path clears strFileName, so CheckFilesExistence and the import worker both
            ' see no file.
            strFileName = ""
            Me.btnImport.Enabled = False
        End If
    End Sub

    Private Sub BackgroundWorkerImportData_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerImportData.ProgressChanged
        Try

            ' The bar maximum tracks the notifier's task count, so ProgressPercentage is treated
            ' as a task index rather than a percentage.
            If _notifier.TaskCount <> pbImport.Maximum Then
                pbImport.Maximum = _notifier.TaskCount
            End If
            If e.UserState IsNot Nothing Then

                lblStatusMessage.Text = e.UserState.ToString

            Else
                lblStatusMessage.Text = My.Resources.ImportingData
            End If
            ' A value of -1 updates only the status text. Otherwise the label shows index over
            ' maximum, so index 30 of 120 tasks is formatted as about 25 percent.
            If Not e.ProgressPercentage = -1 Then

                pbImport.Value = e.ProgressPercentage
                ' Any exception raised in this handler, for example from setting the bar value, is
                ' caught and ignored.
                Me.lblPercentCompletion.Text = (e.ProgressPercentage / pbImport.Maximum).ToString("p")
            End If

        Catch ex As Exception

        End Try

    End Sub

    Public Sub FinalizeTasks()
        Try

        Catch ex As Exception
            lblStatusMessage.Text = My.Resources.ImportError
        End Try
    End Sub

    Private Sub LoadMachineList()
        ' The list is read only when it is marked stale. Import, delete and rename clear the flag
        ' to force a fresh read.
        If Not _machineListLoaded Then
            Dim userPath As String = GetUserPath()
            Dim OledbBuilder As New OleDbConnectionStringBuilder With {.Provider = "Microsoft.Jet.OLEDB.4.0", .DataSource = userPath}
            ' The suffix opens the Jet file in Share Deny None mode.
            Dim cnstr As String = OledbBuilder.ConnectionString & ";Mode=Share Deny None"
            Dim ado As New DalvoViaADOManager
            Dim myMachines As New List(Of LocalMachineItem)

            ' An existing connection is only closed here and keeps its current connection string;
            ' a new one gets the string built above.
            If _localConnection IsNot Nothing Then
                If _localConnection.State = ConnectionState.Open Then
                    _localConnection.Close()
                End If
            Else
                _localConnection = New OleDbConnection(cnstr)
            End If
            _localConnection.Open()

            Dim machinesTable As DataSet = AdoHelper.FillTable("Machines", _localConnection, AdoHelper.SelectAll("Machines"))
            For Each row As DataRow In machinesTable.Tables("Machines").Rows
                ' Description becomes the displayed Name, ItemValue becomes the Code, and Version
                ' is copied as it stands.
                myMachines.Add(New LocalMachineItem With {.Name = CType(row.Item("Description"), String), .Code = CType(row.Item("ItemValue"), String), .Version = CType(row.Item("Version"), String)})
            Next
            If _localConnection.State = ConnectionState.Open Then
                _localConnection.Close()
            End If
            ' DisplayMember binds to the Name property, which is why LocalMachineItem exposes Name
            ' as a property and not as a field.
            cbMachines.DisplayMember = "Name"
            cbMachines.DataSource = myMachines
            _machineListLoaded = True

            ' Delete is enabled once at least one machine is listed. This method never disables
            ' it.
            If myMachines.Count > 0 Then
                btnDelete.Enabled = True
            End If
        End If

    End Sub

    Private Sub txtMachineName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMachineName.TextChanged
        'Check file name populated
        btnImport.Enabled = Not (String.IsNullOrEmpty(txtMachineFile.Text.Trim))
    End Sub

    Private Sub tbOptions_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles tbOptions.SelectedIndexChanged
        ' Tab index 1 holds the machine list, which is loaded on first visit and again after any
        ' change.
        If tbOptions.SelectedIndex = 1 Then
            LoadMachineList()
        End If
    End Sub

    Private Sub cbMachines_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cbMachines.SelectedIndexChanged
        If cbMachines.SelectedItem IsNot Nothing Then
            Dim selectedMachine As LocalMachineItem = DirectCast(cbMachines.SelectedItem, LocalMachineItem)
            _currentMachine = selectedMachine
            lblMachineId.Text = selectedMachine.Code
            lblVersion.Text = selectedMachine.Version
            ' The rename box is filled with the current name. Its TextChanged handler then finds
            ' the text equal to the name and disables Rename.
            txtUpdatedMachineName.Text = _currentMachine.Name
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        DeleteMachine()
    End Sub

    Private Sub PerformDelete()

        If _currentMachine Is Nothing Then
            Exit Sub
        End If

        ' The selection is copied once, so the whole delete works on a single machine even if the
        ' field changes.
        Dim localMachine As LocalMachineItem = _currentMachine
        Dim userPath As String = GetUserPath()

        Dim OledbBuilder As New OleDbConnectionStringBuilder With {.Provider = "Microsoft.Jet.OLEDB.4.0", .DataSource = userPath}
        Dim cnstr As String = OledbBuilder.ConnectionString & ";Mode=Share Deny None"
        ' The connection string is reset here, with the same share mode as LoadMachineList, before
        ' reopening.
        If _localConnection IsNot Nothing Then
            If _localConnection.State = ConnectionState.Open Then
                _localConnection.Close()
            End If
            _localConnection.ConnectionString = cnstr
        Else
            _localConnection = New OleDbConnection(cnstr)
        End If


        _localConnection.Open()

        Dim machinesTable As DataSet = AdoHelper.FillTable("Machines", _localConnection, AdoHelper.SelectAll("Machines"))

        Dim machineFound As Boolean = False
        Dim machineId As String = String.Empty
        For Each row As DataRow In machinesTable.Tables("Machines").Rows
            ' The first row whose Description matches the name, ignoring case, supplies the Id.
            ' Any later rows with the same description are not touched.
            If row("Description").ToString().Equals(localMachine.Name, StringComparison.OrdinalIgnoreCase) Then
                machineId = row("Id").ToString()
                machineFound = True
                Exit For
            End If
        Next

        _machineDeleteFound = machineFound
        If machineFound Then
            Dim tablesDSList As List(Of DataSet) = DatabaseTools.GetMachineDatasetDependenciesList(machineId, _localConnection)
            'Get the total count
            Dim totalCount As Integer = 0
            For Each tableDS As DataSet In tablesDSList
                totalCount += tableDS.Tables(0).Rows.Count
            Next
            _deleteNotifier.TaskCount = totalCount
            _deleteNotifier.CurrentIndex = 0
            For Each tableDs As DataSet In tablesDSList
                ' AcceptChanges leaves every row Unchanged, so Delete marks each one as Deleted
                ' and keeps it in the table instead of removing it. UpdateDatabases can then send
                ' the rows as deletions.
                tableDs.AcceptChanges()
                tableDs.Tables(0).AcceptChanges()
                ' Rows are deleted from last to first so that the indexes still to be visited stay
                ' valid.
                For i As Integer = tableDs.Tables(0).Rows.Count - 1 To 0 Step -1
                    tableDs.Tables(0).Rows(i).Delete()
                Next
                DatabaseTools.UpdateDatabases(tableDs, _localConnection, _deleteNotifier, My.Resources.DeletingMachine, False)
            Next
        End If

        ' The connection is closed before the file is compacted. Compaction runs whether or not
        ' the machine was found.
        If _localConnection.State = ConnectionState.Open Then
            _localConnection.Close()
        End If
        DatabaseTools.CompactDatabase(userPath)

    End Sub

    Private Sub DeleteMachine()
        ' Nothing starts unless the user confirms and an item is selected. The selection is
        ' captured here so the worker does not read the combo box.
        Dim result As DialogResult = MessageBox.Show(My.Resources.MachineDeleteWarning, My.Resources.DalvoViaMessage, MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
        If result = Windows.Forms.DialogResult.Yes Then
            If cbMachines.SelectedItem Is Nothing Then
                Exit Sub
            End If
            _currentMachine = DirectCast(cbMachines.SelectedItem, LocalMachineItem)
            tbOptions.Enabled = False
            pnProgress.Visible = True
            pbImport.Value = 0
            lblPercentCompletion.Text = String.Empty
            BackgroundWorkerDeleteData.RunWorkerAsync()
        End If

    End Sub

    Private Sub BackgroundWorkerDeleteData_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerDeleteData.DoWork
        PerformDelete()
    End Sub

    Private Sub BackgroundWorkerDeleteData_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerDeleteData.RunWorkerCompleted
        If _closePending Then
            Me.DialogResult = Windows.Forms.DialogResult.Cancel
            Me.Close()
            Exit Sub
        End If
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        ElseIf _machineDeleteFound Then
            MessageBox.Show(My.Resources.MachineDeleted, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' The list reloads after every delete attempt, successful or not, and then the tabs are
        ' re-enabled.
        _machineListLoaded = False
        LoadMachineList()
        pnProgress.Visible = False
        tbOptions.Enabled = True
    End Sub

#Region "Machine rename"
    Private Sub txtUpdatedMachineName_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtUpdatedMachineName.TextChanged
        ' Rename is available only when a machine is selected and the text is non-blank and
        ' differs from its name, ignoring case.
        If _currentMachine IsNot Nothing AndAlso Not txtUpdatedMachineName.Text.Equals(_currentMachine.Name, StringComparison.OrdinalIgnoreCase) AndAlso Not String.IsNullOrEmpty(txtUpdatedMachineName.Text.Trim()) Then
            btnRename.Enabled = True
        Else
            btnRename.Enabled = False
        End If
        ' The worker reads this field rather than the text box.
        NewMachineName = txtUpdatedMachineName.Text
    End Sub

    Private NewMachineName As String = String.Empty

    Private Sub btnRename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRename.Click
        tbOptions.Enabled = False
        BackgroundWorkerRenameData.RunWorkerAsync()
    End Sub

    Private Sub UpdateMachineName(ByVal oldName As String, ByVal newName As String)
        ' No change is made when either name is empty or the two match ignoring case.
        If String.IsNullOrEmpty(oldName) Or String.IsNullOrEmpty(newName) Or oldName.Equals(newName, StringComparison.OrdinalIgnoreCase) Then
            Exit Sub
        End If


        Dim localMachine As LocalMachineItem = _currentMachine
        Dim userPath As String = GetUserPath()

        Dim OledbBuilder As New OleDbConnectionStringBuilder With {.Provider = "Microsoft.Jet.OLEDB.4.0", .DataSource = userPath}
        Dim cnstr As String = OledbBuilder.ConnectionString
        If _localConnection IsNot Nothing Then
            If _localConnection.State = ConnectionState.Open Then
                _localConnection.Close()
            End If
            _localConnection.ConnectionString = cnstr
        Else
            _localConnection = New OleDbConnection(cnstr)
        End If


        _localConnection.Open()

        Dim machinesTable As DataSet = AdoHelper.FillTable("Machines", _localConnection, AdoHelper.SelectAll("Machines"))

        Dim machineFound As Boolean = False

        For Each row As DataRow In machinesTable.Tables("Machines").Rows
            ' Only the first row whose Description matches oldName, ignoring case, is renamed, and
            ' only the Description column changes.
            If row("Description").ToString().Equals(oldName, StringComparison.OrdinalIgnoreCase) Then
                row.Item("Description") = newName
                machineFound = True
                Exit For
            End If
        Next

        If machineFound Then
            Dim engine As dao.DBEngine = New dao.DBEngineClass()
            engine.SetOption(62, 20000000)
            ' The modified Machines set is written back without a progress notifier, so the rename
            ' shows no progress bar.
            DatabaseTools.UpdateDatabases(machinesTable, _localConnection, Nothing, My.Resources.Processing, True)
        End If

        If _localConnection.State = ConnectionState.Open Then
            _localConnection.Close()
        End If
        DatabaseTools.CompactDatabase(userPath)

    End Sub

    Private Sub BackgroundWorkerRenameData_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerRenameData.DoWork
        If e.Cancel Then
            Exit Sub
        Else
            UpdateMachineName(_currentMachine.Name, NewMachineName)
        End If
    End Sub

    Private Sub BackgroundWorkerRenameData_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorkerRenameData.RunWorkerCompleted
        ' The renamed message appears whenever no exception was raised, including when
        ' UpdateMachineName returned early or found no matching row.
        If e.Error IsNot Nothing Then
            MessageBox.Show(e.Error.Message, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Else
            MessageBox.Show(My.Resources.MachineRenamed, My.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        _machineListLoaded = False
        LoadMachineList()
        tbOptions.Enabled = True
    End Sub
#End Region


#Region "Machine Delete functions"

    Private Sub BackgroundWorkerDeleteData_ProgressChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ProgressChangedEventArgs) Handles BackgroundWorkerDeleteData.ProgressChanged
        ' Progress values above the maximum pin the bar at full and leave the percent label as it
        ' was.
        If _deleteNotifier.TaskCount <> pbImport.Maximum Then
            pbImport.Maximum = _deleteNotifier.TaskCount
        End If
        If e.UserState IsNot Nothing Then
            lblStatusMessage.Text = e.UserState.ToString
        Else
            lblStatusMessage.Text = My.Resources.DeletingMachine
        End If
        If Not e.ProgressPercentage = -1 Then
            If e.ProgressPercentage > pbImport.Maximum Then
                pbImport.Value = pbImport.Maximum
            Else
                pbImport.Value = e.ProgressPercentage
                lblPercentCompletion.Text = (e.ProgressPercentage / pbImport.Maximum).ToString("p")
            End If

        End If
    End Sub

#End Region

    ''' <summary>
    ''' One row of the Machines table as shown in the combo box. Only Name is a property, which the
    ''' DisplayMember binding needs; Code and Version are read directly as fields.
    ''' </summary>
    Public Class LocalMachineItem
        Private _name As String = String.Empty
        Public Code As String
        Public Version As String

        Public Property Name() As String
            Get
                Return _name
            End Get
            Set(ByVal value As String)
                _name = value
            End Set
        End Property


    End Class

End Class
