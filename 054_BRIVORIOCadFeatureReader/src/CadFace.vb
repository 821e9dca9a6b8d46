''' <summary>
''' Models one face as a property record whose fields live in PropertyBase, with a back reference to
''' its owning CadFaces list. The shorter constructors all chain to the seven-argument one, which
''' fills missing text with empty strings and Color with 0.
''' </summary>
<Serializable()> _
Public Class CadFace
    Inherits PropertyBase


    Public Sub New()

    End Sub

    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String, ByVal TypeDescriptor As String, ByVal Color As Integer, ByVal AbsoluteReference As String)
        MyBase.New(ID, Name, Caption, Value, TypeDescriptor, Color, AbsoluteReference)
    End Sub

    Public Sub New(ByVal Id As String, ByVal Name As String, ByVal Color As Integer, ByVal TypeDescriptor As String)
        ' Name is used as the Caption too, and Value and AbsoluteReference become empty.
        Me.New(Id, Name, Name, "", TypeDescriptor, Color, "")
    End Sub

    Public Sub New(ByVal Name As String, ByVal Caption As String, ByVal Value As String)
        Me.New("", Name, Caption, Value, "", 0, "")
    End Sub

    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String)
        Me.New(ID, Name, Caption, Value, "", 0, "")
    End Sub

    Public Sub New(ByVal Name As String, ByVal Value As String)
        Me.New("", Name, Name, Value, "", 0, "")
    End Sub


    Private m_Parent As CadFaces
    ''' <summary>
    ''' Only code in the same assembly can set this. CadFaces.Add sets it, but Insert and the
    ''' indexer setters do not.
    ''' </summary>
    Public Property Parent() As CadFaces
        Get
            Return m_Parent
        End Get
        Friend Set(ByVal value As CadFaces)
            m_Parent = value
        End Set
    End Property

End Class
