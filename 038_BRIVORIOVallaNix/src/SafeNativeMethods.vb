Imports System.Runtime.InteropServices

''' <summary>
''' The Windows shell's string comparison that NaturalStringComparer hands on to (shlwapi.dll, found on
''' Windows only): digit runs compare by value, so "item2" sorts before "item10".
''' </summary>
Friend NotInheritable Class SafeNativeMethods

    <DllImport("shlwapi.dll", CharSet:=CharSet.Unicode, ExactSpelling:=True)>
    Friend Shared Function StrCmpLogicalW(ByVal psz1 As String, ByVal psz2 As String) As Integer
    End Function

End Class
