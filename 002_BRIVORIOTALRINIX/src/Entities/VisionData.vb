' Defines two caption/value item types, TeItem and TkmItem, both built on DataItem and identical
' in shape. Each keeps a string value next to the inherited Description and shows that Description
' when turned into text.
Namespace Entities

    Public Class TeItem
        Inherits DataItem

        ''' <summary>
        ''' Stays Nothing when the parameterless constructor is used and ItemValue is never set.
        ''' </summary>
        Private _value As String

        Public Sub New()
        End Sub

        ''' <summary>
        ''' Stores both strings exactly as given, with no checks, so Nothing or empty values pass
        ''' through.
        ''' </summary>
        Public Sub New(caption As String, val As String)
            Description = caption
            ItemValue = val
        End Sub

#Region "Properties"

        Public Property ItemValue() As [String]
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property

#End Region

        ''' <summary>
        ''' Returns the caption rather than ItemValue, so anything that renders the item as text
        ''' shows the caption.
        ''' </summary>
        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class

    ''' <summary>
    ''' Same layout as TeItem but a separate type, so lists of each kind cannot be mixed.
    ''' </summary>
    Public Class TkmItem
        Inherits DataItem

        Private _value As String

        Public Sub New()
        End Sub

        Public Sub New(caption As String, val As String)
            Description = caption
            ItemValue = val
        End Sub

#Region "Properties"

        Public Property ItemValue() As [String]
            Get
                Return _value
            End Get
            Set(value As String)
                _value = value
            End Set
        End Property

#End Region

        Public Overrides Function ToString() As String
            Return Description
        End Function
    End Class
End Namespace
