''' <summary>
''' Orders strings naturally, so "file9" sorts before "file10". Each pass cuts the next run of
''' digits, or of non-digits, from both strings and compares the pair. Two digit runs are compared
''' as numbers: leading zeros are dropped, then the shorter run is smaller, then ties are broken
''' ordinally. So "9" against "10" compares 1 character with 2 and returns a negative result. Any
''' other pair uses culture-aware String.CompareTo. A Nothing on either side returns 0. When all
''' compared runs tie, the length difference decides, so "a1" against "a1b" returns -1 and "007"
''' against "7" returns 2.
''' </summary>
Public Class AlphNumComparer
    Implements IComparer(Of String)

    Public Function Compare(ByVal x As String, ByVal y As String) As Integer Implements IComparer(Of String).Compare
        Dim len1, len2, pos1, pos2 As Integer
        Dim s1 As String = x
        If s1 Is Nothing Then
            Return 0
        End If
        Dim s2 As String = y
        If s2 Is Nothing Then
            Return 0
        End If
        len1 = s1.Length
        len2 = s2.Length
        pos1 = 0
        pos2 = 0
        While pos1 < len1 AndAlso pos2 < len2
            Dim ch1 As Char = s1(pos1)
            Dim ch2 As Char = s2(pos2)
            Dim count1, count2, result As Integer
            Dim chunk1(len1 - 1) As Char
            count1 = 0
            Dim chunk2(len2 - 1) As Char
            count2 = 0
            Do
                chunk1(count1) = ch1
                count1 += 1
                pos1 += 1
                If pos1 >= len1 Then Exit Do
                ch1 = s1(pos1)
            Loop While Char.IsDigit(ch1) = Char.IsDigit(chunk1(0))
            Do
                chunk2(count2) = ch2
                count2 += 1
                pos2 += 1
                If pos2 >= len2 Then Exit Do
                ch2 = s2(pos2)
            Loop While Char.IsDigit(ch2) = Char.IsDigit(chunk2(0))
            Dim str1 As String = New String(chunk1)
            Dim str2 As String = New String(chunk2)
            If Char.IsDigit(chunk1(0)) AndAlso Char.IsDigit(chunk2(0)) Then
                Dim num2 As String
                Dim num1 As String = New String(chunk1, 0, count1).TrimStart("0"c)
                num2 = New String(chunk2, 0, count2).TrimStart("0"c)
                result = num1.Length.CompareTo(num2.Length)
                If result = 0 Then result = String.CompareOrdinal(num1, num2)
            Else
                result = str1.CompareTo(str2)
            End If
            If result <> 0 Then
                Return result
            End If
        End While
        Return len1 - len2
    End Function
End Class
