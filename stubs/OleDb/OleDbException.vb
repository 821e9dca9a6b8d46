' Stand-in for System.Data.OleDb.OleDbException with the Microsoft Jet OLE DB provider: the error a Jet
' statement, connection or file gives. SQLite's errors come back as this exception, with the OLE DB
' error code Jet gives for the same kind of fault.
Option Strict On
Imports System.Data.Common
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    <Serializable>
    Public NotInheritable Class OleDbException
        Inherits DbException

        ''' <summary>Unspecified error (E_FAIL): a missing file, a broken constraint.</summary>
        Friend Const E_FAIL As Integer = &H80004005
        ''' <summary>The statement has errors (DB_E_ERRORSINCOMMAND), e.g. a syntax error.</summary>
        Friend Const DB_E_ERRORSINCOMMAND As Integer = &H80040E14
        ''' <summary>The table doesn't exist (DB_E_NOTABLE).</summary>
        Friend Const DB_E_NOTABLE As Integer = &H80040E37
        ''' <summary>A parameter has no value (DB_E_PARAMNOTOPTIONAL).</summary>
        Friend Const DB_E_PARAMNOTOPTIONAL As Integer = &H80040E10

        Friend Sub New(message As String, errorCode As Integer, innerException As Exception)
            MyBase.New(message, innerException)
            HResult = errorCode
        End Sub

        Friend Shared Function FromSqlite(ex As SqliteException) As OleDbException
            Dim message As String = Regex.Replace(ex.Message, "^SQLite error\s*", "").Trim()
            Dim code As Integer = E_FAIL
            If message.IndexOf("no such table", StringComparison.OrdinalIgnoreCase) >= 0 Then
                code = DB_E_NOTABLE
            ElseIf message.IndexOf("syntax error", StringComparison.OrdinalIgnoreCase) >= 0 OrElse message.IndexOf("no such column", StringComparison.OrdinalIgnoreCase) >= 0 OrElse
                   message.IndexOf("no such function", StringComparison.OrdinalIgnoreCase) >= 0 Then
                code = DB_E_ERRORSINCOMMAND
            ElseIf message.IndexOf("parameters", StringComparison.OrdinalIgnoreCase) >= 0 Then
                code = DB_E_PARAMNOTOPTIONAL
            End If
            Return New OleDbException(message, code, ex)
        End Function
    End Class

End Namespace
