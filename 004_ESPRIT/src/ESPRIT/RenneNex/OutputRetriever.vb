' Copies value lists from a TechManagerForm whenever it raises ValueProvided and flattens them
' into one array of doubles, in list order.
Namespace ESPRIT.RenneNex
  Public Class OutputRetriever
    Public OutputValues() As ArrayList
    Public OutputItem() As Double
    WithEvents LocalMpf As TechManagerForm
    Private Event ValuesPending()

    Public Sub New(ByVal mpf As TechManagerForm)
      LocalMpf = mpf
    End Sub

    Sub GetValues() Handles LocalMpf.ValueProvided
      OutputValues = LocalMpf.OutputValues
      GetItem()
    End Sub

    Private Sub GetItem()
      Dim valCount As Integer = 0

      ' Sizes for three values per list, so two lists give six slots.
      valCount = 3 * OutputValues.Length

      ' An Integer tested as a condition is true for any nonzero value.
      If valCount Then
        ReDim OutputItem(valCount - 1)
        Dim I As Integer = 0

        For Each s As ArrayList In OutputValues
          For Each o As Object In s
            OutputItem(I) = CDbl(o)
            I += 1
          Next
        Next
      Else
        ' With no lists, this leaves a single slot holding 0.
        ReDim OutputItem(0)
        Dim I As Integer = 0
        For Each s As ArrayList In OutputValues
          For Each o As Object In s
            OutputItem(I) = CDbl(o)
            I += 1
          Next
        Next

      End If

    End Sub

  End Class
End Namespace
