''' <summary>
''' Implements IRepositoryFactory by keeping the IDalvoViaDatabase handed to its constructor in a
''' private field.
''' </summary>
Public Class RepositoryFactory
    Implements IRepositoryFactory

#Region "Members"

    Private _database As Database.IDalvoViaDatabase

#End Region

#Region "Constructor"

    Public Sub New(database As Database.IDalvoViaDatabase)
        _database = database
    End Sub

#End Region

End Class
