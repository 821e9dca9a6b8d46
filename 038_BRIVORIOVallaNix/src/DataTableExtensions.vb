Imports System.Collections.Generic
Imports System.Runtime.CompilerServices


''' <summary>
''' Summary description for DataTableExtensions
''' </summary>
Public Module DataTableExtensions
    ''' <summary>
    ''' Copies rows into a schema-only clone, so changes made through the returned view never reach
    ''' the source table.
    ''' </summary>
    <Extension()> _
    Public Function NaturalSort(table As DataTable, columnName As String) As DataView
        ' copy table style
        Dim sorted As DataTable = table.Clone()

        ' add all the original table rows to a list so we can perform the Linq order by
        ' using our NaturalComparar
        Dim rows As New List(Of DataRow)()
        For Each row As DataRow In table.Rows
            rows.Add(row)
        Next

        ' sort the rows only on the column passed in using our NaturalComparer
        Dim sortedRows = rows.OrderBy(Function(x) x(columnName), New NaturalComparer())

        ' add all the sorted rows to the new sorted table.
        For Each row As DataRow In sortedRows
            sorted.Rows.Add(row.ItemArray)
        Next

        ' return the data view
        Return sorted.DefaultView
    End Function

    ''' <summary>
    ''' Gives a Double when the text parses under the current culture, otherwise the text itself,
    ''' including Nothing.
    ''' </summary>
    <Extension()> _
    Public Function ConvertString(str As String) As Object
        Dim obj As Object

        Try
            Dim dblV As Double
            dblV = Double.Parse(str)
            obj = dblV
        Catch ex As Exception
            obj = str
        End Try

        Return obj
    End Function

End Module
