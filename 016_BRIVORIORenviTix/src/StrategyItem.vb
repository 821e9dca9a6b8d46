''' <summary>
''' Holds one strategy entry's index, name and cut count. CutsCount is exposed as String but stored
''' as Integer, so the setter converts the text and throws on non-numeric input, and the getter
''' returns digits.
''' </summary>
Public Class StrategyItem
    Private _itemIndex As Integer
    Private _Name As String
    Private _CutsCount As Integer
    Public Property ItemIndex() As Integer
        Get
            Return _itemIndex
        End Get
        Set(ByVal Value As Integer)
            _itemIndex = Value
        End Set
    End Property
    Public Property ItemName() As String
        Get
            Return _Name
        End Get
        Set(ByVal Value As String)
            _Name = Value
        End Set
    End Property
    Public Property CutsCount() As String
        Get
            Return _CutsCount
        End Get
        Set(ByVal Value As String)
            _CutsCount = Value
        End Set
    End Property
End Class
