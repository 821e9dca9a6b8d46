' Wraps the .NET registry API so callers can choose a hive through the RootNode enum and then
' read, write, enumerate or delete keys and values by path. Under WOW64 (a 32-bit process on
' 64-bit Windows), FixKey rewrites paths that start with "software\" so they point under
' "software\wow6432node\". The result of the WOW64 check is cached in two shared fields the first
' time IsX64 is read. GetRegValue tries the path as given before the rewritten one, while the
' writing, deleting and subkey-listing methods use only the rewritten path. Most registry errors
' are swallowed, so failures show up as defaults, empty lists or nothing written.
Imports System
Imports System.Windows.Forms
Imports Microsoft.Win32

Namespace IxriRia
''' <summary>
''' vb.net Registry functions
''' </summary>
Public Class Registry

#Region "Enumerations"
    ''' <summary>
    ''' registry read/write root node enumeration
    ''' </summary>
    Public Enum RootNode As Integer
        ''' <summary>
        ''' Members start at 1, so the enum's default value 0 matches none of them, and every Select
        ''' Case below skips it.
        ''' </summary>
        LocalMachine = 1
        CurrentUser = 2
        CurrentConfig = 3
        ClassesRoot = 4
    End Enum

#End Region

#Region "Member Variables"
    ''' <summary>
    ''' Win32 WOW64 query. The function returns False only when the call itself fails, and its ByRef
    ''' flag is True only for a process running under WOW64.
    ''' </summary>
    Private Declare Function IsWow64Process Lib "kernel32.dll" (ByVal handle As IntPtr, ByRef isWow64 As Boolean) As Boolean

    ''' <summary>
    ''' Shared cache for IsX64. m_IsFirst is cleared on first use, and from then on m_IsWow64 holds
    ''' the answer for the rest of the process.
    ''' </summary>
    Private Shared m_IsFirst As Boolean = True
    Private Shared m_IsWow64 As Boolean = False
#End Region

