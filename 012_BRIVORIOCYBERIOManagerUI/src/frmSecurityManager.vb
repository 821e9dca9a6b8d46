' Lists database users with their application and permission in an editable grid, and lets a
' logged-in user add, delete and change those entries and turn security on or off. Initialize must
' run first: it binds the tblDatabaseUsers table of a dsSecurity dataset to the grid, sets up the
' columns, reads the security flag, starts a 250 ms timer and loads the data. Editing, adding and
' deleting all pass through CheckSecurity, which depends on m_LoggedIn. Only an OK result from the
' log-in or change-password dialog sets m_LoggedIn. Changes are written back through SaveChanges,
' with BeginProcessing and EndProcessing locking this form and the parent frmMain around the save.
' FormClosing is refused while Processing is true.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.DataSets.Security
Imports Infragistics.Win.UltraWinGrid
Imports System.Text

Friend Class frmSecurityManager
    ''' <summary>
    ''' KeyPreview lets the form's KeyDown handler see F1 before child controls such as the grid.
    ''' </summary>
    Friend Sub New()

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()

        'add any initialization after the InitializeComponent() call.
        Me.KeyPreview = True
    End Sub
#Region " Declarations "
    ''' <summary>
    ''' True only while Initialize runs; Security_Fill_Thread reads it.
    ''' </summary>
    Private m_Initializing As Boolean = False
    Friend Event InitializeComplete(ByVal Sender As Object, ByVal e As EventArgs)
    Private m_dsSecurity As dsSecurity
    Private WithEvents m_SecurityGrid As UltraGrid
    Private m_IsProcessing As Boolean
    Private m_RunningThreads As Integer
    Private m_DisposeAfterThread As Boolean
    ''' <summary>
    ''' Starts False for each new form and is only ever set to True, so one successful log-in lasts
    ''' for the rest of this form's life.
    ''' </summary>
    Private m_LoggedIn As Boolean
    ''' <summary>
    ''' Its Tick handler keeps the log-in controls and status label in step with m_LoggedIn.
    ''' </summary>
    Private WithEvents m_GUITimer As Timer

    Private m_LoggedOnImage As Image
    Private m_LoggedOffImage As Image
    Private m_Settings As CYBERIOSettings.Settings

    Private Delegate Sub Delegate_MethodInvoker()

#End Region

#Region " Initialize"
    ''' <summary>
    ''' The order matters: the dataset must exist before the grid is bound, and the value lists and
    ''' column settings come after binding because they find band 0 columns by name.
    ''' </summary>
    Friend Sub Initialize()
        m_Initializing = True
        ' Set the following property to false to allow cross thread updates
        Control.CheckForIllegalCrossThreadCalls = False
        m_dsSecurity = New dsSecurity
        m_Settings = New CYBERIOSettings.Settings()

        ' Bind the sets to the grid
        m_SecurityGrid = CustomUltraGridSecurity.Grid
        m_SecurityGrid.DataSource = m_dsSecurity.tblDatabaseUsers
        m_SecurityGrid.Text = My.Resources.String144
        ' Set the log in images
        m_LoggedOffImage = New Bitmap(Utilities.ExtractResourceStream("Stop.ico"))
        m_LoggedOnImage = New Bitmap(Utilities.ExtractResourceStream("Check.ico"))
        ' These value lists feed the DropDownList styles set on the Application and Permission
        ' columns below.
        GridUtilities.SetApplicationValueList(m_SecurityGrid, 0, "Application")
        GridUtilities.SetPermissionValueList(m_SecurityGrid, 0, "Permission")
        With m_SecurityGrid.DisplayLayout.Bands(0)
            .Columns("UserName").Header.VisiblePosition = 0
            .Columns("Application").Header.VisiblePosition = 1
            .Columns("Permission").Header.VisiblePosition = 2

            .Columns("UserName").Header.Caption = My.Resources.String141
            .Columns("Application").Header.Caption = My.Resources.String142
            .Columns("Permission").Header.Caption = My.Resources.String143

            ' A click on a user name selects the whole row, which puts it in Selected.Rows for the
            ' delete path.
            .Columns("UserName").CellClickAction = CellClickAction.RowSelect
            .Columns("Permission").Style = ColumnStyle.DropDownList
            .Columns("Permission").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.Always
            .Columns("Permission").AutoEdit = True

            .Columns("Application").Style = ColumnStyle.DropDownList
            .Columns("Application").ButtonDisplayStyle = Infragistics.Win.UltraWinGrid.ButtonDisplayStyle.OnCellActivate
            .Columns("Application").AutoEdit = False
        End With
        m_SecurityGrid.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.True
        ' The flag stops CheckStateChanged from writing the value it just read straight back to
        ' the database.
        m_IgnoreStatusCheck = True
        CheckBoxSecurityEnabled.Checked = Database.SecurityUtilities.GetSecurityStatus
        m_IgnoreStatusCheck = False
        Me.CustomUltraGridSecurity.LoadSettings()

        m_GUITimer = New Timer
        ' 250 ms means the log-in state is redrawn four times a second.
        m_GUITimer.Interval = 250
        m_GUITimer.Enabled = True
        m_GUITimer.Start()

        Security_Fill()

        RaiseEvent InitializeComplete(Me, Nothing)

        Application.DoEvents()
        ' This re-enables every control, but within one tick the timer resets the log-in controls
        ' to match m_LoggedIn.
        EndProcessing()
        m_Initializing = False
    End Sub

#End Region

#Region " Form Closing"
    ''' <summary>
    ''' Saves only when the dataset has pending changes, and the security flag is written in the
    ''' same case. Errors are shown in a message box and not rethrown, so callers go on as if the
    ''' save had finished.
    ''' </summary>
    Private Sub SaveChanges()
        Try
            If m_dsSecurity.HasChanges Then
                m_dsSecurity.UpdateAll(True, m_Settings.DataBase.IgnoreErrorsOnUpdate)
                Database.SecurityUtilities.SetSecurityStatus(CheckBoxSecurityEnabled.Checked)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Returns before touching the UI when nothing changed, so a cancelled add dialog costs
    ''' nothing.
    ''' </summary>
    Private Sub SaveChanges_Thread()
        If Not m_dsSecurity.HasChanges Then
            Return
        End If
        BeginProcessing()
        Dim Result As IAsyncResult = Nothing
        ' Invoke waits until SaveChanges has run, so EndProcessing only re-enables the screen
        ' after the save.
        Me.Invoke(New MethodInvoker(AddressOf SaveChanges))
        EndProcessing()
    End Sub
    Private Sub frmSecurityManager_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        ' Processing is true between BeginProcessing and EndProcessing; cancelling here stops the
        ' form from closing during a save or fill.
        If Processing Then
            e.Cancel = True
            Return
        End If
        m_Settings.Save()
        SaveChanges()
        Dim theForm As frmMain = Nothing
        If Me.ParentForm IsNot Nothing Then
            Try
                ' If the parent is not a frmMain the cast throws, and the empty Catch leaves
                ' theForm as Nothing, so the cleanup below is skipped.
                theForm = CType(Me.ParentForm, frmMain)
            Catch ex As Exception

            End Try
        End If
        If theForm IsNot Nothing Then
            theForm.m_frmSecurityManager = Nothing
        End If
        Me.CustomUltraGridSecurity.SaveSettings()
    End Sub
