Namespace Repositories

''' <summary>
''' Base of the repositories over one technology database. It keeps the database every query goes
''' to; each subclass picks the query from its item type.
''' </summary>
Public MustInherit Class DalvoViaBaseRepository(Of T As DataItem)
    Implements IRepository(Of T)

    Protected _database As Database.IDalvoViaDatabase

    Protected Sub New(database As Database.IDalvoViaDatabase)
        _database = database
    End Sub

    Public MustOverride Function GetAllItems() As IEnumerable(Of T) Implements IRepository(Of T).GetAllItems

    Public MustOverride Function GetItemsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of T) Implements IRepository(Of T).GetItemsById

    Public MustOverride Function GetByParentId(ByVal parentId As Guid) As IEnumerable(Of T) Implements IRepository(Of T).GetByParentId

    Public MustOverride Function GetFirstByParentId(ByVal description As String, ByVal parentId As Guid) As T Implements IRepository(Of T).GetFirstByParentId

    Public MustOverride Function Insert(ByVal entities As IList(Of T)) As Boolean Implements IRepository(Of T).Insert

    Public MustOverride Function Delete(ByVal entities As IList(Of T)) As Boolean Implements IRepository(Of T).Delete

End Class

End Namespace
