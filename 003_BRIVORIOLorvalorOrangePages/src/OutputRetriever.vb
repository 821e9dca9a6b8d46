''' <summary>
''' Collects the value lists a SettingsReader reports and flattens them into one Double array. When
''' the reader raises ValueProvided, GetValues copies its OutputValues, and GetItem sizes OutputItem
''' at three slots per list and fills them in order. For example, two lists give indices 0–5, with
''' the second list starting at 3. With no lists, OutputItem holds a single 0.0.
''' </summary>
Public Class OutputRetriever

    Private WithEvents LocalMpf As SettingsReader

    Private Event ValuesPending()


    Public Sub New(ByVal mpf As SettingsReader)
        LocalMpf = mpf
    End Sub
    Public OutputValues() As ArrayList

    Private Sub GetItem()

        Dim itemCount As Integer = 3 * OutputValues.Length


        If itemCount Then
            ReDim OutputItem(itemCount - 1)

            Dim l As Integer = 0
            For Each obj As ArrayList In OutputValues
                For Each o In obj
                    OutputItem(l) = CDbl(o)
                    l += 1
                Next
            Next

        Else
            ReDim OutputItem(0)

            Dim l As Integer = 0
            For Each obj As ArrayList In OutputValues
                For Each o In obj
                    OutputItem(l) = CDbl(o)
                    l += 1
                Next
            Next

        End If
    End Sub

#Region "Get API OutputValues From Engine"

    Public Sub GetValues() Handles LocalMpf.ValueProvided
        OutputValues = LocalMpf.OutputValues


        GetItem()
    End Sub

    Public OutputItem() As Double

#End Region

End Class
