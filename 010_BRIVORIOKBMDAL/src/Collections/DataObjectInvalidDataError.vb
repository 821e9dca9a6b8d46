' Exception that carries only a message, passed unchanged to Exception.
Namespace Collections
    Public Class DataObjectInvalidDataError
        Inherits Exception
        Public Sub New(ByVal Message As String)
            MyBase.New(Message)
        End Sub
    End Class
End Namespace
