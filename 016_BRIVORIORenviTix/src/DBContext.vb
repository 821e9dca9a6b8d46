''' <summary>
''' Holds one connection string shared by every caller through the module's Conn property.
''' </summary>
Friend Module DBContext
    Private _conn As String
    Public Property Conn() As String
        Get
            Return _conn
        End Get
        Set(ByVal Value As String)
            _conn = Value
        End Set
    End Property

End Module
