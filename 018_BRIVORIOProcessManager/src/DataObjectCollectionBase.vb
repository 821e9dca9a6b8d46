' Provides a bindable collection base for data objects, exposing the element type's properties to
' data binding and raising ListChanged for every add, remove, clear, sort and item change. The
' element Type passed to the constructor drives property lookup, which Find and Sort use by name
' and which GetItemProperties exposes to binders. Sorting reorders InnerList in place and keeps a
' snapshot of the prior order in m_OriginalList, which the insert, remove and clear hooks keep in
' step while a sort is active. RemoveSort replays that snapshot and clears the sort state.
Imports System.ComponentModel

''' -----------------------------------------------------------------------------
''' Class	 : DataObjectCollectionBase
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' DataObjectCollectionBase implements the base functionality for the
''' business object collections.
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public MustInherit Class DataObjectCollectionBase : Inherits CollectionBase : Implements IComponent, ITypedList, IBindingList, ICloneable

    ''' <summary>
    ''' Derived collections pass their element type here; every property lookup, sort and Find
    ''' depends on it.
    ''' </summary>
    Public Sub New(ByVal ObjectType As Type)
        m_type = ObjectType
    End Sub

    ''' <summary>
    ''' Lets an item report its own change so binders can refresh just that row.
    ''' </summary>
    Friend Sub FireListChangedEvent(ByVal Item As DataObjectBase)
        Dim Index As Integer = -1
        Try
            ' Any exception from the lookup is swallowed, leaving Index at -1 so the Reset branch
            ' runs.
            Index = List.IndexOf(Item)
        Catch ex As Exception
        End Try

        ' An item not in the list cannot be given a row index, so a Reset event with index -1 asks
        ' binders to reload everything.
        If Index = -1 Then 'fire reset rather than itemchanged
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, Index))
        Else
            Try
                Dim E As New ListChangedEventArgs(ListChangedType.ItemChanged, Index)
                ' The sender here is the changed item, not the collection, unlike the other
                ' ListChanged events in this class.
                RaiseEvent ListChanged(Item, E)
            Catch ex As Exception
            End Try
        End If

    End Sub
#Region " Private Variables "
    Private m_Site As ISite = Nothing
    Private m_Tag As Object
    Private m_Name As String
    ''' <summary>
    ''' Element type set once by the constructor; a Nothing value here would make every descriptor
    ''' lookup fail.
    ''' </summary>
    Private m_type As Type
    Private IsEvaluatingChild As Boolean

#End Region

#Region " Public Properties "
    <Browsable(False)> Public Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property

    <Category("Misc"), Description("The collection name."), Browsable(True)> Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property

    ''' <summary>
    ''' Matches names case-insensitively by lowering both sides, so "name" finds a property declared
    ''' as Name; returns the first match, or Nothing when the element type has no such property.
    ''' </summary>
    Public Function GetPropertyDescriptor(ByVal PropertyName As String) As PropertyDescriptor
        Dim pdc As PropertyDescriptorCollection = _
        TypeDescriptor.GetProperties(m_type)
        For Each Prop As PropertyDescriptor In pdc
            If LCase(Prop.Name) = LCase(PropertyName) Then
                Return Prop
            End If
        Next
        Return Nothing
    End Function

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemove(index, value)
    End Sub
#End Region

#Region " Object Oveerides "
    Public Overrides Function ToString() As String
        Return Name
    End Function
#End Region

#Region " IComponent Implementation "

    Public Event Disposed As EventHandler Implements System.ComponentModel.IComponent.Disposed

    Protected Property Site() As System.ComponentModel.ISite Implements System.ComponentModel.IComponent.Site
        Get
            Return m_Site
        End Get
        Set(ByVal Value As System.ComponentModel.ISite)
            m_Site = Value
        End Set
    End Property

    ''' <summary>
    ''' Clearing goes through List, so OnClearComplete raises a Reset ListChanged before Disposed is
    ''' raised.
    ''' </summary>
    Public Sub Dispose() Implements IComponent.Dispose
        Me.List.Clear()
        RaiseEvent Disposed(Me, EventArgs.Empty)
    End Sub
