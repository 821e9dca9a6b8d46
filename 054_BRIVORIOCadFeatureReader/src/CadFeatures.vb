''' <summary>
''' Keeps an ordered list of CadFeature items on CollectionBase, reachable by position or by Name,
''' and works like the face and property lists. The Add overloads set each feature's Parent to this
''' list before appending it, while Insert and the indexer setters leave Parent alone. OnValidate
''' checks every insertion, replacement and removal against non-features and empty names. Two
''' private helpers find a free name by appending " *" suffixes until no item carries it.
''' </summary>
<Serializable()> _
Public Class CadFeatures
    Inherits System.Collections.CollectionBase


    Public Sub New()

    End Sub

    Default Public Property Item(ByVal index As Integer) As CadFeature
        Get
            Return CType(List(index), CadFeature)
        End Get
        Set(ByVal value As CadFeature)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal mCadFeature As CadFeature) As Integer
        ' Parent is assigned before validation, so a rejected feature still keeps this list as its
        ' Parent.
        mCadFeature.Parent = Me
        Return List.Add(mCadFeature)
    End Function

    Public Function Add(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String, ByVal TypeDescriptor As String, ByVal Color As Integer) As CadFeature
        Dim cp As New CadFeature(ID, Name, Caption, Value, TypeDescriptor, Color)
        cp.Parent = Me
        List.Add(cp)
        Return cp
    End Function

    Public Function Add(ByVal ID As String, ByVal Name As String, ByVal Color As Integer, ByVal TypeDescriptor As String) As CadFeature
        Return Add(ID, Name, Name, "", TypeDescriptor, Color)
    End Function

    Public Function Add(ByVal Name As String, ByVal Caption As String, ByVal Value As String) As CadFeature
        Return Add("", Name, Caption, Value, "", 0)
    End Function

    Public Function Add(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String) As CadFeature
        Return Add(ID, Name, Caption, Value, "", 0)
    End Function

    Public Function Add(ByVal Name As String, ByVal Value As String) As CadFeature
        Return Add("", Name, Name, Value, "", 0)
    End Function


    Public Function IndexOf(ByVal value As CadFeature) As Integer
        Return List.IndexOf(value)
    End Function


    ''' <summary>
    ''' Returns the first match under VB string equality and throws when no item matches. The object
    ''' overload, by contrast, gives -1.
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

    Public Sub Insert(ByVal index As Integer, ByVal value As CadFeature)
        List.Insert(index, value)
    End Sub


    Public Sub Remove(ByVal value As CadFeature)
        List.Remove(value)
    End Sub


    Default Public Property Item(ByVal Name As String) As CadFeature
        Get
            Dim feature As CadFeature
            feature = Item(IndexOf(Name))
            Return feature
        End Get
        Set(ByVal Value As CadFeature)
            Item(IndexOf(Name)) = Value
        End Set
    End Property


    Public Function Contains(ByVal value As CadFeature) As Boolean
        Return List.Contains(value)
    End Function

    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)

    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)

    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)

    End Sub

    ''' <summary>
    ''' CollectionBase runs this before any add, insert, set or remove. Under VB comparison Nothing
    ''' and an empty string are equal, so both are rejected.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)

        If Not GetType(CadFeature).IsAssignableFrom(value.GetType) Then
            Throw New ArgumentException("value must be of type CadProperty.", "value")
        End If

        Select Case CType(value, CadFeature).Name
            Case "", String.Empty, Nothing
                Throw New ArgumentException("Name cannot contain a empty string", "value")
        End Select
    End Sub


    ''' <summary>
    ''' Example with "Hole" and "Hole *" already present. The first pass tests "Hole", finds it and
    ''' sets Addition to " *". The second pass tests "Hole *" and finds it. The third pass tests
    ''' "Hole * *", which is free, so that becomes both Name and Caption. The feature is not added
    ''' to the list here.
    ''' </summary>
    Private Sub MakeNameUnique(ByRef mCadFeature As CadFeature)

        Dim RefName As String = mCadFeature.Name
        Dim NameIsUnique As Boolean = False
        Dim CurrentIndex As Integer
        Dim Addition As String = ""

        Do
            ' Addition is still empty on the first pass, so a name that is already unique is kept
            ' unchanged.
            RefName += Addition
            CurrentIndex = Me.LookUpName(RefName)
            If CurrentIndex = -1 Then
                NameIsUnique = True
            Else
                Addition = " *"
            End If
        Loop Until NameIsUnique

        mCadFeature.Name = RefName
        mCadFeature.Caption = RefName

    End Sub

    ' Returns the index if the name is alreeady present
    Private Function LookUpName(ByVal name As String) As Integer
        ' After Exit For the loop variable holds the matching index. On a miss it ends at Count,
        ' so the flag is what makes the result -1 in that case.
        Dim result As Integer
        Dim NameFound As Boolean = False
        For result = 0 To Me.Count - 1
            If name = Me(result).Name Then
                NameFound = True
                Exit For
            End If
        Next
        If NameFound Then
            LookUpName = result
        Else
            LookUpName = -1
        End If
    End Function

End Class
