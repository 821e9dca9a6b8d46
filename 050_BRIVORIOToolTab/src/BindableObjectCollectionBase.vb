' Keeps a typed, bindable list of BindableObjectBase items for Windows Forms data binding, and
' tracks item states so that pending inserts, edits and deletions can be read with GetChanges and
' then cleared with AcceptChanges. Items removed from the list go into DeletedItems unless they
' were still in the Added state. ListChanged is raised from the CollectionBase completion hooks,
' from FireListChangedEvent (muted between BeginUpdate and EndUpdate), and as a Reset after
' sorting. Sort stores a snapshot of the current order in m_OriginalList, and later inserts,
' removes and clears keep it in step, so RemoveSort can restore that order.
Option Explicit On
Imports System.ComponentModel
Imports System.Windows.Forms

<Serializable()> _
Public MustInherit Class BindableObjectCollectionBase
    Inherits CollectionBase
    Implements IDisposable
    Implements IComponent
    Implements ITypedList
    Implements IBindingList
    Implements ICloneable


    ''' <summary>
    ''' The item type passed here supplies every property descriptor used by GetPropertyDescriptor,
    ''' GetItemProperties, Find and Sort, so it should be the runtime type of the items.
    ''' </summary>
    Friend Sub New(ByVal ObjectType As Type)
        m_type = ObjectType
    End Sub

#Region " Member Vars "

    Private m_type As Type

    ''' <summary>
    ''' Only FireListChangedEvent checks this flag; the insert, remove and clear hooks still raise
    ''' ListChanged during an update.
    ''' </summary>
    Friend ReadOnly Property InUpdate() As Boolean
        Get
            Return m_InUpdate
        End Get
    End Property
    Private m_InUpdate As Boolean

#End Region

    ' methods
    Friend Sub BeginUpdate()
        m_InUpdate = True
    End Sub
    ''' <summary>
    ''' Ends the update with a single Reset event, so bound controls reload the whole list once
    ''' instead of getting per-item notices.
    ''' </summary>
    Friend Sub EndUpdate()
        m_InUpdate = False
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
    End Sub

    ' properties
    Protected Friend ReadOnly Property DeletedItems() As List(Of BindableObjectBase)
        Get
            ' Created on first access, so callers never see Nothing even before anything has been
            ' removed.
            If m_DeletedItems Is Nothing Then
                m_DeletedItems = New System.Collections.Generic.List(Of BindableObjectBase)
            End If
            Return m_DeletedItems
        End Get
    End Property
    Private m_DeletedItems As System.Collections.Generic.List(Of BindableObjectBase)

#Region " Backing List "

    Private Property OriginalItems() As List(Of BindableObjectBase)
        Get
            If m_OriginalItems Is Nothing Then
                m_OriginalItems = New List(Of BindableObjectBase)
            End If
            Return m_OriginalItems
        End Get
        Set(ByVal Value As List(Of BindableObjectBase))
            m_OriginalItems = Value
        End Set
    End Property
    Private m_OriginalItems As List(Of BindableObjectBase)

