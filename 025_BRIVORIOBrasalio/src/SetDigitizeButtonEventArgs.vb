''' <summary>
''' Event data holding a Hidden flag and a CLCode, both read-only once built. The constructor takes
''' Hidden first and CLCode second, the reverse of the other CLCode-based arguments in these files.
''' </summary>
Public Class SetDigitizeButtonEventArgs
    Inherits EventArgs

    Public Sub New(ByVal Hidden As Boolean, ByVal CLCode As Integer)
        MyBase.New()
        m_Hidden = Hidden
        m_CLCode = CLCode
    End Sub

    Public ReadOnly Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
    End Property
    Public ReadOnly Property Hidden() As Boolean
        Get
            Return m_Hidden
        End Get
    End Property

    Private m_CLCode As Integer
    Private m_Hidden As Boolean
End Class
