' Event data pairing a tool with the name given as its old name; the tool can be replaced later,
' while the old name is fixed at construction.
Option Strict On
Option Explicit On

Friend Class ToolModifyEventArgs
    Inherits System.EventArgs
    Private m_Tool As Tool
    Private m_OldName As String

    Friend Sub New(ByVal tl As Tool, ByVal Oldname As String)
        m_Tool = tl
        m_OldName = Oldname
    End Sub
    Friend Property Tool() As Tool
        Get
            Return m_Tool
        End Get
        Set(ByVal value As Tool)
            m_Tool = value
        End Set
    End Property
    Public ReadOnly Property OldName() As String
        Get
            Return m_OldName
        End Get
    End Property
End Class