#End Region

    ''' <summary>
    ''' Converts an item's current State into a matching ListChanged notice at that item's position.
    ''' Nothing is raised during an update, for items not in the list, or for states with no case
    ''' below, such as Unchanged.
    ''' </summary>
    Friend Sub FireListChangedEvent(ByVal Item As BindableObjectBase)

        If m_InUpdate Then Exit Sub

        Dim ItemIndex As Integer = -1
        Try
            ItemIndex = List.IndexOf(Item)
        Catch ex As Exception
            'ignore         
        End Try

        ' An item that is no longer in the list has no index to report, so no event is sent.
        If ItemIndex = -1 Then Exit Sub

        Select Case Item.State
            Case BindableObjectBase.ObjectState.Added
                RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemAdded, ItemIndex))
            Case BindableObjectBase.ObjectState.Deleted, BindableObjectBase.ObjectState.Removed
                RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemDeleted, ItemIndex))
            Case BindableObjectBase.ObjectState.Modified
                RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, ItemIndex))
        End Select
    End Sub

#Region " Additional Properties "
    <Browsable(False)> _
    Friend Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(ByVal Value As Object)
            m_Tag = Value
        End Set
    End Property
    Private m_Tag As Object

    <Category("Misc"), _
    Browsable(True), _
    Description("The collection name.")> _
    Friend Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property
    Private m_Name As String

#End Region


#Region " Friend Methods "
    ''' <summary>
    ''' After this call, GetChanges returns an empty list: Added and Modified items become
    ''' Unchanged, and the deleted set is emptied.
    ''' </summary>
    Friend Sub AcceptChanges()
        Dim ob As BindableObjectBase

        For Each ob In Me
            If ob.State = BindableObjectBase.ObjectState.Added _
            OrElse ob.State = BindableObjectBase.ObjectState.Modified Then
                ob.State = BindableObjectBase.ObjectState.Unchanged
                ' The state is set to Unchanged first, so this call matches none of the cases in
                ' FireListChangedEvent.
                FireListChangedEvent(ob)
            End If
        Next

        DeletedItems.Clear()

    End Sub
    ''' <summary>
    ''' Builds the whole change list just to count it, so its cost grows with the collection size.
    ''' </summary>
    Friend Function HasChanges() As Boolean

        Return GetChanges.Count > 0

    End Function
    ''' <summary>
    ''' Returns live Added and Modified items in list order, followed by removed items in the order
    ''' they were removed. For example, with items A (Added), B (Unchanged), C (Modified) and a
    ''' deleted D, the result is A, C, D.
    ''' </summary>
    Friend Function GetChanges() As List(Of BindableObjectBase)
        Dim ob As BindableObjectBase
        Dim ReturnList As New System.Collections.Generic.List(Of BindableObjectBase)
        For Each ob In Me
            If ob.State = BindableObjectBase.ObjectState.Added _
            OrElse ob.State = BindableObjectBase.ObjectState.Modified Then
                ReturnList.Add(ob)
            End If
        Next
        For Each ob In DeletedItems
            ReturnList.Add(ob)
        Next

        Return ReturnList

    End Function


#End Region

#Region " Find ,Sort,Clone "
    ''' <summary>
    ''' Matches names case-insensitively against the item type and returns the first match, or
    ''' Nothing if no name matches. For example, "NAME" finds a property called "Name".
    ''' </summary>
    Friend Function GetPropertyDescriptor(ByVal PropertyName As String) As PropertyDescriptor

        Dim pd As PropertyDescriptor
        Dim pdc As PropertyDescriptorCollection = _
            System.ComponentModel.TypeDescriptor.GetProperties(m_type)

        For Each pd In pdc
            If LCase(pd.Name) = LCase(PropertyName) Then
                Return pd
            End If
        Next
        Return Nothing
    End Function


#End Region

#Region " Overrides "
    'If a Item is ta Removed we cannot remove it from the database until the parent is saved, so we just keep it in an array until it is deleted on the save
    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
        ' Every removal through List or RemoveAt comes here, but Clear does not, so clearing the
        ' list never fills DeletedItems.
        MyBase.OnRemove(index, value)
        Dim ob As BindableObjectBase = CType(value, BindableObjectBase)
        If ob.State = BindableObjectBase.ObjectState.Removed Then
            DeletedItems.Add(ob)
        ElseIf ob.State <> BindableObjectBase.ObjectState.Added Then
            If ob.State <> BindableObjectBase.ObjectState.Removed Then
                ob.State = BindableObjectBase.ObjectState.Deleted
            End If
            DeletedItems.Add(ob)
        End If
    End Sub
    ''' <summary>
    ''' Returns Nothing until Name has been set.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
#End Region


#Region " IComponent Members "
    Public Event Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Implements System.ComponentModel.IComponent.Disposed
    'this class does not have site
    Protected Property Site() As System.ComponentModel.ISite Implements System.ComponentModel.IComponent.Site
        Get
            Return m_Site
        End Get
        Set(ByVal Value As System.ComponentModel.ISite)
            m_Site = Value
        End Set
    End Property
    Private m_Site As System.ComponentModel.ISite = Nothing
#End Region

    ''' <summary>
    ''' Casts every element to Tool during the loop, so all items must be Tool instances.
    ''' </summary>
    Friend Sub Dispose() Implements System.IDisposable.Dispose
        'Set Tooling Technology to Nothing
        Dim iTool As Tool

        For Each iTool In Me
            iTool.Technology = Nothing
        Next

        'Clear List
        list.Clear()

        'Perform the dispose of the component
        RaiseEvent Disposed(Me, EventArgs.Empty)
    End Sub

