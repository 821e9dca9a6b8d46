' Keeps a list of DataObjectBase items for Windows Forms data binding and tracks which of them
' must be written back. Each item carries an ObjectState, and removal through the list moves items
' already written into DeletedItems. GetChanges joins the Added and Modified items still listed
' with those deleted ones, and SaveChanges hands each to DatabaseAddItem, DatabaseUpdateItem or
' DatabaseDeleteItem before marking it Unchanged. The CollectionBase hooks and
' FireListChangedEvent turn list and state changes into ListChanged events; InUpdate silences only
' the state-driven ones, and EndUpdate raises one Reset. Sorting reorders the inner list by a
' property of the constructor's item type and keeps a snapshot for RemoveSort.
Imports System.ComponentModel
Imports System.Collections.Generic
Imports System.Windows.Forms

Imports BRIVORIO.KBMDAL.DALObjects

Namespace Collections
    <Serializable()> _
    Partial Public MustInherit Class DataObjectCollectionBase
        Inherits System.Collections.CollectionBase
        Implements IComponent, ICloneable
        Implements ITypedList, IBindingList

#Region " Events "

        ''' <summary>
        ''' Every event in this region is raised with Nothing as its EventArgs, so handlers must not
        ''' read members of e.
        ''' </summary>
        Public Event OnSaveChangesComplete(ByVal sender As DataObjectCollectionBase, ByVal e As EventArgs)
        Public Event OnBeginSaveChanges(ByVal sender As DataObjectCollectionBase, ByVal e As EventArgs)
        Public Event OnBeginFill(ByVal sender As DataObjectCollectionBase, ByVal e As EventArgs)
        Public Event OnFillComplete(ByVal sender As DataObjectCollectionBase, ByVal e As EventArgs)
        Public Event OnBeginRemoveItem(ByVal sender As DataObjectCollectionBase, ByVal e As EventArgs)
        Public Event OnRemoveItemComplete(ByVal sender As DataObjectCollectionBase, ByVal e As EventArgs)

#End Region

#Region " Public Properties "

        ''' <summary>
        ''' The item type; GetPropertyDescriptor and GetItemProperties read its properties, so
        ''' sorting, searching and bound columns all depend on it.
        ''' </summary>
        Protected m_type As Type
        ''' <summary>
        ''' This code only stores and returns the flag through Asynchronous.
        ''' </summary>
        Private m_Asynchronous As Boolean = False
        ''' <summary>
        ''' While True, FireListChangedEvent raises nothing; inserts, removals, clears and sorts
        ''' still raise their own ListChanged events.
        ''' </summary>
        Private m_InUpdate As Boolean
        ''' <summary>
        ''' The thread of the last asynchronous fill; a collection that starts one sets it.
        ''' </summary>
        Protected m_FillThread As System.Threading.Thread

#End Region

