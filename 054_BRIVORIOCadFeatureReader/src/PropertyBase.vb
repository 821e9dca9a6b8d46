''' <summary>
''' Stores the common text fields, color and nested property list shared by faces, features and
''' custom properties, and implements iPropertyBase. The field-wise constructor copies its arguments
''' as given. The parameterless one leaves every text field as an empty string and Color at 0. Each
''' record can own its own CustomProperties list, created on first access, so properties can nest to
''' any depth.
''' </summary>
<Serializable()> _
Public MustInherit Class PropertyBase
    Implements iPropertyBase


    ''' <summary>
    ''' Stays Nothing until CustomProperties is first read, so a record whose list was never
    ''' requested is serialized without one.
    ''' </summary>
    Private m_CustomProperties As CustomProperties

    ''' <summary>
    ''' These text fields start as empty strings rather than Nothing when the parameterless
    ''' constructor is used.
    ''' </summary>
    Private m_AbsoluteReference As String = ""
    Private m_Name As String = ""
    Private m_Caption As String = ""
    Private m_TypeDescriptor As String = ""
    Private m_Value As String = ""
    Private m_ID As String = ""
    Private m_Color As Integer

    Public Sub New()

    End Sub


    ''' <summary>
    ''' Arguments are stored unchanged, so passing Nothing stores Nothing. The collections' name
    ''' check still treats a Nothing name as empty.
    ''' </summary>
    Public Sub New(ByVal ID As String, ByVal Name As String, ByVal Caption As String, ByVal Value As String, ByVal TypeDescriptor As String, ByVal Color As Integer, ByVal AbsoluteReference As String)
        m_ID = ID
        m_Name = Name
        m_Caption = Caption
        m_Value = Value
        m_TypeDescriptor = TypeDescriptor
        m_Color = Color
        m_AbsoluteReference = AbsoluteReference
    End Sub

    Public ReadOnly Property CustomProperties() As CustomProperties Implements iPropertyBase.CustomProperties

        Get
            ' Repeated reads return the same list, so items added through one reference are
            ' visible through every other.
            If m_CustomProperties Is Nothing Then
                m_CustomProperties = New CustomProperties
            End If
            Return m_CustomProperties
        End Get
    End Property

    Public Property AbsoluteReference() As String Implements iPropertyBase.AbsoluteReference
        Get
            Return m_AbsoluteReference
        End Get
        Set(ByVal value As String)
            m_AbsoluteReference = value
        End Set
    End Property

    Public Property Name() As String Implements iPropertyBase.Name
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Property Caption() As String Implements iPropertyBase.Caption
        Get
            Return m_Caption
        End Get
        Set(ByVal value As String)
            m_Caption = value
        End Set
    End Property

    Public Property TypeDescriptor() As String Implements iPropertyBase.TypeDescriptor
        Get
            Return m_TypeDescriptor
        End Get
        Set(ByVal value As String)
            m_TypeDescriptor = value
        End Set
    End Property

    Public Property Value() As String Implements iPropertyBase.Value
        Get
            Return m_Value
        End Get
        Set(ByVal value As String)
            m_Value = value
        End Set
    End Property

    Public Property ID() As String Implements iPropertyBase.ID
        Get
            Return m_ID
        End Get
        Set(ByVal value As String)
            m_ID = value
        End Set
    End Property

    Public Property Color() As Integer Implements iPropertyBase.Color
        Get
            Return m_Color
        End Get
        Set(ByVal value As Integer)
            m_Color = value
        End Set
    End Property


End Class
