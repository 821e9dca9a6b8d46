''' <summary>
''' One pass of the thread, as a row of the depth grid: its number, its depth (from the start of the
''' thread), the depth it adds to the pass before it, and its depth as a percentage of the total depth.
''' </summary>
Public Class ThreadPass
    Private m_PassNumber As Integer
    Private m_Depth As Double
    Private m_IncrementalDepth As Double
    Private m_TotalDepth As Double

    Public Sub New(ByVal passNumber As Integer, ByVal depth As Double, ByVal incrementalDepth As Double, ByVal totalDepth As Double)
        m_PassNumber = passNumber
        m_Depth = depth
        m_IncrementalDepth = incrementalDepth
        m_TotalDepth = totalDepth
    End Sub

    Public ReadOnly Property PassNumber() As Integer
        Get
            Return m_PassNumber
        End Get
    End Property

    Public Property Depth() As Double
        Get
            Return m_Depth
        End Get
        Set(ByVal value As Double)
            m_Depth = value
        End Set
    End Property

    ''' <summary>Set by the dialog from the depths (SetIncrementalDepth), not in the grid.</summary>
    Public ReadOnly Property IncrementalDepth() As Double
        Get
            Return m_IncrementalDepth
        End Get
    End Property

    Public Property DepthPercentage() As Double
        Get
            Return m_Depth / m_TotalDepth * 100
        End Get
        Set(ByVal value As Double)
            m_Depth = m_TotalDepth * value / 100
        End Set
    End Property

    Public Sub SetIncrementalDepth(ByVal value As Double)
        m_IncrementalDepth = value
    End Sub
End Class
