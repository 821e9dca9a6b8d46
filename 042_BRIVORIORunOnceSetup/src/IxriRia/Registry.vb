' Wraps Microsoft.Win32.Registry behind a RootNode enum, so callers pick one of four hives by
' value and pass key paths as strings. FixKey is the shared path step: when the IsX64 flag is set,
' it moves keys under "software\" into the wow6432node branch. GetRegKeys, SetRegValue,
' DeleteValue and DeleteKey run it before touching the registry, while GetRegValue tries the path
' as given before the rewritten one. IsX64 works out its flag once through the kernel32
' IsWow64Process call and caches it in two shared fields. Most helpers swallow registry exceptions
' and fall back to an empty list, a default value or doing nothing.
Option Strict On
Option Explicit On

Imports Microsoft.Win32

Namespace IxriRia
    Public Class Registry
        ''' <summary>
        ''' Members are numbered from 1, so the enum's default value 0 matches none of them, and
        ''' every Select Case in the class skips all branches for it.
        ''' </summary>
        Public Enum RootNode
            LocalMachine = 1
            CurrentUser = 2
            CurrentConfig = 3
            ClassesRoot = 4
        End Enum

        ''' <summary>
        ''' Writes the WOW64 answer through the ByRef argument and returns False when the call
        ''' itself fails.
        ''' </summary>
        Private Declare Function IsWow64Process Lib "kernel32.dll" (hHandle As IntPtr, ByRef IsWow64 As Boolean) As Boolean
        ''' <summary>
        ''' m_IsFirst guards the one-time query in IsX64, and m_IsWow64 holds its cached answer,
        ''' which stays False until then.
        ''' </summary>
        Private Shared m_IsFirst As Boolean = True
        Private Shared m_IsWow64 As Boolean = False

        ''' <summary>
        ''' Probes write access by creating and at once deleting Software\AdminTest under the chosen
        ''' hive. Any exception, such as denied access, yields False. The probe path does not go
        ''' through FixKey, so it is never redirected.
        ''' </summary>
        Public Shared Function CanWriteKeys(ByVal Root As RootNode) As Boolean
            Try
                Select Case Root
                    Case RootNode.ClassesRoot
                        Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("Software\AdminTest")
                    Case RootNode.CurrentConfig
                        Microsoft.Win32.Registry.CurrentConfig.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey("Software\AdminTest")
                    Case RootNode.CurrentUser
                        Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\AdminTest")
                    Case RootNode.LocalMachine
                        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\AdminTest").Close()
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\AdminTest")
                End Select
                Return True
            Catch ex As Exception
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns the current process's WOW64 flag from IsWow64Process, worked out on first read
        ''' and cached for the lifetime of the process.
        ''' </summary>
        Public Shared ReadOnly Property IsX64() As Boolean
            Get
                If m_IsFirst Then
                    ' Cleared before the API call, so a failed call shows its error box only once
                    ' and later reads return the cached False without retrying.
                    m_IsFirst = False

                    Dim CPro As Process = Process.GetCurrentProcess()
                    ' WOW64 is a Windows layer; elsewhere (Mono on Linux) kernel32 has no such entry.
                    If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Not IsWow64Process(CPro.Handle, m_IsWow64) Then
                        ' On failure the user is told and the flag is forced to False, which makes
                        ' FixKey leave every path unchanged.
                        MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        m_IsWow64 = False
                    End If
                    ' Only the Process wrapper is disposed; the cached flag outlives it.
                    CPro.Dispose()
                End If
                Return m_IsWow64
            End Get
        End Property

        ''' <summary>
        ''' Checks for a leading "software\" without regard to case. When IsX64 is True and the path
        ''' holds no wow6432node anywhere, it splices that segment in, so "Software\Vendor\App"
        ''' becomes "software\wow6432node\Vendor\App", with the prefix rewritten in lowercase. Any
        ''' other path, and any path when IsX64 is False, comes back unchanged.
        ''' </summary>
        Public Shared Function FixKey(ByVal KeyName As String) As String
            Dim b As Boolean = False
            ' Any exception from the prefix test leaves b False, so the key is returned as given.
            Try
                If LCase(Mid(KeyName, 1, 9)) = "software\" Then
                    b = True
                End If
            Catch ex As Exception

            End Try

            If b Then
                If IsX64 Then
                    ' InStr returns 0 when the substring is absent, so a nonzero result means the
                    ' path is already redirected and must not get a second wow6432node.
                    If Not InStr(LCase(KeyName), "wow6432node") = 0 Then
                        Return KeyName
                    Else
                        ' Position 10 is the first character after the nine-character "software\"
                        ' prefix.
                        KeyName = Mid(KeyName, 10)
                        KeyName = "software\wow6432node\" + KeyName
                        Return KeyName
                    End If
                Else
                    Return KeyName
                End If
            Else
                Return KeyName
            End If
        End Function
        ''' <summary>
        ''' Lists the direct child key names under the FixKey form of the path. A missing key or an
        ''' unmatched Root gives an empty list, never Nothing.
        ''' </summary>
        Public Shared Function GetRegKeys(ByVal Root As RootNode, ByVal KeyName As String) As List(Of String)
            Dim rk As RegistryKey = Nothing
            KeyName = FixKey(KeyName)
            Dim lst As New List(Of String)

            Select Case Root
                Case RootNode.ClassesRoot
                    rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select

            If rk Is Nothing Then Return lst

            For Each st As String In rk.GetSubKeyNames
                lst.Add(st)
            Next
            rk.Close()
            Return lst
        End Function

        ''' <summary>
        ''' Looks the value up at KeyName as given first, then at its FixKey form, and returns
        ''' RetDefault only if both reads give Nothing. The two passes find a value whether it was
        ''' stored in the redirected branch or not. When FixKey changes nothing, the second pass
        ''' just repeats the first.
        ''' </summary>
        Public Shared Function GetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal RetDefault As Object) As Object
            Dim rk As RegistryKey = Nothing
            Dim o As Object = Nothing

            Select Case Root
                Case RootNode.ClassesRoot
                    rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select

            If Not rk Is Nothing Then
                Try
                    ' GetValue returns Nothing for a missing value, and a swallowed exception also
                    ' leaves o as Nothing. Either way, control moves on to the second pass.
                    o = rk.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    rk.Close()
                    rk = Nothing
                End Try
            End If

            If o Is Nothing Then
                KeyName = FixKey(KeyName)
                Select Case Root
                    Case RootNode.ClassesRoot
                        rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                    Case RootNode.CurrentUser
                        rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                    Case RootNode.LocalMachine
                        rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
                End Select

                If Not rk Is Nothing Then
                    Try
                        o = rk.GetValue(ValueName)
                    Catch ex As Exception
                    Finally
                        rk.Close()
                        rk = Nothing
                    End Try
                End If
            End If

            ' An empty string or a zero read from the registry is kept; only Nothing is replaced
            ' by RetDefault.
            If o Is Nothing Then
                o = RetDefault
            End If
            Return o

        End Function

        ''' <summary>
        ''' Writes under the FixKey form of the path, and CreateSubKey creates any missing keys
        ''' along it. A Nothing value writes nothing, and SetValue failures are swallowed.
        ''' </summary>
        Public Shared Sub SetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)
            KeyName = FixKey(KeyName)
            If Value Is Nothing Then Exit Sub

            ' In VB, CInt(True) is -1, so Abs stores True as 1 and False as 0.
            If Value.GetType.Equals(GetType(Boolean)) Then
                Value = Math.Abs(CInt(Value))
            End If

            ' Colors are stored as their Win32 integer form from ColorTranslator.
            If Value.GetType.Equals(GetType(Color)) Then
                Value = ColorTranslator.ToWin32(CType(Value, Color))
            End If

            Dim rk As RegistryKey = Nothing

            Select Case Root
                Case RootNode.ClassesRoot
                    rk = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
                Case RootNode.CurrentConfig
                    rk = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
                Case RootNode.CurrentUser
                    rk = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
                Case RootNode.LocalMachine
                    rk = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
            End Select

            If Not rk Is Nothing Then
                Try
                    rk.SetValue(ValueName, Value)
                Catch ex As Exception
                Finally
                    rk.Close()
                    rk = Nothing
                End Try
            End If

        End Sub

        ''' <summary>
        ''' Walks the key tree depth-first, appending each opened descendant RegistryKey object (not
        ''' its name) before recursing into it, so a parent always comes before its children.
        ''' RootKey itself is not added. The added keys stay open for whoever holds the list. A
        ''' Nothing list is replaced by a new one, which the ByRef parameter hands back.
        ''' </summary>
        Public Shared Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
            If SubKeys Is Nothing Then SubKeys = New ArrayList

            Dim ST As String
            For Each ST In RootKey.GetSubKeyNames
                Dim rk As RegistryKey
                rk = RootKey.OpenSubKey(ST)
                SubKeys.Add(rk)
                EnumSubKeyNames(rk, SubKeys)
            Next

        End Sub

        ''' <summary>
        ''' A missing key is left alone. A missing value's exception is swallowed.
        ''' </summary>
        Public Shared Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
            KeyName = FixKey(KeyName)
            Dim rk As RegistryKey = Nothing
            If KeyName Is Nothing Then Exit Sub
            Select Case Root
                Case RootNode.ClassesRoot
                    ' The key is opened writable, since DeleteValue needs write access.
                    rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
                Case RootNode.CurrentConfig
                    rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
                Case RootNode.CurrentUser
                    rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
                Case RootNode.LocalMachine
                    rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
            End Select

            If Not rk Is Nothing Then
                Try
                    rk.DeleteValue(ValueName)
                Catch ex As Exception
                Finally
                    rk.Close()
                    rk = Nothing
                End Try
            End If

        End Sub

        ''' <summary>
        ''' Removes only a key without subkeys, because DeleteSubKey throws on a key that has
        ''' children or is missing. That exception is swallowed, so the call fails silently.
        ''' </summary>
        Public Shared Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
            KeyName = FixKey(KeyName)
            If KeyName Is Nothing Then Exit Sub
            Try
                Select Case Root
                    Case RootNode.ClassesRoot
                        Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey(KeyName)
                    Case RootNode.CurrentUser
                        Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(KeyName)
                    Case RootNode.LocalMachine
                        Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(KeyName)
                End Select
            Catch ex As Exception
            End Try

        End Sub

        ''' <summary>
        ''' Matches the full HKEY_ names without regard to case, via UCase. Any other string,
        ''' including HKEY_USERS, falls out of the Select and yields 0, which is no RootNode member.
        ''' </summary>
        Public Shared Function RootNodeFromString(ByVal Node As String) As RootNode
            Select Case UCase(Node)
                Case "HKEY_CLASSES_ROOT"
                    Return RootNode.ClassesRoot
                Case "HKEY_CURRENT_CONFIG"
                    Return RootNode.CurrentConfig
                Case "HKEY_LOCAL_MACHINE"
                    Return RootNode.LocalMachine
                Case "HKEY_CURRENT_USER"
                    Return RootNode.CurrentUser
            End Select
        End Function

    End Class
End Namespace
