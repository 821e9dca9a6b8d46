''' <summary>
''' Holds the master database path, the user database path, and the flag that tells
''' DataConnectionFactory.ConfigureDatasource which of the two to use. The properties store and
''' return values without checks, so a Nothing or blank path passes through unchanged and only fails
''' later, when the factory checks files or builds the connection string.
''' </summary>
Public NotInheritable Class DataConnectionInfo
    Implements IDataConnectionInfo

    Private _isUser As Boolean
    Private _masterPath As String
    Private _userPath As String

    Public Sub New(ByVal masterPath As String, ByVal userPath As String, ByVal isUserDatabase As Boolean)
        Me._masterPath = masterPath
        Me._userPath = userPath
        Me._isUser = isUserDatabase
    End Sub

    Public Property IsUserDatabase() As Boolean Implements IDataConnectionInfo.IsUserDatabase
        Get
            Return Me._isUser
        End Get
        Set(ByVal Value As Boolean)
            Me._isUser = Value
        End Set
    End Property

    Public Property MasterDatabasePath() As String Implements IDataConnectionInfo.MasterDatabasePath
        Get
            Return Me._masterPath
        End Get
        Set(ByVal Value As String)
            Me._masterPath = Value
        End Set
    End Property

    Public Property UserDatabasePath() As String Implements IDataConnectionInfo.UserDatabasePath
        Get
            Return Me._userPath
        End Get
        Set(ByVal Value As String)
            Me._userPath = Value
        End Set
    End Property

End Class
