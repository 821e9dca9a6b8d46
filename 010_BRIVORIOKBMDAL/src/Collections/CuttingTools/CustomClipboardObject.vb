' Carries a list of cutting tool or tool group Guids, together with a tag that says which of the
' two they are. The class is serializable so it can be put on the clipboard. Ids never returns
' Nothing.
Imports System.Xml.Serialization

Namespace Collections.CuttingTools
<Serializable()> _
Friend Class CustomClipboardObject

    Public Enum ObjectType
        CuttingToolGroups
        CuttingTools
    End Enum

#Region " Local variables "
    Private m_CustomObjectType As ObjectType
    Private m_Ids As List(Of Guid)
#End Region

#Region " Constructors "
    Public Sub New()

    End Sub

    ''' <summary>
    ''' The caller's list itself is stored, not a copy, so later changes to it show up here.
    ''' </summary>
    Public Sub New(ByVal Ids As List(Of Guid), ByVal objType As ObjectType)
        m_CustomObjectType = objType
        m_Ids = Ids
    End Sub
#End Region

#Region " Properties "
    Public Property CustomObjectType() As ObjectType
        Get
            Return m_CustomObjectType
        End Get
        Set(ByVal Value As ObjectType)
            m_CustomObjectType = Value
        End Set
    End Property

    Public Property Ids() As List(Of Guid)
        Get
            ' Creating the list on first read means callers can add to Ids on an object built with
            ' the empty constructor.
            If m_Ids Is Nothing Then m_Ids = New List(Of Guid)
            Return m_Ids
        End Get
        Set(ByVal Value As List(Of Guid))
            m_Ids = Value
        End Set
    End Property
#End Region
End Class
End Namespace
