''' <summary>
''' Holds a key and a value, each as a name paired with a Guid id. The four properties are plain
''' read/write fields with no validation or linkage between them, so keeping a name consistent with
''' its id is left to whoever fills the object.
''' </summary>
Public Class ValueItem
    Private M_KeyName As String
    Public Property KeyName() As String
        Get
            Return M_KeyName
        End Get
        Set
            M_KeyName = Value
        End Set
    End Property

    Private M_KeyId As Guid
    Public Property KeyId() As Guid
        Get
            Return M_KeyId
        End Get
        Set
            M_KeyId = Value
        End Set
    End Property

    Private M_ValueName As String
    Public Property ValueName() As String
        Get
            Return M_ValueName
        End Get
        Set
            M_ValueName = Value
        End Set
    End Property

    Private M_ValueId As Guid
    Public Property ValueId() As Guid
        Get
            Return M_ValueId
        End Get
        Set
            M_ValueId = Value
        End Set
    End Property
End Class
