Namespace Repositories
  ''' <summary>
  ''' Repository interface
  ''' </summary>
  Public Interface IRepository(Of T)

    ''' <summary>
    ''' Gets all items
    ''' </summary>
    Function GetAllItems() As IEnumerable(Of T)

    ''' <summary>
    ''' Gets items by ids
    ''' </summary>
    Function GetItemsById(ByVal ids As IList(Of Guid)) As IEnumerable(Of T)

    ''' <summary>
    ''' Gets items by parent id
    ''' </summary>
    Function GetByParentId(ByVal parentId As Guid) As IEnumerable(Of T)

    ''' <summary>
    ''' Gets the first item with the provided description within the provided parent
    ''' </summary>
    Function GetFirstByParentId(ByVal description As String, ByVal parentId As Guid) As T

    ''' <summary>
    ''' Inserts the provided entities
    ''' </summary>
    ''' <returns>true if success else false</returns>
    Function Insert(ByVal entities As IList(Of T)) As Boolean

    ''' <summary>
    ''' Deletes the provided entities
    ''' </summary>
    ''' <returns>true if success else false</returns>
    Function Delete(ByVal entities As IList(Of T)) As Boolean

  End Interface

End Namespace
