' Wraps the .NET registry API behind a RootNode enum so callers can read, write and delete keys
' and values in four hives, redirecting Software keys into the WOW6432Node branch when the process
' runs under WOW64. Each public method maps RootNode to the matching Microsoft.Win32.Registry hive
' in its own Select Case. Most of them pass the key name through FixKey first, which reads the
' cached IsX64 flag. GetRegValue alone tries the key as given before the redirected path. Most
' registry errors are caught and discarded, so callers get defaults, empty lists or silent no-ops
' instead of exceptions.
Imports System.Runtime.InteropServices
Imports System.Collections.Generic

Namespace IxriRia

    Public Class Registry

#Region "Private Variables"

        ''' <summary>
        ''' Win32 call that writes into isWow64 whether the given process runs as a 32-bit process
        ''' under WOW64; the Boolean return reports whether the call itself succeeded.
        ''' </summary>
        Private Declare Function IsWow64Process Lib "kernel32.dll" (ByVal handle As IntPtr, ByRef isWow64 As Boolean) As Boolean

        ''' <summary>
        ''' Shared cache guard for IsX64: True until the first read, so the API is called at most
        ''' once per application domain.
        ''' </summary>
        Private Shared m_IsFirst As Boolean = True
        ''' <summary>
        ''' Cached WOW64 result that IsX64 returns on every call after the first.
        ''' </summary>
        Private Shared m_IsWow64 As Boolean = False

        ''' <summary>
        ''' Determines if the current application has access to write keys to the registry.
        ''' Useful for determining when Admin access is enabled 
        ''' </summary>
        ''' <param name="Root">Node where permissions are checked. LocalMachine is the typical choice</param>
        ''' <remarks>Not shure How this works</remarks>
        Public Shared Function CanWriteKeys(ByVal Root As RootNode) As Boolean

            ' Probes write access by creating, closing and deleting a throwaway subkey under the
            ' chosen hive; any exception, such as access denied, yields False. A Root that matches
            ' no case writes nothing and returns True.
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
                'Access Denied...
                Return False
            End Try

        End Function

        ''' <summary>
        ''' Returns if the code is running on an X64 platform.
        ''' </summary>
        Public Shared ReadOnly Property IsX64() As Boolean
            Get
                ' On the first read only, queries the current process and stores the answer in
                ' m_IsWow64. Later reads return the cached value without calling the API again.
                If m_IsFirst Then
                    m_IsFirst = False
                    Dim MyProc As Process = Process.GetCurrentProcess
                    ' The API is called only on NT platforms, and on those platforms it fills
                    ' m_IsWow64 directly through the ByRef argument. On other platforms the field
                    ' keeps its initial False.
                    If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso (IsWow64Process(MyProc.Handle, m_IsWow64) = False) Then
                        ' If the call fails, the user sees an error box once, and the flag is
                        ' forced to False so that FixKey leaves keys unredirected.
                        MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        m_IsWow64 = False
                    End If
                    ' Releases the Process object; the handle was needed only for the single API
                    ' call.
                    MyProc.Dispose()
                End If
                Return m_IsWow64
            End Get
        End Property

#End Region 'Private Variables

