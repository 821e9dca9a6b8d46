''' <summary>
''' GuiItem subtype that adds trailing digits, a value calculation style and an EnableZ switch to
''' the shared fields. Clone copies all of them into a new instance.
''' </summary>
<Serializable()> _
Public Class TechParameterXYZSelect
    Inherits GuiItem
    Private m_TrailingDigits As Integer = 6
    Private m_CalculationStyle As ValueCalculationStyle = ValueCalculationStyle.GlobalXYZ
    Private m_EnableZ As Boolean = True

    ''' <summary>
    ''' Numbered from 1 with no member for 0, so a new item holds the field initializer's GlobalXYZ
    ''' rather than an unnamed zero value.
    ''' </summary>
    Enum ValueCalculationStyle
        GlobalXYZ = 1
        FeatureWorkPlane = 2
        GlobalYZX = 3
    End Enum


    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterXYZSelect
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        ' Each setting of this class is copied here one by one, so a property added to the class
        ' needs its own line or clones revert to the initializer default.
        NewItem.EnableZ = EnableZ
        NewItem.CalculationStyle = CalculationStyle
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

    Public Property CalculationStyle() As ValueCalculationStyle
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal value As ValueCalculationStyle)
            m_CalculationStyle = value
        End Set
    End Property

    Public Property EnableZ() As Boolean
        Get
            Return m_EnableZ
        End Get
        Set(ByVal value As Boolean)
            m_EnableZ = value
        End Set
    End Property
End Class
