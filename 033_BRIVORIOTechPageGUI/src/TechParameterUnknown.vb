''' <summary>
''' Bare GuiItem subtype. Clone yields a new TechParameterUnknown holding the same Name, Parameters,
''' HideCaption and DigitizeType.
''' </summary>
<Serializable()> _
Public Class TechParameterUnknown
    Inherits GuiItem

    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterUnknown
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        Return NewItem
    End Function
End Class