#Region " Public Methods "

        ''' <summary>
        ''' Clone creates copies through Activator.CreateInstance with no arguments, so a derived
        ''' collection that calls this constructor also needs a public parameterless constructor for
        ''' Clone to succeed.
        ''' </summary>
        Public Sub New(ByVal ObjectType As Type)
            MyBase.New()
            Me.m_type = ObjectType
        End Sub

        ''' <summary>
        ''' A fill first waits for the thread of the previous one, so the list and the table field
        ''' are not changed while that thread loads.
        ''' </summary>
        Protected Sub WaitForFill()
            Dim Previous As System.Threading.Thread = m_FillThread
            ' The join is skipped when the previous fill is the calling thread, because a thread
            ' waiting on itself would never return; a thread that has already finished returns
            ' from Join at once.
            If Previous IsNot Nothing AndAlso Previous IsNot System.Threading.Thread.CurrentThread Then Previous.Join()
        End Sub

        Public ReadOnly Property InUpdate() As Boolean
            Get
                Return m_InUpdate
            End Get
        End Property

        ''' <summary>
        ''' There is no nesting count, so the first EndUpdate ends the update even after several
        ''' BeginUpdate calls.
        ''' </summary>
        Public Sub BeginUpdate()
            Me.m_InUpdate = True
        End Sub

        Public Sub EndUpdate()
            Me.m_InUpdate = False
            ' One Reset makes bound controls reread the whole list, covering the item events that
            ' FireListChangedEvent held back.
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
        End Sub

        Friend Sub RaiseEvent_OnBeginFill()
            RaiseEvent OnBeginFill(Me, Nothing)
        End Sub

        Friend Sub RaiseEvent_OnFillComplete()
            RaiseEvent OnFillComplete(Me, Nothing)
        End Sub

        Public Property Asynchronous() As Boolean
            Get
                Return m_Asynchronous
            End Get
            Set(ByVal Value As Boolean)
                m_Asynchronous = Value
            End Set
        End Property

        Friend Sub Internal_SaveChanges()
            ' With nothing to save, neither OnBeginSaveChanges nor OnSaveChangesComplete is
            ' raised.
            If Not Me.HasChanges Then Exit Sub

            Dim DataObj As DataObjectBase
            RaiseEvent OnBeginSaveChanges(Me, Nothing)

            ' GetChanges returns a new list, so setting states inside the loop cannot disturb the
            ' enumeration. Example: A (Added) and B (Unchanged) in the list plus C in DeletedItems
            ' give [A, C]; A goes to DatabaseAddItem and C to DatabaseDeleteItem, and B is
            ' skipped.
            For Each DataObj In Me.GetChanges()
                Select Case DataObj.State
                    Case DataObjectBase.ObjectState.Added
                        Me.DatabaseAddItem(DataObj)
                    Case DataObjectBase.ObjectState.Modified
                        Me.DatabaseUpdateItem(DataObj)
                    Case DataObjectBase.ObjectState.Deleted, _
                        DataObjectBase.ObjectState.Removed
                        Me.DatabaseDeleteItem(DataObj)
                End Select

                ' If a database call throws, the loop stops before this line: items handled
                ' earlier are already Unchanged, DeletedItems keeps all its items, and
                ' OnSaveChangesComplete is not raised.
                DataObj.State = DataObjectBase.ObjectState.Unchanged
            Next DataObj

            ' Deleted items are now out of the database and the list, so dropping them keeps a
            ' later GetChanges from sending them again.
            Me.DeletedItems.Clear()
            Me.AcceptChanges()
            RaiseEvent OnSaveChangesComplete(Me, Nothing)
        End Sub

        Public Sub SaveChanges()
            If Not Me.CanSave Then
                ' SaveChanges refuses to run when CanSave is False; Friend callers that use
                ' Internal_SaveChanges directly skip this check.
                Throw New Exception(Strings("String60"))
            End If
            Me.Internal_SaveChanges()
        End Sub

#End Region

#Region " Private Properties "

        ''' <summary>
        ''' Holds items removed from the list that still need a database delete; created on first
        ''' access and emptied by a save or by AcceptChanges.
        ''' </summary>
        Protected Friend ReadOnly Property DeletedItems() As List(Of DataObjectBase)
            Get
                If m_DeletedItems Is Nothing Then
                    m_DeletedItems = New List(Of DataObjectBase)
                End If
                Return m_DeletedItems
            End Get

        End Property

        Private m_DeletedItems As List(Of DataObjectBase)

        Private Property OriginalItems() As List(Of DataObjectBase)
            Get
                If m_OriginalItems Is Nothing Then
                    m_OriginalItems = New List(Of DataObjectBase)
                End If
                Return m_OriginalItems
            End Get
            Set(ByVal value As List(Of DataObjectBase))
                m_OriginalItems = value
            End Set
        End Property

        Private m_OriginalItems As List(Of DataObjectBase)

#End Region

#Region " *** Private Methods "

        ''' <summary>
        ''' Maps an item's current state to the ListChanged event at its current index; an Unchanged
        ''' item matches no case and raises nothing.
        ''' </summary>
        Friend Sub FireListChangedEvent(ByVal Item As DataObjectBase)
            If Me.m_InUpdate Then Exit Sub
            Dim Idx As Integer = -1
            Try
                Idx = Me.List.IndexOf(Item)
            Catch ex As Exception
            End Try

            ' An item no longer in the list, for example one already removed, raises nothing; an
            ' IndexOf that throws is treated the same way.
            If Idx = -1 Then Exit Sub

            Select Case Item.State
                Case DataObjectBase.ObjectState.Added
                    RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemAdded, Idx))
                Case DataObjectBase.ObjectState.Deleted, _
                    DataObjectBase.ObjectState.Removed
                    RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemDeleted, Idx))
                Case DataObjectBase.ObjectState.Modified
                    RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, Idx))
            End Select
        End Sub

#End Region

#Region " *** Public Properties "

        ''' <summary>
        ''' Browsable(False) keeps Tag out of the designer's property grid; it holds any caller
        ''' value and nothing here reads it.
        ''' </summary>
        <Browsable(False)> _
        Public Property Tag() As Object
            Get
                Return m_Tag
            End Get
            Set(ByVal value As Object)
                m_Tag = value
            End Set
        End Property

        Private m_Tag As Object

        ''' <summary>
        ''' Gets or sets the Collection name.
        ''' </summary>
        ''' <value>Collection name.</value>
        <Browsable(True), Description("The collection name."), _
            Category("Misc")> _
        Public Property Name() As String
            Get
                Return m_Name
            End Get
            Set(ByVal Value As String)
                m_Name = Value
            End Set
        End Property
        Private m_Name As String

#End Region

#Region " *** Public Methods "

        ''' <summary>
        ''' Only Added and Modified items in the list become Unchanged; clearing DeletedItems
        ''' discards pending deletes, so afterwards GetChanges returns an empty list.
        ''' </summary>
        Public Sub AcceptChanges()
            Dim DataObject As DataObjectBase
            For Each DataObject In Me
                If DataObject.State = DataObjectBase.ObjectState.Added OrElse _
                    DataObject.State = DataObjectBase.ObjectState.Modified Then

                    DataObject.State = DataObjectBase.ObjectState.Unchanged
                    Me.FireListChangedEvent(DataObject)
                End If
            Next
            Me.DeletedItems.Clear()
        End Sub

        Public Function HasChanges() As Boolean
            ' Builds the full change list on each call, so the cost grows with the number of
            ' items.
            Return Me.GetChanges.Count > 0
        End Function

        ''' <summary>
        ''' Result order: Added and Modified items in list order, then deleted items in the order
        ''' they were removed; listed items in any other state, such as Unchanged, are left out.
        ''' </summary>
        Public Function GetChanges() As List(Of DataObjectBase)
            Dim DataObject As DataObjectBase
            Dim dataObjectList As New List(Of DataObjectBase)

            For Each DataObject In Me
                If DataObject.State = DataObjectBase.ObjectState.Added OrElse _
                    DataObject.State = DataObjectBase.ObjectState.Modified Then
                    dataObjectList.Add(DataObject)
                End If
            Next

            For Each DataObject In Me.DeletedItems
                dataObjectList.Add(DataObject)
            Next
            Return dataObjectList
        End Function

        ''' <summary>
        ''' Compares names through LCase, so "name" finds a property called "Name"; returns the
        ''' first match in descriptor order, or Nothing when the item type has no such property.
        ''' </summary>
        Public Function GetPropertyDescriptor(ByVal PropertyName As String) As PropertyDescriptor
            Dim templateProps As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(m_type)

            For Each templateProp As PropertyDescriptor In templateProps
                If LCase(templateProp.Name) = LCase(PropertyName) Then
                    Return templateProp
                End If
            Next
            Return Nothing
        End Function

#End Region

#Region " *** Overrides "
        ''' <summary>
        ''' CollectionBase calls this before the item leaves the inner list, so OnBeginRemoveItem
        ''' fires while the item is still present.
        ''' </summary>
        Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
            RaiseEvent OnBeginRemoveItem(Me, Nothing)
            MyBase.OnRemove(index, value)
            ' DirectCast throws for a value that is not a DataObjectBase, which stops the removal.
            Dim dao As DataObjectBase = DirectCast(value, DataObjectBase)
            ' Trace: a Removed item is queued with its state kept; an Added item is only dropped,
            ' since it was never written and needs no delete; an Unchanged or Modified item is
            ' marked Deleted and queued.
            If dao.State = DataObjectBase.ObjectState.Removed Then
                Me.DeletedItems.Add(dao)
            Else
                If dao.State <> DataObjectBase.ObjectState.Added Then
                    If dao.State <> DataObjectBase.ObjectState.Removed Then
                        dao.State = DataObjectBase.ObjectState.Deleted
                    End If
                    Me.DeletedItems.Add(dao)
                End If
            End If
        End Sub

        ''' <summary>
        ''' Returns Name, which is Nothing until it is set.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Name
        End Function

#End Region

#Region " *** IComponent "

        Public Event Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Implements System.ComponentModel.IComponent.Disposed

        Private m_Site As System.ComponentModel.ISite = Nothing
        ''' <summary>
        ''' A designer that hosts the collection as a component sets and reads this site.
        ''' </summary>
        Protected Property Site() As System.ComponentModel.ISite Implements System.ComponentModel.IComponent.Site
            Get
                Return m_Site
            End Get
            Set(ByVal Value As System.ComponentModel.ISite)
                m_Site = Value
            End Set
        End Property

        ''' <summary>
        ''' List.Clear runs OnClear and OnClearComplete, not OnRemove, so the items are not queued
        ''' in DeletedItems and a Reset is raised before Disposed.
        ''' </summary>
        Public Sub Dispose() Implements System.IDisposable.Dispose
            Me.List.Clear()
            RaiseEvent Disposed(Me, EventArgs.Empty)
        End Sub

