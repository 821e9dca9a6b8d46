''' <summary>
''' Base type for every entry CustomCombo can draw; the combo casts each item to it and reads its
''' display data. ToString returns Name, so Name is the text shown. FontStyle defaults to Regular,
''' ImageIndex to -1 and both colours to Color.Empty, which the combo treats as "use the event's
''' colour", so an unstyled item draws like an ordinary entry. An ImageIndex inside the image list's
''' range takes precedence over ImageKey. Tag holds caller data and is never read by the combo.
''' </summary>
Public MustInherit Class CustomComboItemBase

#Region "Methods"
    ' construction
    Public Sub New(ByVal Name As String)
        ' store data
        Me.Name = Name
    End Sub

    ''' <summary>
    ''' Leaves Name as Nothing until a derived constructor sets it, so ToString returns Nothing
    ''' until then.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Overrides Function ToString() As String
        Return Name
    End Function

#End Region
#Region "Properties"
    ' Tag
    Public Property Tag() As Object
        Get
            Return m_Tag
        End Get
        Set(value As Object)
            m_Tag = value
        End Set
    End Property
    Private m_Tag As Object

    ' font style
    Public Property FontStyle() As FontStyle
        Get
            Return Me.m_FontStyle
        End Get
        Set(ByVal value As FontStyle)
            Me.m_FontStyle = value
        End Set
    End Property
    Private m_FontStyle As FontStyle = FontStyle.Regular

    ' image key
    Public Property ImageKey() As String
        Get
            Return Me.m_ImageKey
        End Get
        Set(ByVal value As String)
            Me.m_ImageKey = value
        End Set
    End Property
    Private m_ImageKey As String = ""

    ' image index
    Public Property ImageIndex() As Integer
        Get
            Return Me.m_ImageIndex
        End Get
        Set(ByVal value As Integer)
            Me.m_ImageIndex = value
        End Set
    End Property
    Private m_ImageIndex As Integer = -1

    ' background color
    Public Property BackGroundColor() As Color
        Get
            Return Me.m_BackGroundColor
        End Get
        Set(ByVal value As Color)
            Me.m_BackGroundColor = value
        End Set
    End Property
    Private m_BackGroundColor As Color = Color.Empty

    ' fore color
    Public Property ForeColor() As Color
        Get
            Return Me.m_ForeColor
        End Get
        Set(ByVal value As Color)
            Me.m_ForeColor = value
        End Set
    End Property
    Private m_ForeColor As Color = Color.Empty

    ' name
    Public Property Name() As String
        Get
            Return Me.m_Name
        End Get
        Set(ByVal value As String)
            Me.m_Name = value
        End Set
    End Property
    Private m_Name As String

#End Region
End Class