#Region " Implements ITypedList "
    ''' <summary>
    ''' Ignores listAccessors and returns the item type's descriptors sorted by name, so bound grids
    ''' show columns in alphabetical order.
    ''' </summary>
    Public Function GetItemProperties(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As PropertyDescriptorCollection Implements System.ComponentModel.ITypedList.GetItemProperties

        Dim pdc As PropertyDescriptorCollection
        pdc = System.ComponentModel.TypeDescriptor.GetProperties(m_type)
        Return pdc.Sort()

    End Function
    Protected Function GetListName(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As String Implements System.ComponentModel.ITypedList.GetListName
        Return Name
    End Function
#End Region

#Region " Implements IBindingList "
    ''' <summary>
    ''' Returns -1 when no property has that name (case-insensitive); otherwise it uses the
    ''' descriptor overload.
    ''' </summary>
    Public Function Find(ByVal [Property] As String, ByVal Value As Object) As Integer


        Dim prop As PropertyDescriptor = Nothing
        prop = GetPropertyDescriptor([Property])

        If prop Is Nothing Then
            Return -1
        End If

        Return Me.Find(prop, Value)

    End Function
    ''' <summary>
    ''' Returns the first index whose property value matches the key. It first tries Equals, then
    ''' the typed checks convert both sides to the property's type. For example, an Integer value 5
    ''' and a Long key 5 fail Equals because the boxed types differ, but they match in the Integer
    ''' branch.
    ''' </summary>
    Public Function Find(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal key As Object) As Integer Implements System.ComponentModel.IBindingList.Find
        Dim i As Integer
        Dim r As Integer = -1

        For i = 0 To List.Count - 1
            Dim value As Object = [property].GetValue(List(i))
            If value IsNot Nothing AndAlso value.Equals(key) Then
                r = i
            End If
            If [property].PropertyType Is GetType(String) AndAlso CType(value, String) = CType(key, String) Then
                r = i
            End If
            If [property].PropertyType Is GetType(Integer) AndAlso CType(value, Integer) = CType(key, Integer) Then
                r = i
            End If
            If [property].PropertyType Is GetType(Double) AndAlso CType(value, Double) = CType(key, Double) Then
                r = i
            End If
            If [property].PropertyType Is GetType(Int16) AndAlso CType(value, Int16) = CType(key, Int16) Then
                r = i
            End If
            If [property].PropertyType Is GetType(Int32) AndAlso CType(value, Int32) = CType(key, Int32) Then
                r = i
            End If
            If [property].PropertyType Is GetType(Int64) AndAlso CType(value, Int64) = CType(key, Int64) Then
                r = i
            End If
            If [property].PropertyType Is GetType(Decimal) AndAlso CType(value, Decimal) = CType(key, Decimal) Then
                r = i
            End If

            If r <> -1 Then
                Return r
            End If
        Next

        Return -1

    End Function

    ''' <summary>
    ''' Shows a "Not Supported" message box to the user and builds no index.
    ''' </summary>
    Protected Sub AddIndex(ByVal [property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.AddIndex
        MessageBox.Show("Not Supported", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Protected Sub RemoveIndex(ByVal [property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.RemoveIndex
        MessageBox.Show("Not Supported", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Information)

    End Sub
    ''' <summary>
    ''' The derived type needs a public parameterless constructor for CreateInstance. Cloned items
    ''' are added through InnerList, which bypasses the insert hooks, so no ListChanged fires. Name,
    ''' Tag, sort state and deleted items are not copied.
    ''' </summary>
    Public Function Clone() As Object Implements System.ICloneable.Clone

        Dim retCollection As Object
        Dim i As Integer

        retCollection = Activator.CreateInstance(Me.GetType)

        For i = 0 To Me.Count - 1
            CType(retCollection, BindableObjectCollectionBase).InnerList.Add(CType(List(i), BindableObjectBase).Clone)
        Next
        Return retCollection

    End Function
    Public Event ListChanged(ByVal sender As Object, ByVal e As System.ComponentModel.ListChangedEventArgs) Implements System.ComponentModel.IBindingList.ListChanged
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


#Region " OnComplete Events "
    ''' <summary>
    ''' While sorted, new items are also appended to the snapshot, so RemoveSort puts them at the
    ''' end of the restored order.
    ''' </summary>
    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnInsertComplete(index, value)
        ' Any exception thrown by a ListChanged handler during an insert is swallowed, so the
        ' insert itself still counts as done.
        If m_OriginalList IsNot Nothing AndAlso IsSorted Then m_OriginalList.Add(value)
        Try
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemAdded, index))
        Catch ex As Exception
            'ignore         
        End Try

    End Sub
    ''' <summary>
    ''' Keeps the sort snapshot in step with the list, so a removed item does not reappear after
    ''' RemoveSort.
    ''' </summary>
    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemoveComplete(index, value)
        If m_OriginalList IsNot Nothing AndAlso IsSorted Then m_OriginalList.Remove(value)
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemDeleted, index))
    End Sub
    ''' <summary>
    ''' Not an override of any CollectionBase hook; it only raises ItemChanged for the index it is
    ''' given.
    ''' </summary>
    Public Overloads Sub OnEditComplete(ByVal index As Integer, ByVal value As Object)
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, index))
    End Sub
    Protected Overrides Sub OnClearComplete()
        MyBase.OnClearComplete()
        If m_OriginalList IsNot Nothing AndAlso IsSorted Then m_OriginalList.Clear()
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
    End Sub