#End Region

#Region " Processing"
    Private m_Processing As Boolean
    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal value As Boolean)
            m_Processing = value
        End Set
    End Property
    ''' <summary>
    ''' Setting Processing blocks closing, and the parent frmMain is told to start processing as
    ''' well.
    ''' </summary>
    Private Sub BeginProcessing()
        Processing = True
        ButtonApplyLogIn.Enabled = False
        ButtonChangePassword.Enabled = False
        CheckBoxSecurityEnabled.Enabled = False
        CustomUltraGridSecurity.Enabled = False
        StatusStrip1.Enabled = False
        If Me.ParentForm IsNot Nothing Then
            Dim theMainForm As frmMain = Nothing
            theMainForm = CType(Me.ParentForm, frmMain)
            theMainForm.BeginProcessing()
        End If
    End Sub
    ''' <summary>
    ''' Does the reverse of BeginProcessing: the parent first, then this form's controls. DoEvents
    ''' then lets pending paint and input messages run.
    ''' </summary>
    Private Sub EndProcessing()
        If Me.ParentForm IsNot Nothing Then
            Dim theMainForm As frmMain = Nothing
            theMainForm = CType(Me.ParentForm, frmMain)
            theMainForm.EndProcessing()
        End If
        Processing = False
        ButtonApplyLogIn.Enabled = True
        ButtonChangePassword.Enabled = True
        CheckBoxSecurityEnabled.Enabled = True
        CustomUltraGridSecurity.Enabled = True
        StatusStrip1.Enabled = True
        Application.DoEvents()
    End Sub
