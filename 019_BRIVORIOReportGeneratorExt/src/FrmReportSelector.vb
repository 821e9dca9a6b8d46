' Lists report template folders from the application data and user data template locations and
' lets the user create reports or user tool files for the open document from the chosen folder,
' optionally launching a configured program afterwards. The shared AddInApp, created in the
' constructor and disposed when the form is disposed, supplies the host application, its document
' and the settings used throughout. Long actions are bracketed by StartProcessing and
' StopProcessing, which share the bActive flag to lock the controls, block closing and drive the
' looping progress bar. ReportItem wraps each folder path so the list box shows a short name but
' keeps the full path.
Imports System.IO

Friend Class FrmReportSelector
    Inherits System.Windows.Forms.Form
    Dim RootFolder As DirectoryInfo

    ''' <summary>
    ''' Shared, so constructing another form replaces the instance that every method of this class
    ''' reads.
    ''' </summary>
    Friend Shared AddInApp As AddInApplication

    Public Sub New(ByVal App As Esprit.Application)
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        AddInApp = New AddInApplication(App)

        'Add any initialization after the InitializeComponent() call
    End Sub

    ''' <summary>
    ''' Disposal errors are swallowed so closing the form never raises from here; exiting through
    ''' the menu reaches this handler via Dispose(True).
    ''' </summary>
    Private Sub FrmReportSelector_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        Try
            If Not AddInApp Is Nothing Then
                AddInApp.Dispose()
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub FrmReportSelector_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        FillReportList()

        If AddInApp.espApplication.Document.MachiningType = EspritConstants.espMachiningType.espUndefined Then
        End If

        Try
            ' With no operations there is nothing to report on, so the creation and user tool
            ' commands start disabled; any failure reading the document is treated the same way.
            If AddInApp.espApplication.Document.Operations.Count = 0 Then
                ButtonOK.Enabled = False
                MenuItemCreateReports.Enabled = False
                ButtonUserTool.Enabled = False
            End If
        Catch ex As Exception
            ButtonOK.Enabled = False
            ButtonUserTool.Enabled = False
            MenuItemCreateReports.Enabled = False
        End Try

    End Sub

    ''' <summary>
    ''' Rebuilds the list from scratch each time, so it can be called again after the options dialog
    ''' changes settings.
    ''' </summary>
    Private Sub FillReportList()
        Dim FolderInfo As DirectoryInfo = Nothing
        'find the data path and search for directories

        Dim sPath As String = EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.ReportTemplatesFolder)
        If System.IO.Directory.Exists(sPath) Then
            FolderInfo = New DirectoryInfo(sPath)
        End If

        ' RootFolder keeps the last existing user folder; if the folder no longer exists on a
        ' later call, the earlier value stays.
        sPath = EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ReportTemplatesFolder)
        If System.IO.Directory.Exists(sPath) Then
            Me.RootFolder = New DirectoryInfo(sPath)
        End If

        Me.ListBoxReports.Items.Clear()

        Dim ReportPath As String = AddInApp.Settings.SelectedReport
        Dim TreeViewItem As DirectoryInfo = Nothing
        Dim SelectedDir As DirectoryInfo = Nothing
        Dim SelectedName As String = Nothing
        Try
            ' A missing or invalid stored path leaves SelectedName as Nothing, so no item matches
            ' and the first-item fallback below applies.
            SelectedDir = New DirectoryInfo(ReportPath)
            If SelectedDir.Exists Then
                SelectedName = SelectedDir.Name
            End If
        Catch ex As Exception
        End Try

        If Not FolderInfo Is Nothing Then
            Dim folders() As DirectoryInfo = FolderInfo.GetDirectories("*")
            For Each subpath In folders
                TreeViewItem = subpath
                Dim item As New ReportItem(TreeViewItem.FullName)
                Me.ListBoxReports.Items.Add(item)
                ' Case-insensitive match on the displayed name; when both locations hold a folder
                ' of that name, the user folder's item is added later and ends up selected.
                If LCase(item.Name) = LCase(SelectedName) Then
                    ListBoxReports.SelectedItem = item
                End If
            Next
        End If

        If Not Me.RootFolder Is Nothing Then
            Dim folders() As DirectoryInfo = RootFolder.GetDirectories("*")
            For Each subpath In folders
                TreeViewItem = subpath
                Dim item As New ReportItem(TreeViewItem.FullName)
                Me.ListBoxReports.Items.Add(item)
                If LCase(item.Name) = LCase(SelectedName) Then
                    ListBoxReports.SelectedItem = item
                End If
            Next
        End If

        If Me.ListBoxReports.SelectedItem Is Nothing Then
            Try
                ' Throws on an empty list, which is ignored, leaving nothing selected.
                Me.ListBoxReports.SelectedIndex = 0
            Catch ex As Exception
            End Try
        End If

    End Sub

    ''' <summary>
    ''' StartProcessing is called again inside the overload; the flag is a plain Boolean, so the
    ''' inner StopProcessing already unlocks the form and the outer call repeats it harmlessly.
    ''' </summary>
    Private Sub CreateReports()
        StartProcessing()
        AddInApp.Settings.SetFormatString()
        CreateReports(False)
        StopProcessing()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        CreateReports()
    End Sub

    ''' <summary>
    ''' Assumes a selected item; ButtonUserTool_Click checks for that before calling.
    ''' </summary>
    Private Sub UserTool()
        StartProcessing()
        Dim SelectedReport As String = CType(Me.ListBoxReports.SelectedItem, ReportItem).Path
        Dim rpxtParesent As Reports = Nothing

        Try
            rpxtParesent = New Reports(SelectedReport, AddInApp.espApplication.Document.MachiningType)
            rpxtParesent.CreateUserToolFiles()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            AddInApp.espApplication.CommandProcessingState = False
            StopProcessing()
            Exit Sub
        Finally
            If rpxtParesent IsNot Nothing Then rpxtParesent.Dispose()
        End Try
        StopProcessing()
    End Sub

    Private Sub CreateReports(ByVal XMLONLY As Boolean)

        StartProcessing()

        ' With nothing selected nothing happens, and the form stays locked until the parameterless
        ' CreateReports calls StopProcessing.
        If Me.ListBoxReports.SelectedItem Is Nothing Then
        Else

            Dim ReportPath As ReportItem = CType(Me.ListBoxReports.SelectedItem, ReportItem)
            Dim SelectedReport As String = ReportPath.Path

            Dim rpxtParesent As Reports = Nothing
            Try
                ' The document group is cleared before a new Reports object is built for the
                ' selected folder and the document's machining type.
                AddInApp.espApplication.Document.Group.Clear()
                rpxtParesent = New Reports(SelectedReport, AddInApp.espApplication.Document.MachiningType)
                rpxtParesent.CreateReports()
            Catch ex As Exception
                MessageBox.Show(ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
                AddInApp.espApplication.CommandProcessingState = False
                StopProcessing()
                Exit Sub
            Finally
                If rpxtParesent IsNot Nothing Then rpxtParesent.Dispose()
            End Try

            StopProcessing()

        End If

    End Sub

    Private Sub Options()
        ' Modal, so the list is refilled only after the dialog closes, picking up any changed
        ' settings such as the selected report.
        With New FrmOptions()
            .ShowDialog()
            .Dispose()
        End With

        FillReportList()

    End Sub

    Private Sub ButtonOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOptions.Click
        Options()
    End Sub

    ''' <summary>
    ''' True while an action runs; read by SetControls and the Closing handler.
    ''' </summary>
    Dim bActive As Boolean = False
    Private Sub StartProcessing()

        bActive = True

        AddInApp.espApplication.Processing = True
        AddInApp.espApplication.CommandProcessingState = True
        Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
        Me.LabelMessage.Text = My.Resources.Resources.ProcessingPleaseWait
        SetControls()
        Me.ProgressBar.Value = Me.ProgressBar.Minimum
        ' The work runs on the UI thread, so pending messages are pumped here so the wait cursor,
        ' message and disabled controls appear before it starts.
        System.Windows.Forms.Application.DoEvents()
        Me.Timer1.Start()

    End Sub

    Private Sub StopProcessing()
        bActive = False
        AddInApp.espApplication.Processing = False
        AddInApp.espApplication.CommandProcessingState = False
        SetControls()
        Me.LabelMessage.Text = ""
        Me.ProgressBar.Value = Me.ProgressBar.Minimum
        Me.Cursor = System.Windows.Forms.Cursors.Default
        System.Windows.Forms.Application.DoEvents()
        Me.Timer1.Stop()
    End Sub

    ''' <summary>
    ''' ButtonOK and ButtonUserTool are re-enabled after every action, even if Load disabled them
    ''' for a document without operations.
    ''' </summary>
    Private Sub SetControls()
        Me.ButtonCancel.Enabled = Not bActive
        Me.ButtonOK.Enabled = Not bActive
        Me.ButtonOptions.Enabled = Not bActive
        Me.ButtonUserTool.Enabled = Not bActive
        Me.ListBoxReports.Enabled = Not bActive
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub FrmStatus_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Refuses to close while an action is running.
        e.Cancel = bActive
    End Sub

    Private Sub ButtonUserTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUserTool.Click

        If Me.ListBoxReports.SelectedItem Is Nothing Then Exit Sub

        AddInApp.Settings.SetFormatString()

        'Start Userprogramm
        Dim ReportPath As ReportItem = CType(Me.ListBoxReports.SelectedItem, ReportItem)
        Dim SelectedReport As String = ReportPath.Path

        UserTool()

        ' Runs whether or not UserTool succeeded, because UserTool handles its own errors; a
        ' missing program file shows a resource message instead.
        If System.IO.File.Exists(AddInApp.Settings.UserToolProgram) Then
            Try
                Shell(AddInApp.Settings.UserToolProgram, AppWinStyle.NormalFocus)
            Catch ex As Exception
                MessageBox.Show(ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
            End Try
        Else
            MessageBox.Show(My.Resources.Resources.IDS_53, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Hand)
        End If
    End Sub

    Private Sub Timer1_Tick1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Timer1.Tick
        ' Wraps at Maximum so the bar loops instead of overflowing, e.g. with Minimum 0 and
        ' Maximum 100 the value goes 99, 100, then 0, 1.
        If Me.ProgressBar.Value = Me.ProgressBar.Maximum Then Me.ProgressBar.Value = Me.ProgressBar.Minimum
        Me.ProgressBar.Value += 1
    End Sub

    Private Sub Browse()
        Dim sPath As String = Nothing
        Try
            ' With no selection sPath stays Nothing, the DirectoryInfo constructor then throws,
            ' and that error is ignored, so nothing opens.
            sPath = CType(Me.ListBoxReports.SelectedItem, ReportItem).Path
        Catch ex As Exception
        End Try
        Try
            IxriRia.WinPrograms.Explorer(New System.IO.DirectoryInfo(sPath))
        Catch ex As Exception
        End Try
    End Sub

    Private Sub MenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemBrowse.Click
        Browse()
    End Sub

    Private Sub ContextMenu1_Popup(ByVal sender As Object, ByVal e As System.EventArgs) Handles ContextMenu1.Popup

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click

    End Sub

    Private Sub MenuItemCreateReports_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemCreateReports.Click
        CreateReports()
    End Sub

    Private Sub MenuItemOptions_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOptions.Click
        Options()
    End Sub

    Private Sub MenuItemExit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemExit.Click
        Me.Dispose(True)
    End Sub
End Class


''' <summary>
''' Pairs a template folder path with the text shown in the list box, which calls ToString.
''' </summary>
Friend Class ReportItem
    Dim m_Path As String
    Friend Sub New(ByVal sPath As String)
        m_Path = sPath
    End Sub

    Friend ReadOnly Property Name() As String
        Get
            ' Uses the file-name rule on a folder path, so anything after the last dot is dropped,
            ' e.g. a folder "Tools.A" is shown as "Tools".
            Return System.IO.Path.GetFileNameWithoutExtension(Me.Path)
        End Get
    End Property

    Friend ReadOnly Property Path() As String
        Get
            Return m_Path
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
