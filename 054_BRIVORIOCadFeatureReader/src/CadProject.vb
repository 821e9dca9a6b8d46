''' <summary>
''' Acts as the root of a saved project and exposes a project-level property list and a top-level
''' feature list through iCadData. Both lists are created on the first read, and later reads return
''' the same instance.
''' </summary>
<Serializable()> _
Public Class CadProject

    Implements iCadData


    Private m_CadProperties As CustomProperties

    Public ReadOnly Property CadProperties() As CustomProperties Implements iCadData.CadProperties
        Get

            If m_CadProperties Is Nothing Then
                m_CadProperties = New CustomProperties
            End If
            Return m_CadProperties

        End Get
    End Property
    Private m_CadFeatures As CadFeatures
    Public ReadOnly Property CadFeatures() As CadFeatures Implements iCadData.CadFeatures
        Get
            If m_CadFeatures Is Nothing Then
                m_CadFeatures = New CadFeatures
            End If
            Return m_CadFeatures
        End Get
    End Property

End Class
