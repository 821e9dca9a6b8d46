' Wraps Windows registry access and localized string lookup. The Registry class maps a RootNode
' onto one of four Microsoft.Win32 hives. Through FixKey, it redirects "Software\" paths into the
' Wow6432Node branch when IsX64 reports a WOW64 process. GetRegValue reads the path as given
' before the redirected one, while GetRegKeys, SetRegValue and both delete methods use only the
' redirected path. ResourceHelper picks a culture (given directly, or read from registry
' settings), makes it the thread's UI culture, and serves strings from two ResourceManagers over
' the executing assembly, falling back to the key itself. The registry operations and all of
' ResourceHelper compile only when the symbol tested by #If is not defined.
Imports System.Globalization
Imports System.Threading
Imports System.Resources
Imports Microsoft.Win32
Imports System.IO
Imports System.Text


Namespace IxriRia

''' <summary>
''' Because this class is itself named Registry, it hides Microsoft.Win32.Registry inside the
''' namespace, so every hive is reached through the fully qualified Global.Microsoft.Win32.Registry.
''' RootNode values start at 1, so a RootNode of 0, which RootNodeFromString returns for an unknown
''' name, matches no Select Case branch in any method below.
''' </summary>
Public Class Registry
#Region " PUBLIC Enums (2)  "

    ''' <summary>
    ''' Enumerates registry root nodes.
    ''' </summary>
    Public Enum RootNode
        ''' <summary>
        ''' The local machine node
        ''' </summary>
        LocalMachine = 1
        ''' <summary>
        ''' Current User root node
        ''' </summary>
        CurrentUser = 2
        ''' <summary>
        ''' Current Config root node
        ''' </summary>
        CurrentConfig = 3
        ''' <summary>
        ''' Classes root.
        ''' </summary>
        ClassesRoot = 4
    End Enum

#End Region


#Region " PRIVATE Methods (1)  "

#Region " PRIVATE Shared Functions (1)  "

    ''' <summary>
    ''' The Win32 call sets isWow64 to True for a 32-bit process on 64-bit Windows and to False for
    ''' a native process. Its Boolean return only says whether the call itself succeeded.
    ''' </summary>
    Private Declare Function IsWow64Process Lib "kernel32.dll" (ByVal handle As IntPtr, ByRef isWow64 As Boolean) As Boolean

    ''' <summary>
    ''' IsX64 clears this flag on its first read, so the native call is made once and m_IsWow64
    ''' holds the answer reused afterwards.
    ''' </summary>
    Private Shared m_IsFirst As Boolean = True
    Private Shared m_IsWow64 As Boolean = False

#End Region

#End Region

#Region " PUBLIC Shared Functions (12)  "

    ''' <summary>
    ''' Checks whether the user can write to the selected node
    ''' </summary>
    ''' <param name="Root">The root node to check.</param>
    ''' <returns>A boolean indicating whether the current user can modify te registry, under that root node.</returns>
    Public Shared Function CanWriteKeys(ByVal Root As RootNode) As Boolean
#If Not CATIA Then
        ' Probes write access by creating and at once deleting a Software\AdminTest subkey under
        ' the chosen hive. Any exception, such as access denied, lands in the Catch and yields
        ' False. The handle from CreateSubKey is closed straight away so that only the delete
        ' remains.
        Try
            Select Case Root
                Case RootNode.ClassesRoot
                    Global.Microsoft.Win32.Registry.ClassesRoot.CreateSubKey("Software\AdminTest").Close()
                    Global.Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey("Software\AdminTest")
                Case RootNode.CurrentConfig
                    Global.Microsoft.Win32.Registry.CurrentConfig.CreateSubKey("Software\AdminTest").Close()
                    Global.Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey("Software\AdminTest")
                Case RootNode.CurrentUser
                    Global.Microsoft.Win32.Registry.CurrentUser.CreateSubKey("Software\AdminTest").Close()
                    Global.Microsoft.Win32.Registry.CurrentUser.DeleteSubKey("Software\AdminTest")
                Case RootNode.LocalMachine
                    Global.Microsoft.Win32.Registry.LocalMachine.CreateSubKey("Software\AdminTest").Close()
                    Global.Microsoft.Win32.Registry.LocalMachine.DeleteSubKey("Software\AdminTest")
            End Select
            ' Reached when both the create and the delete succeeded, or when Root matched no
            ' branch and no probe ran at all.
            CanWriteKeys = True

        Catch ex As Exception
            CanWriteKeys = False
        End Try
