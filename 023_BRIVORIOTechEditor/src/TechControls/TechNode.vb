' Tree node that carries a technology object and the handler used to edit it alongside its display
' text, so tree code can read both back from a selected node through read-only properties.
Namespace TechControls
Friend Class TechNode
    Inherits System.Windows.Forms.TreeNode

    Private m_Technology As ValvaFen.Technology
    Private m_TechnologyHandler As BaseTechHandler

    ''' <summary>
    ''' The ByRef parameters are only read: the node stores both references and never reassigns the
    ''' caller's variables.
    ''' </summary>
    Sub New(ByVal Text As String, ByRef tech As ValvaFen.Technology, ByRef oTechhandler As BaseTechHandler)
        MyBase.New(Text)

        m_Technology = tech
        m_TechnologyHandler = oTechhandler
    End Sub

    Public ReadOnly Property Technology() As ValvaFen.Technology
        Get
            Return m_Technology
        End Get
    End Property

    Public ReadOnly Property TechnologyHandler() As BaseTechHandler
        Get
            Return m_TechnologyHandler
        End Get
    End Property

End Class
End Namespace
