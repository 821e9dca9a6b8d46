Imports System.ComponentModel

''' <summary>
''' The second pieces of the data object templates: the collection an object belongs to, and what
''' each collection must supply (reading itself again and the object a bound grid asks for).
''' </summary>
Partial Public MustInherit Class DataObjectBase

    Private m_Parent As DataObjectCollectionBase

End Class

Partial Public MustInherit Class DataObjectCollectionBase

    ''' <summary>
    ''' Reads the list again from its source.
    ''' </summary>
    Public MustOverride Sub Refresh()

    Protected MustOverride Function BindingListAddNew() As Object

    Private Function AddNew() As Object Implements IBindingList.AddNew
        Return Me.BindingListAddNew()
    End Function

End Class
