''' <summary>
''' Models one sealed name/value property record that stores its fields in PropertyBase and keeps a
''' back reference to its owning CustomProperties list. The shorter constructors chain to the
''' six-argument one, which passes an empty AbsoluteReference and defaults missing text to empty
''' strings and Color to 0.
''' </summary>
<Serializable()> _
Public NotInheritable Class CustomProperty
    Inherits PropertyBase


    Public Sub New()

    End Sub

    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String, ByVal TypeDescriptor As String, ByVal Color As Integer)
        MyBase.New(ID, Name, Caption, Value, TypeDescriptor, Color, "")
    End Sub

    Public Sub New(ByVal Id As String, ByVal Name As String, ByVal Color As Integer, ByVal TypeDescriptor As String)
        Me.New(Id, Name, Name, "", TypeDescriptor, Color)
    End Sub

    Public Sub New(ByVal Name As String, ByVal Caption As String, ByVal Value As String)
        Me.New("", Name, Caption, Value, "", 0)
    End Sub

    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String)
        Me.New(ID, Name, Caption, Value, "", 0)
    End Sub

    Public Sub New(ByVal Name As String, ByVal Value As String)
        Me.New("", Name, Name, Value, "", 0)
    End Sub


    Private m_Parent As CustomProperties
    ''' <summary>
    ''' Writable only within the assembly. CustomProperties.Add is what sets it.
    ''' </summary>
    Public Property Parent() As CustomProperties
        Get
            Return m_Parent
        End Get
        Friend Set(ByVal value As CustomProperties)
            m_Parent = value
        End Set
    End Property
End Class
