''' <summary>
''' GuiItem subtype that adds a plane calculation style, a plane parameter code, trailing digits and
''' three start-point codes for X, Y and Z. All the codes are integers that default to 0. Clone
''' copies every one of these settings, together with the shared GuiItem fields, into a new
''' instance.
''' </summary>
<Serializable()> _
Public Class TechParameterZFromPlane
    Inherits GuiItem
    ''' <summary>
    ''' Unlike the other enums here, this one starts at 0 with FromXYZ, yet the field below
    ''' initializes to FromCurrentPlane, so a new item holds 1, not the zero member.
    ''' </summary>
    Enum PlaneCalculationStyle
        FromXYZ = 0
        FromCurrentPlane = 1
        FromTechnologyParameterPlane = 2
        FromTechnologyFeaturePlane = 3
        FromStartPointAndTechnologyParameterPlane = 4
    End Enum
    Private m_CalculationStyle As PlaneCalculationStyle = PlaneCalculationStyle.FromCurrentPlane
    Private m_PlaneParameterCLCode As Integer = 0
    Private m_TrailingDigits As Integer = 6
    Private m_StartPointXClCode As Integer = 0
    Private m_StartPointZClCode As Integer = 0
    Private m_StartPointYClCode As Integer = 0

    Public Property CalculationStyle() As PlaneCalculationStyle
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal value As PlaneCalculationStyle)
            m_CalculationStyle = value
        End Set
    End Property

    Public Property PlaneParameterCLCode() As Integer
        Get
            Return m_PlaneParameterCLCode
        End Get
        Set(ByVal value As Integer)
            m_PlaneParameterCLCode = value
        End Set
    End Property

    ''' <summary>
    ''' The copy order does not matter, since every setter just stores its value. The three
    ''' start-point codes are copied separately, so each keeps its own value in the clone.
    ''' </summary>
    Public Overrides Function Clone() As GuiItem
        Dim NewItem As New TechParameterZFromPlane
        NewItem.Name = Name
        NewItem.Parameters = Parameters
        NewItem.HideCaption = HideCaption
        NewItem.CalculationStyle = CalculationStyle
        NewItem.PlaneParameterCLCode = PlaneParameterCLCode
        NewItem.DigitizeType = DigitizeType
        NewItem.TrailingDigits = TrailingDigits
        NewItem.StartPointXClCode = StartPointXClCode
        NewItem.StartPointYClCode = StartPointYClCode
        NewItem.StartPointZClCode = StartPointZClCode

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

    ''' <summary>
    ''' The X, Z and Y codes are declared in that order but are independent fields; none is derived
    ''' from another.
    ''' </summary>
    Public Property StartPointXClCode() As Integer
        Get
            Return m_StartPointXClCode
        End Get
        Set(ByVal value As Integer)
            m_StartPointXClCode = value
        End Set
    End Property

    Public Property StartPointZClCode() As Integer
        Get
            Return m_StartPointZClCode
        End Get
        Set(ByVal value As Integer)
            m_StartPointZClCode = value
        End Set
    End Property

    Public Property StartPointYClCode() As Integer
        Get
            Return m_StartPointYClCode
        End Get
        Set(ByVal value As Integer)
            m_StartPointYClCode = value
        End Set
    End Property


End Class
