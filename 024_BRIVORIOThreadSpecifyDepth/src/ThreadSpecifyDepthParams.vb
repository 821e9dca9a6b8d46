''' <summary>
''' The values the host hands to the dialog and gets back from it, by entity. An entity that was
''' never set reads 0; Count is the number of entities set.
''' </summary>
Public Class ThreadSpecifyDepthParams
    Private ReadOnly m_Values As New Dictionary(Of ThreadSpecifyDepthEnum.Entity, Double)

    Default Public Property Item(ByVal et As ThreadSpecifyDepthEnum.Entity) As Double
        Get
            Dim value As Double
            m_Values.TryGetValue(et, value)
            Return value
        End Get
        Set(ByVal value As Double)
            m_Values(et) = value
        End Set
    End Property

    Public ReadOnly Property Count() As Integer
        Get
            Return m_Values.Count
        End Get
    End Property
End Class
