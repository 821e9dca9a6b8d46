''' <summary>
''' Declares the shared record fields, plus a nested property list, that PropertyBase implements for
''' every property type.
''' </summary>
Public Interface iPropertyBase

    Property Name() As String
    Property ID() As String
    Property Value() As String
    Property Caption() As String
    Property TypeDescriptor() As String
    Property Color() As Integer
    Property AbsoluteReference() As String
    ReadOnly Property CustomProperties() As CustomProperties
End Interface
