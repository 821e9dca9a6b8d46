' Wraps an OLE DB connection to a Jet database file. The constructor joins the provider prefix and
' the data source into a connection string, and Connection creates one OleDbConnection from that
' string on first access and then reuses it. Setting Datasource or Provider later does not rebuild
' the string.
Imports System.Data.OleDb

Public Class DBConnectionObject
    Implements IDataConnectionObject
    Dim _datasource As String
    Dim _provider As String = "Provider=Microsoft.Jet.OLEDB.4.0;"
    Dim _connString As String
    Dim _conn As OleDbConnection
    Public Sub New(ByVal datasource As Object)
        _datasource = datasource
        BuilConnectionString()
    End Sub
    Public Property Datasource() As String
        Get
            Return _datasource
        End Get
        Set(ByVal Value As String)
            _datasource = Value
        End Set
    End Property
    Public Property Provider() As String
        Get
            Return _provider
        End Get
        Set(ByVal Value As String)
            _provider = Value
        End Set
    End Property
    Public Property ConnectionString() As String Implements IDataConnectionObject.ConnectionString
        Get
            Return _connString
        End Get
        Set(ByVal Value As String)
            If _connString <> Value Then
                _connString = Value
            End If
        End Set
    End Property
    ReadOnly Property Connection() As OleDbConnection Implements IDataConnectionObject.Connection
        Get
            If _conn Is Nothing Then
                ' The connection takes the string as it is at first access, so later
                ' ConnectionString changes do not reach an already created connection.
                _conn = New OleDbConnection(_connString)
            End If
            Return _conn
        End Get
    End Property
    Private Sub BuilConnectionString()
        _connString = String.Format("{0}Data Source={1}", Me.Provider, Me.Datasource)
    End Sub
End Class
