''' <summary>
''' Creates an Access connection factory using the master and user paths from DataHelpers. isUser
''' selects which database ConfigureDatasource prepares.
''' </summary>
Public Class FactoryCreator

    Public Enum PersistenceProvider
        Access = 1
        SqlCe = 2
    End Enum

    Public Shared Function CreateDataConnectionFactory(ByVal isUser As Boolean) As IDataConnectionFactory
        Dim ci As IDataConnectionInfo = New DataConnectionInfo(DataHelpers.GetMasterPath(), DataHelpers.GetUserPath(), isUser)
        Return New AccessDataConnectionFactory(ci)
    End Function
End Class
