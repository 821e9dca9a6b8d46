''' <summary>
''' One entry of a knowledge-base list offered on the page (a type of cut): its name and its id.
''' </summary>
Public Class DatabaseItem
    Private m_Name As String
    Private m_ID As Guid

    Public Sub New(ByVal Name As String, ByVal ID As Guid)
        m_Name = Name
        m_ID = ID
    End Sub

    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    Public ReadOnly Property ID() As Guid
        Get
            Return m_ID
        End Get
    End Property
End Class
