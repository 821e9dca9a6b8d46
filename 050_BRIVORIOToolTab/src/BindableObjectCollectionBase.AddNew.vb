Imports System.ComponentModel

''' <summary>
''' What each bindable list must supply: the object a bound grid asks for when it adds a row.
''' </summary>
Partial Public MustInherit Class BindableObjectCollectionBase

    Protected MustOverride Function BindingListAddNew() As Object

    Private Function AddNew() As Object Implements IBindingList.AddNew
        Return Me.BindingListAddNew()
    End Function

End Class