#Region "Procedures and Functions"

        ''' <summary>
        ''' Hive selector used by every method here; the explicit values start at 1, so the enum
        ''' default 0 names no hive.
        ''' </summary>
        Public Enum RootNode
            LocalMachine = 1
            CurrentUser = 2
            CurrentConfig = 3
            ClassesRoot = 4
        End Enum

        ''' <summary>
        ''' Fixes the key name so that when run in WOW64 you get a Virtualized Key
        ''' </summary>
        ''' <param name="KeyName"></param>
        Public Shared Function FixKey(ByVal KeyName As String) As String
            'Determine if WOW6432Node is needed..
            Dim IsCompany As Boolean = False
            Try
                ' Compares the first nine characters case-insensitively, so "Software\",
                ' "SOFTWARE\" and "software\" all count as a Software key.
                Select Case LCase(Mid(KeyName, 1, 9))
                    Case "software\"
                        IsCompany = True
                End Select
            Catch ex As Exception
            End Try

            'If this is X64, running in 32 Bit Mode, and trying to save a Company Key
            '  Virtulized the Key
            If IsCompany AndAlso IsX64 AndAlso InStr(KeyName, "wow6432node", CompareMethod.Text) = 0 Then
                ' "software\" is 9 characters, so Mid from 10 keeps the rest. For example,
                ' "SOFTWARE\CallaNia\BRIVORIO" becomes "software\wow6432node\CallaNia\BRIVORIO".
                KeyName = Mid(KeyName, 10)
                ' A key that already contains wow6432node anywhere, such as
                ' "Software\Wow6432Node\X", skips this branch and is returned unchanged, so it is
                ' never redirected twice.
                KeyName = "software\wow6432node\" & KeyName
            End If
            Return KeyName

        End Function

        ''' <summary>
        ''' Returns the names of the direct child keys only, one level deep. If the root matches no
        ''' case or the redirected key does not exist, the list comes back empty.
        ''' </summary>
        Public Shared Function GetRegKeys(ByVal Root As RootNode, ByVal KeyName As String) As List(Of String)
            Dim Key As Microsoft.Win32.RegistryKey = Nothing
            KeyName = FixKey(KeyName)
            Dim retValue As New List(Of String)

            Select Case Root
                Case RootNode.ClassesRoot
                    Key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    Key = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select

            If Key Is Nothing Then Return retValue

            For Each name As String In Key.GetSubKeyNames
                retValue.Add(name)
            Next
            Key.Close()
            Return retValue
        End Function

        ''' <summary>
        ''' Looks up the value in two passes. It reads the key exactly as named, then, only if that
        ''' yields nothing, retries with the FixKey path. For example, on WOW64 a read of
        ''' LocalMachine "SOFTWARE\A" checks SOFTWARE\A and then software\wow6432node\A. RetDefault
        ''' is returned when both fail.
        ''' </summary>
        Public Shared Function GetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal RetDefault As Object) As Object
            Dim Key As Microsoft.Win32.RegistryKey = Nothing
            Dim ret As Object = Nothing

            Select Case Root
                Case RootNode.ClassesRoot
                    Key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    Key = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select

            If Key IsNot Nothing Then
                Try
                    ' A read error is swallowed, leaving ret as Nothing so the second pass and the
                    ' default still apply.
                    ret = Key.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    Key.Close()
                    Key = Nothing
                End Try
            End If

            ' Nothing here covers a missing key, a missing value and a failed read alike.
            If ret Is Nothing Then
                KeyName = FixKey(KeyName)
                Select Case Root
                    Case RootNode.ClassesRoot
                        Key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                    Case RootNode.CurrentConfig
                        Key = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                    Case RootNode.CurrentUser
                        Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                    Case RootNode.LocalMachine
                        Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
                End Select
                If Key IsNot Nothing Then
                    Try
                        ret = Key.GetValue(ValueName)
                    Catch ex As Exception
                    Finally
                        Key.Close()
                        Key = Nothing
                    End Try
                End If
            End If
            If ret Is Nothing Then ret = RetDefault
            Return ret
        End Function

        ''' <summary>
        ''' Writes through CreateSubKey, which opens the redirected key for writing and creates it
        ''' first if needed. A Nothing value returns before any key is touched.
        ''' </summary>
        Public Shared Sub SetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)
            KeyName = FixKey(KeyName)

            'If we pass in the NULL, then do nothing..
            If Value Is Nothing Then Return

            'Check for Passing a Boolean
            If Value.GetType.Equals(GetType(Boolean)) Then
                ' Booleans are stored as integers: CInt(True) is -1, and Math.Abs turns it into 1,
                ' while False stays 0.
                Value = Math.Abs(CInt(Value))
            End If

            'Check for Passing a Color
            If Value.GetType.Equals(GetType(Color)) Then
                ' Colors are stored as a Win32 COLORREF integer, so Color.Red becomes 255 (red in
                ' the low byte).
                Value = ColorTranslator.ToWin32(Value)
            End If

            Dim Key As Microsoft.Win32.RegistryKey = Nothing
            Select Case Root
                Case RootNode.ClassesRoot
                    Key = Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
                Case RootNode.CurrentConfig
                    Key = Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
                Case RootNode.CurrentUser
                    Key = Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
                Case RootNode.LocalMachine
                    Key = Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
            End Select

            If Key IsNot Nothing Then
                Try
                    ' Write errors are swallowed; the key is always closed in Finally.
                    Key.SetValue(ValueName, Value)
                Catch ex As Exception
                Finally
                    Key.Close()
                    Key = Nothing
                End Try
            End If
        End Sub

        ''' <summary>
        ''' Given a RegistryKey class, will populate a collection with all the SubKeys
        ''' of that class.  This will expense much easier RegistryKey names.
        ''' </summary>
        ''' <param name="RootKey">The registry key to enumerate the Sub Keys</param>
        ''' <param name="SubKeys">The array list that contains all the sub keys</param>
        Public Shared Sub EnumSubKeyNames(ByVal RootKey As Microsoft.Win32.RegistryKey, ByRef SubKeys As ArrayList)
            ' SubKeys is ByRef so a list created here reaches the caller.
            If SubKeys Is Nothing Then SubKeys = New ArrayList
            ' Walks depth-first and adds each opened RegistryKey object, not its name, in
            ' pre-order, with the RootKey itself excluded. The added keys stay open, so the caller
            ' owns closing them.
            For Each SubKeyName As String In RootKey.GetSubKeyNames
                Dim Key As Microsoft.Win32.RegistryKey = RootKey.OpenSubKey(SubKeyName)
                SubKeys.Add(Key)
                EnumSubKeyNames(Key, SubKeys)
            Next
        End Sub

        Public Shared Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
            Dim Key As Microsoft.Win32.RegistryKey = Nothing
            KeyName = FixKey(KeyName)

            If KeyName Is Nothing Then Return

            Select Case Root
                Case RootNode.ClassesRoot
                    ' The key is opened writable; a missing key is left alone.
                    Key = Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName, True)
                Case RootNode.CurrentConfig
                    Key = Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName, True)
                Case RootNode.CurrentUser
                    Key = Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName, True)
                Case RootNode.LocalMachine
                    Key = Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName, True)
            End Select
            If Key IsNot Nothing Then
                Try
                    ' Deleting a value that does not exist raises an exception, which is
                    ' swallowed.
                    Key.DeleteValue(ValueName)
                Catch ex As Exception
                Finally
                    Key.Close()
                    Key = Nothing
                End Try
            End If
        End Sub

        Public Shared Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
            KeyName = FixKey(KeyName)

            'If you pass in nothing, then alsoo do nothing..
            If KeyName Is Nothing Then Return

            ' DeleteSubKey raises an exception if the key is missing or still has subkeys. That
            ' exception is swallowed, so such keys stay in place without any error reaching the
            ' caller.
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
        ''' Matches full hive names case-insensitively. An unmatched string returns the enum default
        ''' 0, which fits no Select Case branch in the other methods, so they then do nothing.
        ''' </summary>
        Public Shared Function RootNodeFromString(ByVal Node As String) As RootNode
            Dim ret As RootNode
            Select Case UCase(Node)
                Case "HKEY_CLASSES_ROOT" : Return RootNode.ClassesRoot
                Case "HKEY_CURRENT_CONFIG" : Return RootNode.CurrentConfig
                Case "HKEY_LOCAL_MACHINE" : Return RootNode.LocalMachine
                Case "HKEY_CURRENT_USER" : Return RootNode.CurrentUser
            End Select
            Return ret
        End Function

#End Region 'Procedures and Functions

    End Class

End Namespace