#End Region

#Region " *** Implements ITypedList "

        ''' <summary>
        ''' listAccessors is ignored, so every binding sees the item type's properties sorted by
        ''' name and nested lists get no schema of their own.
        ''' </summary>
        Public Function GetItemProperties(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As System.ComponentModel.PropertyDescriptorCollection Implements System.ComponentModel.ITypedList.GetItemProperties
            Dim templateProps As PropertyDescriptorCollection = _
                TypeDescriptor.GetProperties(m_type)

            Dim props As PropertyDescriptorCollection = templateProps.Sort()

            Return props
        End Function

        Protected Function GetListName(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As String Implements System.ComponentModel.ITypedList.GetListName
            Return Me.Name
        End Function

#End Region

#Region " *** Implements IBindingList "

        Private m_SortProperty As PropertyDescriptor = Nothing
        Private m_SortDirection As ListSortDirection
        Private m_OriginalList As ArrayList
        ''' <summary>
        ''' An unknown property name gives -1 rather than an exception.
        ''' </summary>
        Public Function Find(ByVal [Property] As String, ByVal Value As System.Object) As Integer
            Dim property1 As PropertyDescriptor = Nothing
            property1 = Me.GetPropertyDescriptor([Property])
            If property1 Is Nothing Then
                Return -1
            Else
                Return Me.Find(property1, Value)
            End If
        End Function

        ''' <summary>
        ''' Returns the first index whose value matches key, or -1; items whose value is Nothing are
        ''' skipped, so a key of Nothing never matches.
        ''' </summary>
        Public Function Find(ByVal [property] As PropertyDescriptor, ByVal key As Object) As Integer Implements System.ComponentModel.IBindingList.Find
            Dim idx As Integer
            Dim matchedidx As Integer = -1
            For idx = 0 To Me.List.Count - 1
                Dim cmpr As Object = [property].GetValue(Me.List.Item(idx))
                If cmpr Is Nothing Then Continue For
                If cmpr.Equals(key) Then
                    matchedidx = idx
                End If
                ' When Equals fails on mixed types, these typed checks convert both sides.
                ' Example: an Integer property holding 5 and the key "5": 5.Equals("5") is False,
                ' but CType("5", Integer) gives 5, so that index is returned.
                If [property].PropertyType Is GetType(String) AndAlso CType(cmpr, String) = CType(key, String) Then
                    matchedidx = idx
                End If
                If [property].PropertyType Is GetType(Integer) AndAlso CType(cmpr, Integer) = CType(key, Integer) Then
                    matchedidx = idx
                End If

                If [property].PropertyType Is GetType(Double) AndAlso CType(cmpr, Double) = CType(key, Double) Then
                    matchedidx = idx
                End If
                If [property].PropertyType Is GetType(Short) AndAlso CType(cmpr, Short) = CType(key, Short) Then
                    matchedidx = idx
                End If
                If [property].PropertyType Is GetType(Integer) AndAlso CType(cmpr, Integer) = CType(key, Integer) Then
                    matchedidx = idx
                End If
                If [property].PropertyType Is GetType(Long) AndAlso CType(cmpr, Long) = CType(key, Long) Then
                    matchedidx = idx
                End If
                If [property].PropertyType Is GetType(Decimal) AndAlso CType(cmpr, Decimal) = CType(key, Decimal) Then
                    matchedidx = idx
                End If

                ' A match on any check returns at once, so later items are not compared.
                If matchedidx <> -1 Then
                    Return matchedidx
                End If
            Next
            Return -1
        End Function

        Protected Sub AddIndex(ByVal [property] As PropertyDescriptor) Implements System.ComponentModel.IBindingList.AddIndex
            MessageBox.Show("Not Supported", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

        Protected Sub RemoveIndex(ByVal [property] As PropertyDescriptor) Implements System.ComponentModel.IBindingList.RemoveIndex
            MessageBox.Show("Not Supported", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End Sub

#End Region

#Region " *** Implements ICloneable "

        Public Function Clone() As Object Implements System.ICloneable.Clone
            Dim Idx As Integer
            ' CreateInstance calls the runtime type's parameterless constructor, so derived
            ' collections need one.
            Dim Collection As Object = Activator.CreateInstance(Me.GetType)
            For Idx = 0 To Me.Count - 1
                ' Clones go straight into InnerList, so no CollectionBase hooks run and no
                ' ListChanged events fire; Name, Tag, sort state and DeletedItems are not copied.
                CType(Collection, DataObjectCollectionBase).InnerList.Add( _
                    CType(Me.List(Idx), DataObjectBase).Clone)
            Next
            Return Collection
        End Function

#End Region

#Region " *** Implements IbindingList "

        ''' <summary>
        ''' Raised by the CollectionBase overrides, FireListChangedEvent, EndUpdate, OnEditComplete
        ''' and the sort methods; bound controls refresh from it.
        ''' </summary>
        Public Event ListChanged(ByVal sender As Object, _
            ByVal e As System.ComponentModel.ListChangedEventArgs) Implements System.ComponentModel.IBindingList.ListChanged

        ''' <summary>
        ''' Binding clients read these capability flags; each returns a constant True.
        ''' </summary>
        Public ReadOnly Property AllowEdit() As Boolean Implements System.ComponentModel.IBindingList.AllowEdit
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property AllowNew() As Boolean Implements System.ComponentModel.IBindingList.AllowNew
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property AllowRemove() As Boolean Implements System.ComponentModel.IBindingList.AllowRemove
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property SupportsChangeNotification() As Boolean Implements System.ComponentModel.IBindingList.SupportsChangeNotification
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property SupportsSearching() As Boolean Implements System.ComponentModel.IBindingList.SupportsSearching
            Get
                Return True
            End Get
        End Property

        Public ReadOnly Property SupportsSorting() As Boolean Implements System.ComponentModel.IBindingList.SupportsSorting
            Get
                Return True
            End Get
        End Property

#End Region

#Region " *** CollectionBase "

        'The collection can need to respond to changes to its members.For example, the main form of an application 
        'might want to know about any member changes so it can enable a user interface element.
        'To enable the collection to issue notifications of changes to its members, you typically override one or more 
        'of the following virtual methods, depending on what change action you want to react to:

        'Use the OnInsertComplete method to process any additional actions after inserting an object 
        'into the collection. It could be useful to implement this method in a type-specific collection 
        'so that the collection can raise a type-specific event to notify the client that an insertion 
        'has occurred. It is important to remember that this method applies only to a completed 
        'insert operation, not an operation currently in process.

        Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
            MyBase.OnInsertComplete(index, value)
            Try
                ' A ListChanged handler that throws is swallowed here, so the insert still
                ' completes; OnRemoveComplete has no such guard.
                RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemAdded, index))
            Catch ex As Exception

            End Try
        End Sub

        'Use the OnRemoveComplete method to stipulate additional actions required after removing an object 
        'from the collection. Again, you can implement this in a type-specific collection so the collection
        'can raise a type-specific event to notify the client that some member has been removed. 
        'This method applies only to a completed remove operation, not an operation currently in process.

        Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
            MyBase.OnRemoveComplete(index, value)
            ' Raised after the item is gone, with ItemDeleted first and OnRemoveItemComplete
            ' second.
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemDeleted, index))
            RaiseEvent OnRemoveItemComplete(Me, Nothing)
        End Sub

        Public Sub OnEditComplete(ByVal index As Integer, ByVal value As Object)
            ' Only notifies at the given index; value is not used and no item state changes.
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, index))
        End Sub

        'The OnClearComplete method is similar to OnRemoveComplete, except that it applies to the complete 
        'Clear method of the collectionClear method.

        Protected Overrides Sub OnClearComplete()
            MyBase.OnClearComplete()
            ' Index 0 is passed because a clear affects the whole list.
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))

        End Sub

