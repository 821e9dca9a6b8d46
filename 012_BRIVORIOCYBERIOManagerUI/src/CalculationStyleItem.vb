''' <summary>
''' One speed and feed calculation style as the lists of the speeds and feeds window and the
''' calculator show it: the style's Id and its display name.
''' </summary>
Friend Class CalculationStyleItem

    Private m_Id As UIManager.SpeedFeedCalculationStyle
    Private m_Name As String

    Friend Sub New(ByVal Id As UIManager.SpeedFeedCalculationStyle, ByVal Name As String)
        m_Id = Id
        m_Name = Name
    End Sub

    Public ReadOnly Property Id() As UIManager.SpeedFeedCalculationStyle
        Get
            Return m_Id
        End Get
    End Property

    ''' <summary>
    ''' The combo box of the calculator shows this property (DisplayMember "Name").
    ''' </summary>
    Public ReadOnly Property Name() As String
        Get
            Return m_Name
        End Get
    End Property

    Public Overrides Function ToString() As String
        Return m_Name
    End Function

End Class

''' <summary>
''' The calculation styles in the order of their Ids, from None (0) to Boring (8), so that a
''' style's list index is its Id: the calculator saves and restores its choice by index, the
''' speeds and feeds window by Id, and both use the same setting.
''' </summary>
Friend Class CalculationStyleItems
    Inherits Generic.List(Of CalculationStyleItem)

    Friend Sub New()
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.None, My.Resources.CalculationStyleNone))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.Milling, My.Resources.CalculationStyleMilling))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.Drilling, My.Resources.CalculationStyleDrilling))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.Turning, My.Resources.CalculationStyleTurning))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.TapDieThreading, My.Resources.CalculationStyleTapDieThreading))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.TurningGroovingCutoff, My.Resources.CalculationStyleTurningGroovingCutoff))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.TurningThreading, My.Resources.CalculationStyleTurningThreading))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.ThreadMilling, My.Resources.CalculationStyleThreadMilling))
        Add(New CalculationStyleItem(UIManager.SpeedFeedCalculationStyle.Boring, My.Resources.CalculationStyleBoring))
    End Sub

End Class
