''' <summary>
''' Pairs a display name with an integer id, both fixed by the constructor; ToString returns the
''' name, so a list control shows the name while code reads back the id.
''' </summary>
Friend Class ComboItem

    Private m_Name As String
    Private m_Id As Integer

    Public Sub New(ByVal Name As String, ByVal Id As Integer)
        m_Id = Id
        m_Name = Name
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    Public ReadOnly Property Id() As Integer
        Get
            Return m_Id
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return Me.Name
    End Function
End Class