#End Region

#Region " ITypedList Implementation "
    'properties
    Public Function GetItemProperties(ByVal listAccessors() _
        As PropertyDescriptor) As PropertyDescriptorCollection _
        Implements ITypedList.GetItemProperties
        ' listAccessors is ignored, so binders always see the element type's own properties, in
        ' the order produced by the default Sort.
        Dim Collection As PropertyDescriptorCollection
        Collection = TypeDescriptor.GetProperties(m_type)
        Dim Sorted As PropertyDescriptorCollection
        Sorted = Collection.Sort
        Return Sorted
    End Function

    Protected Function GetListName(ByVal listAccessors() _
       As PropertyDescriptor) As String

        Return Name
    End Function

    Private Function ITypedList_GetListName(ByVal listAccessors() _
        As PropertyDescriptor) As String Implements _
        ITypedList.GetListName
        ITypedList_GetListName = GetListName(listAccessors)
    End Function

#End Region

#Region " IBindingList Implementation "
    'methods
    Public Function Find(ByVal [Property] As String, ByVal Value As Object) As Integer
        Dim Prop As PropertyDescriptor = Nothing
        'Get the the object's properties.
        Prop = GetPropertyDescriptor([Property])

        'Look up the specified value.
        'return without searching if the property could not be found
        If Prop Is Nothing Then Return -1
        Return Find(Prop, Value)
    End Function

    ''' <summary>
    ''' Scans from index 0 and returns the first row whose property value matches key, or -1 when
    ''' none matches.
    ''' </summary>
    Public Function Find(ByVal [property] As PropertyDescriptor, ByVal key As Object) As Integer Implements IBindingList.Find
        Dim iCount As Integer = -1
        Dim i As Integer
        Dim TempObject As Object
        For i = 0 To List.Count - 1

            TempObject = [property].GetValue(List.Item(i))
            ' Equals alone fails across boxed types, e.g. an Integer 5 against a String key "5",
            ' so the type-specific checks below convert both sides before comparing.
            If Object.Equals(TempObject, key) Then
                iCount = i
            End If

            'special check for string in which case the values are compared as strings
            If [property].PropertyType Is GetType(String) Then
                If CStr(TempObject) = CStr(key) Then
                    iCount = i
                End If
            End If
            'special check for integer in which case the compare should handle datatype 
            If [property].PropertyType Is GetType(Integer) Then
                ' Traced example: property type Integer, stored value 5, key "5": Equals is False,
                ' but CInt gives 5 = 5, so iCount becomes this row's index.
                If CInt(TempObject) = CInt(key) Then
                    iCount = i
                End If
            End If
            'special check for double in which case the compare should handle datatype 
            If [property].PropertyType Is GetType(Double) Then
                If CDbl(TempObject) = CDbl(key) Then
                    iCount = i
                End If
            End If
            'special check for short in which case the compare should handle datatype 
            If [property].PropertyType Is GetType(Short) Then
                If CType(TempObject, Short) = CType(key, Short) Then
                    iCount = i
                End If
            End If
            'special check for Integer in which case the compare should handle datatype 
            If [property].PropertyType Is GetType(Integer) Then
                If CType(TempObject, Integer) = CType(key, Integer) Then
                    iCount = i
                End If
            End If
            'special check for long in which case the compare should handle datatype 
            If [property].PropertyType Is GetType(Long) Then
                If CType(TempObject, Long) = CType(key, Long) Then
                    iCount = i
                End If
            End If
            'special check for decimal in which case the compare should handle datatype 
            If [property].PropertyType Is GetType(Decimal) Then
                If CType(TempObject, Decimal) = CType(key, Decimal) Then
                    iCount = i
                End If
            End If
            ' Any of the checks above may set iCount; returning here stops at the first matching
            ' row.
            If iCount <> -1 Then 'found it 
                Return iCount
            End If
        Next
        Return -1
    End Function

    Protected Sub AddIndex(ByVal [property] As PropertyDescriptor)
        ' Passes a "Not Supported" message to Utilities.ShowInformation and creates no index;
        ' RemoveIndex does the same.
        Utilities.ShowInformation("Not Supported")
    End Sub

    Private Sub IBindingList_AddIndex(ByVal [property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.AddIndex
        AddIndex([property])
    End Sub

    Protected Sub RemoveIndex(ByVal [property] As PropertyDescriptor)
        Utilities.ShowInformation("Not Supported")
    End Sub

    Private Sub IBindingList_RemoveIndex(ByVal [property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.RemoveIndex
        RemoveIndex([property])
    End Sub


#End Region

#Region " ICloneable Implementation "
    'methods
    Public Function Clone() As Object Implements ICloneable.Clone
        ' Derived types need a public parameterless constructor, because CreateInstance is called
        ' without arguments.
        Dim NewObject As Object = Activator.CreateInstance(Me.GetType)

        Dim i As Integer = 0
        For i = 0 To Me.Count - 1
            ' Items go straight into InnerList, so the new collection raises no insert events and
            ' copies none of the sort state, snapshot, Name or Tag; each item comes from
            ' DataObjectBase.Clone.
            CType(NewObject, DataObjectCollectionBase).InnerList.Add(CType(List(i), DataObjectBase).Clone)
        Next
        Return NewObject
    End Function
#End Region

#Region " ListChanged Event Handling "
    Public Event ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Implements System.ComponentModel.IBindingList.ListChanged

    ReadOnly Property AllowEdit() As Boolean Implements System.ComponentModel.IBindingList.AllowEdit
        Get
            Return True
        End Get
    End Property

    ReadOnly Property AllowNew() As Boolean Implements System.ComponentModel.IBindingList.AllowNew
        Get
            Return True
        End Get
    End Property

    ReadOnly Property AllowRemove() As Boolean Implements System.ComponentModel.IBindingList.AllowRemove
        Get
            Return True
        End Get
    End Property

    ReadOnly Property SupportsChangeNotification() As Boolean Implements System.ComponentModel.IBindingList.SupportsChangeNotification
        Get
            Return True
        End Get
    End Property

    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnInsertComplete(index, value)
        ' While sorted, new items are also appended to the snapshot, so RemoveSort keeps them and
        ' places them after the earlier rows.
        If m_OriginalList IsNot Nothing AndAlso IsSorted Then m_OriginalList.Add(value)
        ' An exception thrown by a ListChanged handler is swallowed here, so the insert still
        ' completes.
        Try
            RaiseEvent ListChanged(Me, New ListChangedEventArgs _
                (ListChangedType.ItemAdded, index))
        Catch ex As Exception
        End Try
    End Sub

    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemoveComplete(index, value)
        ' Keeps the snapshot free of removed items so RemoveSort cannot restore them.
        If m_OriginalList IsNot Nothing AndAlso IsSorted Then m_OriginalList.Remove(value)
        RaiseEvent ListChanged(Me, New ListChangedEventArgs _
            (ListChangedType.ItemDeleted, index))
    End Sub
    ''' <summary>
    ''' Public so an item or editor can announce that the row at index was edited; this class never
    ''' calls it.
    ''' </summary>
    Public Sub OnEditComplete(ByVal index As Integer, ByVal value As Object)
        RaiseEvent ListChanged(Me, New ListChangedEventArgs _
                (ListChangedType.ItemChanged, index))
    End Sub

    Protected Overrides Sub OnClearComplete()
        MyBase.OnClearComplete()
        ' A cleared list has no order worth restoring, so the snapshot is emptied too.
        If m_OriginalList IsNot Nothing AndAlso IsSorted Then m_OriginalList.Clear()
        RaiseEvent ListChanged(Me, New ListChangedEventArgs _
            (ListChangedType.Reset, 0))
    End Sub

#End Region

#Region " Sorting Support "
    'properties
    ReadOnly Property SortDirection() As ListSortDirection Implements System.ComponentModel.IBindingList.SortDirection
        Get
            'return the current sort direction
            Return m_SortDirection
        End Get
    End Property

    ReadOnly Property SortProperty() As PropertyDescriptor Implements System.ComponentModel.IBindingList.SortProperty
        Get
            'return the property used for sorting
            Return m_SortProperty
        End Get
    End Property


    ''' <summary>
    ''' Sort state is defined only by m_SortProperty; ApplySort sets it and RemoveSort clears it.
    ''' </summary>
    ReadOnly Property IsSorted() As Boolean Implements System.ComponentModel.IBindingList.IsSorted
        Get
            'return true if the sort property is not nothing
            Return m_SortProperty IsNot Nothing
        End Get
    End Property
    ReadOnly Property SupportsSearching() As Boolean Implements System.ComponentModel.IBindingList.SupportsSearching
        Get
            'return true if searching is supported -- we support searching
            'via the Find method because our Find returns the index of
            'the first match on the specified property value
            Return True
        End Get
    End Property
    ReadOnly Property SupportsSorting() As Boolean Implements System.ComponentModel.IBindingList.SupportsSorting
        Get
            'return true -- we do support sorting
            Return True
        End Get
    End Property

    'methods
    'save off the original list order
    Private Sub SaveList()
        'save original list state
        m_OriginalList = New ArrayList(List)
    End Sub

    'reset the originial collection to  a previous state
    Private Sub ResetList(ByVal NewList As ArrayList)
        'clear and refill original list state
        List.Clear()
        ' Refilling through List runs OnClearComplete and OnInsertComplete, so binders get a Reset
        ' followed by one ItemAdded per restored item.
        Dim TempObject As Object
        For Each TempObject In NewList
            List.Add(TempObject)
        Next
    End Sub

    ''' <summary>
    ''' Names that match no property of the element type are ignored, leaving any current sort in
    ''' place.
    ''' </summary>
    Public Sub Sort(ByVal [Property] As String, ByVal direction As ListSortDirection)
        Dim Prop As PropertyDescriptor = Nothing
        Prop = GetPropertyDescriptor([Property])
        If Prop Is Nothing Then Return
        ApplySort(Prop, direction)
    End Sub

    Public Sub ApplySort(ByVal [property] As PropertyDescriptor, ByVal direction As ListSortDirection) Implements System.ComponentModel.IBindingList.ApplySort
        ' The sort fields are set before the snapshot, so IsSorted is already True when the
        ' snapshot is taken.
        m_SortProperty = [property]
        m_SortDirection = direction

        'save original list state just in case
        SaveList()

        'actually sort the list using InnerList
        InnerList.Sort(New DataObjectComparer([property], m_SortDirection))

        'raise list changed event - reset 
        RaiseEvent ListChanged(Me, New ListChangedEventArgs _
        (ListChangedType.Reset, 0))
    End Sub


    Public Sub RemoveSort() Implements System.ComponentModel.IBindingList.RemoveSort
        'if not sorted then there is nothing to do
        If Not IsSorted Then Return

        'restore original position
        Dim Restore As ArrayList = m_OriginalList
        ' Detaching the snapshot first matters: ResetList's List.Clear runs OnClearComplete while
        ' IsSorted is still True, and with the field still set it would clear the very list being
        ' restored, leaving the collection empty.
        m_OriginalList = Nothing
        ResetList(Restore)
        'set flags to no sort state
        m_SortDirection = System.ComponentModel.ListSortDirection.Ascending
        ' Clearing the property makes IsSorted False, so later inserts and removes no longer
        ' update a snapshot.
        m_SortProperty = Nothing

        'raise reset list changed
        RaiseEvent ListChanged(Me, New ListChangedEventArgs _
            (ListChangedType.Reset, 0))
    End Sub

#End Region

#Region " Private Variables "
    Private m_SortDirection As ListSortDirection
    Private m_SortProperty As PropertyDescriptor = Nothing
    ''' <summary>
    ''' Snapshot of the order before the last ApplySort; Nothing when no sort has been applied or
    ''' after RemoveSort.
    ''' </summary>
    Private m_OriginalList As ArrayList
#End Region
End Class
