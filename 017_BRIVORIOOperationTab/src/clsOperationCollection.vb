' Provides a bindable collection base and the operation list built on it. DataObjectCollectionBase
' wraps CollectionBase so that grids can bind to it through IBindingList and ITypedList. It uses
' the element type given to its constructor to supply columns, find items by property value and
' sort. Changes made through the List property raise ListChanged from the CollectionBase
' completion hooks. Sorting keeps a snapshot so RemoveSort can restore the earlier order.
' OperationItems fills itself from the visible operations of the current Esprit document, wrapping
' each one in an OperationItem and skipping keys that are already present.
Imports System
Imports System.IO
Imports System.Reflection
Imports System.ComponentModel
Imports System.Drawing
Imports System.Runtime.InteropServices

#Region " DataObjectCollectionBase Class "
Partial MustInherit Class DataObjectCollectionBase

    Inherits CollectionBase
    Implements IComponent, ITypedList, IBindingList, ICloneable


    ''' <summary>
    ''' ObjectType is the element type whose properties feed column binding, Find and Sort.
    ''' </summary>
    Public Sub New(ByVal ObjectType As System.Type)
        MyBase.New()
        mtype = ObjectType
    End Sub

    Protected Friend ReadOnly Property DeletedItems() As List(Of DataObjectBase)
        Get
            ' Created on first access, so callers never receive Nothing.
            If mDeletedItems Is Nothing Then
                mDeletedItems = New List(Of DataObjectBase)
            End If
            Return mDeletedItems
        End Get
    End Property


    Private Property OriginalItems() As List(Of DataObjectBase)
        Get
            If mOriginalItems Is Nothing Then
                mOriginalItems = New List(Of DataObjectBase)
            End If
            Return mOriginalItems
        End Get
        Set(ByVal Value As List(Of DataObjectBase))
            mOriginalItems = Value
        End Set
    End Property


    Friend Sub FireListChangedEvent(ByVal Item As DataObjectBase)

        Dim Index As Integer = -1

        Try

            ' Any exception from IndexOf is swallowed and leaves Index at -1.
            Index = List.IndexOf(Item)

        Catch ex As Exception

        End Try

        ' An unknown item raises Reset, telling bound views to reload everything. A known item
        ' raises ItemChanged for its position only.
        If Index = -1 Then


            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, Index))

        Else

            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, Index))


        End If

    End Sub


#Region " Properties "

    ' User-defined object
    <Browsable(False)> Public Property Tag() As Object
        Get
            Return mTag
        End Get
        Set(ByVal Value As Object)
            mTag = Value
        End Set
    End Property

    ' Collection name
    <Description("The collection name."), Category("Misc"), Browsable(True)> Public Property Name() As String
        Get
            Return mName
        End Get
        Set(ByVal Value As String)
            mName = Value
        End Set
    End Property
#End Region

    Public Function GetPropertyDescriptor(ByVal PropertyName As String) As PropertyDescriptor
        ' Search our properties descriptors for one
        ' with name PropertyName
        Dim desc As PropertyDescriptor
        ' Iterate our property descriptor collection
        Dim props As PropertyDescriptorCollection = TypeDescriptor.GetProperties(mtype)
        For Each desc In props
            ' Comparison is case-insensitive through LCase, so "key" matches a property named Key,
            ' and the first match in descriptor order wins.
            If LCase(desc.Name) = LCase(PropertyName) Then
                ' Found ours
                Return desc
            End If
        Next

        ' If we got here we never found the requested property
        ' descriptor (or we don't have any to begin with).
        Return Nothing
    End Function


#Region " Ovrrides  "

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemove(index, value)
    End Sub
    Overrides Function ToString() As String
        ' Returns Nothing until Name is assigned.
        Return Name
    End Function

#End Region


#Region " IComponent Implementation "

    ' IComponent.Disposed() event handler.
    Event Disposed(ByVal sender As Object, ByVal e As EventArgs) Implements IComponent.Disposed

    ' The ISite this object lives in.
    Protected Property Site() As System.ComponentModel.ISite Implements System.ComponentModel.IComponent.Site
        Get
            Return mSite
        End Get
        Set(ByVal Value As System.ComponentModel.ISite)
            mSite = Value
        End Set
    End Property

    ' Implementation of the Dispose() call in the IComponent interface.
    Public Sub Dispose() Implements IComponent.Dispose
        ' Clearing runs OnClearComplete, so listeners get a Reset before the Disposed event.
        List.Clear()

        ' Signal to clients that the object is being destroyed.
        RaiseEvent Disposed(Me, EventArgs.Empty)
    End Sub

#End Region

#Region " ITypedList implementation "

    ' Return a PropertyDescriptorCollection with one PropertyDescriptor for 
    '' each property you want to expose.
    Public Function GetItemProperties(ByVal listAccessors As PropertyDescriptor()) As PropertyDescriptorCollection Implements ITypedList.GetItemProperties

        Dim props As PropertyDescriptorCollection

        props = TypeDescriptor.GetProperties(mtype)
        ' listAccessors is ignored. Every property of the element type is returned in the
        ' collection's default sorted order, usually alphabetical.
        Return props.Sort()

    End Function

    '' This Function returns the logical Name for this list.
    '' For general ITypedList collections, this Is used to supply 
    '' the Name of the ""table"".  It may also be used as a hint to the 
    '' class to "return a particular table.  For simple collections without a 
    '' notion of Name, you should Return an empty string.
    Protected Function GetListName(ByVal listAccessors As PropertyDescriptor()) As String
        ' In this implementation, the list Name Is simply the Name 
        '' that was givin in the Name property.

        Return Name

    End Function

    Private Function System_ComponentModel_ITypedList_GetListName(ByVal listAccessors() As System.ComponentModel.PropertyDescriptor) As String Implements System.ComponentModel.ITypedList.GetListName
        ' Explicit interface bridge to the protected GetListName.
        Return GetListName(listAccessors)
    End Function

#End Region

#Region " IBindingList implementation "
#Region " Searching Support "

    '' Searches the collection for the supplied value on the property 
    '' described by the property paramenter.  It Returns the index of the
    '' element if the value and the value of the property match, or -1 if
    '' the object could not be found.
    ''
    '' This implementation is a linear search.
    Public Function Find(ByVal [Property] As String, ByVal Value As Object) As Integer


        Dim desc As PropertyDescriptor = Nothing
        desc = GetPropertyDescriptor([Property])

        ' An unknown property name returns -1 without scanning any items.
        If desc Is Nothing Then Return -1

        Return Find(desc, Value)

    End Function

    ''' <summary>
    ''' Linear scan that skips items whose property value is Nothing. An item matches by Equals, or
    ''' by converting the key to the property's type when that type is String, Int16, Int32, Int64,
    ''' Double or Decimal. Example: an Int32 value 42 and the key "42" fail Equals, but CInt("42") =
    ''' 42 matches. A key that cannot be converted makes the conversion throw out of Find.
    ''' </summary>
    Public Function Find(ByVal [property] As PropertyDescriptor, ByVal key As Object) As Integer Implements IBindingList.Find
        Dim i As Integer
        Dim returnValue As Integer = -1

        Dim CurrentKey As Object

        For i = 0 To Me.List.Count - 1

            CurrentKey = [property].GetValue(List(i))
            If CurrentKey Is Nothing Then Continue For

            If CurrentKey.Equals(key) Then
                returnValue = i
            End If

            'test for any standard scalar type 
            ' if so cast and compare
            If [property].PropertyType Is GetType(String) Then
                If CStr(CurrentKey) = CStr(key) Then
                    returnValue = i
                End If
            End If
            If [property].PropertyType Is GetType(Int32) Then
                If CInt(CurrentKey) = CInt(key) Then
                    returnValue = i
                End If
            End If
            If [property].PropertyType Is GetType(Double) Then
                If CDbl(CurrentKey) = CDbl(key) Then
                    returnValue = i
                End If
            End If
            If [property].PropertyType Is GetType(Int16) Then
                If CShort(CurrentKey) = CShort(key) Then
                    returnValue = i
                End If
            End If
            If [property].PropertyType Is GetType(Int32) Then
                If CInt(CurrentKey) = CInt(key) Then
                    returnValue = i
                End If
            End If
            If [property].PropertyType Is GetType(Int64) Then
                If CLng(CurrentKey) = CLng(key) Then
                    returnValue = i
                End If
            End If
            If [property].PropertyType Is GetType(Decimal) Then
                If CDec(CurrentKey) = CDec(key) Then
                    returnValue = i
                End If
            End If


            ' The first match is returned, so duplicate values resolve to the lowest index.
            If returnValue <> -1 Then
                'found key so return
                Return returnValue
            End If

        Next
        ' return NOT_FOUND here cause we did not find the value
        Return -1

    End Function


#End Region

#Region " IBindingList Implementation "

    Protected Sub AddIndex(ByVal [Property] As PropertyDescriptor)

        ' Indexes are not kept. The call only shows a message box captioned with
        ' Commands.AddInApp.ApplicationName.
        MessageBox.Show("Not Supported", Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub System_ComponentModel_IBindingList_AddIndex(ByVal [property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.AddIndex
        AddIndex([property])
    End Sub

    Protected Sub RemoveIndex(ByVal [Property] As PropertyDescriptor)
        MessageBox.Show("Not Supported", Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

    Private Sub System_ComponentModel_IBindingList_RemoveIndex(ByVal [property] As System.ComponentModel.PropertyDescriptor) Implements System.ComponentModel.IBindingList.RemoveIndex
        RemoveIndex([property])
    End Sub

#End Region

#Region " ICloneable Implementation "
    ' Return a copy of this collection.  This is typically
    '' done by creating a new instance of the collection and
    ''  populating it with copied items from "this" collection.
    ''
    '' Since ICloneable.Clone Returns an Object, you will need to
    '' cast the object.  I would recommend creating 
    ''  a Type-Safe Clone Function which calls the ICloneable's
    '' clone method
    Public Function Clone() As Object Implements ICloneable.Clone

        Dim n As Integer

        ' Needs a public parameterless constructor on the runtime type, as OperationItems has.
        Dim [Object] As Object = Activator.CreateInstance(Me.GetType)

        For n = 0 To Count - 1
            ' Use strongly-typed collection to pick up all items
            DirectCast([Object], DataObjectCollectionBase).InnerList.Add(DirectCast(List(n), DataObjectBase).Clone)
        Next
        Clone = [Object]
    End Function
#End Region

#Region " Events "
    Event ListChanged(ByVal sender As Object, ByVal e As ListChangedEventArgs) Implements IBindingList.ListChanged

#End Region

#Region " Properties "

    ReadOnly Property AllowEdit() As Boolean Implements IBindingList.AllowEdit
        Get
            Return True
        End Get
    End Property

    ReadOnly Property AllowNew() As Boolean Implements IBindingList.AllowNew
        Get
            Return True
        End Get
    End Property

    ReadOnly Property AllowRemove() As Boolean Implements IBindingList.AllowRemove
        Get
            Return True
        End Get
    End Property

    ReadOnly Property SupportsChangeNotification() As Boolean Implements IBindingList.SupportsChangeNotification

        Get
            Return True
        End Get
    End Property

    ReadOnly Property SupportsSearching() As Boolean Implements IBindingList.SupportsSearching
        Get
            Return True
        End Get
    End Property

    ''' <summary>
    ''' Sorting is backed by ApplySort and RemoveSort below.
    ''' </summary>
    ReadOnly Property SupportsSorting() As Boolean Implements IBindingList.SupportsSorting
        Get
            Return True
        End Get
    End Property

