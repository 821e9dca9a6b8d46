' Copies values from a SettingsReader into a flat array of doubles each time the reader raises
' ValueProvided. GetValues takes the reader's array of ArrayLists, then GetItem walks each list in
' order and converts every element with CDbl.
Option Explicit On

Public Class OutputRetriever
    Public OutputValues() As ArrayList
    Public OutputItem() As Double


    'event
    Private WithEvents LocalMpf As SettingsReader
    Public Sub New(ByVal mpf As SettingsReader)
        LocalMpf = mpf
    End Sub


    Private Event ValuesPending()
    Public Sub GetValues() Handles LocalMpf.ValueProvided
        OutputValues = LocalMpf.OutputValues
        GetItem()
    End Sub

    Private Sub GetItem()
        Dim i, tolto As Integer
        ' The array gets three slots per list, so two lists give tolto 6 and OutputItem indices 0
        ' to 5.
        tolto = 3 * OutputValues.Length
        If Not tolto = 0 Then
            ReDim OutputItem(0 To tolto - 1)
            i = 0
            For Each itm As ArrayList In OutputValues
                For Each z As Object In itm
                    OutputItem(i) = CDbl(z)
                    i += 1
                Next
            Next
        Else
            i = 0
            ' With no lists, OutputItem still gets one element, left at zero.
            ReDim OutputItem(0)
            For Each itm As ArrayList In OutputValues
                For Each z As Object In itm
                    OutputItem(i) = CDbl(z)
                    i += 1
                Next
            Next
        End If
    End Sub

End Class
