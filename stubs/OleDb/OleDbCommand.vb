' Stand-in for System.Data.OleDb.OleDbCommand with the Microsoft Jet OLE DB provider. It hands the Jet
' SQL on to SQLite (Mono.Data.Sqlite): positional ? parameters, [bracketed] names, DISTINCT, COUNT, IN
' lists and "? IS NULL" pass through unchanged; the Jet-only forms the parts send are translated here
' (DELETE * FROM, ALTER TABLE ... ALTER COLUMN). A statement SQLite can't run comes back as an
' OleDbException, as Jet reports one.
Option Strict On
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbCommand
        Inherits DbCommand

        Private _connection As OleDbConnection
        Private _transaction As OleDbTransaction
        Private _commandText As String = ""
        Private ReadOnly _parameters As New OleDbParameterCollection()

        Public Sub New()
        End Sub

        Public Sub New(cmdText As String)
            CommandText = cmdText
        End Sub

        Public Sub New(cmdText As String, connection As OleDbConnection)
            CommandText = cmdText
            _connection = connection
        End Sub

        Public Overrides Property CommandText As String
            Get
                Return _commandText
            End Get
            Set(value As String)
                _commandText = If(value, "")
            End Set
        End Property

        Public Overrides Property CommandTimeout As Integer = 30
        Public Overrides Property CommandType As CommandType = CommandType.Text
        Public Overrides Property DesignTimeVisible As Boolean = True
        Public Overrides Property UpdatedRowSource As UpdateRowSource = UpdateRowSource.Both

        Public Shadows Property Connection As OleDbConnection
            Get
                Return _connection
            End Get
            Set(value As OleDbConnection)
                _connection = value
            End Set
        End Property

        Protected Overrides Property DbConnection As DbConnection
            Get
                Return _connection
            End Get
            Set(value As DbConnection)
                _connection = DirectCast(value, OleDbConnection)
            End Set
        End Property

        Public Shadows ReadOnly Property Parameters As OleDbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides ReadOnly Property DbParameterCollection As DbParameterCollection
            Get
                Return _parameters
            End Get
        End Property

        Protected Overrides Property DbTransaction As DbTransaction
            Get
                Return _transaction
            End Get
            Set(value As DbTransaction)
                _transaction = DirectCast(value, OleDbTransaction)
            End Set
        End Property

        ''' <summary>Commands run to their end on the caller's thread, so there is never one to cancel.</summary>
        Public Overrides Sub Cancel()
        End Sub

        ''' <summary>SQLite prepares each statement when it runs.</summary>
        Public Overrides Sub Prepare()
        End Sub

        Protected Overrides Function CreateDbParameter() As DbParameter
            Return New OleDbParameter()
        End Function

        Public Overrides Function ExecuteNonQuery() As Integer
            Dim sqlite As SqliteCommand = Translate("ExecuteNonQuery")
            Dim alter As Match = JetSql.AlterColumn.Match(_commandText)
            Try
                If alter.Success Then Return JetSql.ChangeColumnType(_connection.Sqlite, JetSql.Unquote(alter.Groups(1).Value), JetSql.Unquote(alter.Groups(2).Value), alter.Groups(3).Value)
                Return sqlite.ExecuteNonQuery()
            Catch ex As SqliteException
                Throw OleDbException.FromSqlite(ex)
            Finally
                sqlite.Dispose()
            End Try
        End Function

        Public Overrides Function ExecuteScalar() As Object
            Using sqlite As SqliteCommand = Translate("ExecuteScalar")
                Try
                    Return sqlite.ExecuteScalar()
                Catch ex As SqliteException
                    Throw OleDbException.FromSqlite(ex)
                End Try
            End Using
        End Function

        Protected Overrides Function ExecuteDbDataReader(behavior As CommandBehavior) As DbDataReader
            ' The reader closes the SQLite command with itself. CloseConnection is left to the caller,
            ' because closing the SQLite connection alone would leave this connection marked open.
            Dim sqlite As SqliteCommand = Translate("ExecuteReader")
            Try
                Return sqlite.ExecuteReader(behavior And Not CommandBehavior.CloseConnection)
            Catch ex As SqliteException
                Throw OleDbException.FromSqlite(ex)
            End Try
        End Function

        ''' <summary>
        ''' The SQLite command for this Jet statement. Jet binds the parameters by position and ignores
        ''' their names, so they go to SQLite unnamed, in the order they were added.
        ''' </summary>
        Private Function Translate(method As String) As SqliteCommand
            If _connection Is Nothing Then Throw New InvalidOperationException(method & ": Connection property has not been initialized.")
            If _connection.State <> ConnectionState.Open Then
                Throw New InvalidOperationException(method & " requires an open and available Connection. The connection's current state is closed.")
            End If
            Dim sql As String = _commandText
            If CommandType = CommandType.TableDirect Then sql = "SELECT * FROM " & sql
            If _connection.IsText Then
                sql = JetText.Prepare(_connection, sql)
            Else
                sql = JetSql.DeleteStar.Replace(sql, "DELETE FROM")
            End If
            Dim command As New SqliteCommand(sql, _connection.Sqlite)
            For i As Integer = 0 To _parameters.Count - 1
                Dim value As Object = _parameters(i).Value
                If value Is Nothing Then
                    command.Dispose()
                    Throw New OleDbException(String.Format("Parameter ?_{0} has no default value.", i + 1), OleDbException.DB_E_PARAMNOTOPTIONAL, Nothing)
                End If
                command.Parameters.Add(New SqliteParameter() With {.Value = value})
            Next
            Return command
        End Function
    End Class

    ''' <summary>The Jet-only statements that the parts send, and their SQLite form.</summary>
    Friend NotInheritable Class JetSql

        ''' <summary>Jet's "DELETE * FROM t": SQLite writes "DELETE FROM t".</summary>
        Friend Shared ReadOnly DeleteStar As New Regex("^\s*DELETE\s+\*\s+FROM\b", RegexOptions.IgnoreCase)

        ''' <summary>"ALTER TABLE t ALTER COLUMN c type": table, column and the new type.</summary>
        Friend Shared ReadOnly AlterColumn As New Regex("^\s*ALTER\s+TABLE\s+(\[[^\]]+\]|\S+)\s+ALTER\s+COLUMN\s+(\[[^\]]+\]|\S+)\s+(.+?)\s*;?\s*$", RegexOptions.IgnoreCase Or RegexOptions.Singleline)

        Friend Shared Function Unquote(name As String) As String
            Return If(name.StartsWith("[") AndAlso name.EndsWith("]"), name.Substring(1, name.Length - 2), name)
        End Function

        Friend Shared Function Quote(name As String) As String
            Return """" & name.Replace("""", """""") & """"
        End Function

        ''' <summary>
        ''' SQLite can't alter a column, so the table is built again: its CREATE statement with the
        ''' column's new type, the rows copied over (they take the new type's affinity), the old table
        ''' dropped and its indexes made again. Returns -1, as for any statement that changes no rows.
        ''' </summary>
        Friend Shared Function ChangeColumnType(connection As SqliteConnection, table As String, column As String, newType As String) As Integer
            Dim create As String = Nothing
            Dim realName As String = Nothing
            Dim indexes As New List(Of String)
            Using cmd As New SqliteCommand("SELECT type, name, sql FROM sqlite_master WHERE tbl_name = ? COLLATE NOCASE AND sql IS NOT NULL", connection)
                cmd.Parameters.Add(New SqliteParameter() With {.Value = table})
                Using reader As SqliteDataReader = cmd.ExecuteReader()
                    While reader.Read()
                        If reader.GetString(0) = "table" Then
                            realName = reader.GetString(1)
                            create = reader.GetString(2)
                        ElseIf reader.GetString(0) = "index" Then
                            indexes.Add(reader.GetString(2))
                        End If
                    End While
                End Using
            End Using
            If create Is Nothing Then Throw New OleDbException(String.Format("Cannot find table '{0}'.", table), OleDbException.DB_E_NOTABLE, Nothing)
            ' The column's definition inside the parentheses: its name, then the type up to the first
            ' constraint, comma or closing parenthesis.
            Dim name As String = Regex.Escape(column)
            Dim definition As New Regex("([(,]\s*)(\[" & name & "\]|""" & name & """|`" & name & "`|" & name & "\b)(\s+[^,()]*?(\([^)]*\))?)?(?=\s+(CONSTRAINT|PRIMARY|NOT|NULL|UNIQUE|CHECK|DEFAULT|COLLATE|REFERENCES|GENERATED|AS)\b|\s*[,)])", RegexOptions.IgnoreCase)
            Dim body As String = create.Substring(create.IndexOf("("c))
            If Not definition.IsMatch(body) Then Throw New OleDbException(String.Format("Field '{0}' is not in table '{1}'.", column, table), OleDbException.E_FAIL, Nothing)
            body = definition.Replace(body, "$1$2 " & newType, 1)
            Dim temporary As String = realName & "_altered"
            Using transaction As SqliteTransaction = connection.BeginTransaction()
                For Each sql As String In {"CREATE TABLE " & Quote(temporary) & " " & body,
                                           "INSERT INTO " & Quote(temporary) & " SELECT * FROM " & Quote(realName),
                                           "DROP TABLE " & Quote(realName),
                                           "ALTER TABLE " & Quote(temporary) & " RENAME TO " & Quote(realName)}.Concat(indexes)
                    Using cmd As New SqliteCommand(sql, connection, transaction)
                        cmd.ExecuteNonQuery()
                    End Using
                Next
                transaction.Commit()
            End Using
            Return -1
        End Function
    End Class

End Namespace
