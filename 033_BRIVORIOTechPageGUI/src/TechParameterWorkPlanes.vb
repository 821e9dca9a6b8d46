''' <summary>
''' Has no settings of its own. Clone builds a new TechParameterWorkPlanes and copies the four
''' shared GuiItem properties into it.
''' </summary>
<Serializable()> _
Public Class TechParameterWorkPlanes
    Inherits GuiItem

    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterWorkPlanes
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        Return NewItem
    End Function
End Class
