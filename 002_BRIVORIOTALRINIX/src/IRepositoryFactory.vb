''' <summary>
''' What a data connection factory hands back once its database is configured. The repositories
''' themselves come from ServiceFactory, so this declares no members.
''' </summary>
Public Interface IRepositoryFactory
End Interface