#End Region

#Region " IBindingList Sorting "

    Friend ReadOnly Property SortDirection() As ListSortDirection Implements IBindingList.SortDirection
        Get
            Return m_SortDirection
        End Get
    End Property
    Private m_SortDirection As ListSortDirection

    Friend ReadOnly Property SortProperty() As PropertyDescriptor Implements IBindingList.SortProperty
        Get
            Return m_SortProperty
        End Get
    End Property
    Private m_SortProperty As PropertyDescriptor = Nothing

    ''' <summary>
    ''' Sorted simply means a sort property is set. RemoveSort sets it back to Nothing.
    ''' </summary>
    Friend ReadOnly Property IsSorted() As Boolean Implements IBindingList.IsSorted
        Get
            Return Not (m_SortProperty Is Nothing)
        End Get
    End Property

    Private Sub SaveList()
        ' Copies the current order, so sorting twice in a row makes RemoveSort restore the order
        ' from before the second sort.
        m_OriginalList = New ArrayList(List)
    End Sub
    ''' <summary>
    ''' Uses List rather than InnerList, so the clear and each add go through the hooks and raise
    ''' Reset and ItemAdded events.
    ''' </summary>
    Private Sub ResetList(ByVal NewList As ArrayList)
        List.Clear()

        Dim item As Object
        For Each item In NewList
            List.Add(item)
        Next

    End Sub
    Private m_OriginalList As ArrayList

    ''' <summary>
    ''' Does nothing when the item type has no property with that name.
    ''' </summary>
    Friend Sub Sort(ByVal [Property] As String, ByVal direction As ListSortDirection)

        Dim prop As PropertyDescriptor = Nothing
        prop = GetPropertyDescriptor([Property])

        If prop Is Nothing Then Exit Sub
        Me.Sort(prop, direction)

    End Sub

    Friend Sub Sort(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
        m_SortProperty = [property]
        m_SortDirection = direction
        SaveList()
        ' Sorting InnerList skips the CollectionBase hooks, so no per-item events fire and only
        ' the single Reset below tells listeners about the new order.
        Me.InnerList.Sort(New DataObjectComparer([property], m_SortDirection))

        RaiseEvent ListChanged(Me, New System.ComponentModel.ListChangedEventArgs(System.ComponentModel.ListChangedType.Reset, 0))
    End Sub
    Private Sub ApplySort(ByVal [property] As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection) Implements System.ComponentModel.IBindingList.ApplySort
        Sort([property], direction)
    End Sub

    Friend Sub RemoveSort()
        If Not Me.IsSorted Then Exit Sub
        Dim Restore As ArrayList = m_OriginalList
        ' The snapshot reference must be cleared before ResetList. Otherwise IsSorted is still
        ' true, OnClearComplete would clear the very list being restored, and the collection would
        ' end up empty.
        m_OriginalList = Nothing
        ResetList(Restore)
        ' Sets the direction back to Ascending, so SortDirection reads the same as it does on a
        ' list that was never sorted.
        m_SortDirection = ListSortDirection.Ascending
        m_SortProperty = Nothing
        RaiseEvent ListChanged(Me, New System.ComponentModel.ListChangedEventArgs(System.ComponentModel.ListChangedType.Reset, 0))
    End Sub
    Private Sub System_ComponentModel_IBindingList_RemoveSort() Implements System.ComponentModel.IBindingList.RemoveSort
        Me.RemoveSort()
    End Sub
#End Region

End Class
