''' <summary>
''' Both values are set only in the constructor, and neither is validated.
''' </summary>
Public Class NameIdPair
    Private m_Name As String
    Private m_Id As Integer

    Sub New(ByVal Name As String, ByVal Id As Integer)
        m_Id = Id
        m_Name = Name
    End Sub

    ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    ReadOnly Property Id() As Integer
        Get
            Return m_Id
        End Get
    End Property

End Class