#End Region

#Region " *** Sortable Support "

        ''' <summary>
        ''' Ascending until ApplySort sets it, since Ascending is the enum's default value.
        ''' </summary>
        Public ReadOnly Property SortDirection() As System.ComponentModel.ListSortDirection Implements System.ComponentModel.IBindingList.SortDirection
            Get
                Return m_SortDirection
            End Get
        End Property

        Public ReadOnly Property SortProperty() As System.ComponentModel.PropertyDescriptor Implements System.ComponentModel.IBindingList.SortProperty
            Get
                Return m_SortProperty
            End Get
        End Property

        Public ReadOnly Property IsSorted() As Boolean Implements System.ComponentModel.IBindingList.IsSorted
            Get
                ' The list counts as sorted while a sort property is set; RemoveSort clears it.
                Return Not (m_SortProperty Is Nothing)
            End Get
        End Property

        Private Sub SaveList()
            ' The snapshot copies the item references in their current order.
            m_OriginalList = New ArrayList(List)
        End Sub

        Private Sub ResetList(ByVal NewList As ArrayList)
            ' Goes through List, so OnClearComplete raises Reset and each Add raises ItemAdded via
            ' OnInsertComplete; Clear does not run OnRemove, so nothing is queued in DeletedItems.
            List.Clear()
            Dim o As Object
            For Each o In NewList
                List.Add(o)
            Next
        End Sub

        Public Sub Sort(ByVal [Property] As String, ByVal direction As ListSortDirection)
            Dim property1 As PropertyDescriptor = Nothing
            property1 = Me.GetPropertyDescriptor([Property])
            ' An unknown property name leaves the order and sort state unchanged without an error.
            If property1 Is Nothing Then
                Return
            Else
                Me.ApplySort(property1, direction)
            End If

        End Sub

        Public Sub ApplySort(ByVal [property] As PropertyDescriptor, ByVal direction As ListSortDirection) Implements System.ComponentModel.IBindingList.ApplySort
            m_SortProperty = [property]
            m_SortDirection = direction
            ' Each call replaces the snapshot, so after two sorts RemoveSort restores the order
            ' from before the second sort, not the unsorted order.
            SaveList()
            ' Sorting InnerList bypasses the CollectionBase hooks, so the Reset on the next line
            ' is the only notification.
            InnerList.Sort(New DataObjectComparer([property], m_SortDirection))
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
        End Sub

        ''' <summary>
        ''' The snapshot from the last sort gives the order to restore. Items added since then
        ''' follow at the end, and items removed since then stay out.
        ''' </summary>
        Public Sub RemoveSort() Implements System.ComponentModel.IBindingList.RemoveSort
            If Not IsSorted Then Return
            Dim restored As New ArrayList
            ' Example: snapshot [A, B, C], sorted to [C, A, B], then D added and B removed: this
            ' loop gives [A, C], and the next one appends D, giving [A, C, D].
            For Each o As Object In m_OriginalList
                If InnerList.Contains(o) Then restored.Add(o)
            Next
            For Each o As Object In InnerList
                If Not restored.Contains(o) Then restored.Add(o)
            Next
            ' ResetList raises its own Reset and ItemAdded events before the final Reset below.
            ResetList(restored)
            m_SortDirection = ListSortDirection.Ascending
            m_SortProperty = Nothing
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
        End Sub


#End Region

    End Class


End Namespace