#End If
    End Function

    ''' <summary>
    ''' Indicates whether the current process platform is Windows 64-bit.
    ''' </summary>
    ''' <return>boolean value indicating whether process platform is Windows 64-bit.</return>
    Public Shared ReadOnly Property IsX64() As Boolean
        Get
            If m_IsFirst Then
                m_IsFirst = False

                Dim Process As Process = Global.System.Diagnostics.Process.GetCurrentProcess()
                ' If the call fails, an error box is shown and the process is treated as not
                ' WOW64. Because m_IsFirst is already False, the failure is not retried on later
                ' reads.
                If Not IsWow64Process(Process.Handle, m_IsWow64) Then
                    MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    m_IsWow64 = False
                End If
                Process.Dispose()
            End If

            Return m_IsWow64
        End Get
    End Property

    ''' <summary>
    ''' Redirects a key under Software to the Wow6432Node branch when running on 64-bit Windows.
    ''' </summary>
    ''' <param name="KeyName">The key path to adjust.</param>
    ''' <returns>The adjusted key path.</returns>
    Public Shared Function FixKey(ByVal KeyName As String) As String
        Dim find As Boolean = False
        Try
            ' Mid with start 1 and length 9 takes the first nine characters, and LCase makes the
            ' test case-insensitive, so "SOFTWARE\X" qualifies but "Software" without the
            ' backslash does not. A Nothing KeyName never matches and is returned unchanged.
            If LCase(Mid(KeyName, 1, 9)) = "software\" Then
                find = True
            End If
        Catch ex As Exception

        End Try

        ' Example: under WOW64, "Software\CallaNia\Config" becomes
        ' "software\wow6432node\CallaNia\Config". A path that already contains wow6432node, in any
        ' case, is left alone so the branch is never inserted twice.
        If find AndAlso IsX64 AndAlso InStr(KeyName, "wow6432node", CompareMethod.Text) = 0 Then
            ' Mid from position 10 drops exactly the nine-character prefix. The rebuilt prefix is
            ' lowercase, which the registry accepts because key names are case-insensitive.
            KeyName = Mid(KeyName, 10)
            KeyName = "software\wow6432node\" & KeyName

        End If

        Return KeyName
    End Function

    ''' <summary>
    ''' Gets the names of all keys nested under the Key passed.
    ''' </summary>
    ''' <param name="Root">The root node to explore.</param>
    ''' <param name="KeyName">The node to start enumerating.</param>
    ''' <returns>A list containing the nested Key names.</returns>
    Public Shared Function GetRegKeys(ByVal Root As RootNode, ByVal KeyName As String) As List(Of String)
#If Not CATIA Then
        ' Only the redirected path is enumerated; unlike GetRegValue, there is no attempt with the
        ' path as given.
        KeyName = FixKey(KeyName)
        Dim strValue As String
        Dim regKey As RegistryKey = Nothing

        Dim keyNames As New List(Of String)

        Select Case Root
            Case RootNode.ClassesRoot
                regKey = Global.Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                regKey = Global.Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                regKey = Global.Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                regKey = Global.Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        End Select
        ' A missing key yields an empty list rather than Nothing, and so does a Root outside the
        ' four members.
        If regKey Is Nothing Then
            Return keyNames
        End If

        ' Names are copied into a new list so the key can be closed before returning.
        For Each strValue In regKey.GetSubKeyNames
            keyNames.Add(strValue)
        Next
        regKey.Close()
        Return keyNames
#End If
    End Function

    ''' <summary>
    ''' Reads a value in the registry.
    ''' </summary>
    ''' <param name="Root">The root node where to read the value from.</param>
    ''' <param name="KeyName">The key path where to find the value.</param>
    ''' <param name="ValueName">The name of the value to be read.</param>
    ''' <param name="RetDefault">The default value to be returned if the entry doesn't exist.</param>
    ''' <returns>The value present in the registry or the default value passed by parameter, if it doesn't exist.</returns>
    Public Shared Function GetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal RetDefault As Object) As Object
#If Not CATIA Then
        Dim regKey As RegistryKey = Nothing
        Dim Ret As Object = Nothing

        ' The path exactly as given is tried first. Only if that key is missing, the value is
        ' absent, or GetValue throws does the method retry under the FixKey path. Example on
        ' WOW64: "Software\A" is read first, then "software\wow6432node\A". Exceptions from
        ' OpenSubKey are not caught and reach the caller.
        Select Case Root
            Case RootNode.ClassesRoot
                regKey = Global.Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
            Case RootNode.CurrentConfig
                regKey = Global.Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
            Case RootNode.CurrentUser
                regKey = Global.Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
            Case RootNode.LocalMachine
                regKey = Global.Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
        End Select
        If Not (regKey Is Nothing) Then
            Try
                Ret = regKey.GetValue(ValueName)
            Catch ex As Exception
            Finally
                ' Finally closes the handle whether or not GetValue threw. Resetting regKey lets
                ' the second lookup start from Nothing.
                regKey.Close()
                regKey = Nothing
            End Try
        End If
        If Ret Is Nothing Then
            KeyName = FixKey(KeyName)
            Select Case Root
                Case RootNode.ClassesRoot
                    regKey = Global.Microsoft.Win32.Registry.ClassesRoot.OpenSubKey(KeyName)
                Case RootNode.CurrentConfig
                    regKey = Global.Microsoft.Win32.Registry.CurrentConfig.OpenSubKey(KeyName)
                Case RootNode.CurrentUser
                    regKey = Global.Microsoft.Win32.Registry.CurrentUser.OpenSubKey(KeyName)
                Case RootNode.LocalMachine
                    regKey = Global.Microsoft.Win32.Registry.LocalMachine.OpenSubKey(KeyName)
            End Select
            If Not (regKey Is Nothing) Then
                Try
                    Ret = regKey.GetValue(ValueName)
                Catch ex As Exception
                Finally
                    regKey.Close()
                    regKey = Nothing
                End Try
            End If
        End If

        ' RetDefault is used only when neither path produced a value. A found value keeps its
        ' stored type, so a Boolean or Color written by SetRegValue comes back as an Integer.
        If (Ret Is Nothing) Then Ret = RetDefault
        Return Ret
#End If
    End Function

    ''' <summary>
    ''' Writes a value to the registry.
    ''' </summary>
    ''' <param name="Root">The root node where to write the value.</param>
    ''' <param name="KeyName">The key path where to set the value.</param>
    ''' <param name="ValueName">The name of the value to be written.</param>
    ''' <param name="Value">The value to be written.</param>
    Public Shared Sub SetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)
