Imports System.Collections.Generic
Imports System.Text.RegularExpressions
Imports System.Data

''' <summary>
''' Class EnumerableComparer
''' </summary>
''' <typeparam name="T"></typeparam>
Public Class EnumerableComparer(Of T)
    Implements IComparer(Of IEnumerable(Of T))

    Dim comp As IComparer(Of T)

    ''' <summary>
    ''' Initializes a new instance of the <see cref="EnumerableComparer(Of T)" /> class.
    ''' </summary>
    Public Sub New()
        comp = Comparer(Of T).Default
    End Sub

    ''' <summary>
    ''' Initializes a new instance of the <see cref="EnumerableComparer(Of T)" /> class.
    ''' </summary>
    ''' <param name="comparer">The comparer.</param>
    Public Sub New(ByVal comparer As IComparer(Of T))
        comp = comparer
    End Sub

    ''' <summary>
    ''' Compares x and y.
    ''' </summary>
    ''' <param name="x">The x.</param>
    ''' <param name="y">The y.</param>
    ''' <returns>Integer.</returns>
    Public Function Compare(ByVal x As IEnumerable(Of T), ByVal y As IEnumerable(Of T)) As Integer Implements IComparer(Of IEnumerable(Of T)).Compare
        ' Elements are compared pairwise and the first unequal pair decides. A sequence that is a
        ' prefix of the other sorts first, e.g. {1,2} before {1,2,3}.
        Using first As IEnumerator(Of T) = x.GetEnumerator(), second As IEnumerator(Of T) = y.GetEnumerator()
            While True
                Dim xHasMore As Boolean = first.MoveNext()
                Dim yHasMore As Boolean = second.MoveNext()

                If Not xHasMore AndAlso Not yHasMore Then Return 0
                If Not xHasMore Then Return -1
                If Not yHasMore Then Return 1

                Dim itemResult As Integer = comp.Compare(first.Current, second.Current)
                If itemResult <> 0 Then Return itemResult
            End While
        End Using
    End Function
End Class

''' <summary>
''' Class NaturalSortComparer
''' </summary>
''' <typeparam name="T"></typeparam>
Public Class NaturalSortComparer(Of T)
    Implements IComparer(Of String)
    Implements IDisposable

    ''' <summary>
    ''' Split results per input string, so each string is split once per sort. Cleared by Dispose.
    ''' </summary>
    Private table As Dictionary(Of String, String())
    ''' <summary>
    ''' Initializes a new instance of the <see cref="NaturalSortComparer(Of T)" /> class.
    ''' </summary>
    Public Sub New()
        table = New Dictionary(Of String, String())
    End Sub

    ''' <summary>
    ''' Compares x and y.
    ''' </summary>
    ''' <param name="x">The x.</param>
    ''' <param name="y">The y.</param>
    ''' <returns>Int32.</returns>
    Private Function IComparer_Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
        ' Equal strings return 0 before anything is split or cached.
        If x = y Then Return 0

        ' get x from table or split it
        Dim x1() As String
        If Not table.TryGetValue(x, x1) Then
            ' Spaces are removed first. The capture group keeps numeric runs in the split result
            ' as their own elements.
            x1 = Regex.Split(x.Replace(" ", ""), "(\d*\.?\d*)")
            table.Add(x, x1)
        End If
        ' get y from table or split it
        Dim y1() As String
        If Not table.TryGetValue(y, y1) Then
            y1 = Regex.Split(y.Replace(" ", ""), "(\d*\.?\d*)")
            table.Add(y, y1)
        End If

        Dim m As Integer = 0
        Dim start As Integer = 0
        Dim l As Integer = start
        ' Only numeric parts are compared. Each numeric part of x is matched against the next
        ' numeric part of y, scanning from start. Text parts take no part in ordering, so "A10"
        ' and "B10" give 0.
        For m = 0 To x1.Length - 1
            If IsNumeric(x1(m)) Then
                For l = start To y1.Length - 1
                    If IsNumeric(y1(l)) Then
                        Dim tmp As Double
                        ' tmp = y - x. For x = 12.5 and y = 3, tmp is -9.5, so x sorts after y and
                        ' 1 is returned.
                        tmp = CDbl(y1(l)) - CDbl(x1(m))

                        If tmp < 0 Then
                            Return 1
                        ElseIf tmp = 0 Then
                            ' On a tie, the next numeric part of x is compared only with the parts
                            ' of y after this one.
                            start = l + 1
                            Exit For
                        ElseIf tmp > 0 Then
                            Return -1
                        End If
                    End If
                Next
            End If
        Next

        ' When x has no numeric parts left, or y has none left to match, the strings count as
        ' equal.
        Return 0
    End Function

    ''' <summary>
    ''' Parts the compare.
    ''' </summary>
    ''' <param name="left">The left.</param>
    ''' <param name="right">The right.</param>
    ''' <returns>Int32.</returns>
    Private Shared Function PartCompare(ByVal left As String, ByVal right As String) As Int32
        ' Compares as integers only when both sides parse as Int32, e.g. "9" before "10".
        ' Otherwise it falls back to culture-sensitive string comparison.
        Dim x As Int32
        If Not Int32.TryParse(left, x) Then
            Return left.CompareTo(right)
        End If

        Dim y As Int32
        If Not Int32.TryParse(right, y) Then
            Return left.CompareTo(right)
        End If

        Return x.CompareTo(y)
    End Function

    ''' <summary>
    ''' Performs application-defined tasks associated with freeing, releasing, or resetting unmanaged resources.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        table.Clear()
        table = Nothing
    End Sub
End Class

''' <summary>
''' Class NaturalStringComparer
''' </summary>
Public NotInheritable Class NaturalStringComparer
    Implements IComparer(Of String)

    ''' <summary>
    ''' Compares x and y.
    ''' </summary>
    ''' <param name="a">The first string.</param>
    ''' <param name="b">The second string</param>
    ''' <returns>Int32.</returns>
    Public Function Compare(ByVal a As String, ByVal b As String) As Int32 Implements IComparer(Of String).Compare
        ' Windows shell logical ordering, where digit runs compare by value.
        Return SafeNativeMethods.StrCmpLogicalW(a, b)
    End Function
