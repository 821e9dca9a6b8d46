Imports System.IO
Namespace IxriRia
Public Class WinPrograms
    Public Shared Sub SysInfo()
        Dim SysInfoPath As String = WinPrograms.SysInfoPath

        ' An empty path, or Nothing (equal to "" in VB string comparison), means MSInfo was not
        ' found, so nothing is launched. Launch errors are ignored.
        If SysInfoPath <> "" Then
            Try
                Shell(SysInfoPath, AppWinStyle.NormalFocus)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Public Shared Sub Calculator()
        ' You can count on Windows 95/98 to have at least this program
        ' You might want to check for the containing directory in the environment
        ' variables, however, since this may in fact be a user-installed
        ' program.
        Try
            Shell("Calc", vbNormalFocus)
        Catch
        End Try
    End Sub

    Public Shared Sub Explorer(ByVal RootFolder As DirectoryInfo)
        Try
            ' The folder path is quoted so a name with spaces reaches Explorer as one argument.
            Shell("Explorer """ & RootFolder.FullName & """", vbNormalFocus)
        Catch
        End Try
    End Sub

    Public Shared ReadOnly Property SysInfoPath() As String
        Get
            Try
                ' SysInfo was added to the help menu of most MS applications
                ' If you ever decide to substitute a different application,
                ' supply fully qualified path to look for in the registry

                Dim str As Object
                str = Registry.GetRegValue( _
                  Registry.RootNode.LocalMachine, _
                  "SOFTWARE\Microsoft\Shared Tools\MSInfo", "Path", "")
                ' Every failure yields "", so callers only need the empty check.
                Return CType(str, String)
            Catch e As Exception
                ' We can't even read the HKLM key
                Return ""
            End Try
        End Get
    End Property

End Class
End Namespace
