''' <summary>
''' Typed CollectionBase list of SubGroup objects, addressable by position or by name. Name matching
''' lowercases both sides, so "Finish" finds a subgroup named "FINISH", and it takes the first match
''' in list order. OnValidate keeps anything that is not a SubGroup out of the list.
''' </summary>
<Serializable()> _
Public Class SubGroups
    Inherits CollectionBase

    Public Default Property Item(ByVal index As Integer) As SubGroup
        Get
            Return CType(List(index), SubGroup)
        End Get
        Set(ByVal value As SubGroup)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' The getter returns Nothing for an unknown name, while the setter throws, so it replaces an
    ''' existing subgroup and never appends one.
    ''' </summary>
    Public Default Property Item(ByVal Name As String) As SubGroup
        Get
            If Contains(Name) Then
                Return Item(IndexOf(Name))
            End If
            Return Nothing
        End Get
        Set(ByVal value As SubGroup)
            If Contains(Name) Then
                Item(IndexOf(Name)) = value
            Else
                Throw New Exception("Item cannot be found in list")
            End If
        End Set
    End Property

    Public Function Add(ByVal value As SubGroup) As Integer
        Return List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As SubGroup) As Integer
        Return List.IndexOf(value)
    End Function

    ''' <summary>
    ''' Throws when no name matches rather than returning -1, which is why the name indexer checks
    ''' Contains before calling it.
    ''' </summary>
    Public Function IndexOf(ByVal Name As String) As Integer
        For i As Integer = 0 To Count - 1
            If LCase(Item(i).Name).Equals(LCase(Name)) Then
                Return i
            End If
        Next
        Throw New Exception("Item not found in list")
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As SubGroup)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As SubGroup)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As SubGroup) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Contains(ByVal Name As String) As Boolean
        For Each Item As SubGroup In Me
            If LCase(Item.Name).Equals(LCase(Name)) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Empty hooks: adding, removing or replacing an item triggers nothing beyond the type check in
    ''' OnValidate.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
    End Sub

    Protected Overrides Sub OnValidate(ByVal value As Object)
        If Not GetType(SubGroup).IsAssignableFrom(value.GetType()) Then
            Throw New ArgumentException("value must be of type SubGroup.", "value")
        End If
    End Sub

End Class