#Region "Private Functions"
    ''' <summary>
    ''' check if the user has an admin privilege level with which they can write
    ''' </summary>
    Public Shared Function CanWriteKeys(ByVal Root As RootNode) As Boolean
        Try

            ' Creates and then deletes a throwaway subkey under the chosen hive. Any exception
            ' from either step, such as access denied, makes the hive count as not writable.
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

    Public Shared ReadOnly Property IsX64() As Boolean
        Get
            ' m_IsFirst is cleared before the API call, so a failed call is never retried. The
            ' error is shown once, and the process is treated as not WOW64 from then on.
            If (m_IsFirst) Then
                m_IsFirst = False
                Dim process As Process = System.Diagnostics.Process.GetCurrentProcess()

                If Not IsWow64Process(process.Handle, m_IsWow64) Then
                    MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    m_IsWow64 = False
                End If

                ' The Process object from GetCurrentProcess is disposed here; only the cached flag
                ' is kept.
                process.Dispose()
            End If

            Return m_IsWow64
        End Get

    End Property


    ''' <summary>
    ''' Rewrites a key path for the 32-bit view. Example under WOW64: "Software\Vendor\App" passes
    ''' the prefix test, Mid(KeyName, 10) leaves "Vendor\App", and the result is
    ''' "software\wow6432node\Vendor\App". Outside WOW64, or without the leading "software\", the
    ''' path comes back unchanged.
    ''' </summary>
    Public Shared Function FixKey(ByVal KeyName As String) As String
        Dim RetVal As Boolean = False

        Try
            ' Only the first nine characters are compared, after lower-casing. "SOFTWARE\"
            ' matches, but "software" with no trailing backslash does not.
            If LCase(Mid(KeyName, 1, 9)) = "software\" Then
                RetVal = True
            End If
        Catch
        End Try

        ' The already-redirected check ignores case.
        If RetVal AndAlso IsX64 AndAlso InStr(KeyName, "wow6432node", CompareMethod.Text) = 0 Then
            ' The nine-character prefix is dropped and replaced, so the caller's original casing
            ' of "software" is not kept.
            KeyName = Mid(KeyName, 10)
            KeyName = "software\wow6432node\" & KeyName
        End If

        Return KeyName
    End Function

#End Region

#Region "Public Functions"
    ''' <summary>
    ''' get the subkey values from the root
    ''' </summary>
    Public Shared Function GetRegKeys(ByVal Root As RootNode, ByVal KeyName As String) As List(Of String)
        Dim rk As RegistryKey = Nothing
        Dim Keys As New List(Of String)
        Dim Key As String

        ' Listing uses only the rewritten path, unlike GetRegValue, which also tries the path as
        ' given.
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

        ' A missing key, or a root outside the enum, gives an empty list rather than Nothing.
        If rk Is Nothing Then
            Return Keys
        End If

        ' Only direct child names are collected. EnumSubKeyNames does the recursive walk.
        For Each Key In rk.GetSubKeyNames
            Keys.Add(Key)
        Next
        rk.Close()

        Return Keys
    End Function
    ''' <summary>
    ''' Get a value from the registry, if it doesn't exist return RetDefault
    ''' </summary>
    Public Shared Function GetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal RetDefault As Object) As Object
        Dim rk As RegistryKey = Nothing
        Dim RetVal As Object = Nothing

        ' The first attempt uses the path exactly as the caller passed it.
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

        If rk IsNot Nothing Then
            Try
                ' Read errors are swallowed and leave RetVal as Nothing, which sends the lookup on
                ' to the rewritten path.
                RetVal = rk.GetValue(ValueName)
            Catch ex As Exception
            Finally
                rk.Close()
                rk = Nothing
            End Try
        End If

        ' The rewritten path is tried only when the first read found nothing. Outside WOW64, or
        ' for paths not under "software\", FixKey returns the same path, so the same key is simply
        ' read twice.
        If RetVal Is Nothing Then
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

            If rk IsNot Nothing Then
                Try
                    RetVal = rk.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    rk.Close()
                    rk = Nothing
                End Try
            End If
        End If

        ' RetDefault is returned as passed. Values that are found come back in whatever type the
        ' registry holds them.
        If RetVal Is Nothing Then
            RetVal = RetDefault
        End If

        Return RetVal
    End Function
    ''' <summary>
    ''' set a value in the registry
    ''' </summary>
    Public Shared Sub SetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)
        Dim rk As RegistryKey

        KeyName = FixKey(KeyName)
        ' A Nothing value writes nothing and leaves any existing registry value in place.
        If Value Is Nothing Then
            Exit Sub
        End If

        ' Booleans are stored as numbers. CInt(True) is -1 in Visual Basic, so Math.Abs turns True
        ' into 1, and False stays 0.
        If Value.GetType.Equals(GetType(System.Boolean)) Then
            Value = Math.Abs(CInt(Value))
        End If

        ' Colors are stored in the Win32 integer form produced by ColorTranslator.ToWin32, which
        ' carries red, green and blue but no alpha.
        If Value.GetType.Equals(GetType(System.Drawing.Color)) Then
            Value = System.Drawing.ColorTranslator.ToWin32(CType(Value, System.Drawing.Color))
        End If

        rk = Nothing

        ' CreateSubKey opens the key for writing and creates any missing parts of the path.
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

        If rk IsNot Nothing Then
            Try
                ' Write errors are swallowed here. CanWriteKeys can test write access beforehand.
                rk.SetValue(ValueName, Value)
            Catch ex As Exception
            Finally
                rk.Close()
                rk = Nothing
            End Try
        End If
    End Sub
    ''' <summary>
    ''' enumerate the subkey names
    ''' </summary>
    Public Shared Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)

        Dim KeyName As String
        Dim Key As RegistryKey

        ' A Nothing list is replaced with a new one, and the new list reaches the caller because
        ' SubKeys is ByRef.
        If SubKeys Is Nothing Then
            SubKeys = New ArrayList()
        End If

        ' Walks the tree depth-first. Each child's opened RegistryKey, not its name, is added
        ' before that child's own children, and every key added is left open for the caller to
        ' close.
        For Each KeyName In RootKey.GetSubKeyNames()
            Key = RootKey.OpenSubKey(KeyName)
            SubKeys.Add(Key)

            EnumSubKeyNames(Key, SubKeys)
        Next
    End Sub
    ''' <summary>
    ''' delete a value
    ''' </summary>
    Public Shared Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
        Dim rk As RegistryKey = Nothing
        ' The rewritten path is opened with write access. A missing key, a missing value or denied
        ' access ends quietly without deleting anything.
        KeyName = FixKey(KeyName)

        If KeyName Is Nothing Then
            Exit Sub
        End If

        Select Case Root
            Case RootNode.ClassesRoot
                rk = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
            Case RootNode.CurrentConfig
                rk = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
            Case RootNode.CurrentUser
                rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
            Case RootNode.LocalMachine
                rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
        End Select

        If rk IsNot Nothing Then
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
    ''' delete a key
    ''' </summary>
    Public Shared Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
        KeyName = FixKey(KeyName)

        If KeyName Is Nothing Then
            Exit Sub
        End If

        ' DeleteSubKey throws when the key still has subkeys or does not exist. Those errors are
        ' swallowed here, so the key can remain in place.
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
    ''' convert a string to the appropriate node enumeration
    ''' </summary>
    Public Shared Function RootNodeFromString(ByVal Node As String) As Registry.RootNode

        ' Matching ignores case because of UCase. Any other string returns the enum default 0,
        ' which no member has, so the other methods given that value open no key.
        Select Case UCase(Node)
            Case "HKEY_CLASSES_ROOT"
                Return Registry.RootNode.ClassesRoot
            Case "HKEY_CURRENT_CONFIG"
                Return Registry.RootNode.CurrentConfig
            Case "HKEY_LOCAL_MACHINE"
                Return Registry.RootNode.LocalMachine
            Case "HKEY_CURRENT_USER"
                Return Registry.RootNode.CurrentUser
        End Select

    End Function

#End Region

End Class
End Namespace