#End Region

#Region " Check Box Click"
    Private m_IgnoreStatusCheck As Boolean
    ''' <summary>
    ''' Each change the user makes is written to the database at once, separate from the dataset
    ''' save.
    ''' </summary>
    Private Sub CheckBoxSecurityEnabled_CheckStateChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CheckBoxSecurityEnabled.CheckStateChanged
        If m_IgnoreStatusCheck Then
            Return
        End If
        Database.SecurityUtilities.SetSecurityStatus(CheckBoxSecurityEnabled.Checked)
    End Sub
#End Region

#Region " Log In"
    Private Sub ButtonApplyLogIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonApplyLogIn.Click
        ' If no admin password is stored yet, the user must first set one in the change-password
        ' dialog, and an OK there counts as a log-in. Otherwise the log-in dialog is shown. Either
        ' dialog is disposed after it closes.
        If Database.SecurityUtilities.GetAdminPassword Is Nothing Then
            Dim theResult As DialogResult
            Dim theDialog As New frmSecurityChangePassword
            theResult = theDialog.ShowDialog(Me)
            If theResult = Windows.Forms.DialogResult.OK Then
                m_LoggedIn = True
            End If
            theDialog.Dispose()
        Else
            Dim theResult As DialogResult
            Dim theDialog As New frmSecurityLogIn
            theResult = theDialog.ShowDialog(Me)
            If theResult = Windows.Forms.DialogResult.OK Then
                m_LoggedIn = True
            End If
            theDialog.Dispose()
        End If
    End Sub
    Private Sub m_GUITimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_GUITimer.Tick
        ' Before log-in, only ButtonApplyLogIn is enabled. After log-in, the checkbox and
        ' ButtonChangePassword are enabled and ButtonApplyLogIn is disabled.
        CheckBoxSecurityEnabled.Enabled = m_LoggedIn

        ButtonApplyLogIn.Enabled = Not m_LoggedIn
        ButtonChangePassword.Enabled = m_LoggedIn
        If m_LoggedIn Then
            ToolStripStatusLabel2.Text = My.Resources.String145
            ToolStripStatusLabel2.Image = m_LoggedOnImage
        Else
            ToolStripStatusLabel2.Text = My.Resources.String146
            ToolStripStatusLabel2.Image = m_LoggedOffImage
        End If

    End Sub
 
    Private Sub ButtonChangePassword_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonChangePassword.Click
        Dim theResult As DialogResult
        Dim theDialog As New frmSecurityChangePassword
        theResult = theDialog.ShowDialog(Me)
        ' A successful password change also logs the user in.
        If theResult = Windows.Forms.DialogResult.OK Then
            m_LoggedIn = True
        End If
        theDialog.Dispose()
    End Sub


#End Region

