Imports System.Text.RegularExpressions

''' <summary>
''' Orders values as people read them: each value's text is cut into runs of digits and runs of other
''' characters, digit runs compare by their number and the others as text without regard to case, run
''' by run (EnumerableComparer), so "2 mm" sorts before "10 mm" and "0.25" before "0.3".
''' </summary>
Public Class NaturalComparer
    Implements IComparer(Of Object)

    Private Shared ReadOnly Runs As New Regex("\d+(\.\d+)?|\D+")
    Private ReadOnly RunComparer As New EnumerableComparer(Of String)(New RunOrder())

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements IComparer(Of Object).Compare
        Return RunComparer.Compare(Split(x), Split(y))
    End Function

    Private Shared Function Split(ByVal value As Object) As IEnumerable(Of String)
        Return Runs.Matches(Convert.ToString(value, Globalization.CultureInfo.InvariantCulture)).Cast(Of Match)().Select(Function(m) m.Value)
    End Function

    ''' <summary>Two digit runs by their number; any other pair as text.</summary>
    Private Class RunOrder
        Implements IComparer(Of String)

        Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
            Dim a, b As Double
            If Double.TryParse(x, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, a) AndAlso
               Double.TryParse(y, Globalization.NumberStyles.Float, Globalization.CultureInfo.InvariantCulture, b) Then
                Return a.CompareTo(b)
            End If
            Return String.Compare(x, y, StringComparison.OrdinalIgnoreCase)
        End Function
    End Class

End Class