#If Not CATIA Then
        Dim regKey As RegistryKey
        KeyName = FixKey(KeyName)
        ' A Nothing value creates no key and writes nothing.
        If (Value Is Nothing) Then Exit Sub
        ' Booleans are stored as integers. CInt(True) is -1 in Visual Basic, so Math.Abs turns
        ' True into 1, and False stays 0.
        If (Value.GetType.Equals(GetType(Boolean))) Then Value = Math.Abs(CInt(Value))

        If (Value.GetType.Equals(GetType(System.Drawing.Color))) Then
            ' ColorTranslator.ToWin32 packs red in the low byte, then green, then blue, and drops
            ' alpha.
            Value = System.Drawing.ColorTranslator.ToWin32(CType(Value, System.Drawing.Color))
        End If

        regKey = Nothing
        ' CreateSubKey returns a writable handle and creates any missing part of the path, so the
        ' write does not need the key to exist beforehand.
        Select Case Root
            Case RootNode.ClassesRoot
                regKey = Global.Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                regKey = Global.Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                regKey = Global.Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                regKey = Global.Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
        End Select
        If Not (regKey Is Nothing) Then
            Try
                ' SetValue failures, such as an unsupported value type, are swallowed, so the
                ' caller gets no sign that nothing was written.
                regKey.SetValue(ValueName, Value)
            Catch ex As Exception
            Finally
                regKey.Close()
                regKey = Nothing
            End Try
        End If
