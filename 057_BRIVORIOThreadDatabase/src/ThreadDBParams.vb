' Stores thread parameters keyed by ThreadEnums.Entity in one Hashtable and exposes them to COM
' through IThreadDBParams and to .NET through IList. The constructor seeds unit type, database
' type and type of work, and each Add method and setter then inserts or overwrites by key, so each
' entity holds at most one value. The IList members treat the integer index as an entity value
' rather than a position, which ties IndexOf, Insert, Item1 and RemoveAt to the enum's numbering
' instead of to the count.
Imports BRIVORIO.ThreadLayer.Data
Imports BRIVORIO.ThreadLayer
Imports System.Runtime.InteropServices

<ClassInterface(ClassInterfaceType.None), Guid("08EF2A42-6D59-47f3-9C84-11C245F8ACB8"), ProgId("ThreadDatabase.ThreadDBParams")> Partial Public Class ThreadDBParams
    Implements IThreadDBParams
    Implements IList

    ''' <summary>
    ''' Maps each Entity to its value, which may be a string, a double, an integer or any object set
    ''' through Item or Insert.
    ''' </summary>
    Private ht As Hashtable
    Private htUnit As New Hashtable
    Private htDatabase As New Hashtable
    Private CurrentIndex As Integer

    Public ReadOnly Property ItemsName(ByVal pType As Data.ThreadEnums.Entity) As <MarshalAs(UnmanagedType.BStr)> String
        Get
            ' A missing entity gives ""; a stored number is turned into text by CStr, so a double
            ' 2.5 comes back as "2.5" in the current culture's format.
            If ht.Contains(pType) Then
                Return CStr(ht(pType))
            End If
            Return ""
        End Get
    End Property

    Public Sub New()
        ht = New Hashtable
        ' Unit and database type are stored as enum names, while type of work is stored as the
        ' enum value itself.
        ht.Add(ThreadEnums.Entity.UnitType, ThreadEnums.Unit.metric.ToString)
        ht.Add(ThreadEnums.Entity.DatabaseType, ThreadEnums.DatabaseType.ThreadCutting.ToString)
        ht.Add(ThreadEnums.Entity.TypeOfWork, ThreadEnums.TypeOfWork.Inside)
    End Sub

    Public Sub AddStringValue(ByVal pType As Data.ThreadEnums.Entity, <MarshalAs(UnmanagedType.BStr)> ByVal ItemValue As String) Implements IThreadDBParams.AddStringValue
        ' Insert-or-overwrite keeps one entry per entity: AddStringValue(UnitType, s) after
        ' construction replaces the seeded name instead of adding a second key.
        If ht.Contains(pType) Then
            ht(pType) = ItemValue
        Else
            ht.Add(pType, ItemValue)
        End If
    End Sub

    Public Sub AddDoubleValue(ByVal pType As Data.ThreadEnums.Entity, ByVal ItemValue As Double) Implements IThreadDBParams.AddDoubleValue
        ' Same rule for doubles, and a double may replace a string stored under the same entity.
        If ht.Contains(pType) Then
            ht(pType) = ItemValue
        Else
            ht.Add(pType, ItemValue)
        End If
    End Sub

    Public Sub AddIntValue(ByVal pType As Data.ThreadEnums.Entity, ByVal ItemValueName As Integer) Implements IThreadDBParams.AddIntValue
        If ht.Contains(pType) Then
            ht(pType) = ItemValueName
        Else
            ht.Add(pType, ItemValueName)
        End If
    End Sub
    Public ReadOnly Property Count() As Integer
        Get
            If Not ht Is Nothing Then
                Return ht.Count
            End If
            Return 0
        End Get
    End Property

    Public Sub Remove(ByVal pType As Data.ThreadEnums.Entity) Implements IThreadDBParams.Remove
        RemoveFromList(pType)
    End Sub

    Public Sub Clear() Implements IThreadDBParams.Clear
        ClearList()
    End Sub

    ''' <summary>
    ''' Reads the entities that hold a value in enum order. Example: keys 0, 1 and 5 give the
    ''' values of entities 0, 1 and 5.
    ''' </summary>
    Public Function GetParams() As List(Of String)
        Dim lst As List(Of String) = New List(Of String)
        If ht.Count <> 0 Then
            Dim keys As New List(Of Data.ThreadEnums.Entity)
            For Each k As Data.ThreadEnums.Entity In ht.Keys
                keys.Add(k)
            Next
            ' Sorting by enum value gives a fixed order, since Hashtable key order is not defined.
            keys.Sort()
            For Each i As Data.ThreadEnums.Entity In keys
                lst.Add(CStr(ht(i)))
            Next
        End If
        Return lst
    End Function

    Public Function GetParamsHashTable() As Hashtable
        ' Returns the same table this object uses, so changes the caller makes to it show up here.
        Return ht
    End Function

    Private Function OrderParams() As List(Of String)
        Dim lstParams As New List(Of String)
        Return lstParams
    End Function

    Private Sub CopyTo(ByVal array As System.Array, ByVal index As Integer) Implements System.Collections.ICollection.CopyTo

    End Sub

    Private ReadOnly Property Count1() As Integer Implements System.Collections.ICollection.Count
        Get
            If Not ht Is Nothing Then
                Return ht.Count
            End If
            Return 0
        End Get
    End Property

    Private ReadOnly Property IsSynchronized() As Boolean Implements System.Collections.ICollection.IsSynchronized
        Get

        End Get
    End Property

    Private ReadOnly Property SyncRoot() As Object Implements System.Collections.ICollection.SyncRoot
        Get
            Return ht.SyncRoot
        End Get
    End Property

    Private Function GetEnumerator() As System.Collections.IEnumerator Implements System.Collections.IEnumerable.GetEnumerator
        ' Enumerates the Hashtable directly, so each item is a DictionaryEntry with the entity as
        ' key, not a bare value.
        Return ht.GetEnumerator
    End Function

    Private Function Add(ByVal value As Object) As Integer Implements System.Collections.IList.Add

    End Function

    Private Sub Clear1() Implements System.Collections.IList.Clear
        ' Empties the table, including the three entries the constructor seeded.
        ht.Clear()
    End Sub

    Public Function Contains(ByVal value As Object) As Boolean Implements System.Collections.IList.Contains

        ' CInt accepts an Entity or an integer alike; a value CInt cannot convert throws.
        Dim pType As Data.ThreadEnums.Entity = CInt(value)
        If ht.Contains(pType) Then
            Return True
        End If
        Return False
    End Function

    Private Function IndexOf(ByVal value As Object) As Integer Implements System.Collections.IList.IndexOf
        Dim pType As Data.ThreadEnums.Entity = CInt(value)
        If ht.Contains(pType) Then
            ' Returns the entity's own number, so with entities 0, 1 and 5 stored, IndexOf(5) is 5
            ' even though it is the third entry.
            Return CInt(pType)
        End If
        Return -1
    End Function

    Private Sub Insert(ByVal index As Integer, ByVal value As Object) Implements System.Collections.IList.Insert
        ' index names an entity, not a position: Insert(5, x) sets entity 5 whatever else is
        ' stored.
        Dim pType As Data.ThreadEnums.Entity = index
        If ht.Contains(pType) Then
            ht(pType) = value
        Else
            ht.Add(pType, value)
        End If
    End Sub

    Public Overloads ReadOnly Property IsFixedSize() As Boolean Implements System.Collections.IList.IsFixedSize
        Get

        End Get
    End Property

    Private ReadOnly Property IsReadOnly() As Boolean Implements System.Collections.IList.IsReadOnly
        Get
            Return False
        End Get
    End Property

    Public Overloads Property Item(ByVal pType As Data.ThreadEnums.Entity) As Object
        Get
            If ht.Contains(pType) Then
                Return ht(pType)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            ' The setter adds a missing key, while the getter returns Nothing for one.
            If ht.Contains(pType) Then
                ht(pType) = value
            Else
                ht.Add(pType, value)
            End If
        End Set
    End Property

    Private Overloads Property Item1(ByVal index As Integer) As Object Implements System.Collections.IList.Item
        Get
            ' Same index-as-entity rule as Insert.
            Dim pType As Data.ThreadEnums.Entity = index
            If ht.Contains(pType) Then
                Return ht(pType)
            End If
            Return Nothing
        End Get
        Set(ByVal value As Object)
            Dim pType As Data.ThreadEnums.Entity = index
            If ht.Contains(pType) Then
                ht(pType) = value
            Else
                ht.Add(pType, value)
            End If
        End Set
    End Property

    Private Sub Remove1(ByVal value As Object) Implements System.Collections.IList.Remove
        Dim ipType As Data.ThreadEnums.Entity = CInt(value)
        ' Removing an entity that is not stored does nothing.
        If ht.Contains(ipType) Then
            ht.Remove(ipType)
        End If
    End Sub

    Private Sub RemoveAt(ByVal index As Integer) Implements System.Collections.IList.RemoveAt
        ' RemoveAt(2) removes entity 2, not the third entry.
        Dim pType As Data.ThreadEnums.Entity = index
        If ht.Contains(pType) Then
            ht.Remove(pType)
        End If
    End Sub
End Class
