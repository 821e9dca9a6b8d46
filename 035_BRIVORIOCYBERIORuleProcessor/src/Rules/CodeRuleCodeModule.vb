' Event argument types that each carry one object from the rules tree, a rule module, a code
' module or a code item, through a read-only property filled by the constructor. Each holds the
' reference it was given rather than a snapshot, so handlers see any later changes to that object.
Imports System
Namespace Rules
    Public Class RuleModuleEventArgs
        Inherits System.EventArgs
        Private m_RuleModule As RuleModule
        ''' <summary>
        ''' Stores the argument as given; this type does no check against Nothing.
        ''' </summary>
        Public Sub New(ByVal oRuleModule As RuleModule)
            m_RuleModule = oRuleModule
        End Sub
        Public ReadOnly Property RuleModule() As RuleModule
            Get
                Return m_RuleModule
            End Get
        End Property
    End Class
    Public Class CodeModuleEventArgs
        Inherits System.EventArgs
        Private m_CodeModule As CodeModule
        Public Sub New(ByVal oCodeModule As CodeModule)
            m_CodeModule = oCodeModule
        End Sub
        Public ReadOnly Property CodeModule() As CodeModule
            Get
                Return m_CodeModule
            End Get
        End Property
    End Class
    Public Class CodeItemEventArgs
        Inherits System.EventArgs
        Private m_CodeItem As CodeItem
        Public Sub New(ByVal oCodeItem As CodeItem)
            m_CodeItem = oCodeItem
        End Sub
        Public ReadOnly Property CodeItem() As CodeItem
            Get
                Return m_CodeItem
            End Get
        End Property
    End Class
End Namespace