#End If
    End Sub

    ''' <summary>
    ''' Enumerates all subkeys under the give key and fills the subkeys information in SubKeys array list.
    ''' </summary>
    ''' <param name="RootKey">The registry key containing the subkeys to be enumerated.</param>
    ''' <param name="SubKeys">ArrayList containing the information of all keys under the RootKey.</param>
    Public Shared Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
#If Not CATIA Then
        Dim Value As String
        Dim SubKey As RegistryKey

        ' SubKeys is ByRef, so a caller may pass Nothing and receive the list created here.
        ' Recursive calls all add to that same list.
        If (SubKeys Is Nothing) Then
            SubKeys = New ArrayList
        End If

        ' Depth-first pre-order: for subkeys A\B and C, the order is A, A\B, C. Entries are open
        ' read-only RegistryKey objects, not names, and are not closed here, so whoever holds
        ' SubKeys must close them.
        For Each Value In RootKey.GetSubKeyNames
            SubKey = RootKey.OpenSubKey(Value)
            SubKeys.Add(SubKey)
            EnumSubKeyNames(SubKey, SubKeys)
        Next
#End If
    End Sub

    ''' <summary>
    ''' Deletes a value from the registry.
    ''' </summary>
    ''' <param name="Root"> The root node from where to delete the value from.</param>
    ''' <param name="KeyName"> The key path from where to delete the value. </param>
    ''' <param name="ValueName"> The value to be deleted. </param>
    Public Shared Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)
#If Not CATIA Then
        Dim regKey As RegistryKey = Nothing

        KeyName = FixKey(KeyName)

        ' FixKey hands back a Nothing input unchanged, so this test still catches it.
        If (KeyName Is Nothing) Then Exit Sub

        ' CreateSubKey is used to get a writable handle, so a missing key is created before the
        ' removal is tried. RegistryKey.DeleteValue throws when the value is absent, and that
        ' exception is swallowed.
        Select Case Root
            Case RootNode.ClassesRoot
                regKey = Global.Microsoft.Win32.Registry.ClassesRoot.CreateSubKey(KeyName)
            Case RootNode.CurrentConfig
                regKey = Global.Microsoft.Win32.Registry.CurrentConfig.CreateSubKey(KeyName)
            Case RootNode.CurrentUser
                regKey = Global.Microsoft.Win32.Registry.CurrentUser.CreateSubKey(KeyName)
            Case RootNode.LocalMachine
                regKey = Global.Microsoft.Win32.Registry.LocalMachine.CreateSubKey(KeyName)
        End Select
        If Not (regKey Is Nothing) Then
            Try
                regKey.DeleteValue(ValueName)
            Catch ex As Exception
            Finally
                regKey.Close()
                regKey = Nothing
            End Try
        End If
#End If
    End Sub

    ''' <summary>
    ''' Deletes a key from the registry.
    ''' </summary>
    ''' <param name="Root">The root node from where to delete the key.</param>
    ''' <param name="KeyName">The key path to be deleted.</param>
    Public Shared Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)
#If Not CATIA Then
        KeyName = FixKey(KeyName)

        If (KeyName Is Nothing) Then Exit Sub
        ' DeleteSubKey throws when the key is missing or still has subkeys. Both cases are
        ' swallowed, leaving the key in place without notice.
        Try
            Select Case Root
                Case RootNode.ClassesRoot
                    Global.Microsoft.Win32.Registry.ClassesRoot.DeleteSubKey(KeyName)
                Case RootNode.CurrentConfig
                    Global.Microsoft.Win32.Registry.CurrentConfig.DeleteSubKey(KeyName)
                Case RootNode.CurrentUser
                    Global.Microsoft.Win32.Registry.CurrentUser.DeleteSubKey(KeyName)
                Case RootNode.LocalMachine
                    Global.Microsoft.Win32.Registry.LocalMachine.DeleteSubKey(KeyName)
            End Select
        Catch ex As Exception

        End Try
