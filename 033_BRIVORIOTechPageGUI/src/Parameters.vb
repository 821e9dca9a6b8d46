''' <summary>
''' Typed CollectionBase list of Parameter objects, addressable by position or by integer CL code.
''' The code lookups, Contains and IndexOf, scan in list order and stop at the first match, so if
''' two entries share a code only the earlier one is reached by code. OnValidate turns away any
''' object that is not a Parameter before CollectionBase stores it.
''' </summary>
<Serializable()> _
Public Class Parameters
    Inherits CollectionBase

    Public Default Property Item(ByVal index As Integer) As Parameter
        Get
            Return CType(List(index), Parameter)
        End Get
        Set(ByVal value As Parameter)
            List(index) = value
        End Set
    End Property

    ''' <summary>
    ''' By-code access: the getter returns Nothing when no item has the code, while the setter
    ''' throws, so it only replaces an existing entry and never adds one.
    ''' </summary>
    Public Default Property Item(ByVal CLCode As String) As Parameter
        Get
            If Contains(CLCode) Then
                Return Item(IndexOf(CLCode))
            End If
            Return Nothing
        End Get
        Set(ByVal value As Parameter)
            If Contains(CLCode) Then
                Item(IndexOf(CLCode)) = value
            Else
                Throw New Exception("Item cannot be found in list")
            End If
        End Set
    End Property

    Public Function Add(ByVal value As Parameter) As Integer
        Dim Index As Integer
        Index = List.Add(value)
        Return Index
    End Function

    Public Function IndexOf(ByVal value As Parameter) As Integer
        Return List.IndexOf(value)
    End Function

    Public Function IndexOf(ByVal CLCode As Integer) As Integer
        For i As Integer = 0 To Count - 1
            If Item(i).CLCode.Equals(CLCode) Then
                Return i
            End If
        Next
        ' Throws instead of returning -1, which is why the by-code indexer checks Contains before
        ' calling this.
        Throw New Exception("Item not found in list")
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As Parameter)
        List.Insert(index, value)
    End Sub

    Public Sub Remove(ByVal value As Parameter)
        List.Remove(value)
    End Sub

    Public Function Contains(ByVal value As Parameter) As Boolean
        Return List.Contains(value)
    End Function

    Public Function Contains(ByVal CLCode As Integer) As Boolean
        For Each Item As Parameter In Me
            If Item.CLCode.Equals(CLCode) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Left empty, so inserts, removes and sets run no extra logic beyond OnValidate.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
    End Sub

    Protected Overrides Sub OnValidate(ByVal value As Object)
        If Not GetType(Parameter).IsAssignableFrom(value.GetType()) Then
            Throw New ArgumentException("value must be of type Parameter.", "value")
        End If
    End Sub

End Class
