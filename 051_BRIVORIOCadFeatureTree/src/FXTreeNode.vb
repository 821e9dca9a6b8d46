' Tree node for the IntegralUI tree view that also carries a CAD object and its type. Code that
' handles the node can map it back to the object it shows. The type decides whether the node
' counts as a collapsable folder.
Imports System.Windows.Forms
Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Lists.TreeView

Friend Class FXTreeNode
    Inherits LidorSystems.IntegralUI.Lists.TreeNode

    Private m_CadObjectType As Constants.CadObjectType
    Private m_CadObject As Object

    Friend Property CadObjectType() As Constants.CadObjectType
        Get
            Return m_CadObjectType
        End Get
        Set(ByVal value As Constants.CadObjectType)
            m_CadObjectType = value
        End Set
    End Property
    Friend Property CadObject() As Object
        Get
            Return m_CadObject
        End Get
        Set(ByVal value As Object)
            m_CadObject = value
        End Set
    End Property

    ''' <summary>
    ''' True only when the type is CadFiles or CadFeatures, and False for every other type. Both
    ''' tests read the same backing field.
    ''' </summary>
    Public ReadOnly Property CollapsableFolderNode() As Boolean
        Get
            If m_CadObjectType <> Constants.CadObjectType.CadFiles AndAlso
                    CadObjectType <> Constants.CadObjectType.CadFeatures Then
                Return False
            Else
                Return True
            End If
        End Get
    End Property

End Class