#End If
    End Sub

    ''' <summary>
    ''' converts registry root string to RegistryRootNode
    ''' </summary>
    ''' <param name="Node">A string with the registry node name will be like HKEY_LOCAL_MACHINE / HKEY_CURRENT_USER</param>
    Public Shared Function RootNodeFromString(ByVal Node As String) As RootNode
        ' UCase makes the match case-insensitive, and only the four full HKEY_ names are
        ' recognised. Anything else, such as "HKLM", falls through, and the function returns the
        ' default value 0, which no RootNode member uses.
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

#End Region

End Class

#If Not CATIA Then
''' <summary>
''' Holds one culture and two ResourceManagers bound to the executing assembly. Every constructor
''' except the parameterless one sets the calling thread's CurrentUICulture and calls Initialize. An
''' instance built with New() has no managers, so its GetString returns the key it is given.
''' </summary>
Friend Class ResourceHelper
    Implements IDisposable

#Region "Enums"
    ''' <summary>
    ''' The values are LCIDs for New CultureInfo(Integer). The small ones, such as 9 or 12, give
    ''' neutral cultures, while 1028, 2052 and 1046 give regional ones.
    ''' </summary>
    Public Enum CultureLCID
        Czech = 5
        Chinese_PeoplesRepublicofChina = 2052
        Chinese_Taiwan = 1028
        English = 9
        French = 12
        German = 7
        Italian = 16
        Japanese = 17
        Korean = 18
        Polish = 21
        Spanish = 10
        Swedish = 29
        Turkish = 31
        PortugueseBrazil = 1046
        Russian = 25
    End Enum

    ''' <summary>
    ''' Chooses the culture source for the fourth constructor: the machine setup value, the per-user
    ''' setting (which itself falls back to the setup value), or the thread's formatting culture.
    ''' </summary>
    Public Enum CultureSource
        EspritInstallCulture
        CurrentEspritCulture
        CurrentThreadCulture
    End Enum
#End Region

#Region "Private Variables"
    Private m_EmbeddedResourceManager As ResourceManager
    Private m_ResourceManager As ResourceManager
    Private m_Assembly As System.Reflection.Assembly
    Private m_ResourceFile As String
    Private m_CultureInfo As CultureInfo
#End Region

    Public Sub New()
        'default constructor
    End Sub

    Public Sub New(ByVal Culture As CultureInfo, ByVal ResourceFileName As String)
        m_CultureInfo = Culture
        m_ResourceFile = ResourceFileName
        ' Changing CurrentUICulture affects every later resource lookup on this thread, not just
        ' this instance.
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo
        Initialize()
    End Sub

    Public Sub New(ByVal Culture As String, ByVal ResourceFileName As String)
        ' New CultureInfo throws for an unrecognised name, so no instance is built in that case.
        Me.New(New CultureInfo(Culture), ResourceFileName)
    End Sub

    Public Sub New(ByVal LCID As CultureLCID, ByVal ResourceFileName As String)
        Me.New(New CultureInfo(LCID), ResourceFileName)
    End Sub

    Public Sub New(ByVal Source As CultureSource, ByVal ResourceFileName As String)

        Select Case Source
            Case CultureSource.CurrentEspritCulture
                m_CultureInfo = GetCurrentEspritLangauge()
            Case CultureSource.EspritInstallCulture
                m_CultureInfo = GetEspritInstallLangauge()
            Case CultureSource.CurrentThreadCulture
                ' CurrentThreadCulture returns CurrentCulture, the formatting culture, which is
                ' then copied into CurrentUICulture below.
                m_CultureInfo = Me.CurrentThreadCulture
        End Select
        m_ResourceFile = ResourceFileName
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo

        Initialize()


    End Sub

    Private Sub Initialize()
        m_Assembly = System.Reflection.Assembly.GetExecutingAssembly
        ' retrieve the app name (necessary to obtain the resource correctly)
        Dim sAppName As String = String.Empty
        ' FullName has the form "Name, Version=..., Culture=..., PublicKeyToken=...", so the first
        ' comma-separated part is the simple assembly name.
        Dim sSearch() As String = Split(m_Assembly.FullName, ",")
        Try
            sAppName = sSearch(0)
        Catch ex As Exception
        End Try
        If (sAppName = "") Then
            sAppName = ResourceFile
        Else
            sAppName &= "." & ResourceFile
        End If

        ' GetString uses two base names: the resource file name alone and the same name prefixed
        ' by the assembly name. Example: assembly Tools and file Strings give "Strings" and
        ' "Tools.Strings". Constructing a ResourceManager looks nothing up, so a wrong base name
        ' only shows when GetString runs.
        m_ResourceManager = New ResourceManager(Me.ResourceFile, m_Assembly)
        m_EmbeddedResourceManager = New ResourceManager(sAppName, m_Assembly)
    End Sub

    ''' <summary>
    ''' Maps a numeric language index to a culture in an order that differs from the next method.
    ''' Index 2 gives Italian here but German there, and 6 gives Chinese (Taiwan) here but Turkish
    ''' there. Any index outside 0 to 14 gives English.
    ''' </summary>
    Public Function GetCultureFromEspLangauge(ByVal EspritLanguageId As Integer) As CultureInfo
        Select Case EspritLanguageId
            Case 0
                Return New CultureInfo(CultureLCID.English)
            Case 1
                Return New CultureInfo(CultureLCID.French)
            Case 2
                Return New CultureInfo(CultureLCID.Italian)
            Case 3
                Return New CultureInfo(CultureLCID.Spanish)
            Case 4
                Return New CultureInfo(CultureLCID.German)
            Case 5
                Return New CultureInfo(CultureLCID.Japanese)
            Case 6
                Return New CultureInfo(CultureLCID.Chinese_Taiwan)
            Case 7
                Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
            Case 8
                Return New CultureInfo(CultureLCID.Turkish)
            Case 9
                Return New CultureInfo(CultureLCID.Korean)
            Case 10
                Return New CultureInfo(CultureLCID.Polish)
            Case 11
                Return New CultureInfo(CultureLCID.Czech)
            Case 12
                Return New CultureInfo(CultureLCID.Swedish)
            Case 13
                Return New CultureInfo(CultureLCID.PortugueseBrazil)
            Case 14
                Return New CultureInfo(CultureLCID.Russian)
            Case Else
                Return New CultureInfo(CultureLCID.English)

        End Select
    End Function
    ''' <summary>
    ''' This ordering applies to the per-user LanguageOption value read further below. An unknown
    ''' index gives English.
    ''' </summary>
    Public Function GetCultureFromEspritRegistrySetting(ByVal LanguageId As Integer) As CultureInfo
        Select Case LanguageId
            Case 0
                Return New CultureInfo(CultureLCID.English)
            Case 1
                Return New CultureInfo(CultureLCID.French)
            Case 2
                Return New CultureInfo(CultureLCID.German)
            Case 3
                Return New CultureInfo(CultureLCID.Italian)
            Case 4
                Return New CultureInfo(CultureLCID.Spanish)
            Case 5
                Return New CultureInfo(CultureLCID.Japanese)
            Case 6
                Return New CultureInfo(CultureLCID.Turkish)
            Case 7
                Return New CultureInfo(CultureLCID.Chinese_Taiwan)
            Case 8
                Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
            Case 9
                Return New CultureInfo(CultureLCID.Polish)
            Case 10
                Return New CultureInfo(CultureLCID.Korean)
            Case 11
                Return New CultureInfo(CultureLCID.Czech)
            Case 12
                Return New CultureInfo(CultureLCID.Swedish)
            Case 13
                Return New CultureInfo(CultureLCID.PortugueseBrazil)
            Case 14
                Return New CultureInfo(CultureLCID.Russian)
            Case Else
                Return New CultureInfo(CultureLCID.English)

        End Select

    End Function


    ''' <summary>
    ''' The assembly-prefixed manager is tried first. If it returns Nothing or "" (VB's = treats
    ''' Nothing as ""), the key itself is returned and the plain-name manager is never asked. That
    ''' second manager is used only when the first lookup throws, for example when no resources
    ''' exist under the prefixed name. If both throw, or the instance has no managers, the Id comes
    ''' back unchanged.
    ''' </summary>
    Default Public ReadOnly Property GetString(ByVal Id As String) As String
        Get
            Dim resourceString As String = String.Empty
            If resourceString = String.Empty Then
                Try
                    resourceString = m_EmbeddedResourceManager.GetString(Id, m_CultureInfo)
                    If resourceString = "" Then
                        resourceString = Id
                    End If
                    Return resourceString
                Catch
                    'do nothing
                End Try
            End If

            Try
                resourceString = m_ResourceManager.GetString(Id, m_CultureInfo)
                If resourceString = "" Then
                    resourceString = Id
                End If
                Return resourceString
            Catch
                Return Id
            End Try
        End Get
    End Property

    Public ReadOnly Property CurrentThreadCulture() As CultureInfo
        Get
            ' This is the formatting culture, which can differ from the UI culture that the
            ' constructors set.
            Return Thread.CurrentThread.CurrentCulture
        End Get
    End Property

    Public ReadOnly Property ResourceFile() As String
        Get
            Return m_ResourceFile
        End Get
    End Property

    Public ReadOnly Property Culture() As CultureInfo
        Get
            Return m_CultureInfo
        End Get
    End Property
    Public Function GetCurrentEspritLangauge() As CultureInfo
        ' The current-user hive is tried with the plain Software path, then the Wow6432Node one,
        ' and the machine setup language is used if neither key exists. A missing LanguageOption
        ' converts to 0 and gives English. A value that cannot become an Integer throws and yields
        ' culture 1033.
        Const ESPRIT_USERREGISTRYPATH As String = "Software\CallaNia\esprit\Config"
        Const ESPRIT_USERREGISTRYPATH_X64 As String = "Software\Wow6432Node\CallaNia\esprit\Config"

        Dim RegistryUser As Microsoft.Win32.RegistryKey = Nothing
        Dim ret As Integer = 0
        Try
            RegistryUser = Global.Microsoft.Win32.Registry.CurrentUser.OpenSubKey(ESPRIT_USERREGISTRYPATH)
        Catch ex As Exception
        End Try

        If (RegistryUser Is Nothing) Then
            Try
                RegistryUser = Global.Microsoft.Win32.Registry.CurrentUser.OpenSubKey(ESPRIT_USERREGISTRYPATH_X64)
            Catch ex As Exception
            End Try
        End If
        If Not (RegistryUser Is Nothing) Then
            Try
                ret = RegistryUser.GetValue("LanguageOption")
                Return GetCultureFromEspritRegistrySetting(ret)
            Catch
                Return New CultureInfo(1033)
            Finally
                ' Finally closes the key even though both branches of the Try return.
                RegistryUser.Close()
            End Try

        Else
            Return GetEspritInstallLangauge()

        End If

    End Function

    Public Function GetEspritInstallLangauge() As CultureInfo
        ' Unlike the per-user setting, LanguageID is used directly as an LCID, not as an index. It
        ' stays 1033 when the key or value is missing or unreadable. An LCID that CultureInfo
        ' rejects throws from the last line, which is outside any Try.
        Const ESPRIT_REGISTRYPATH As String = "SOFTWARE\CallaNia\ESPRIT\Setup"
        Const ESPRIT_REGISTRYPATH_X64 As String = "Software\Wow6432Node\CallaNia\ESPRIT\Setup"

        Dim RegistryMachine As Microsoft.Win32.RegistryKey = Nothing
        Dim ret As Integer = 1033
        Try
            RegistryMachine = Global.Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ESPRIT_REGISTRYPATH)
        Catch ex As Exception
        End Try
        If (RegistryMachine Is Nothing) Then
            Try
                RegistryMachine = Global.Microsoft.Win32.Registry.LocalMachine.OpenSubKey(ESPRIT_REGISTRYPATH_X64)
            Catch ex As Exception
            End Try
        End If
        If Not (RegistryMachine Is Nothing) Then
            Try
                ret = RegistryMachine.GetValue("LanguageID", 1033)
            Catch ex As Exception
                ret = 1033
            Finally
                RegistryMachine.Close()
            End Try
        End If
        Return New CultureInfo(ret)
    End Function
    ''' <summary>
    ''' Writes one line per descendant control as TypeName,Name,Text. For example, a Button named
    ''' btnOk showing "OK" gives "Button,btnOk,OK". ParentControl itself is not listed, a control
    ''' whose Text getter throws is skipped, and file errors are swallowed.
    ''' </summary>
    Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)

        Dim Ctrls As New List(Of Control)
        Dim SBout As New StringBuilder
        Dim SBNoText As New StringBuilder
        Dim SBEnumeratedNoText As New StringBuilder

        EnumerateControls(ParentControl, Ctrls)

        ' first print in-order
        Dim i As Integer
        Dim CrtlText As String

        Try
            For i = 0 To Ctrls.Count - 1
                Dim c As Control = Ctrls.Item(i)
                Try
                    CrtlText = c.Text
                    With SBout
                        .Append(c.GetType.Name).Append(",")
                        .Append(c.Name).Append(",")
                        .Append(CrtlText)
                        .AppendLine()
                    End With
                Catch ex As Exception
                End Try
            Next i
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Try
            WriteTextFile(FileName, SBout.ToString, bAppend)
        Catch ex As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Crtls must already exist. Controls are added in pre-order: a panel, then its children, then
    ''' the panel's next sibling.
    ''' </summary>
    Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As List(Of Control))
        RecurseControls(ParentControl, Crtls)
    End Sub
    Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As List(Of Control))
        ' add the current parent to the array list
        For Each ctrl As Control In ParentControl.Controls
            Ctrls.Add(ctrl)
            RecurseControls(ctrl, Ctrls)
        Next ctrl
    End Sub

