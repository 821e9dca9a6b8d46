' Lets the user choose the database server that CYBERIO uses, test a connection to it, and save
' the choice as the current server. The combo box starts with the saved server and a show-all
' entry. Choosing the show-all entry starts BackgroundWorker2, which enumerates servers into
' m_Servers; its completion handler then copies their names into the combo box. Testing copies the
' combo text into m_Server before BackgroundWorker1 checks it, and the completion handler reads
' m_ValidConnection afterwards. BeginProcessing and EndProcessing wrap each background run,
' locking and then unlocking the controls.
Imports BRIVORIO.CYBERIOManagerUI.IxriRia
Imports BRIVORIO.KBMDAL.IxriRia
Imports BRIVORIO.KBMDAL.Database

Public Class FRMConnection

    ''' <summary>
    ''' Replaced by a new list on every selection change. EnumerateServers fills it on the worker
    ''' thread, and only the UI-thread completion handler reads it.
    ''' </summary>
    Private m_Servers As List(Of ServerInstance)
    ''' <summary>
    ''' Captured on the UI thread before the worker starts, so the worker never reads the combo box.
    ''' </summary>
    Private m_Server As String
    Private m_ValidConnection As Boolean

    Public Sub New()
        InitializeComponent()

        Dim CYBERIOServer As String = CYBERIODefaults.CurrentServer
        Me.PanelStatus.Visible = False

        Me.ComboBox1.Items.Add(CYBERIOServer)
        Me.ComboBox1.Items.Add(My.Resources.ShowAllServers)
        ' This raises SelectedIndexChanged, but index 0 is the saved server rather than the
        ' show-all entry, so no enumeration starts.
        Me.ComboBox1.SelectedIndex = 0
    End Sub

    Public Sub EnumerateServers(ByVal LocalOnly As Boolean, ByRef Servers As List(Of ServerInstance))
        Dim Data As DataTable = Nothing
        ' Servers is passed ByRef, so when it is Nothing the caller receives the new list.
        ' Clearing it keeps repeated calls from piling up old entries.
        If Servers Is Nothing Then Servers = New List(Of ServerInstance)
        Servers.Clear()

        ' SMO returns one row per visible SQL Server, with Name, Server, Instance, IsClustered and
        ' IsLocal columns. Passing False includes servers on the network as well as local ones.
        Data = Microsoft.SqlServer.Management.Smo.SmoApplication.EnumAvailableSqlServers(LocalOnly)
        Dim Server As ServerInstance
        Dim ServerName As String
        For ServerIdx As Integer = 0 To Data.Rows.Count - 1
            Dim R As DataRow = Data.Rows(ServerIdx)
            ServerName = R.Item("Name").ToString
            ' We'll assume that the first match is the default
            If InStr(ServerName, Environment.MachineName) Then
                ServerName = Replace(ServerName, Environment.MachineName, "(Local)")
            End If
            Dim ISServer As String = R.Item("Server").ToString
            Dim ISInstance As String = R.Item("Instance").ToString
            ' The text True or False is converted to Boolean by late conversion; text that is
            ' neither throws, and the error reaches the worker's completion handler.
            Dim ISClustered As Boolean = R.Item("IsClustered").ToString
            Dim ISLocal As Boolean = R.Item("IsLocal").ToString
            Server = New ServerInstance(ServerName, ISServer, ISInstance, ISClustered, ISLocal)
            Servers.Add(Server)

        Next

    End Sub

    Private Sub ComboBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBox1.SelectedIndexChanged
        Me.m_Servers = New List(Of ServerInstance)
        If Me.ComboBox1.Items(Me.ComboBox1.SelectedIndex).ToString = My.Resources.ShowAllServers Then
            Me.ComboBox1.Items.Clear()
            Me.BeginProcessing(My.Resources.EnumeratingServersPleaseWait)
            ' Pumps pending messages so the status panel and wait cursor paint before the worker
            ' starts.
            Application.DoEvents()
            Me.BackgroundWorker2.RunWorkerAsync()
        End If
    End Sub

    Private Sub BeginProcessing(ByVal Message As String)
        Me.Cursor = Cursors.WaitCursor
        Me.PanelStatus.Visible = True
        Me.LabelStatus.Text = Message
        Me.ComboBox1.Enabled = False
        Me.ButtonTest.Enabled = False
        Me.ButtonOK.Enabled = False
    End Sub

    Private Sub EndProcessing()
        Me.Cursor = Cursors.Default
        Me.ComboBox1.Enabled = True
        Me.PanelStatus.Visible = False
        Me.ButtonTest.Enabled = True
        Me.ButtonOK.Enabled = True
    End Sub

    Private Sub ButtonTest_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonTest.Click
        Me.m_Server = Me.ComboBox1.Text
        Me.BeginProcessing(My.Resources.ConnectingToCYBERIOOn & " " & Me.m_Server)
        Me.BackgroundWorker1.RunWorkerAsync()
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub

    Private Sub BackgroundWorker1_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker1.DoWork
        ' Runs on the worker thread. The result goes into a field because the completion handler
        ' cannot see DoWork's locals.
        Me.m_ValidConnection = DataConnection.IsValidConnection(Me.m_Server, "CYBERIO")
    End Sub

    Private Sub BackgroundWorker1_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker1.RunWorkerCompleted
        Me.EndProcessing()
        If Me.m_ValidConnection Then
            MessageBox.Show(My.Resources.SuccessfullyConnectedToTheCYBERIODatabaseOn & " " & Me.m_Server, My.Resources.DatabaseConnection, MessageBoxButtons.OK, MessageBoxIcon.Information)
        Else
            MessageBox.Show(My.Resources.InvalidConnectionForTheKBMdatabaseOn & " " & Me.m_Server, My.Resources.DatabaseConnection, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End If
    End Sub

    Private Sub BackgroundWorker2_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorker2.DoWork
        Me.EnumerateServers(False, Me.m_Servers)
    End Sub

    Private Sub BackgroundWorker2_RunWorkerCompleted(ByVal sender As System.Object, ByVal e As System.ComponentModel.RunWorkerCompletedEventArgs) Handles BackgroundWorker2.RunWorkerCompleted
        ' The list is cleared on both paths. The error path puts the two starting entries back so
        ' the user can try again.
        Me.ComboBox1.Items.Clear()
        If e.Error IsNot Nothing Then
            Me.ComboBox1.Items.Add(CYBERIODefaults.CurrentServer)
            Me.ComboBox1.Items.Add(My.Resources.ShowAllServers)
            ' Selecting the saved server, not the show-all entry, keeps this from starting a new
            ' enumeration.
            Me.ComboBox1.SelectedIndex = 0
            Me.EndProcessing()
            MessageBox.Show(e.Error.Message, My.Resources.DatabaseConnection, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return
        End If
        For Each server As ServerInstance In Me.m_Servers
            ' Names may carry the (Local) substitution, and that text is what ButtonTest and
            ' ButtonOK later read from the combo box.
            Me.ComboBox1.Items.Add(server.Name)
        Next
        If Me.ComboBox1.Items.Count > 0 Then Me.ComboBox1.SelectedIndex = 0
        Me.EndProcessing()

    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        ' Saves the combo box text as shown, whether it was picked from the list or typed in.
        CYBERIODefaults.CurrentServer = Me.ComboBox1.Text
        Me.Close()
    End Sub
End Class

''' <summary>
''' Holds one enumerated server row. ToString returns Name, so a list control that displays the
''' object shows its name.
''' </summary>
Public Class ServerInstance

    Private m_name As String = ""
    Private m_server As String = ""
    Private m_instance As String = ""
    Private m_clustered As Boolean
    Private m_local As Boolean

    Sub New(ByVal name As String, ByVal server As String, ByVal instance As String, ByVal clustered As Boolean, ByVal local As Boolean)
        Me.m_name = name
        Me.m_server = server
        Me.m_instance = instance
        Me.m_clustered = clustered
        Me.m_local = local
    End Sub

    Property Name() As String
        Set(ByVal value As String)
            m_name = value
        End Set
        Get
            Return m_name
        End Get
    End Property

    Property Server() As String
        Set(ByVal value As String)
            m_server = value
        End Set
        Get
            Return m_server
        End Get
    End Property

    Property Instance() As String
        Set(ByVal value As String)
            m_instance = value
        End Set
        Get
            Return m_instance
        End Get
    End Property

    Property IsClustered() As Boolean
        Set(ByVal value As Boolean)
            m_clustered = value
        End Set
        Get
            Return m_clustered
        End Get
    End Property

    Property IsLocal() As Boolean
        Set(ByVal value As Boolean)
            m_local = value
        End Set
        Get
            Return m_local
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function

End Class
