Imports System.ComponentModel
Imports System.Data.SqlClient

Namespace Collections
    ''' <summary>
    ''' The database half of the collection base: each collection loads itself (Fill), writes its
    ''' added, changed and deleted objects through its own SQL (Database*Item with the Get*Parameters
    ''' it builds), says whether saving is allowed (CanSave, which SaveChanges checks), names its
    ''' items (GetNames) and makes the new item a bound grid asks for (BindingListAddNew).
    ''' </summary>
    Partial Public MustInherit Class DataObjectCollectionBase

        ''' <summary>
        ''' The table a Fill hands to the worker that turns its rows into objects, on this thread or,
        ''' with Asynchronous set, on a thread of its own.
        ''' </summary>
        Protected m_ThreadParamTable As Object

        Public MustOverride Sub Fill()

        Public MustOverride Function GetNames() As List(Of String)

        Public MustOverride Function CanSave() As Boolean

        Protected MustOverride Sub DatabaseAddItem(ByVal obj As DataObjectBase)

        Protected MustOverride Sub DatabaseUpdateItem(ByVal obj As DataObjectBase)

        Protected MustOverride Sub DatabaseDeleteItem(ByVal obj As DataObjectBase)

        Protected MustOverride Function GetAddParameters(ByVal obj As DataObjectBase) As SqlParameter()

        Protected MustOverride Function GetUpdateParameters(ByVal obj As DataObjectBase) As SqlParameter()

        Protected MustOverride Function GetDeleteParameters(ByVal obj As DataObjectBase) As SqlParameter()

        Protected MustOverride Function BindingListAddNew() As Object

        Private Function AddNew() As Object Implements IBindingList.AddNew
            Return Me.BindingListAddNew()
        End Function

    End Class
End Namespace
