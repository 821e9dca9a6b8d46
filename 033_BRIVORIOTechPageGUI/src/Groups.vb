' Models a named group of GUI items and a typed collection of such groups that can be searched by
' name. A Group creates its ID, its resource id and its child collections on first read, so
' callers and the XML serializer never see an empty ID or a Nothing collection. Groups wraps
' CollectionBase and adds name lookup that ignores case. Name lookup runs Contains first and then
' IndexOf, because IndexOf throws instead of returning -1 when no group matches.
Imports System.Xml.Serialization
Imports System.ComponentModel

<Serializable()> _
Public Class Group
    Dim m_GuiItems As GuiItems
    Dim m_ID As Guid = Guid.Empty
    Dim m_HelpTopicId As Integer = 0
    Dim m_ResourceId As String = ""
    Dim m_Name As String
    Dim m_SubGroups As SubGroups
    Dim m_IsCustomGroup As Boolean = False
    ''' <summary>
    ''' A new Guid is generated on the first read and then kept, so an unset ID never comes back
    ''' empty. A value assigned through the setter, for example during deserialization, is kept as
    ''' is. ReadOnly only affects property editors.
    ''' </summary>
    <[ReadOnly](True)> Public Property ID() As Guid
        Get

            If m_ID.Equals(Guid.Empty) Then m_ID = Guid.NewGuid
            Return m_ID
        End Get
        Set(ByVal Value As Guid)
            m_ID = Value
        End Set
    End Property
    Public Property HelpTopicId() As Integer
        Get
            Return m_HelpTopicId
        End Get
        Set(ByVal Value As Integer)
            m_HelpTopicId = Value
        End Set
    End Property
    Public Property ResourceId() As String
        Get
            ' Derived from Name only while the field is still empty, then cached. Renaming the
            ' group later does not change a ResourceId that was already computed.
            If m_ResourceId = "" Then m_ResourceId = Utilities.GetResourceIdFromName(m_Name)
            Return m_ResourceId
        End Get
        Set(ByVal Value As String)
            m_ResourceId = Value
        End Set
    End Property
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal Value As String)
            m_Name = Value
        End Set
    End Property
    ''' <summary>
    ''' Created empty on first read, so callers can Add without a null check. Browsable(False) hides
    ''' it from property grids.
    ''' </summary>
    <Browsable(False)> Public Property GuiItems() As GuiItems
        Get
            If m_GuiItems Is Nothing Then
                m_GuiItems = New GuiItems
            End If
            Return m_GuiItems
        End Get
        Set(ByVal Value As GuiItems)
            m_GuiItems = Value
        End Set
    End Property
    ''' <summary>
    ''' Created lazily in the same way as GuiItems, so a group without subgroups still returns an
    ''' empty collection.
    ''' </summary>
    <Browsable(False)> Public Property SubGroups() As SubGroups
        Get
            If m_SubGroups Is Nothing Then
                m_SubGroups = New SubGroups
            End If
            Return m_SubGroups
        End Get
        Set(ByVal Value As SubGroups)
            m_SubGroups = Value
        End Set
    End Property
    Public Property IsCustomGroup() As Boolean
        Get
            Return m_IsCustomGroup
        End Get
        Set(ByVal Value As Boolean)
            m_IsCustomGroup = Value
        End Set
    End Property
    ''' <summary>
    ''' Controls that display objects through ToString, such as list boxes, show the group's name.
    ''' </summary>
    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class

<Serializable()> _
Public Class Groups
    Inherits System.Collections.CollectionBase

    Default Public Property Item(ByVal index As Integer) As Group
        Get
            Return CType(Me.List(index), Group)
        End Get
        Set(ByVal Value As Group)
            Me.List(index) = Value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns Nothing when no name matches, but the setter throws. When names are
    ''' duplicated, both act on the first match in list order.
    ''' </summary>
    Default Public Property Item(ByVal Name As String) As Group
        Get
            If Me.Contains(Name) Then
                Return Me.Item(Me.IndexOf(Name))
            End If
            Return Nothing
        End Get
        Set(ByVal Value As Group)
            If Me.Contains(Name) Then
                Me.Item(Me.IndexOf(Name)) = Value
            Else
                Throw New System.Exception("Item cannot be found in list")
            End If
        End Set
    End Property
    Public Function Add(ByVal value As Group) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As Group) As Integer
        Return Me.List.IndexOf(value)
    End Function
    ''' <summary>
    ''' Compares lowercase forms, so "Milling" matches "MILLING". Throws instead of returning -1
    ''' when nothing matches, so call Contains first.
    ''' </summary>
    Public Function IndexOf(ByVal Name As String) As Integer
        For i As Integer = 0 To Me.Count - 1
            If LCase(Me.Item(i).Name).Equals(LCase(Name)) Then
                Return i
            End If
        Next
        Throw New Exception("Item not found in list")
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Group)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' CollectionBase throws ArgumentException when the group is not in the list.
    ''' </summary>
    Public Sub Remove(ByVal value As Group)
        Me.List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Group) As Boolean
        Return Me.List.Contains(value)
    End Function
    Public Function Contains(ByVal Name As String) As Boolean
        For Each Grp As Group In Me
            If Grp.Name.ToLower.Equals(Name.ToLower) Then Return True
        Next
        Return False
    End Function
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
    End Sub

    ''' <summary>
    ''' CollectionBase calls this before every insert, remove and set, including those made through
    ''' its untyped IList view. Any object that is not a Group or a subclass of Group is rejected
    ''' there.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)

        If Not GetType(Group).IsAssignableFrom(value.GetType) Then
            Throw New ArgumentException("value must be of type Group.", "value")
        End If

    End Sub

End Class
