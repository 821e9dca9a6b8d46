Public Class OutputRetriever
    Public OutputValues As ArrayList() 'array of arrays for all output valuesn in the mpf file
    Public OutputItem As Double()

    Private WithEvents LocalMpf As SettingsReader

    Public Sub New(ByVal mpf As SettingsReader)
        LocalMpf = mpf

    End Sub

    ''' <summary>
    ''' Rebuilds both arrays whenever the reader raises ValueProvided.
    ''' </summary>
    Public Sub GetValues() Handles LocalMpf.ValueProvided
        OutputValues = LocalMpf.OutputValues
        GetItem()

    End Sub

    Private Sub GetItem()
        ' Each list must hold no more than three values; two lists give size 6 and slots 0 to 5,
        ' filled in list order.
        Dim size As Integer = 3 * OutputValues.Length 'three output values for each deployment

        ' With no lists the loops do nothing, leaving OutputItem as one element holding 0.
        If size = 0 Then
            ReDim OutputItem(0)
            Dim i As Integer = 0
            For Each valueArray As ArrayList In OutputValues 'one output arraylist for each feature, therefore...
                For Each value As Object In valueArray 'one value for each deployment location...
                    OutputItem(i) = value
                    i += 1
                Next
            Next

        Else
            ReDim OutputItem(size - 1)

            Dim i As Integer = 0

            For Each valueArray As ArrayList In OutputValues 'one output arraylist for each feature, therefore...
                For Each value As Object In valueArray 'one value for each deployment location...
                    OutputItem(i) = value
                    i += 1
                Next
            Next
        End If

    End Sub

    Private Event ValuesPending()
End Class
