' Plain data holder for a strategy entry with an index, a name, and a cut count stored as an
' Integer but exposed as a String.
Option Strict On
Option Explicit On


Public Class StrategyItem
    Private _itemIndex As Integer
    Private _Name As String
    Private _CutsCount As Integer

    Public Property ItemIndex() As Integer
        Get
            Return _itemIndex
        End Get
        Set(ByVal value As Integer)
            _itemIndex = value
        End Set
    End Property

    Public Property ItemName() As String
        Get
            Return _Name
        End Get
        Set(ByVal value As String)
            _Name = value
        End Set
    End Property

    Public Property CutsCount() As String
        Get
            Return CStr(_CutsCount)
        End Get
        Set(ByVal value As String)
            ' CInt throws on non-numeric text and rounds "2.5" to 2 (banker's rounding).
            _CutsCount = CInt(value)
        End Set
    End Property
End Class
