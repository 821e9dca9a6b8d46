
''' <summary>
''' Exposes connection details and a connection string, configures the data source, and builds
''' repository factories for a database.
''' </summary>
Public Interface IDataConnectionFactory

    ReadOnly Property DataConnectionInfo As BRIVORIO.TALRINIX.IDataConnectionInfo
    ReadOnly Property ConnectionString As String

    Function ConfigureDatasource() As Boolean

    Function GetRepositoryFactory(ByRef database As BRIVORIO.TALRINIX.Database.IDalvoViaDatabase) As IRepositoryFactory

End Interface
