''' <summary>
''' Event data that carries only an integer CLCode, fixed in the constructor and exposed read-only.
''' </summary>
Public Class OnUserModifyEventArgs
    Inherits EventArgs

    Public Sub New(ByVal CLCode As Integer)
        MyBase.New()
        m_CLCode = CLCode
    End Sub

    Public ReadOnly Property CLCode() As Integer
        Get
            Return m_CLCode
        End Get
    End Property

    Private m_CLCode As Integer
End Class
