''' <summary>
''' Adds nothing to GuiItem. Clone makes a new TechParameterText and copies Name, Parameters,
''' HideCaption and DigitizeType.
''' </summary>
<Serializable()> _
Public Class TechParameterText
    Inherits GuiItem

    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterText
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        Return NewItem
    End Function
End Class
