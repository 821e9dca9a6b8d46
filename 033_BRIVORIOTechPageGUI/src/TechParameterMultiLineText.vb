''' <summary>
''' GuiItem subtype that adds a vertical scrollbar flag, a height and a line limit to the shared
''' item fields. Clone builds a fresh instance and copies the shared fields and these three
''' settings. Any property added here must also be copied there, or clones fall back to the defaults
''' of False, 63 and 3.
''' </summary>
<Serializable()> _
Public Class TechParameterMultiLineText
    Inherits GuiItem
    Private m_vScrollBar As Boolean = False
    Private m_Height As Integer = 63
    Private m_MaxLines As Integer = 3

    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterMultiLineText
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        NewItem.MaxLines = MaxLines
        NewItem.Height = Height
        NewItem.vScrollBar = vScrollBar

        Return NewItem
    End Function


    Public Property vScrollBar() As Boolean
        Get
            Return m_vScrollBar
        End Get
        Set(ByVal value As Boolean)
            m_vScrollBar = value
        End Set
    End Property

    Public Property Height() As Integer
        Get
            Return m_Height
        End Get
        Set(ByVal value As Integer)
            m_Height = value
        End Set
    End Property

    Public Property MaxLines() As Integer
        Get
            Return m_MaxLines
        End Get
        Set(ByVal value As Integer)
            m_MaxLines = value
        End Set
    End Property

End Class
