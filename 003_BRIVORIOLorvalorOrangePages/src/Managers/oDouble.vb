' Wraps one Double, converting the constructor's argument with CDbl, which throws if it cannot
' convert.
Namespace Managers
Public Class oDouble
    Private mParam As Double

    Public Property NumValue() As Double
        Get
            Return mParam
        End Get
        Set(ByVal Value As Double)
            mParam = Value
        End Set
    End Property

    Public Sub New(ByVal Val As Object)
        mParam = CDbl(Val)
    End Sub
End Class
End Namespace