#Region " Refresh"
    Private Sub RefreshData()
        ' The data is reloaded only on Yes, since reloading throws away any unsaved edits in the
        ' dataset.
        Dim Result As DialogResult = MessageBox.Show(My.Resources.String70 & vbCrLf & vbCrLf & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Result = Windows.Forms.DialogResult.Yes Then
            Security_Fill_Thread()
        End If
    End Sub
    Private Sub Security_Fill_Thread()
        If m_IsProcessing Then
            Return
        End If
        If m_Initializing Then
            Security_Fill()
        End If
        BeginProcessing()
        Dim Result As IAsyncResult = Nothing
        ' Invoke runs the fill on the UI thread and waits for it, so EndProcessing follows only
        ' after the reload is done.
        Me.Invoke(New MethodInvoker(AddressOf Security_Fill))
        EndProcessing()
    End Sub
    Private Sub Security_Fill()
        ' Clearing first makes FillAll replace the rows instead of adding to the ones already
        ' loaded.
        m_dsSecurity.Clear()
        m_dsSecurity.FillAll(True)
    End Sub
    Private Sub RefreshDataToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs) Handles RefreshDataToolStripMenuItem.Click
        RefreshData()
    End Sub
#End Region

#Region " Context Menu Strip"
    Private Sub MenuItemInvertSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemInvertSelection.Click
        CustomUltraGridSecurity.InvertSelection()
    End Sub
    Private Sub MenuItemSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemSelectAll.Click
        CustomUltraGridSecurity.SelectAll()
    End Sub
#End Region

#Region " Add User"
    Private Sub MenuItemAddUser_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemAddUser.Click
        If Not CheckSecurity() Then
            Return
        End If
        Dim theResult As DialogResult
        Dim theDialog As New frmAddUser
        ' The key is the lower-cased name, so a user with one row per application is added once.
        ' Later Adds throw and the empty Catch drops them. For example, rows "Bob"/app 1 and
        ' "bob"/app 2 give one key "bob" with the value "Bob".
        Dim UserList As New Generic.Dictionary(Of String, String)
        For Each theUser As dsSecurity.tblDatabaseUsersRow In m_dsSecurity.tblDatabaseUsers.Rows
            Try
                UserList.Add(LCase(theUser.UserName), theUser.UserName)
            Catch ex As Exception

            End Try
        Next
        theDialog.UserList = UserList
        ' The combo shows each right's Name; its Id column is read back as the permission value
        ' once the dialog returns OK.
        theDialog.ComboBoxPermission.DataSource = m_dsSecurity.tblDatabaseRights
        theDialog.ComboBoxPermission.DisplayMember = "Name"
        theResult = theDialog.ShowDialog(Me)
        If theResult = Windows.Forms.DialogResult.OK Then
            Dim AccessType As Integer = CInt(CType(theDialog.ComboBoxPermission.SelectedItem, DataRowView).Item("Id"))
            ' One row is created per application, all with the same permission; with three
            ' applications, three rows are added for the new user.
            For Each theApp As dsSecurity.tblApplicationRow In m_dsSecurity.tblApplication.Rows
                Dim NewRow As dsSecurity.tblDatabaseUsersRow = m_dsSecurity.tblDatabaseUsers.NewtblDatabaseUsersRow
                With NewRow
                    .UserName = theDialog.UserName
                    .Permission = AccessType
                    .Application = theApp.Id
                End With
                m_dsSecurity.tblDatabaseUsers.Rows.Add(NewRow)
            Next
        End If
        theDialog.Dispose()
        ' Runs whether or not the dialog returned OK; with no new rows, SaveChanges_Thread returns
        ' at once.
        SaveChanges_Thread()
    End Sub
#End Region

