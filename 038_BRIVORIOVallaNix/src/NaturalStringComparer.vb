''' <summary>
''' Orders strings via StrCmpLogicalW, whose comparison treats runs of digits as numbers.
''' </summary>
Public NotInheritable Class NaturalStringComparer
    Implements IComparer(Of String)
    Public Function Compare(ByVal a As String, ByVal b As String) As Integer Implements IComparer(Of String).Compare
        Return SafeNativeMethods.StrCmpLogicalW(a, b)
    End Function
End Class
