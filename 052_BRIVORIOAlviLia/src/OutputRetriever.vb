Imports BRIVORIO.AlviLia.IxriRia
''' <summary>
''' Collects the lists the dialog hands out through ValueProvided and flattens them into OutputItem.
''' </summary>
Public Class OutputRetriever
    Public OutputValues() As ArrayList ' Fetched from LocalMpf
    Public OutputItem() As Double
    Private WithEvents LocalMpf As SettingsReader
    Private Event ValuesPending()

    ''' <summary>
    ''' Initializes a new instance of the <see cref="OutputRetriever" /> class.
    ''' </summary>
    ''' <param name="mpf">The MPF.</param>
    Public Sub New(ByVal mpf As SettingsReader)
        LocalMpf = mpf ' Save reference to local mpf
    End Sub

    ''' <summary>
    ''' Gets the values.
    ''' </summary>
    Public Sub GetValues() Handles LocalMpf.ValueProvided
        ' Runs each time the dialog raises ValueProvided; both arrays are replaced, not appended
        ' to.
        OutputValues = LocalMpf.OutputValues ' Fetch all Values

        GetItem()
    End Sub

    ''' <summary>
    ''' Gets the item.
    ''' </summary>
    Private Sub GetItem()
        ' Assumes at most three values per list: with 4 lists OutputItem gets 12 slots, and a
        ' longer list would index past the end.
        Dim itemCount As Integer = 3 * OutputValues.Length
        If itemCount <> 0 Then ' If OutputValues contains something
            ReDim OutputItem(itemCount - 1) ' Redim due to change of length
            Dim o As Integer = 0
            For Each aList As ArrayList In OutputValues
                ' for every item in outputresults save result into array
                For Each dEnum As Object In aList
                    OutputItem(o) = CType(dEnum, Double) ' Cast every item to double
                    o += 1 ' and save is as double in the table
                Next
            Next

        Else
            ' With no lists, OutputItem becomes a one-element array holding 0.
            ReDim OutputItem(0)

            Dim o As Integer = 0

            For Each aList As ArrayList In OutputValues
                ' for every item in outputresults save result into array
                For Each dEnum As Object In aList
                    OutputItem(o) = CType(dEnum, Double) ' Cast every item to double
                    o += 1 ' and save is as double in the table
                Next
            Next

        End If

    End Sub
End Class
