' Entities.RaItem is a DataItem whose ItemValue is text. It is built either empty or from a
' caption and a value, and it is shown by its caption.
Namespace Entities
    Public Class RaItem
        Inherits DataItem
        Public Sub New()
        End Sub

        Public Sub New(ByVal caption As String, ByVal val As String)
            Me.Description = caption
            Me.ItemValue = val
        End Sub
        Private _value As String
        Public Property ItemValue() As String
            Get
                Return _value
            End Get
            Set(ByVal value As String)
                _value = value
            End Set
        End Property

        ''' <summary>
        ''' Returns Description, so list controls and string conversions show the caption rather
        ''' than ItemValue.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

End Namespace
