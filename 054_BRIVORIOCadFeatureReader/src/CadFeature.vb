''' <summary>
''' Models one feature as a PropertyBase record plus a solid number, a visibility flag and a back
''' reference to its owning CadFeatures list. Each feature also has its own list of faces and its
''' own list of child features, both created on first read, so features can nest into a tree. The
''' shorter constructors chain to the six-argument one, which always passes an empty
''' AbsoluteReference.
''' </summary>
<Serializable()> _
Public Class CadFeature
    Inherits PropertyBase
    Private m_SolidId As Integer
    Public Property SolidId() As Integer
        Get
            Return m_SolidId
        End Get
        Set(ByVal value As Integer)
            m_SolidId = value
        End Set
    End Property
    Private m_Visible As Boolean
    Public Property Visible() As Boolean
        Get
            Return m_Visible
        End Get
        Set(ByVal value As Boolean)
            m_Visible = value
        End Set
    End Property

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

    ''' <summary>
    ''' Only this constructor sets SolidId to -1 and Visible to True. The other constructors skip
    ''' it, so their features start with SolidId 0 and Visible False.
    ''' </summary>
    Public Sub New()
        m_SolidId = -1
        m_Visible = True
    End Sub

    Private m_Parent As CadFeatures
    Public Property Parent() As CadFeatures
        Get
            Return m_Parent
        End Get
        Friend Set(ByVal value As CadFeatures)
            m_Parent = value
        End Set
    End Property


    Private m_CadFaces As CadFaces
    Public ReadOnly Property CadFaces() As CadFaces
        Get
            ' The list is created on the first read and then reused, so every caller gets the same
            ' instance.
            If m_CadFaces Is Nothing Then
                m_CadFaces = New CadFaces
            End If
            Return m_CadFaces
        End Get
    End Property

    Private m_CadFeatures As CadFeatures
    Public ReadOnly Property CadFeatures() As CadFeatures
        Get
            ' This child list is separate from the CadFeatures list that holds this feature as
            ' Parent.
            If m_CadFeatures Is Nothing Then
                m_CadFeatures = New CadFeatures
            End If
            Return m_CadFeatures
        End Get
    End Property

End Class
