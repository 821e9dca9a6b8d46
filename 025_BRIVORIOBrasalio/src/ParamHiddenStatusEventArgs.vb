''' <summary>
''' Event data that pairs a read-only CLCode with an IsHidden flag that starts False because the
''' constructor never sets it.
''' </summary>
Public Class ParamHiddenStatusEventArgs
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

    ''' <summary>
    ''' IsHidden is the only member here that can be written after construction.
    ''' </summary>
    Public Property IsHidden() As Boolean
        Get
            Return _isHidden
        End Get
        Set(ByVal value As Boolean)
            _isHidden = value
        End Set
    End Property

    Private m_CLCode As Integer
    Private _isHidden As Boolean
End Class
