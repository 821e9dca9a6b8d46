Imports System.Collections.Generic
Public Class NaturalComparerException
    Inherits Exception
    Public Sub New(ByVal msg As String)
        MyBase.New(msg)
    End Sub
End Class

' ------------------------------------------------------------------------------------------------
' ------------------------------------------------------------------------------------------------
Public Class EnumerableComparer(Of T)
    Implements IComparer(Of IEnumerable(Of T))
    'In this class we will generalize the comparer for both 2 list or any sequence in general 
    Private comp As IComparer(Of T)

    ''' <summary>
    ''' Uses the default ordering of T when no comparer is given.
    ''' </summary>
    Public Sub New()
        comp = Collections.Generic.Comparer(Of T).[Default]
    End Sub

    Public Sub New(ByVal comparer As IComparer(Of T))
        comp = comparer
    End Sub

    ''' <summary>
    ''' Orders like words in a dictionary: {1, 2} is less than {1, 2, 3}, and {1, 3} is greater than
    ''' {1, 2, 5}. Neither sequence may be Nothing, since GetEnumerator is called on both.
    ''' </summary>
    Public Function Compare(ByVal x As IEnumerable(Of T), ByVal y As IEnumerable(Of T)) As Integer Implements IComparer(Of IEnumerable(Of T)).Compare
        ' Traverse sequences in lock-step, comparing corresponding elements.
        Using e1 = x.GetEnumerator(), e2 = y.GetEnumerator()
            While True
                Dim b1 As Boolean = e1.MoveNext()
                Dim b2 As Boolean = e2.MoveNext()

                ' Both sequences are finished -> equality was established so far.
                If Not b1 AndAlso Not b2 Then
                    Return 0
                End If

                ' Sequences have different lengths -> the shorter is less.
                If Not b1 Then
                    Return -1
                End If
                If Not b2 Then
                    Return 1
                End If

                ' If elements are different => sequences are different.
                Dim res As Integer = comp.Compare(e1.Current, e2.Current)
                If Not 0 = res Then
                    Return res
                End If
            End While
        End Using
    End Function

End Class
