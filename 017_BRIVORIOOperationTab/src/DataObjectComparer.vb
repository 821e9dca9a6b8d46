' Orders data objects by the value of one property, read through its PropertyDescriptor, ascending
' or descending.
Imports System.Collections
Imports System.ComponentModel

Friend Class DataObjectComparer
    Implements IComparer

    Private m_SortProperty As PropertyDescriptor
    Private m_SortDirection As ListSortDirection

    Public Sub New(ByVal SortProperty As PropertyDescriptor, ByVal direction As ListSortDirection)
        m_SortProperty = SortProperty
        m_SortDirection = direction
    End Sub

    ''' <summary>
    ''' Descending flips the sign of the ascending result: for values 3 and 5, 3 &lt; 5 gives -1,
    ''' and with multiplier -1 the result is 1, so 5 sorts first. A Nothing item sorts before the
    ''' other one, and any exception during the comparison leaves the result at 0.
    ''' </summary>
    Private Function CompareProperties(ByVal x As Object, ByVal y As Object) As Integer
        Dim result As Integer = 0
        Dim multiplier As Integer

        'multiply if descending
        If m_SortDirection = ListSortDirection.Ascending Then
            multiplier = 1
        Else
            multiplier = -1
        End If

        'compare values
        Try
            If x Is Nothing Then
                result = -1 * multiplier
            ElseIf y Is Nothing Then
                result = 1 * multiplier
            ElseIf m_SortProperty.GetValue(x) < m_SortProperty.GetValue(y) Then
                result = -1 * multiplier
            ElseIf m_SortProperty.GetValue(x) > m_SortProperty.GetValue(y) Then
                result = 1 * multiplier
            Else
                result = 0
            End If
        Catch ex As Exception
        End Try

        Return result
    End Function

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Return CompareProperties(x, y)
    End Function
End Class
