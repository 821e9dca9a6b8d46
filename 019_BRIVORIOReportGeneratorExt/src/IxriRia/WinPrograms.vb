' Starts Windows tools with Shell, focused and without waiting, ignoring any launch failure.
' SysInfo looks up the MSInfo path through SysInfoPath and does nothing when that lookup gives an
' empty string.
Namespace IxriRia
Public Class WinPrograms

    Public Shared Sub SysInfo()
        Dim Path As String = SysInfoPath
        If Path <> "" Then
            Try
                Shell(Path, AppWinStyle.NormalFocus, False, -1)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Public Shared Sub Calculator()
        Try
            Shell("Calc", AppWinStyle.NormalFocus, False, -1)
        Catch
        End Try
    End Sub

    Public Shared Sub Explorer(ByVal RootFolder As System.IO.DirectoryInfo)
        Try
            ' The folder path is wrapped in quotes so paths containing spaces reach Explorer as
            ' one argument.
            Shell("Explorer """ & RootFolder.FullName & """", AppWinStyle.NormalFocus, False, -1)
        Catch
        End Try
    End Sub

    Public Shared ReadOnly Property SysInfoPath() As String
        Get
            Dim Path As String
            Try
                Dim o As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, "SOFTWARE\Microsoft\Shared Tools\MSInfo", "Path", "")
                Path = CStr(o)
            Catch ex As Exception
                Path = ""
            End Try
            Return Path
        End Get
    End Property

End Class
End Namespace