#Region "IDisposable Support"

    Public Sub Dispose() Implements System.IDisposable.Dispose
        ' Releases both resource managers, which exist only when a constructor ran Initialize.
        If m_ResourceManager IsNot Nothing Then m_ResourceManager.ReleaseAllResources()
        ' After Dispose, GetString returns the key for every lookup, since both managers are
        ' Nothing.
        m_ResourceManager = Nothing
        If m_EmbeddedResourceManager IsNot Nothing Then m_EmbeddedResourceManager.ReleaseAllResources()
        m_EmbeddedResourceManager = Nothing
        m_Assembly = Nothing
        m_CultureInfo = Nothing
    End Sub

#End Region
    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
        Dim sw As StreamWriter
        ' Encoding.Default is the system ANSI code page on .NET Framework, so text is not written
        ' as UTF-8. Passing append as False replaces any existing file.
        sw = New StreamWriter(Filename, append, System.Text.Encoding.Default)
        Try
            sw.Write(sContents)
        Finally
            sw.Close()
        End Try
        sw = Nothing

    End Sub
#Region "External File Access"

    Friend Function GetNamespace() As String
        ' The simple assembly name is used by ExtractEmbeddedFile as the prefix of manifest
        ' resource names.
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
    End Function

    'Function that will write a file to disk from an EmbeddedResource
    Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)

        ' The output folder must already exist; it is not created here.
        Dim d As New System.IO.DirectoryInfo(OutputFolder)
        If d.Exists = False Then
            Throw New DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")
        End If

        Dim Filesize As Long
        Dim s As System.IO.Stream
        Try
            s = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(GetNamespace() & "." & EmbbeddedFileName)
            Filesize = s.Length
        Catch ex As Exception
            Throw ex
        End Try

        Dim Bytes() As Byte
        Try

            ' ReDim takes the upper bound, hence s.Length - 1, to size the buffer to the whole
            ' stream, which is then filled with a single Read.
            ReDim Bytes(s.Length - 1)
            s.Read(Bytes, 0, Filesize)
            s.Close()
        Catch ex As Exception
            'Close the stream
            s.Close()
            Throw ex
        End Try

        'Write the embedded file to disk
        Try
            ' FileMode.Create overwrites any existing file. For example, resource "template.xml"
            ' is written as "<OutputFolder>\template.xml".
            Dim b As New System.IO.FileStream(OutputFolder & "\" & EmbbeddedFileName, IO.FileMode.Create)
            Try
                b.Write(Bytes, 0, Bytes.Length)
            Finally
                b.Close()
            End Try
        Catch ex As Exception
            Throw ex
        End Try

    End Sub
#End Region

End Class
#End If
End Namespace