#End Region

#Region " List Change Events "

    Protected Overrides Sub OnInsertComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnInsertComplete(index, value)

        Try

            ' Any exception thrown by a ListChanged handler is swallowed here, unlike in
            ' OnRemoveComplete.
            RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemAdded, index))

        Catch ex As Exception

        End Try

    End Sub


    Protected Overrides Sub OnRemoveComplete(ByVal index As Integer, ByVal value As Object)
        MyBase.OnRemoveComplete(index, value)

        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemDeleted, index))

    End Sub

    ''' <summary>
    ''' Not a CollectionBase hook, so it runs only when called explicitly. It raises ItemChanged for
    ''' the given index.
    ''' </summary>
    Sub OnEditComplete(ByVal index As Integer, ByVal value As Object)

        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.ItemChanged, index))


    End Sub


    Protected Overrides Sub OnClearComplete()
        MyBase.OnClearComplete()
        ' Bound views must reload after a clear.
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
    End Sub

#End Region

#Region " Methods "

#Region " Sorting "
    Private m_SortDirection As ListSortDirection
    Private m_SortProperty As PropertyDescriptor = Nothing
    ''' <summary>
    ''' Snapshot of the item order taken at the latest ApplySort.
    ''' </summary>
    Private m_OriginalList As ArrayList


    '' This Function returns the sort direction that was used to 
    ''sort the collection.
    Public ReadOnly Property SortDirection() As ListSortDirection Implements IBindingList.SortDirection
        Get

            Return m_SortDirection

        End Get
    End Property


    '' This Function returns the PropertyDescriptor you use
    ''to sort the collection.
    ReadOnly Property SortProperty() As PropertyDescriptor Implements IBindingList.SortProperty
        Get
            Return m_SortProperty
        End Get
    End Property

    ReadOnly Property IsSorted() As Boolean Implements IBindingList.IsSorted
        Get
            ' Sorted means a sort property is set, whatever its direction.
            Return Not m_SortProperty Is Nothing
        End Get
    End Property

    Private Sub SaveList()
        '' Assume IList is a managed Type or an ArrayList...
        m_OriginalList = New ArrayList(List)
    End Sub

    '' Replace the Items in List With Items from NewList
    Private Sub ResetList(ByVal NewList As ArrayList)
        ' Goes through List, so the clear raises Reset and each re-add raises ItemAdded.
        List.Clear()

        Dim current As Object
        For Each current In NewList
            List.Add(current)
        Next
    End Sub


    Public Sub Sort(ByVal [Property] As String, ByVal direction As System.ComponentModel.ListSortDirection)
        Dim desc As PropertyDescriptor = Nothing

        desc = GetPropertyDescriptor([Property])

        ' Unknown property names are ignored silently.
        If desc Is Nothing Then Return
        ApplySort(desc, direction)
    End Sub


    Public Sub ApplySort(ByVal [Property] As PropertyDescriptor, ByVal direction As ListSortDirection) Implements IBindingList.ApplySort

        m_SortProperty = [Property]
        m_SortDirection = direction
        SaveList()
        ' Sorting InnerList directly raises no per-item events, so one Reset follows.
        ' DataObjectComparer receives the descriptor and the direction.
        InnerList.Sort(New DataObjectComparer([Property], m_SortDirection))
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))
    End Sub

    Public Sub RemoveSort() Implements IBindingList.RemoveSort

        ' Without a sort there is no snapshot to restore.
        If Not IsSorted Then Return

        ' Contents are replaced by the snapshot. Items added after the sort disappear and items
        ' removed since then come back.
        ResetList(m_OriginalList)
        '' Restore Original List
        m_SortDirection = ListSortDirection.Ascending
        m_SortProperty = Nothing
        RaiseEvent ListChanged(Me, New ListChangedEventArgs(ListChangedType.Reset, 0))

    End Sub
#End Region

#End Region

#End Region

    ' Properties
    Private mtype As System.Type
    Private mName As String
    Private mSite As ISite = Nothing
    Private mDeletedItems As List(Of DataObjectBase)
    Private mOriginalItems As List(Of DataObjectBase)
    Private mTag As Object

End Class

#End Region

#Region "Operations Collection"

Class OperationItems
    Inherits DataObjectCollectionBase

    Public Sub New()
        ' The element type is OperationItem, so bound columns come from its properties.
        MyBase.New(GetType(OperationItem))
    End Sub


    Private m_SuppressedImage As Bitmap
    Private m_SimulationImage As Bitmap

    Public ReadOnly Property SuppressedImage() As Image
        Get

            ' Loaded once from an embedded icon and cached as a bitmap. If the resource is not
            ' found, the value stays Nothing and the load is tried again on the next read.
            If m_SuppressedImage Is Nothing Then
                Dim EspImages As EspritImages.EspImages = New EspritImages.EspImagesClass
                Dim st As Stream = Nothing
                Try
                    st = Nothing
                    ' Manifest resource names are the default namespace followed by the file name,
                    ' and a wrong name yields Nothing rather than an exception.
                    st = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.OperationTab.Suppressed.ico")
                Catch ex As Exception
                End Try
                If Not st Is Nothing Then
                    Dim ico = New Icon(st)
                    m_SuppressedImage = ico.ToBitmap()
                End If
            End If
            Return m_SuppressedImage
        End Get

    End Property

    Public ReadOnly Property SimulationImage() As Image
        Get

            If m_SimulationImage Is Nothing Then
                Dim st As Stream = Nothing
                Try
                    st = Nothing
                    st = System.Reflection.Assembly.GetExecutingAssembly().GetManifestResourceStream("ESPRIT.OperationTab.SimArrow.ICO")
                Catch ex As Exception

                End Try
                If Not st Is Nothing Then
                    Dim ico = New Icon(st)
                    m_SimulationImage = ico.ToBitmap()
                End If
            End If
            Return m_SimulationImage
        End Get
    End Property


    Protected Overrides Function BindingListAddNew() As Object

        ' New rows cannot be created through data binding.
        Throw New Exception("Binding list add new not supported")


    End Function

    Public Overrides Sub Refresh()

        ' Clearing raises Reset before the list is rebuilt.
        Me.Clear()

        Dim doc As Esprit.Document = Commands.AddInApp.espApplication.Document

        If Not doc Is Nothing Then

            Dim Ops As Esprit.Operations

            Ops = doc.Operations

            Dim OpCount As Integer

            OpCount = Ops.Count

            ' Esprit operation collections are indexed from 1 to Count.
            For i = 1 To OpCount
                Dim op As Esprit.Operation = Ops(i)
                ' Only operations flagged OperationListVisible are listed. Each addition raises
                ' ItemAdded.
                If op.OperationListVisible Then Me.Add(op)

            Next


        End If

    End Sub

    Public Sub Add(ByVal Op As Esprit.Operation)


        ' An operation whose key is already listed is ignored, so repeated adds do not duplicate
        ' rows.
        If OpExists(Op.Key) Then Exit Sub
        Dim TCItem As OperationItem

        Try

            ' OperationItem is given this collection as its parent. If construction fails, an
            ' error box is shown and only this operation is skipped.
            TCItem = New OperationItem(Op, Me)
        Catch ex As Exception
            MessageBox.Show(ex.Message, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try

        MyBase.List.Add(TCItem)
        Op = Nothing
    End Sub
    Private Function OpExists(ByVal key As Integer) As Boolean
        ' The integer key is compared as decimal text, so key 17 matches an item whose Key equals
        ' "17".
        OpExists = Not (Me.Find(CStr(key)) Is Nothing)
    End Function

    Public ReadOnly Property InternalList() As System.Collections.IList
        Get

            ' Callers editing through this IList still pass through the CollectionBase hooks and
            ' raise ListChanged.
            Return MyBase.List
        End Get
    End Property

    Public Shadows Function GetLastToolId() As String
        Dim LastToolId As String = ""

        ' Scans from the end, so the result is the ToolId of the last tool item, or an empty
        ' string when there is none.
        For i = Count - 1 To 0 Step -1
            If Me(i).IsTool Then
                LastToolId = Me(i).ToolId
                Exit For
            End If
        Next
        Return LastToolId

    End Function

    Public Function Contains(ByVal Operation As OperationItem) As Boolean
        Contains = MyBase.List.Contains(Operation)
    End Function


    Public Function IndexOf(ByVal Operation As OperationItem) As Integer
        IndexOf = MyBase.List.IndexOf(Operation)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal Operation As OperationItem)
        ' Parent is set before insertion, so the item already points at this collection when
        ' ItemAdded is raised.
        Operation.Parent = Me
        MyBase.List.Insert(index, Operation)
    End Sub

    Default Property Item(ByVal index As Integer) As OperationItem
        Get
            Return CType(MyBase.List(index), OperationItem)
        End Get

        Set(ByVal Value As OperationItem)
            MyBase.List(index) = Value
        End Set
    End Property

    Default Property Item(ByVal Key As String) As OperationItem
        Get
            ' Key must convert to an Integer, otherwise the conversion throws before any lookup.
            Dim id As Integer = Key
            Dim test = Find(Key)

            ' A missing key raises an exception instead of returning Nothing.
            If test Is Nothing Then Throw New Exception("Item does not exist in collection")

            Return Find(Key)
        End Get

        Set(ByVal Value As OperationItem)

            Dim id As Integer = Key
            Try

                ' For a missing key, Find returns Nothing and IndexOf gives -1. Assigning at -1
                ' throws, and the catch turns that into the same not-found exception.
                Item(IndexOf(Find(Key))) = Value
            Catch ex As Exception
                Throw New Exception("Item does not exist in collection")
            End Try
        End Set

    End Property

    ''' <summary>
    ''' Linear search that returns the first item with an equal Key, or Nothing.
    ''' </summary>
    Public Function Find(ByVal Key As String) As OperationItem
        ' Find the object for a given key.
        For Each Item As OperationItem In Me
            If Item.Key.Equals(Key) Then Return Item
        Next
        ' No match found
        Return Nothing
    End Function

    Public Sub Remove(ByVal Operation As OperationItem)
        ' Removal through List raises ItemDeleted via OnRemoveComplete.
        MyBase.List.Remove(Operation)
    End Sub


    Private Sub CancelAddNew(ByVal Sender As Object, ByVal e As DataObjectBase.DataObjectCancelEventArgs)
        Dim TCItem As OperationItem = CType(Sender, OperationItem)

        ' The item is removed only when the event arguments ask for it. Either way the handler
        ' detaches itself, so it runs at most once per item.
        If e.Remove Then
            MyBase.List.Remove(TCItem)
        End If
        RemoveHandler TCItem.CancelAddNew, AddressOf CancelAddNew
    End Sub


End Class

#End Region
