' Event data carrying a tool and the IsFirstTurretTool flag; both remain settable after
' construction.
Option Strict On
Option Explicit On


Friend Class ToolCollectionEventArgs
    Inherits System.EventArgs
    Private m_Tool As Tool
    Private m_IsFirstTurretTool As Boolean
    Friend Sub New(ByVal tl As Tool, ByVal IsFirstTurretTool As Boolean)
        Me.IsFirstTurretTool = IsFirstTurretTool
        Me.Tool = tl
    End Sub
    ''' <summary>
    ''' The one-argument form leaves IsFirstTurretTool False.
    ''' </summary>
    Friend Sub New(ByVal tl As Tool)
        IsFirstTurretTool = False
        Me.Tool = tl
    End Sub

    Friend Property Tool() As Tool
        Get
            Return m_Tool
        End Get
        Set(ByVal value As Tool)
            m_Tool = value
        End Set
    End Property
    Public Property IsFirstTurretTool() As Boolean
        Get
            Return m_IsFirstTurretTool
        End Get
        Set(ByVal value As Boolean)
            m_IsFirstTurretTool = value
        End Set
    End Property
End Class
