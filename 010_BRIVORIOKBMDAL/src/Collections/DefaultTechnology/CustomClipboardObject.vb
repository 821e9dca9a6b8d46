' Serializable holder for a list of Guids plus an ObjectType tag of DefaultGroups or DefaultSteps.
' The Ids getter creates an empty list when none is set, so it never returns Nothing. The setter
' stores whatever it is given, including Nothing.
Namespace Collections.DefaultTechnology
    <Serializable()> _
    Friend Class CustomClipboardObject
        Public Enum ObjectType
            DefaultGroups
            DefaultSteps
        End Enum

        Private m_CustomObjectType As ObjectType
        Private m_Ids As List(Of Guid)
        Public Sub New()
        End Sub
        Public Sub New(ByVal Ids As List(Of Guid), ByVal objType As ObjectType)
            m_CustomObjectType = objType
            m_Ids = Ids
        End Sub

        Public Property CustomObjectType() As ObjectType
            Get
                Return m_CustomObjectType
            End Get
            Set(ByVal value As ObjectType)
                m_CustomObjectType = value
            End Set
        End Property

        Public Property Ids() As List(Of Guid)
            Get
                If m_Ids Is Nothing Then m_Ids = New List(Of Guid)
                Return m_Ids
            End Get
            Set(ByVal value As List(Of Guid))
                m_Ids = value
            End Set
        End Property
    End Class
End Namespace
