' Stand-in for the COM helpers that compact Jet database files: JRO.JetEngine (Jet and Replication
' Objects, created by ProgId) and DAO.DBEngine (created with New). Each writes a compacted copy of the
' SQLite file that stands for the .mdb to a new file (SQLite's VACUUM INTO), as Jet writes the compacted
' database to a new file. DAO's SetOption tunes Jet's engine; SQLite has no such settings.
Option Strict On
Imports System.IO
Imports System.Runtime.InteropServices
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Friend NotInheritable Class JetCompaction

        ''' <summary>Compacts the database file source into the new file destination.</summary>
        Friend Shared Sub Compact(source As String, destination As String)
            Dim sourcePath As String = JetPath.Resolve(source)
            Dim destinationPath As String = JetPath.Resolve(destination)
            If Not File.Exists(sourcePath) Then Throw New COMException(String.Format("Could not find file '{0}'.", source), OleDbException.E_FAIL)
            If File.Exists(destinationPath) Then Throw New COMException("Database already exists.", OleDbException.E_FAIL)
            Dim settings As New Common.DbConnectionStringBuilder()
            settings("Data Source") = sourcePath
            settings("FailIfMissing") = "True"
            Try
                Using connection As New SqliteConnection(settings.ConnectionString)
                    connection.Open()
                    Using vacuum As New SqliteCommand("VACUUM INTO ?", connection)
                        vacuum.Parameters.Add(New SqliteParameter() With {.Value = destinationPath})
                        vacuum.ExecuteNonQuery()
                    End Using
                End Using
            Catch ex As SqliteException
                Throw New COMException(OleDbException.FromSqlite(ex).Message, OleDbException.E_FAIL)
            End Try
        End Sub
    End Class

End Namespace

Namespace Global.JRO

    <ComVisible(True), ProgId("JRO.JetEngine")>
    Public Class JetEngine

        ''' <summary>Both arguments are OLE DB connection strings; their Data Source names the files.</summary>
        Public Sub CompactDatabase(SourceConnection As String, Destconnection As String)
            Global.System.Data.OleDb.JetCompaction.Compact(Global.System.Data.OleDb.JetPath.Keyword(SourceConnection, "Data Source"),
                                                           Global.System.Data.OleDb.JetPath.Keyword(Destconnection, "Data Source"))
        End Sub
    End Class

End Namespace

Namespace Global.DAO

    <ComVisible(True), ProgId("DAO.DBEngine.36")>
    Public Class DBEngine

        Public Sub CompactDatabase(SrcName As String, DstName As String, Optional DstLocale As Object = Nothing, Optional Options As Object = Nothing, Optional SrcLocale As Object = Nothing)
            Global.System.Data.OleDb.JetCompaction.Compact(SrcName, DstName)
        End Sub

        ''' <summary>Jet engine settings such as the lock limit per file (62); SQLite has none of them to set.</summary>
        Public Sub SetOption([Option] As Integer, Value As Object)
        End Sub
    End Class

    Public Class DBEngineClass
        Inherits DBEngine
    End Class

End Namespace
