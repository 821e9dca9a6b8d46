
''' <summary>
''' Holds master and user database paths, plus a user-database flag.
''' </summary>
Public Interface IDataConnectionInfo

    Property IsUserDatabase As Boolean
    Property MasterDatabasePath As String
    Property UserDatabasePath As String

End Interface
