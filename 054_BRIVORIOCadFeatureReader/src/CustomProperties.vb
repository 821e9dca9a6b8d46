''' <summary>
''' Keeps an ordered list of CustomProperty items on CollectionBase, reachable by position or by
''' Name. The Add overloads set each item's Parent to this list before appending it, whereas Insert
''' and the indexer setters store items without touching Parent. OnValidate rejects items of other
''' types, and items whose name is empty or Nothing, on every add, insert, replace and remove.
''' Access by name scans from index 0 and throws when nothing matches.
''' </summary>
<Serializable()> _
Public Class CustomProperties
    Inherits System.Collections.CollectionBase


    Public Sub New()

    End Sub

    Default Public Property Item(ByVal index As Integer) As CustomProperty
        Get
            Return CType(List(index), CustomProperty)
        End Get
        Set(ByVal value As CustomProperty)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal mCustomProperty As CustomProperty) As Integer
        ' Parent is set before List.Add runs validation, so an item rejected for its name still
        ' points at this list.
        mCustomProperty.Parent = Me
        Return List.Add(mCustomProperty)
    End Function

    Public Function Add(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String, ByVal TypeDescriptor As String, ByVal Color As Integer) As CustomProperty
        Dim cp As New CustomProperty(ID, Name, Caption, Value, TypeDescriptor, Color)
        cp.Parent = Me
        List.Add(cp)
        Return cp
    End Function

    Public Function Add(ByVal ID As String, ByVal Name As String, ByVal Color As Integer, ByVal TypeDescriptor As String) As CustomProperty
        Return Add(ID, Name, Name, "", TypeDescriptor, Color)
    End Function

    Public Function Add(ByVal Name As String, ByVal Caption As String, ByVal Value As String) As CustomProperty
        Return Add("", Name, Caption, Value, "", 0)
    End Function

    Public Function Add(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String) As CustomProperty
        Return Add(ID, Name, Caption, Value, "", 0)
    End Function

    Public Function Add(ByVal Name As String, ByVal Value As String) As CustomProperty
        ' Name is also used as the Caption. For example, Add("Material", "Steel") stores Name and
        ' Caption "Material", Value "Steel", an empty ID and TypeDescriptor, and Color 0.
        Return Add("", Name, Name, Value, "", 0)
    End Function


    Public Function IndexOf(ByVal value As CustomProperty) As Integer
        Return List.IndexOf(value)
    End Function


    ''' <summary>
    ''' Scans in order using VB string equality, and the first match wins. A missing name raises an
    ''' Exception instead of returning -1.
    ''' </summary>
    Public Function IndexOf(ByVal Name As String) As Integer

        Dim i As Integer
        For i = 0 To Me.Count - 1
            If Name = Item(i).Name Then
                Return i
            End If
        Next
        Throw New Exception("Item not found in the collection")

    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As CustomProperty)
        List.Insert(index, value)
    End Sub


    Public Sub Remove(ByVal value As CustomProperty)
        List.Remove(value)
    End Sub


    ''' <summary>
    ''' Both accessors go through IndexOf, so reading or replacing by a name that is absent fails
    ''' with that method's exception.
    ''' </summary>
    Default Public Property Item(ByVal Name As String) As CustomProperty
        Get
            Dim prop As CustomProperty
            prop = Item(IndexOf(Name))
            Return prop
        End Get
        Set(ByVal Value As CustomProperty)
            Item(IndexOf(Name)) = Value
        End Set
    End Property


    Public Function Contains(ByVal value As CustomProperty) As Boolean
        Return List.Contains(value)
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)

    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)

    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)

    End Sub

    Protected Overrides Sub OnValidate(ByVal value As Object)

        If Not GetType(CustomProperty).IsAssignableFrom(value.GetType) Then
            Throw New ArgumentException("value must be of type CadProperty.", "value")
        End If

        ' In VB, Nothing compares equal to an empty string, so both cases are rejected here.
        Select Case CType(value, CustomProperty).Name
            Case "", String.Empty, Nothing
                Throw New ArgumentException("Name cannot contain a empty string", "value")
        End Select
    End Sub

End Class