#Region " Delete"
    Private Sub DeleteSelected_Thread()
        If Not CheckSecurity() Then
            Return
        End If
        Dim GridList As New Generic.Dictionary(Of String, String)
        ' Builds the list of distinct selected user names for the confirmation text. Duplicate
        ' names throw on Add and are ignored, so selecting two of Bob's rows lists Bob once.
        For Each theRow As UltraGridRow In m_SecurityGrid.Selected.Rows
            Try
                GridList.Add(theRow.Cells("UserName").Value, theRow.Cells("UserName").Value)
            Catch ex As Exception

            End Try
        Next

        Dim theMessage As New StringBuilder
        theMessage.AppendLine(My.Resources.String147)
        theMessage.AppendLine()
        For Each theName As String In GridList.Keys
            theMessage.AppendLine(theName)
        Next
        theMessage.AppendLine()
        theMessage.AppendLine(My.Resources.String5)

        If MessageBox.Show(theMessage.ToString, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
            If m_IsProcessing Then
                Return
            End If
            BeginProcessing()
            Dim Result As IAsyncResult = Nothing
            Me.Invoke(New MethodInvoker(AddressOf DeleteSelected))
            EndProcessing()
        End If
    End Sub
    ''' <summary>
    ''' Builds the name list again from the grid's current selection, because the list built in
    ''' DeleteSelected_Thread is local to that method.
    ''' </summary>
    Private Sub DeleteSelected()
        ' Checked again because this runs through Invoke, separately from the caller's check.
        If Not CheckSecurity() Then
            Return
        End If

        Dim GridList As New Generic.Dictionary(Of String, String)
        For Each theRow As UltraGridRow In m_SecurityGrid.Selected.Rows
            Try
                GridList.Add(theRow.Cells("UserName").Value, theRow.Cells("UserName").Value)
            Catch ex As Exception

            End Try
        Next
        For Each theName As String In GridList.Keys
            ' Walks backwards because Delete on a row added since the last save removes it from
            ' the collection at once, which shifts later indices. Every row with a matching name
            ' is deleted, including rows for applications that were not selected.
            For i As Integer = m_dsSecurity.tblDatabaseUsers.Rows.Count - 1 To 0 Step -1
                Dim theRow As dsSecurity.tblDatabaseUsersRow = m_dsSecurity.tblDatabaseUsers.Rows(i)
                Try
                    ' Reading UserName from a row already marked deleted throws; the Catch skips
                    ' such rows.
                    If theName = theRow.UserName Then
                        m_dsSecurity.tblDatabaseUsers.Rows(i).Delete()
                    End If
                Catch ex As Exception

                End Try
            Next
        Next
        ' Deletions are saved straight away instead of waiting for the form to close.
        SaveChanges()
    End Sub
    Private Sub MenuItemDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemDelete.Click
        DeleteSelected_Thread()
    End Sub

#End Region

#Region " Grid Editing"
    Private Sub m_SecurityGrid_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles m_SecurityGrid.BeforeCellActivate
        ' Cancelling activation stops any cell from being edited before log-in, and CheckSecurity
        ' shows its message on each attempt.
        e.Cancel = Not CheckSecurity()
    End Sub
    Private Sub m_SecurityGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_SecurityGrid.KeyDown
        ' F5 asks before reloading, Delete asks before removing the selection, and Ctrl+A selects
        ' every row.
        Dim ControlPressed As Boolean = e.Control
        Select Case e.KeyCode
            Case Keys.F5
                RefreshData()
            Case Keys.Delete
                DeleteSelected_Thread()
            Case Keys.A
                If ControlPressed Then
                    CustomUltraGridSecurity.SelectAll()
                End If
        End Select
    End Sub
    ''' <summary>
    ''' Shows the not-logged-in message as a side effect, so callers only need the returned flag.
    ''' </summary>
    Private Function CheckSecurity() As Boolean
        If Not m_LoggedIn Then
            MessageBox.Show(My.Resources.String148, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        Return m_LoggedIn
    End Function
#End Region

#Region " Context Menu Strip Opening"
    Private Sub ContextMenuStripSecurity_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripSecurity.Opening
        ' Select all and invert selection are turned off while any column is sorted. Otherwise
        ' they are enabled only when the grid has at least one row.
        If m_SecurityGrid.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
            Me.MenuItemSelectAll.Enabled = False
            Me.MenuItemInvertSelection.Enabled = False
        Else
            Me.MenuItemSelectAll.Enabled = m_SecurityGrid.Rows.Count > 0
            Me.MenuItemInvertSelection.Enabled = m_SecurityGrid.Rows.Count > 0
        End If
    End Sub
#End Region

#Region " Key Down"
    Private Sub frmSecurityManager_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ShowHelp()
                ' SuppressKeyPress stops F1 from also reaching the focused control once help has
                ' opened; the KeyPreview set in the constructor is what routes the key here.
                e.SuppressKeyPress = True
        End Select
    End Sub
#End Region

#Region " Help "


    Private Sub ShowHelp()
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10531")
    End Sub
#End Region

End Class
