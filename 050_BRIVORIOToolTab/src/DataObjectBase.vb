Option Explicit On
Imports System.ComponentModel
''' <summary>
''' Option Strict is off in this file, so the &lt; and &gt; below are late-bound on the runtime
''' types of the property values.
''' </summary>
Public Class DataObjectComparer

    Implements System.Collections.IComparer

    Private m_SortProperty As PropertyDescriptor
    Private m_SortDirection As ListSortDirection

    Public Sub New(ByVal SortProperty As PropertyDescriptor, ByVal direction As ListSortDirection)
        m_SortProperty = SortProperty
        m_SortDirection = direction
    End Sub

    Private Function CompareProperties(ByVal x As Object, ByVal y As Object) As Integer

        Dim returnValue As Integer = 0
        Dim sortMultiplier As Integer

        ' Descending flips the sign. For values 3 and 5, 3<5 gives -1, and -1 × -1 = 1, so 5 sorts
        ' before 3.
        If Me.m_SortDirection = ListSortDirection.Ascending Then
            sortMultiplier = 1
        Else
            sortMultiplier = -1
        End If

        ' Test for object nothingness (note that there are other methods in the framework for dealing with this)
        Try
            ' Nothing sorts first when ascending and last when descending.
            If x Is Nothing AndAlso y Is Nothing Then
                returnValue = 0
                Exit Try
            End If
            If x Is Nothing Then
                returnValue = -1 * sortMultiplier
                Exit Try
            End If
            If y Is Nothing Then
                returnValue = 1 * sortMultiplier
                Exit Try
            End If

            ' If the less than comparison returns true, x is less than y, so return a result less than zero
            If Me.m_SortProperty.GetValue(x) < Me.m_SortProperty.GetValue(y) Then
                returnValue = -1 * sortMultiplier
                Exit Try
            End If

            ' if the greater than comparison returns true, x is greater than y, so return a result greater than zero
            If Me.m_SortProperty.GetValue(x) > Me.m_SortProperty.GetValue(y) Then
                returnValue = 1 * sortMultiplier
                Exit Try
            End If

            ' if neither condition was true, x equals y so return zero
            returnValue = 0
        Catch ex As Exception
            Throw
        End Try
        Return returnValue
    End Function

    Public Function Compare(ByVal x As Object, ByVal y As Object) As Integer Implements System.Collections.IComparer.Compare
        Return Me.CompareProperties(x, y)
    End Function
End Class

Public Class BindableObjectInvalidDataError
    Inherits Exception

    Friend Sub New(ByVal Message As String)
        MyBase.New(Message)
    End Sub
End Class
