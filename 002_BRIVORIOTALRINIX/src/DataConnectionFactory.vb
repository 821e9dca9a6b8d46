' Prepares the connection to the Access (Jet OLE DB) database and builds the repository factory on
' top of it. ConfigureDatasource reads IDataConnectionInfo to choose between the user and master
' database files. If the user file is missing, it creates it by copying the master. It then calls
' SetConnectionString to store the connection string. GetRepositoryFactory points the shared
' connection in mGlobalRes at that string and wraps it for the repositories. ConfigureDatasource
' must succeed first, or GetRepositoryFactory uses a connection string that is still Nothing.
Imports System.Data.OleDb
Imports System.IO

Public Class AccessDataConnectionFactory
    Inherits DataConnectionFactory

    Public Sub New(ByVal connectionInfo As IDataConnectionInfo)
        MyBase.New(connectionInfo)
    End Sub

    ''' <summary>
    ''' For a path data.mdb, the stored string is Provider=Microsoft.Jet.OLEDB.4.0;Data
    ''' Source=data.mdb;Mode=Share Deny None.
    ''' </summary>
    Public Overrides Sub SetConnectionString(ByVal databasePath As String)
        Dim OleDbBuilder As New OleDbConnectionStringBuilder
        Dim cn As OleDbConnectionStringBuilder

        OleDbBuilder.Provider = "Microsoft.Jet.OLEDB.4.0"
        OleDbBuilder.DataSource = databasePath
        cn = OleDbBuilder

        ' all the application use the same Database Connection
        Me._connectionString = cn.ConnectionString & ";Mode=Share Deny None"
    End Sub

    ''' <summary>
    ''' Every caller gets the same shared connection object. If it is open, it is closed before the
    ''' connection string is changed, because an OleDbConnection does not allow its connection
    ''' string to change while open. The ByRef parameter receives the new database wrapper, and the
    ''' connection is left closed.
    ''' </summary>
    Public Overrides Function GetRepositoryFactory(ByRef database As BRIVORIO.TALRINIX.Database.IDalvoViaDatabase) As IRepositoryFactory
        If mGlobalRes.MainDatabaseConnection Is Nothing Then
            mGlobalRes.MainDatabaseConnection = New OleDbConnection(Me._connectionString)
        Else
            If mGlobalRes.MainDatabaseConnection.State = System.Data.ConnectionState.Open Then
                mGlobalRes.MainDatabaseConnection.Close()
            End If
            mGlobalRes.MainDatabaseConnection.ConnectionString = Me._connectionString
        End If
        database = New BRIVORIO.TALRINIX.Database.DalvoViaAccessDatabase(mGlobalRes.MainDatabaseConnection)
        Return New RepositoryFactory(database)
    End Function

End Class

Public MustInherit Class DataConnectionFactory
    Implements IDataConnectionFactory

    Private _dataconnectionInfo As IDataConnectionInfo
    ''' <summary>
    ''' Protected so that subclasses can fill it in SetConnectionString. It stays Nothing until
    ''' ConfigureDatasource succeeds.
    ''' </summary>
    Protected _connectionString As String

    Public MustOverride Sub SetConnectionString(ByVal databasePath As String)
    Public MustOverride Function GetRepositoryFactory(ByRef database As BRIVORIO.TALRINIX.Database.IDalvoViaDatabase) As IRepositoryFactory Implements IDataConnectionFactory.GetRepositoryFactory

    Public Sub New(ByVal connectionInfo As IDataConnectionInfo)
        Me._dataconnectionInfo = connectionInfo
    End Sub

    Public ReadOnly Property DataConnectionInfo() As IDataConnectionInfo Implements IDataConnectionFactory.DataConnectionInfo
        Get
            Return Me._dataconnectionInfo
        End Get
    End Property

    Public ReadOnly Property ConnectionString() As String Implements IDataConnectionFactory.ConnectionString
        Get
            Return Me._connectionString
        End Get
    End Property

    ''' <summary>
    ''' Throws if the connection info is missing. Returns False if the master file is missing in
    ''' master mode, or if the user copy fails. On False the connection string keeps its previous
    ''' value.
    ''' </summary>
    Public Function ConfigureDatasource() As Boolean Implements IDataConnectionFactory.ConfigureDatasource
        If Me.DataConnectionInfo Is Nothing Then
            Throw New InvalidOperationException("Connection Info not initialized")
        End If

        Dim configDbSuccess As Boolean = True

        ' set the connection string in the properties of the data connection factory
        If Me.DataConnectionInfo.IsUserDatabase Then
            ' if user file does not exist, create it from the master
            If Not File.Exists(Me.DataConnectionInfo.UserDatabasePath) Then
                configDbSuccess = Me.CreateNewUserDatabaseFromMaster(Me.DataConnectionInfo)
            End If

            If configDbSuccess Then
                Me.SetConnectionString(Me.DataConnectionInfo.UserDatabasePath)
            End If
        Else
            ' if master file does not exist, report failure
            configDbSuccess = File.Exists(Me.DataConnectionInfo.MasterDatabasePath)
            If configDbSuccess Then
                Me.SetConnectionString(Me.DataConnectionInfo.MasterDatabasePath)
            End If
        End If

        Return configDbSuccess
    End Function

    ''' <summary>
    ''' A missing master file or a blank user path throws FileNotFoundException instead of returning
    ''' False, so that exception passes out of ConfigureDatasource. Missing parent folders are
    ''' created before the copy.
    ''' </summary>
    Private Function CreateNewUserDatabaseFromMaster(ByVal connInfo As IDataConnectionInfo) As Boolean

        If Not File.Exists(connInfo.MasterDatabasePath) Then
            Throw New FileNotFoundException("Master Database not found. Please make sure the database exists.")
        End If

        If String.IsNullOrEmpty(connInfo.UserDatabasePath.Trim) Then
            Throw New FileNotFoundException("User Database Path not set. Please make sure the database path is set.")
        End If

        Dim fInfoUser As New FileInfo(connInfo.UserDatabasePath)
        If Not Directory.Exists(fInfoUser.Directory.FullName) Then
            Directory.CreateDirectory(fInfoUser.Directory.FullName)
        End If

        ' Because overwrite is off, a user file that appears before the copy makes File.Copy
        ' throw, and the method returns False.
        Try
            ' copy the master to the user
            File.Copy(connInfo.MasterDatabasePath, fInfoUser.FullName, False) ' don't override it if they added something
        Catch ex As Exception
            Return False
        End Try

        Return True

    End Function

End Class
