''' <summary>
''' Listens to one MainThreadDatabaseForm and, each time it raises ValueProvided, copies the form's
''' OutputValues array into its own public field for later reads.
''' </summary>
Public Class OutputRetriever

    Public OutputValues() As Double
    Private WithEvents LocalMpf As MainThreadDatabaseForm
    Private Event ValuesPending()
    Public Sub New(ByVal mpf As MainThreadDatabaseForm)
        LocalMpf = mpf

    End Sub

    Public Sub GetValues() Handles LocalMpf.ValueProvided
        OutputValues = LocalMpf.OutputValues
    End Sub

    Private Sub GetItem()

    End Sub

End Class
