' Compares two objects by the value of one PropertyDescriptor, with the sort direction flipping
' the sign. Nothing sorts before any object when ascending and after it when descending. Any
' exception while reading or comparing makes the pair count as equal.
Namespace Collections
    Public Class DataObjectComparer
        Implements IComparer

        Private m_SortProperty As System.ComponentModel.PropertyDescriptor
        Private m_SortDirection As System.ComponentModel.ListSortDirection
        Public Sub New(ByVal SortProperty As System.ComponentModel.PropertyDescriptor, ByVal direction As System.ComponentModel.ListSortDirection)
            m_SortProperty = SortProperty
            m_SortDirection = direction
        End Sub
        Private Function CompareProperties(ByVal x As Object, ByVal y As Object) As Integer
            Dim modifier As Integer
            Dim result As Integer = 0
            If m_SortDirection = System.ComponentModel.ListSortDirection.Ascending Then
                modifier = 1
            Else
                modifier = -1
            End If
            Try
                If x Is Nothing Then
                    result = -1 * modifier
                    Exit Try
                End If
                If y Is Nothing Then
                    result = 1 * modifier
                    Exit Try
                End If
                ' Values are compared with late-bound < and >. Ascending, 3 against 5 gives -1 and
                ' 5 against 3 gives 1; descending gives 1 and -1. When x and y are both Nothing,
                ' the x check comes first and returns -1 times the modifier.
                If m_SortProperty.GetValue(x) < m_SortProperty.GetValue(y) Then
                    result = -1 * modifier
                    Exit Try
                End If
                If m_SortProperty.GetValue(x) > m_SortProperty.GetValue(y) Then
                    result = 1 * modifier
                    Exit Try
                End If
                result = 0
            Catch ex As Exception
            End Try
            Return result
        End Function
        Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare

            Compare = CompareProperties(x, y)
        End Function
    End Class
End Namespace
