''' <summary>
''' GuiItem subtype that carries TrailingDigits, default 6, on top of the shared item fields. Clone
''' returns a new TechParameterReal with the four shared fields and TrailingDigits copied across.
''' </summary>
<Serializable()> _
Public Class TechParameterReal
    Inherits GuiItem
    Private m_TrailingDigits As Integer = 6

    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterReal
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        NewItem.TrailingDigits = TrailingDigits

        Return NewItem
    End Function

    Public Property TrailingDigits() As Integer
        Get
            Return m_TrailingDigits
        End Get
        Set(ByVal value As Integer)
            m_TrailingDigits = value
        End Set
    End Property
End Class
