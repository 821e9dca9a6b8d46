''' <summary>
''' Event data carrying the name of a file to open.
''' </summary>
Friend Class OpenFileEventArgs
    Inherits EventArgs

    Public Filename As String

    Public Sub New(ByVal OpenFilename As String)
        Filename = OpenFilename
    End Sub

End Class
