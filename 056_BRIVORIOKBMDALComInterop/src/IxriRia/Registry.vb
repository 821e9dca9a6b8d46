' Wraps Microsoft.Win32.Registry in shared helpers that select a hive from RootNode, then read,
' write or delete keys and values, swallowing most errors. Paths beginning with "software\" go
' through FixKey, which moves them under software\wow6432node when IsX64 reports a WOW64 process.
' IsX64 caches that answer after its first query. GetRegValue alone tries the path as given before
' the redirected one, while the writers and deleters use only the redirected path.
' RootNodeFromString turns hive names into RootNode values for these helpers.
Namespace IxriRia
Public Class Registry

    ''' <summary>
    ''' Probes write access by creating and then deleting Software\AdminTest under the hive, and any
    ''' exception gives False. A Root outside the four members matches no case and still returns
    ''' True.
    ''' </summary>
    Public Shared Function CanWriteKeys(ByVal Root As Registry.RootNode) As Boolean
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
            CanWriteKeys = True
        Catch ex As Exception
            CanWriteKeys = False
        End Try
    End Function


    ''' <summary>
    ''' Sets isWow64 to True for a 32-bit process on 64-bit Windows, and returns False only when the
    ''' call itself fails.
    ''' </summary>
    Private Declare Function IsWow64Process Lib "kernel32.dll" (ByVal handle As IntPtr, ByRef isWow64 As Boolean) As Boolean

    ''' <summary>
    ''' These two fields cache the result for IsX64. m_IsFirst is cleared before the first query, so
    ''' the API runs at most once and a failure is not retried.
    ''' </summary>
    Private Shared m_IsFirst As Boolean = True
    Private Shared m_IsWow64 As Boolean = False

    ''' <summary>
    ''' Returns the WOW64 answer, not whether the process is 64-bit. A native 64-bit process gets
    ''' False, and so does any non-Windows platform.
    ''' </summary>
    Public Shared ReadOnly Property IsX64() As Boolean
        Get
            If m_IsFirst Then
                m_IsFirst = False

                Dim p As Process = Process.GetCurrentProcess
                ' WOW64 is a Windows layer; elsewhere (Mono on Linux) kernel32 has no such entry.
                If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Not (IsWow64Process(p.Handle, m_IsWow64)) Then
                    ' On failure an error box shows once and False is kept, which turns off
                    ' FixKey's rewrite.
                    MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    m_IsWow64 = False
                End If
                p.Dispose()

            End If
            IsX64 = m_IsWow64
        End Get
    End Property

    ''' <summary>
    ''' A path is rewritten only when IsX64 is True, its first nine characters are "software\" in
    ''' any case, and it holds no "wow6432node". For example, "SOFTWARE\Foo\Bar" keeps "Foo\Bar"
    ''' from position 10 and becomes "software\wow6432node\Foo\Bar". All other paths, and any path
    ''' whose prefix check throws, come back unchanged.
    ''' </summary>
    Public Shared Function FixKey(ByVal KeyName As String) As String
        Dim ValidKey As Boolean = False
        Try
            If (LCase(Mid(KeyName, 1, 9)) = "software\") Then
                ValidKey = True
            End If
        Catch ex As Exception
        End Try
        If (ValidKey) Then
            If (IsX64) Then
                If (InStr(KeyName, "wow6432node", CompareMethod.Text) = 0) Then
                    KeyName = Mid(KeyName, 10)
                    KeyName = "software\wow6432node\" & KeyName
                End If
            End If
        End If
        Return KeyName
    End Function

    ''' <summary>
    ''' Lists only the direct subkey names of the redirected key. A missing key or an unknown Root
    ''' gives an empty list, never Nothing.
    ''' </summary>
    Public Shared Function GetRegKeys(ByVal Root As Registry.RootNode, ByVal KeyName As String) As List(Of String)
        KeyName = FixKey(KeyName)
        Dim rKey As Microsoft.Win32.RegistryKey = Nothing
        GetRegKeys = New List(Of String)
        Select Case Root
            Case RootNode.ClassesRoot
                rKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                rKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                rKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        End Select
        If rKey Is Nothing Then
            Exit Function
        End If
        Dim s As String
        For Each s In rKey.GetSubKeyNames
            GetRegKeys.Add(s)
        Next
        rKey.Close()
    End Function

    ''' <summary>
    ''' Tries ValueName under KeyName exactly as given, then under FixKey's redirected path, then
    ''' returns RetDefault. A missing key, a missing value or a read error each count as Nothing and
    ''' move on to the next step. Under WOW64, "SOFTWARE\Foo" is tried first and
    ''' "software\wow6432node\Foo" second; otherwise the second try repeats the first path.
    ''' </summary>
    Public Shared Function GetRegValue(ByVal Root As Registry.RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal RetDefault As Object) As Object
        'Get Value given Subkey and Value Name
        Dim rKey As Microsoft.Win32.RegistryKey = Nothing
        Dim RetVal As Object = Nothing
        Select Case Root
            Case RootNode.ClassesRoot
                rKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                rKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                rKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        End Select
        If rKey IsNot Nothing Then
            Try
                RetVal = rKey.GetValue(ValueName)
            Catch ex As Exception
            Finally
                rKey.Close()
                rKey = Nothing
            End Try
        End If
        If RetVal Is Nothing Then
            KeyName = FixKey(KeyName)
            Select Case Root
                Case RootNode.ClassesRoot
                    rKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    rKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    rKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            If rKey IsNot Nothing Then
                Try
                    RetVal = rKey.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    rKey.Close()
                    rKey = Nothing
                End Try
            End If
        End If
        If RetVal Is Nothing Then
            'If still nothing, set default
            RetVal = RetDefault
        End If
        'Return found value
        Return RetVal
    End Function

    ''' <summary>
    ''' Writes only to the redirected path and creates missing keys, while a Nothing value or a
    ''' failed write leaves the registry unchanged. A Boolean becomes 1 or 0, since CInt(True) is -1
    ''' and Math.Abs makes it 1. A Color becomes its Win32 color integer, so both kinds are stored
    ''' as numbers.
    ''' </summary>
    Public Shared Sub SetRegValue(ByVal Root As Registry.RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)
        'If KeyName does not exist, it is created.
        KeyName = FixKey(KeyName)
        Dim rKey As Microsoft.Win32.RegistryKey = Nothing
        If Value Is Nothing Then Exit Sub
        If Value.GetType.Equals(GetType(Boolean)) Then Value = Math.Abs(CInt(Value))
        If Value.GetType.Equals(GetType(System.Drawing.Color)) Then Value = System.Drawing.ColorTranslator.ToWin32(CType(Value, System.Drawing.Color))
        'Set Value given Subkey and Value Name, and Value
        Select Case Root
            Case RootNode.ClassesRoot
                rKey = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                rKey = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                rKey = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                rKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
        End Select
        If rKey Is Nothing Then Exit Sub
        Try
            rKey.SetValue(ValueName, Value)
        Catch ex As Exception
        Finally
            rKey.Close()
            rKey = Nothing
        End Try
    End Sub

    ''' <summary>
    ''' Explicit values for the four hives. The 0 that RootNodeFromString returns for an unknown
    ''' name matches none of them, so the helpers fall through every Select Case.
    ''' </summary>
    Public Enum RootNode
        ClassesRoot = 4
        CurrentConfig = 3
        CurrentUser = 2
        LocalMachine = 1
    End Enum

    ''' <summary>
    ''' Walks RootKey depth-first and appends each opened subkey object, not its name, so a parent
    ''' precedes its descendants. A list passed as Nothing is created first. The keys are opened
    ''' read-only and left open in the list for the caller, and no FixKey redirection applies here.
    ''' </summary>
    Public Shared Sub EnumSubKeyNames(ByVal RootKey As Microsoft.Win32.RegistryKey, ByRef SubKeys As System.Collections.ArrayList)
        Dim subkey As Microsoft.Win32.RegistryKey
        If SubKeys Is Nothing Then SubKeys = New ArrayList
        Dim s As String
        For Each s In RootKey.GetSubKeyNames
            subkey = RootKey.OpenSubKey(s)
            SubKeys.Add(subkey)
            EnumSubKeyNames(subkey, SubKeys)
        Next
    End Sub

    ''' <summary>
    ''' Opens the key writable; a missing key is left alone. Any failure is ignored.
    ''' </summary>
    Public Shared Sub DeleteValue(ByVal Root As Registry.RootNode, ByVal KeyName As String, ByVal ValueName As String)
        'Delete Value  if error, do nothing
        KeyName = FixKey(KeyName)
        Dim rKey As Microsoft.Win32.RegistryKey = Nothing
        If KeyName Is Nothing Then Exit Sub
        Select Case Root
            Case RootNode.ClassesRoot
                rKey = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
            Case RootNode.CurrentConfig
                rKey = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
            Case RootNode.CurrentUser
                rKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
            Case RootNode.LocalMachine
                rKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
        End Select
        If rKey IsNot Nothing Then
            Try
                rKey.DeleteValue(ValueName)
            Catch ex As Exception
            Finally
                rKey.Close()
                rKey = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' DeleteSubKey throws when the redirected key is missing or still has subkeys. That error is
    ''' swallowed, so only an existing key without children is removed and the caller gets no signal
    ''' either way.
    ''' </summary>
    Public Shared Sub DeleteKey(ByVal Root As Registry.RootNode, ByVal KeyName As String)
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
    ''' Compares upper-cased full hive names only. Abbreviations such as "HKLM" and other hives such
    ''' as HKEY_USERS leave Ret at 0, which the helpers treat as no hive: reads give empty or
    ''' default results and CanWriteKeys reports True.
    ''' </summary>
    Public Shared Function RootNodeFromString(ByVal Node As String) As Registry.RootNode
        Dim Ret As Registry.RootNode
        Select Case UCase(Node)
            Case "HKEY_CLASSES_ROOT"
                Ret = RootNode.ClassesRoot
            Case "HKEY_CURRENT_CONFIG"
                Ret = RootNode.CurrentConfig
            Case "HKEY_LOCAL_MACHINE"
                Ret = RootNode.LocalMachine
            Case "HKEY_CURRENT_USER"
                Ret = RootNode.CurrentUser
        End Select
        RootNodeFromString = Ret
    End Function


End Class
End Namespace
