' Stand-in for System.Data.OleDb.OleDbConnection, OleDbConnectionStringBuilder and OleDbSchemaGuid with
' the Microsoft Jet OLE DB provider. Mono's System.Data.OleDb throws NotImplementedException and Jet can't
' be had, so the connection opens the file that "Data Source=" names (the .mdb path names an SQLite file)
' through Mono.Data.Sqlite. With "Extended Properties=Text" the Data Source is a folder whose CSV files
' are the tables, as with Jet's text driver (JetText.vb).
Option Strict On
Imports System.Data.Common
Imports System.IO
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbConnection
        Inherits DbConnection

        Private _connectionString As String = ""
        Private _sqlite As SqliteConnection

        Public Sub New()
        End Sub

        Public Sub New(connectionString As String)
            Me.ConnectionString = connectionString
        End Sub

        Public Overrides Property ConnectionString As String
            Get
                Return _connectionString
            End Get
            Set(value As String)
                If _sqlite IsNot Nothing Then
                    Throw New InvalidOperationException("Not allowed to change the 'ConnectionString' property. The connection's current state is open.")
                End If
                ' Parsing here rejects a malformed string at once, as OleDb does.
                Dim check As New DbConnectionStringBuilder() With {.ConnectionString = If(value, "")}
                _connectionString = If(value, "")
            End Set
        End Property

        Public Overrides ReadOnly Property DataSource As String
            Get
                Return JetPath.Keyword(_connectionString, "Data Source")
            End Get
        End Property

        Public Overrides ReadOnly Property Database As String
            Get
                Return ""
            End Get
        End Property

        Public Overrides ReadOnly Property ServerVersion As String
            Get
                If _sqlite Is Nothing Then Throw New InvalidOperationException("Invalid operation. The connection is closed.")
                ' Gives the SQLite library's version string, not the OLE DB provider's version
                ' that the real property reports.
                Return _sqlite.ServerVersion
            End Get
        End Property

        Public Overrides ReadOnly Property State As ConnectionState
            Get
                Return If(_sqlite Is Nothing, ConnectionState.Closed, ConnectionState.Open)
            End Get
        End Property

        ''' <summary>True when the connection reads a folder of CSV files (Jet's text driver).</summary>
        Friend ReadOnly Property IsText As Boolean
            Get
                Return JetPath.Keyword(_connectionString, "Extended Properties").IndexOf("Text", StringComparison.OrdinalIgnoreCase) >= 0
            End Get
        End Property

        ''' <summary>The open SQLite connection: the database file, or an in-memory one for the text driver.</summary>
        Friend ReadOnly Property Sqlite As SqliteConnection
            Get
                Return _sqlite
            End Get
        End Property

        Public Overrides Sub Open()
            If _sqlite IsNot Nothing Then Throw New InvalidOperationException("The connection was not closed. The connection's current state is open.")
            Dim provider As String = JetPath.Keyword(_connectionString, "Provider")
            If provider = "" Then Throw New ArgumentException("An OLE DB Provider was not specified in the ConnectionString. An example would be, 'Provider=Microsoft.Jet.OLEDB.4.0;'.")
            If provider.IndexOf("Jet.OLEDB", StringComparison.OrdinalIgnoreCase) < 0 AndAlso provider.IndexOf("ACE.OLEDB", StringComparison.OrdinalIgnoreCase) < 0 Then
                Throw New InvalidOperationException(String.Format("The '{0}' provider is not registered on the local machine.", provider))
            End If
            Dim source As String = DataSource
            If source = "" Then Throw New OleDbException("No Data Source is named in the connection string.", OleDbException.E_FAIL, Nothing)
            Dim target As String = JetPath.Resolve(source)
            If IsText Then
                If Not Directory.Exists(target) Then Throw New OleDbException(String.Format("'{0}' is not a valid path.", source), OleDbException.E_FAIL, Nothing)
                target = ":memory:"
            ElseIf Not File.Exists(target) Then
                Throw New OleDbException(String.Format("Could not find file '{0}'.", source), OleDbException.E_FAIL, Nothing)
            End If
            Dim settings As New DbConnectionStringBuilder()
            settings("Data Source") = target
            settings("FailIfMissing") = "True"
            ' GUID values are kept as text, the way the parts store their ids.
            settings("BinaryGUID") = "False"
            Dim connection As New SqliteConnection(settings.ConnectionString)
            Try
                connection.Open()
            Catch ex As SqliteException
                connection.Dispose()
                Throw OleDbException.FromSqlite(ex)
            End Try
            _sqlite = connection
        End Sub

        Public Overrides Sub Close()
            If _sqlite IsNot Nothing Then
                _sqlite.Dispose()
                _sqlite = Nothing
            End If
        End Sub

        Public Overrides Sub ChangeDatabase(databaseName As String)
            Throw New NotSupportedException("A Jet database file has no other database to change to.")
        End Sub

        Public Shadows Function CreateCommand() As OleDbCommand
            Return New OleDbCommand("", Me)
        End Function

        Protected Overrides Function CreateDbCommand() As DbCommand
            Return CreateCommand()
        End Function

        Protected Overrides Function BeginDbTransaction(isolationLevel As IsolationLevel) As DbTransaction
            If _sqlite Is Nothing Then Throw New InvalidOperationException("BeginTransaction requires an open and available Connection. The connection's current state is closed.")
            ' The isolationLevel argument is ignored here and the SQLite transaction is begun with
            ' no level given, while the real OleDbConnection asks the provider for the level
            ' requested.
            Return New OleDbTransaction(Me, _sqlite.BeginTransaction())
        End Function

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then Close()
            MyBase.Dispose(disposing)
        End Sub

        ''' <summary>
        ''' The Tables and Columns rowsets, read from the SQLite catalogue. The restrictions are catalog,
        ''' schema, table name and table type (Tables) or column name (Columns).
        ''' </summary>
        Public Function GetOleDbSchemaTable(schema As Guid, restrictions As Object()) As DataTable
            If _sqlite Is Nothing Then Throw New InvalidOperationException("GetOleDbSchemaTable requires an open and available Connection. The connection's current state is closed.")
            Dim filter(3) As String
            For i As Integer = 0 To 3
                If restrictions IsNot Nothing AndAlso i < restrictions.Length AndAlso restrictions(i) IsNot Nothing AndAlso Not Convert.IsDBNull(restrictions(i)) Then
                    filter(i) = Convert.ToString(restrictions(i))
                End If
            Next
            ' Only the Tables and Columns rowsets exist in this stub, and each carries only the
            ' three shared columns plus TABLE_TYPE or the three column fields. The real rowsets
            ' have more columns, such as DESCRIPTION or DATA_TYPE, and the real method accepts
            ' many other schema GUIDs.
            Dim result As New DataTable(If(schema = OleDbSchemaGuid.Columns, "Columns", "Tables"))
            For Each name As String In {"TABLE_CATALOG", "TABLE_SCHEMA", "TABLE_NAME"}
                result.Columns.Add(name, GetType(String))
            Next
            Dim tables As New List(Of String())
            Using cmd As New SqliteCommand("SELECT name, type FROM sqlite_master WHERE type IN ('table', 'view') ORDER BY name", _sqlite)
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        Dim name As String = reader.GetString(0)
                        Dim kind As String = If(name.StartsWith("sqlite_", StringComparison.OrdinalIgnoreCase), "SYSTEM TABLE", If(reader.GetString(1) = "view", "VIEW", "TABLE"))
                        If filter(2) Is Nothing OrElse String.Equals(filter(2), name, StringComparison.OrdinalIgnoreCase) Then tables.Add({name, kind})
                    End While
                End Using
            End Using
            If schema = OleDbSchemaGuid.Tables Then
                result.Columns.Add("TABLE_TYPE", GetType(String))
                For Each t As String() In tables
                    If filter(3) Is Nothing OrElse String.Equals(filter(3), t(1), StringComparison.OrdinalIgnoreCase) Then result.Rows.Add(Nothing, Nothing, t(0), t(1))
                Next
            ElseIf schema = OleDbSchemaGuid.Columns Then
                result.Columns.Add("COLUMN_NAME", GetType(String))
                result.Columns.Add("ORDINAL_POSITION", GetType(Long))
                result.Columns.Add("IS_NULLABLE", GetType(Boolean))
                For Each t As String() In tables
                    Using cmd As New SqliteCommand("SELECT name, ""notnull"" FROM pragma_table_info(?)", _sqlite)
                        cmd.Parameters.Add(New SqliteParameter() With {.Value = t(0)})
                        Using reader As SqliteDataReader = cmd.ExecuteReader()
                            Dim position As Long = 0
                            While reader.Read()
                                position += 1
                                Dim column As String = reader.GetString(0)
                                If filter(3) Is Nothing OrElse String.Equals(filter(3), column, StringComparison.OrdinalIgnoreCase) Then
                                    result.Rows.Add(Nothing, Nothing, t(0), column, position, reader.GetInt64(1) = 0)
                                End If
                            End While
                        End Using
                    End Using
                Next
            Else
                Throw New ArgumentException("The Jet stand-in gives the Tables and Columns schema rowsets only.", NameOf(schema))
            End If
            Return result
        End Function
    End Class

    ''' <summary>
    ''' Only Provider and DataSource are typed properties here; the real builder also has FileName,
    ''' OleDbServices and PersistSecurityInfo.
    ''' </summary>
    Public NotInheritable Class OleDbConnectionStringBuilder
        Inherits DbConnectionStringBuilder

        Public Property Provider As String
            Get
                Return JetPath.Keyword(ConnectionString, "Provider")
            End Get
            Set(value As String)
                Me("Provider") = value
            End Set
        End Property

        Public Property DataSource As String
            Get
                Return JetPath.Keyword(ConnectionString, "Data Source")
            End Get
            Set(value As String)
                Me("Data Source") = value
            End Set
        End Property
    End Class

    ''' <summary>The schema rowsets that GetOleDbSchemaTable gives.</summary>
    Public NotInheritable Class OleDbSchemaGuid
        ''' <summary>
        ''' The real class has many more rowset fields, holding the OLE DB GUIDs. These two values
        ''' are this stub's own, so compare against the fields, never against a literal GUID.
        ''' </summary>
        Public Shared ReadOnly Tables As New Guid("5a6b0e41-7c1d-4f0e-9d3a-2b8f6c1e0a01")
        Public Shared ReadOnly Columns As New Guid("5a6b0e41-7c1d-4f0e-9d3a-2b8f6c1e0a02")
    End Class

    ''' <summary>Connection-string keywords and the paths they name.</summary>
    Friend NotInheritable Class JetPath

        Friend Shared Function Keyword(connectionString As String, name As String) As String
            Dim keys As New DbConnectionStringBuilder() With {.ConnectionString = If(connectionString, "")}
            Dim value As Object = Nothing
            If keys.TryGetValue(name, value) AndAlso value IsNot Nothing Then Return Convert.ToString(value).Trim()
            Return ""
        End Function

        ''' <summary>
        ''' The file a Windows-style path names here. SQLite opens files natively, where MONO_IOMAP does not
        ''' help, so backslashes become slashes and each part of the path takes the case it has on disk.
        ''' </summary>
        Friend Shared Function Resolve(fileName As String) As String
            If Path.DirectorySeparatorChar = "\"c Then Return fileName
            Dim full As String = Path.GetFullPath(fileName.Replace("\"c, "/"c))
            Dim current As String = Path.GetPathRoot(full)
            For Each part As String In full.Substring(current.Length).Split({"/"c}, StringSplitOptions.RemoveEmptyEntries)
                Dim found As String = Nothing
                If Directory.Exists(current) Then
                    Dim names As List(Of String) = Directory.GetFileSystemEntries(current).Select(Function(e) Path.GetFileName(e)).ToList()
                    If Not names.Contains(part) Then found = names.FirstOrDefault(Function(n) String.Equals(n, part, StringComparison.OrdinalIgnoreCase))
                End If
                current = Path.Combine(current, If(found, part))
            Next
            Return current
        End Function
    End Class

End Namespace
