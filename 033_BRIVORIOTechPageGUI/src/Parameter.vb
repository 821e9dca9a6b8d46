''' <summary>
''' Holds a display name and an integer CL code, the key Parameters looks items up by; ToString
''' returns the name so lists show it.
''' </summary>
<Serializable()> _
Public Class Parameter
    Private m_Name As String
    Private m_CLCode As Integer

    Public Property Name() As String
        Get
            Return m_Name
        End Get
        Set(ByVal value As String)
            m_Name = value
        End Set
    End Property

    Public Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
        Set(ByVal Value As Integer)
            m_CLCode = Value
        End Set
    End Property

    Public Overrides Function ToString() As String
        Return Name
    End Function
End Class
