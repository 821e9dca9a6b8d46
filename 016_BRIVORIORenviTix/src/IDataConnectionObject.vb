''' <summary>An OLE DB connection string and the connection made from it (DBConnectionObject).</summary>
Public Interface IDataConnectionObject
    Property ConnectionString() As String
    ReadOnly Property Connection() As System.Data.OleDb.OleDbConnection
End Interface