End Class

''' <summary>
''' Class DataTableExtensions
''' </summary>
Public Module DataTableExtensions
    ''' <summary>
    ''' Naturals the sort.
    ''' </summary>
    ''' <param name="table">The table.</param>
    ''' <param name="columnName">The column name.</param>
    ''' <returns>DataView.</returns>
    Public Function NaturalSort(ByVal table As DataTable, ByVal columnName As String) As DataView
        ' Clone copies only the schema. Rows are re-added from their value arrays, so the returned
        ' view is detached from the source table.
        Dim myDt As DataTable = table.Clone()
        Dim myRows As New List(Of DataRow)()
        For Each row As DataRow In table.Rows
            myRows.Add(row)
        Next
        Dim sortedRows As Object
        ' Only two or more rows are sorted. A single row is copied as is, and an empty table
        ' yields an empty view.
        If myRows.Count > 1 Then
            ' CStr throws on a DBNull cell, so the sort column must hold values in every row.
            sortedRows = myRows.OrderBy(Of String)(Function(p) CStr(p(columnName)), New NaturalSortComparer(Of String))
            For Each rw As DataRow In sortedRows
                myDt.Rows.Add(rw.ItemArray)
            Next
        ElseIf myRows.Count = 1 Then
            myDt.Rows.Add(myRows(0).ItemArray)
        End If
        Return myDt.DefaultView
    End Function
    ''' <summary>
    ''' Converts the string.
    ''' </summary>
    ''' <param name="str">The string.</param>
    ''' <returns>Object.</returns>
    Public Function ConvertString(ByVal str As String) As Object
        ' Returns a Double when the text parses under the current culture, otherwise the unchanged
        ' string.
        Try
            Return Double.Parse(str)
        Catch ex As Exception
            Return str
        End Try
    End Function
End Module
