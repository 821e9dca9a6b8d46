' Pairs a description with a key id; when no id is given, a newly generated GUID string becomes
' the key.
Namespace DataImportTypes
Public Class DataImportEntity
    Public DataDescription As String = ""
    Public DataKeyId As String = ""

    Public Sub New(ByVal Description As String, ByVal Id As String)
        DataDescription = Description
        DataKeyId = Id
    End Sub
    Public Sub New(ByVal Description As String)
        DataDescription = Description
        DataKeyId = System.Guid.NewGuid().ToString()
    End Sub
End Class
End Namespace
