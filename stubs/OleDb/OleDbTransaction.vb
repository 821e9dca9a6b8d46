' Stand-in for System.Data.OleDb.OleDbTransaction with the Microsoft Jet OLE DB provider: a transaction on
' the SQLite connection behind an OleDbConnection.
Option Strict On
Imports System.Data.Common
Imports Mono.Data.Sqlite

Namespace Global.System.Data.OleDb

    Public NotInheritable Class OleDbTransaction
        Inherits DbTransaction

        Private ReadOnly _connection As OleDbConnection
        Private ReadOnly _sqlite As SqliteTransaction

        Friend Sub New(connection As OleDbConnection, sqlite As SqliteTransaction)
            _connection = connection
            _sqlite = sqlite
        End Sub

        Protected Overrides ReadOnly Property DbConnection As DbConnection
            Get
                ' Stays set after Commit or Rollback, where the real transaction's Connection
                ' becomes null.
                Return _connection
            End Get
        End Property

        Public Overrides ReadOnly Property IsolationLevel As IsolationLevel
            Get
                Return _sqlite.IsolationLevel
            End Get
        End Property

        Public Overrides Sub Commit()
            _sqlite.Commit()
        End Sub

        Public Overrides Sub Rollback()
            _sqlite.Rollback()
        End Sub

        Protected Overrides Sub Dispose(disposing As Boolean)
            If disposing Then _sqlite.Dispose()
            MyBase.Dispose(disposing)
        End Sub
    End Class

End Namespace
