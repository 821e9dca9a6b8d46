''' <summary>
''' GuiItem subtype that adds a calculation style, a list of digitize types, trailing digits and a
''' parametric-direction code to the shared item fields. Clone copies each of these into a new
''' instance.
''' </summary>
<Serializable()> _
Public Class TechParameterRealDigitize
    Inherits GuiItem
    Private m_ParametricDirectionCLCode As Integer = 0
    Private m_TrailingDigits As Integer = 6
    ''' <summary>
    ''' Created empty on first read, so DigitizeTypes never returns Nothing to callers.
    ''' </summary>
    Private m_DigitizeTypes As List(Of TechInfo.DigitizeType)

    ''' <summary>
    ''' Starts as TurningStockDiameter, so a new item reports style 1 until CalulationStyle is set.
    ''' </summary>
    Private m_CalculationStyle As CalculationType = CalculationType.TurningStockDiameter

    ''' <summary>
    ''' Members carry explicit integer values from 1 to 12 and there is no member for 0, so a
    ''' CalculationType of 0 matches none of them; the field initializer above keeps new items off
    ''' that value.
    ''' </summary>
    Enum CalculationType As Integer
        TurningStockDiameter = 1
        TurningStockLength = 2
        TotalDepth = 3
        FullClearance = 4
        PointX = 5
        PointY = 6
        PointZ = 7
        HoleRadius = 8
        HoleDiameter = 9
        ParametricDirectionPercent = 10
        LatheDrillTotalDepth = 11 'same as total depth but gets value from end pos z for latheinput
        TurningSignedDiameter = 12  'used with turning, given to user as conture digitize point have signed radius value

    End Enum

    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterRealDigitize
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.DigitizeType = DigitizeType

        NewItem.CalulationStyle = CalulationStyle
        ' The setter stores the reference it is given, so the clone shares one DigitizeTypes list
        ' with the source, and changes made through either item show in both.
        NewItem.DigitizeTypes = DigitizeTypes
        NewItem.TrailingDigits = TrailingDigits

        NewItem.ParametricDirectionCLCode = ParametricDirectionCLCode

        Return NewItem
    End Function

    Public Property ParametricDirectionCLCode() As Integer
        Get
            Return m_ParametricDirectionCLCode
        End Get
        Set(ByVal value As Integer)
            m_ParametricDirectionCLCode = value
        End Set
    End Property

    Public Property TrailingDigits() As Integer
        Get
            Return m_TrailingDigits
        End Get
        Set(ByVal value As Integer)
            m_TrailingDigits = value
        End Set
    End Property

    Public Property DigitizeTypes() As List(Of TechInfo.DigitizeType)
        Get
            If m_DigitizeTypes Is Nothing Then m_DigitizeTypes = New List(Of TechInfo.DigitizeType)
            Return m_DigitizeTypes
        End Get
        Set(ByVal value As List(Of TechInfo.DigitizeType))
            m_DigitizeTypes = value
        End Set
    End Property

    Public Property CalulationStyle() As CalculationType
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal Value As CalculationType)
            m_CalculationStyle = Value
        End Set
    End Property


End Class
