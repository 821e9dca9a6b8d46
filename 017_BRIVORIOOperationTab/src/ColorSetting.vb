''' <summary>
''' Holds a keyed, named background colour with an optional foreground colour. HasForeColor records
''' whether a foreground was supplied, either through the four-argument constructor or by later
''' assigning ForeColor. ToString returns Name, so list controls that bind these objects show the
''' name.
''' </summary>
Class ColorSetting

    Public Sub New(ByVal Key As String, ByVal Name As String, ByVal BackColor As System.Drawing.Color, ByVal ForeColor As System.Drawing.Color)
        Me.Key = Key
        Me.Name = Name
        Me.BackColor = BackColor
        Me.ForeColor = ForeColor
        m_HasForeColor = True
    End Sub
    ''' <summary>
    ''' This overload leaves ForeColor at the default Color value (Color.Empty) and HasForeColor
    ''' False, so callers must test HasForeColor before reading ForeColor.
    ''' </summary>
    Public Sub New(ByVal Key As String, ByVal Name As String, ByVal BackColor As System.Drawing.Color)
        Me.Key = Key
        Me.Name = Name
        Me.BackColor = BackColor
        m_HasForeColor = False
    End Sub
    Private m_key As String
    Private m_HasForeColor As Boolean
    Private m_BackColor, m_ForeColor As System.Drawing.Color
    Private m_Name As String
    Public Property Key() As String
        Get
            Return m_key
        End Get
        Set(ByVal value As String)
            m_key = value
        End Set
    End Property
    Public ReadOnly Property HasForeColor() As Boolean
        Get
            Return m_HasForeColor
        End Get
    End Property
    Public Property BackColor() As System.Drawing.Color
        Get
            Return m_BackColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_BackColor = value
        End Set
    End Property
    Public Property ForeColor() As System.Drawing.Color
        Get
            Return m_ForeColor
        End Get
        Set(ByVal value As System.Drawing.Color)
            m_ForeColor = value
            ' Any assignment, even Color.Empty, marks the foreground as present, and no member
            ' resets the flag to False afterwards.
            m_HasForeColor = True
        End Set
    End Property
    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Overrides Function ToString() As String
        ' Returns Nothing if Name was never given a value or was set to Nothing.
        Return Name
    End Function
End Class
