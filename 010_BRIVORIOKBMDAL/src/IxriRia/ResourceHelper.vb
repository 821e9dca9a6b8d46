' Provides three groups of helpers: static registry access over four hives, localized string
' lookup, and name and text utilities. Registry calls route key names through FixKey, which
' rewrites paths under "software\" to the Wow6432Node branch when IsX64 reports a WOW64 process.
' IsX64 caches its answer in shared fields on the first call. ResourceHelper chooses a culture,
' either given directly or read from registry keys, and sets it as the thread UI culture. It then
' builds two ResourceManager instances over the executing assembly, and the default GetString
' property tries them in turn. TextHelper builds non-clashing "Copy of" names and runs regex-based
' replace and count operations.
Imports System.Globalization
Imports System.Reflection
Imports System.Resources
Imports System.IO
Imports System.Windows.Forms
Imports System.Threading
Imports Microsoft.Win32
Imports System.Text

Namespace IxriRia

''' <summary>
''' Static wrapper over Microsoft.Win32.Registry in which every operation takes a RootNode and a key
''' path and maps the enum to one of four hives through a Select Case. A RootNode value outside the
''' four members matches no case, so the operation does nothing or returns its empty or default
''' result.
''' </summary>
Public Class Registry

    <System.Runtime.InteropServices.DllImport("kernel32.dll", EntryPoint:="IsWow64Process", ExactSpelling:=True, CharSet:=System.Runtime.InteropServices.CharSet.Ansi, SetLastError:=True, CallingConvention:=System.Runtime.InteropServices.CallingConvention.StdCall)> _
    Private Shared Function IsWow64Process(ByVal handle As IntPtr, ByRef isWow64 As Boolean) As Boolean
    End Function

    ''' <summary>
    ''' The first-call flag and cached answer for IsX64. They are shared by the whole process and
    ''' are set only once.
    ''' </summary>
    Private Shared m_IsFirst As Boolean = True
    Private Shared m_IsWow64 As Boolean = False

    Public Enum RootNode
        LocalMachine = 1
        CurrentUser = 2
        CurrentConfig = 3
        ClassesRoot = 4
    End Enum

    ''' <summary>
    ''' Tests write access by creating "Software\AdminTest" under the hive and then deleting it. Any
    ''' exception, such as access denied on LocalMachine, gives False. The test path does not go
    ''' through FixKey, so the 64-bit redirection used by the other writers is not applied here.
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
    ''' Returns the result of IsWow64Process for this process, which is True only for a 32-bit
    ''' process on 64-bit Windows. The value is cached on first use. Off Windows there is no WOW64
    ''' and no kernel32 to ask, so it stays False.
    ''' </summary>
    Public Shared ReadOnly Property IsX64() As Boolean
        Get
            ' The flag is cleared before the API call. A failed call is therefore not retried, and
            ' later calls return the cached False.
            If m_IsFirst Then
                m_IsFirst = False
                Dim p As System.Diagnostics.Process = System.Diagnostics.Process.GetCurrentProcess

                ' The API is called only on NT platforms. On failure the user is shown a message
                ' box, so the first access can block on UI.
                If Environment.OSVersion.Platform = PlatformID.Win32NT AndAlso Not IsWow64Process(p.Handle, m_IsWow64) Then
                    MessageBox.Show("Failed to Run IsWow64Process API call", Application.ProductName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    m_IsWow64 = False
                End If

                ' The Process object is disposed once the handle has been queried. The result is
                ' already held in m_IsWow64.
                p.Dispose()
            End If
            Return m_IsWow64
        End Get
    End Property

    ''' <summary>
    ''' Applies only when the path starts with "software\", compared case-insensitively, and IsX64
    ''' is True. For example, "Software\Acme\Tool" becomes "software\wow6432node\Acme\Tool":
    ''' Mid(KeyName, 10) drops the nine-character prefix before the new prefix is added. A path that
    ''' already contains "wow6432node" anywhere is returned unchanged, so calling FixKey twice does
    ''' not double the prefix.
    ''' </summary>
    Public Shared Function FixKey(ByVal KeyName As String) As String
        'Redirect to the 32 bit reg settings if this is a 64 bit OS
        Dim bFix As Boolean = False
        Try
            If LCase(Mid(KeyName, 1, 9)) = "software\" Then
                bFix = True
            End If
        Catch ex As Exception
        End Try

        'This is a keyname we need to redirect
        If bFix Then
            If IsX64() Then
                If InStr(LCase(KeyName), "wow6432node") = 0 Then
                    KeyName = Mid(KeyName, 10)
                    KeyName = "software\wow6432node\" & KeyName
                End If
            End If
        End If
        Return KeyName
    End Function

    ''' <summary>
    ''' Returns only the direct child key names of the redirected path. A missing key, or an
    ''' unrecognised Root, gives an empty list rather than Nothing.
    ''' </summary>
    Public Shared Function GetRegKeys(ByVal Root As RootNode, ByVal KeyName As String) As List(Of String)
        KeyName = FixKey(KeyName)

        Dim rKey As RegistryKey = Nothing
        Dim rv As New List(Of String)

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

        If rKey Is Nothing Then Return rv

        ' The names are copied into the list before the key is closed, so the result stays valid
        ' after the handle is released.
        For Each item As String In rKey.GetSubKeyNames
            rv.Add(item)
        Next
        rKey.Close()

        Return rv
    End Function

    ''' <summary>
    ''' Reads the value at the path as given first, and only when that yields Nothing does it retry
    ''' with the FixKey-redirected path. This allows values to be found in either the native or the
    ''' Wow6432Node branch. RetDefault is returned only when both lookups yield Nothing, so a stored
    ''' value is never replaced by the default.
    ''' </summary>
    Public Shared Function GetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal RetDefault As Object) As Object
        Dim rKey As RegistryKey = Nothing
        Dim rv As Object = Nothing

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

        ' GetValue returns Nothing for a missing value, so the Catch is reached only by failures
        ' such as access errors. Either way the key is closed in Finally.
        If rKey IsNot Nothing Then
            Try
                rv = rKey.GetValue(ValueName)
            Catch ex As Exception
                'Value didn't exist
            Finally
                rKey.Close()
                rKey = Nothing
            End Try
        End If

        'Value is nothing and we may be on an x64 OS, try the other key
        If rv Is Nothing Then
            ' When the path is not under "software\", or the process is not WOW64, FixKey returns
            ' the same path, and the second lookup repeats the first.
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
                    rv = rKey.GetValue(ValueName)
                Catch ex As Exception
                    'Value didn't exist
                Finally
                    rKey.Close()
                    rKey = Nothing
                End Try
            End If
        End If

        If rv Is Nothing Then
            rv = RetDefault
        End If

        Return rv
    End Function

    ''' <summary>
    ''' Writes to the redirected path, creating the key if it is missing. A Nothing value writes
    ''' nothing. Any exception from SetValue is swallowed, so callers get no signal that the write
    ''' failed.
    ''' </summary>
    Public Shared Sub SetRegValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String, ByVal Value As Object)

        KeyName = FixKey(KeyName)


        If Value Is Nothing Then
            Exit Sub
        End If

        ' Booleans are stored as integers: True becomes CInt = -1, and Math.Abs makes it 1; False
        ' stays 0.
        If Value.GetType.Equals(GetType(System.Boolean)) Then
            Value = Math.Abs(CInt(Value))
        End If

        ' Colors are stored as their Win32 integer form from ColorTranslator.ToWin32, because
        ' SetValue cannot store a Color structure directly.
        If Value.GetType.Equals(GetType(System.Drawing.Color)) Then
            Value = System.Drawing.ColorTranslator.ToWin32(Value)
        End If

        Dim rKey As RegistryKey = Nothing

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

        ' The key handle is closed in Finally whether or not SetValue succeeds.
        If rKey IsNot Nothing Then
            Try
                rKey.SetValue(ValueName, Value)
            Catch ex As Exception
            Finally
                rKey.Close()
                rKey = Nothing
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Walks the tree depth-first in pre-order, appending each opened RegistryKey object rather
    ''' than its name. Every descendant of RootKey is added, but RootKey itself is not. The keys are
    ''' left open, so the caller owns them and must close them. SubKeys is ByRef so that a Nothing
    ''' argument comes back as a new list.
    ''' </summary>
    Public Shared Sub EnumSubKeyNames(ByVal RootKey As RegistryKey, ByRef SubKeys As ArrayList)
        Dim strSubKey As String
        If SubKeys Is Nothing Then
            SubKeys = New ArrayList()
        End If
        For Each strSubKey In RootKey.GetSubKeyNames()
            Dim regSubKey As RegistryKey = RootKey.OpenSubKey(strSubKey)
            SubKeys.Add(regSubKey)
            EnumSubKeyNames(regSubKey, SubKeys)
        Next strSubKey
    End Sub

    ''' <summary>
    ''' Opens the key with CreateSubKey, so a missing key is created as a side effect of deleting a
    ''' value from it. An exception from DeleteValue, for example for a value that does not exist,
    ''' is swallowed.
    ''' </summary>
    Public Shared Sub DeleteValue(ByVal Root As RootNode, ByVal KeyName As String, ByVal ValueName As String)

        'Update keyname to account for 64 bit
        KeyName = FixKey(KeyName)

        Dim rKey As RegistryKey = Nothing
        If KeyName Is Nothing Then
            Exit Sub
        End If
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
    ''' DeleteSubKey removes only a key that has no subkeys. That case and a missing key both throw
    ''' inside the Try and are silently ignored.
    ''' </summary>
    Public Shared Sub DeleteKey(ByVal Root As RootNode, ByVal KeyName As String)

        'Update keyname to account for 64 bit
        KeyName = FixKey(KeyName)


        If KeyName Is Nothing Then Return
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
    ''' Matches the full hive names case-insensitively through UCase. Any other string falls out of
    ''' the Select, and the function returns the enum's default value 0, which matches no RootNode
    ''' member.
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


''' <summary>
''' Localized string lookup over the executing assembly. The culture is fixed at construction, and
''' each constructor also assigns it to the current thread's CurrentUICulture. The class also holds
''' helpers for dumping a control tree to a text file and for extracting an embedded manifest
''' resource.
''' </summary>
Friend Class ResourceHelper
    Implements IDisposable

    ''' <summary>
    ''' The manager whose base name is prefixed with the assembly's simple name. GetString consults
    ''' it first.
    ''' </summary>
    Private m_EmbeddedResourceManager As ResourceManager
    Private m_ResourceManager As ResourceManager
    Private m_Assembly As Assembly
    Private m_ResourceFile As String
    Private m_CultureInfo As Globalization.CultureInfo


    ''' <summary>
    ''' Values passed directly to the CultureInfo(Integer) constructor. Most are neutral-language
    ''' identifiers, while the Chinese and Brazilian Portuguese entries are country-specific ones.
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

    Public Enum CultureSource
        EspritInstallCulture
        CurrentEspritCulture
        CurrentThreadCulture
    End Enum

    ''' <summary>
    ''' Leaves every field unset. No resource manager is created, so GetString and Dispose have
    ''' nothing to work with after this constructor.
    ''' </summary>
    Public Sub New()
        'do nothing

    End Sub

    ''' <summary>
    ''' Changes the calling thread's CurrentUICulture as a side effect, so it affects other UI code
    ''' on that thread, not just this helper.
    ''' </summary>
    Public Sub New(ByVal Culture As CultureInfo, ByVal ResourceFileName As String)
        m_CultureInfo = Culture
        m_ResourceFile = ResourceFileName
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo
        Initialize()
    End Sub

    Public Sub New(ByVal Culture As String, ByVal ResourceFileName As String)
        Me.New(New CultureInfo(Culture), ResourceFileName)
    End Sub

    Public Sub New(ByVal LCID As CultureLCID, ByVal ResourceFileName As String)
        'Convert the CultureLCID to a CultureInfo
        Me.New(New CultureInfo(CInt(LCID)), ResourceFileName)
    End Sub

    ''' <summary>
    ''' The culture comes from the user's registry setting, from the install-time setting, or from
    ''' the thread's CurrentCulture. Only after that is known does the constructor record the
    ''' resource file and set the thread UI culture.
    ''' </summary>
    Public Sub New(ByVal Source As CultureSource, ByVal ResourceFileName As String)

        'Establish which culture to start with
        Select Case Source
            Case CultureSource.CurrentEspritCulture
                'Starting with the user defined language from the registry
                m_CultureInfo = GetCurrentEspritLangauge()
            Case CultureSource.EspritInstallCulture
                'Starting with the install language
                m_CultureInfo = GetEspritInstallLangauge()
            Case CultureSource.CurrentThreadCulture
                m_CultureInfo = CurrentThreadCulture
        End Select

        m_ResourceFile = ResourceFileName
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo

        Initialize()
    End Sub

    ''' <summary>
    ''' Builds both resource managers from the executing assembly. The external manager uses
    ''' ResourceFile as its base name. The embedded manager uses "&lt;assembly simple
    ''' name&gt;.&lt;ResourceFile&gt;".
    ''' </summary>
    Private Sub Initialize()

        m_Assembly = Assembly.GetExecutingAssembly()

        'Create a resource manager that will look in this assembly for resources that start 
        'with the project's default namespace. This will enable you to organize your resources
        '***********************************************************************************
        'It also allows the compiler to embed you resource files when
        'the project setting has the resource file as an Embedded Resource.
        '***********************************************************************************
        'If you embed your resources files in the assmebly then the call of
        'm_ResourceManager.GetString(Id,m_CultureInfo) will generate an exception
        'if it cannot grab the resource string. This increases the time
        'it takes to do the lookups and display the resources.
        'Therefore we have 2 resource managers a normal one an an embedded one
        'that looks for the files that have the namespace.dll prepended to the 
        'resource file name

        Dim s As String = String.Empty
        Dim words() As String
        ' FullName has the form "Name, Version=..., Culture=..., PublicKeyToken=...", so the first
        ' comma-separated piece is the simple name. For example, an assembly "Tools" with
        ' ResourceFile "Strings" gives the embedded base name "Tools.Strings".
        words = Split(m_Assembly.FullName, ",")
        Try
            s = words(0)
        Catch ex As Exception
            'do nothing
        End Try

        ' When no simple name could be taken, both managers end up with the same base name.
        If s = "" Then
            s = ResourceFile
        Else
            s += "." & ResourceFile
        End If

        'Resource File External
        m_ResourceManager = New ResourceManager(ResourceFile, m_Assembly)
        'Resources Embedded
        m_EmbeddedResourceManager = New ResourceManager(s, m_Assembly)

    End Sub

    ''' <summary>
    ''' Maps a language index to a culture, with any index outside 0 to 14 falling back to English.
    ''' The order differs from GetCultureFromEspritRegistrySetting: index 2 gives Italian here but
    ''' German there, so callers must use the function that matches the source of the index.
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
    ''' Used by GetCurrentEspritLangauge to turn the "LanguageOption" registry value into a culture.
    ''' Indexes outside 0 to 14 fall back to English.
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
    ''' The lookup tries the embedded manager first. If it returns Nothing or an empty string, the
    ''' Id itself is returned at once and the external manager is not asked. The external manager is
    ''' used only when the embedded lookup throws, for example when no embedded resource set exists
    ''' for that base name. Any failure there also returns the Id, so a caller always gets a
    ''' non-empty string for a non-empty Id.
    ''' </summary>
    Default Public ReadOnly Property GetString(ByVal Id As String) As String
        Get
            Dim s As String = String.Empty
            If s = String.Empty Then
                Try
                    'The first level of defense is the Language Specific Resource Assy.
                    s = m_EmbeddedResourceManager.GetString(Id, m_CultureInfo)
                    If s = "" Then s = Id
                    Return s
                Catch ex As Exception
                    'Ignore and check in the generic resx file.
                End Try
            End If
            Try
                s = m_ResourceManager.GetString(Id, m_CultureInfo)
                'This could mean 1 of two things
                'The Invalid Resource Package Identifier passed or
                'The m_ResourceManager could not find the resource file which was not
                'embedded.
                'in this case let's just return the reswource item Id passed.

                If s = "" Then
                    s = Id
                End If
                Return s
            Catch ex As Exception
                Return Id
            End Try
        End Get
    End Property

    ''' <summary>
    ''' Returns the thread's formatting culture (CurrentCulture), not CurrentUICulture, which the
    ''' constructors overwrite.
    ''' </summary>
    Public ReadOnly Property CurrentThreadCulture() As CultureInfo
        Get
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

    ''' <summary>
    ''' Reads the per-user "LanguageOption" value from the Config key under CurrentUser, first at
    ''' the plain path and then at the Wow6432Node path. A missing value converts to 0 and so gives
    ''' English. A non-numeric value throws and returns culture &amp;H409. When neither key exists,
    ''' the install culture from GetEspritInstallLangauge is used.
    ''' </summary>
    Public Function GetCurrentEspritLangauge() As CultureInfo
        Dim r As CultureInfo
        Dim rk As RegistryKey = Nothing
        Dim Lang As Integer = 0

        Try
            rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\D.P.Technology\esprit\Config")
        Catch ex As Exception
        End Try

        If rk Is Nothing Then
            Try
                rk = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Wow6432Node\D.P.Technology\esprit\Config")
            Catch ex As Exception
            End Try
        End If

        If rk IsNot Nothing Then
            Try
                Lang = CType(rk.GetValue("LanguageOption"), Integer)
                r = GetCultureFromEspritRegistrySetting(Lang)
            Catch ex As Exception
                Return New CultureInfo(&H409)
            Finally
                ' The key is closed in Finally even on the early Return inside the Catch.
                rk.Close()
            End Try
        Else
            Return GetEspritInstallLangauge()
        End If
        Return r
    End Function

    ''' <summary>
    ''' Reads the install-time language from the Setup key under LocalMachine, trying the plain path
    ''' before the Wow6432Node path.
    ''' </summary>
    Public Function GetEspritInstallLangauge() As CultureInfo
        Dim rk As RegistryKey = Nothing
        Dim Lang As Integer = &H409


        Try
            rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup")
        Catch ex As Exception
        End Try

        If rk Is Nothing Then
            Try
                rk = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\D.P.Technology\ESPRIT\Setup")
            Catch ex As Exception
            End Try
        End If

        If rk IsNot Nothing Then
            Try
                ' LanguageID is treated as an LCID and passed straight to CultureInfo. The default
                ' &H409 (en-US) applies when neither Setup key exists, the value is missing, or the read throws.
                Lang = CType(rk.GetValue("LanguageID", &H409), Integer)
            Catch ex As Exception
                Lang = &H409 'English
            Finally
                rk.Close()
            End Try
        End If

        ' A LanguageID that is not a valid culture identifier makes this constructor throw,
        ' because the value is not checked before use.
        Return New System.Globalization.CultureInfo(Lang)
    End Function

    ''' <summary>
    ''' Writes one line per descendant control, in the form "TypeName,Name,Text", in the pre-order
    ''' given by EnumerateControls. The ParentControl itself is not listed. A control whose Text
    ''' getter throws is skipped. Failures while writing the file are swallowed, and bAppend
    ''' controls whether an existing file is added to or overwritten.
    ''' </summary>
    Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)
        Dim ctl As Control
        Dim ctrls As New List(Of Control)
        Dim sb As New System.Text.StringBuilder
        Dim SbCode As New StringBuilder
        Dim SbHtm As New StringBuilder

        EnumerateControls(ParentControl, ctrls)

        Try
            For i As Integer = 0 To ctrls.Count - 1

                ctl = ctrls.Item(i)
                Try
                    Dim StrData As String
                    StrData = ctl.Text
                    With sb
                        .Append(ctl.GetType.Name).Append(",")
                        .Append(ctl.Name).Append(",")
                        .Append(StrData)
                        .AppendLine()
                    End With
                Catch ex As Exception
                End Try

            Next
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Try
            WriteTextFile(FileName, sb.ToString(), bAppend)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Collects every descendant of ParentControl depth-first, with parents before their children.
    ''' The list is filled in place, so it must not be Nothing.
    ''' </summary>
    Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As List(Of Control))
        RecurseControls(ParentControl, Crtls)
    End Sub

    Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As List(Of Control))
        For Each ctrl As Control In ParentControl.Controls
            Ctrls.Add(ctrl)
            RecurseControls(ctrl, Ctrls)
        Next
    End Sub

    ''' <summary>
    ''' Releases both resource managers and clears the fields. After this, GetString throws inside
    ''' its Try blocks and returns the Id.
    ''' </summary>
    Public Sub Dispose() Implements System.IDisposable.Dispose
        m_ResourceManager.ReleaseAllResources()
        m_ResourceManager = Nothing

        m_EmbeddedResourceManager.ReleaseAllResources()
        m_EmbeddedResourceManager = Nothing

        m_Assembly = Nothing
        m_CultureInfo = Nothing
    End Sub

    ''' <summary>
    ''' Writes with the platform default encoding, and the append flag decides between extending and
    ''' replacing the file. The writer is closed in Finally even when Write throws.
    ''' </summary>
    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
        Dim r As New StreamWriter(Filename, append, System.Text.Encoding.Default)
        Try
            r.Write(sContents)
        Finally
            r.Close()
        End Try
        r = Nothing
    End Sub

    ' This routine will attempt to extract the file name passed to the routine.
    '
    ' EmbbeddedFileName is the short name of the file.  The filename should be
    ' exactly as it appears if you were to call the GetManifestStream() methods.
    '
    ' OutputFolder is the folder where the file should be created.  This routine will
    ' append the filename to the end of the folder path.

    Friend Function GetNamespace() As String
        ' The simple assembly name is the prefix used for the names of manifest resources in
        ' ExtractEmbeddedFile.
        Return Assembly.GetExecutingAssembly.GetName.Name.ToString
    End Function

    Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, _
                ByVal OutputFolder As String)
        Dim strm As Stream
        Dim lngLen As Long
        Dim bytBuff As Byte()
        Dim strFName As String
        Dim fs As FileStream

        ' A missing output folder is reported before any resource is read, and no folder is
        ' created.
        Dim dirInfo As New IO.DirectoryInfo(OutputFolder)
        If dirInfo.Exists = False Then
            Throw New IO.DirectoryNotFoundException("Folder " & _
                        OutputFolder & " does not exist.")
        End If

        ' Load the file into the stream:
        Try
            ' GetManifestResourceStream returns Nothing when no resource has that name. Reading
            ' Length then throws, and that exception is rethrown to the caller.
            strm = Assembly.GetExecutingAssembly.GetManifestResourceStream( _
                       Me.GetNamespace & "." & EmbbeddedFileName)
            lngLen = strm.Length
        Catch ex As Exception
            Throw ex
        End Try

        ' Load the stream into a byte array:
        Try
            ' The whole resource is read into memory in one buffer sized from the stream length,
            ' so it must fit in an Integer-sized array.
            ReDim bytBuff(CInt(strm.Length) - 1)
            strm.Read(bytBuff, 0, CInt(lngLen))
            strm.Close()
        Catch ex As Exception
            strm.Close()
            Throw ex
        End Try

        ' Write the data to a new file:
        Try
            ' The target is the folder joined with a backslash to the resource's short name.
            ' FileMode.Create replaces any existing file of that name.
            strFName = OutputFolder & "\" & EmbbeddedFileName
            fs = New FileStream(strFName, FileMode.Create)
            Try
                fs.Write(bytBuff, 0, bytBuff.Length)
            Finally
                fs.Close()
            End Try
        Catch ex As Exception
            Throw ex
        End Try
    End Sub
End Class

''' <summary>
''' Shared string utilities. ReplaceAll and CountWords treat the search text as a regular
''' expression.
''' </summary>
Public Class TextHelper

    ''' <summary>
    ''' Compares names case-insensitively. For example, with the list {"Part"} and the name "Part",
    ''' the first pass matches, the name becomes "Copy of Part" and cnt becomes 1. If "Copy of Part"
    ''' is also present, the next pass produces "Copy(1) of Part". The first name that matches
    ''' nothing is returned and, only when it differs from the original, added to the list so later
    ''' calls avoid it. An empty list returns the name without adding it.
    ''' </summary>
    Public Shared Function GetUniqueName(ByRef List As List(Of String), ByVal Name As String) As String

        If List.Count = 0 Then Return Name

        Dim found As Boolean
        Dim cnt As Integer = 0
        Dim orgName As String = Name

        Do
            found = False

            For Each n As String In List
                If String.Compare(n, Name, True) = 0 Then
                    If cnt = 0 Then
                        Name = "Copy of " & orgName
                    Else
                        Name = "Copy(" & cnt.ToString & ") of " & orgName
                    End If
                    cnt += 1
                    found = True
                    Exit For
                End If
            Next

            ' After more than 2000 clashes the original name is returned, even though it is known
            ' to clash, so the loop cannot run forever.
            If cnt > 2000 Then Return orgName

            If Not found Then
                'Add name to list so we use it for future checks
                If String.Compare(Name, orgName, True) <> 0 Then List.Add(Name)
                Return Name
            End If
        Loop
    End Function

    ''' <summary>
    ''' sFind is used as a regular expression without escaping, so characters such as "." or "("
    ''' keep their regex meaning, and sReplace may contain "$" substitutions. Multiline changes only
    ''' how "^" and "$" match. It is always set, and IgnoreCase is added when MatchCase is False.
    ''' </summary>
    Public Shared Function ReplaceAll(ByVal sExpression As String, _
          ByVal sFind As String, ByVal sReplace As String, _
          ByVal MatchCase As Boolean, ByVal WholeWord As Boolean) As String

        Dim sPattern As String
        Dim oRegexOptions As System.Text.RegularExpressions.RegexOptions
        'Check for WholeWord option and if passed then include word markers in the pattern. 

        If WholeWord Then
            ' The "\b" anchors require a word boundary on each side. For example, finding "cat" as
            ' a whole word replaces "cat" in "cat food" but not in "catalog".
            sPattern = "\b" & sFind & "\b"
        Else
            sPattern = sFind
        End If

        ' Set optional flags
        If MatchCase Then
            oRegexOptions = System.Text.RegularExpressions.RegexOptions.Multiline
        Else
            oRegexOptions = System.Text.RegularExpressions. _
                RegexOptions.IgnoreCase Or _
                System.Text.RegularExpressions. _
                RegexOptions.Multiline
        End If

        'Finally, replace the text and return the value. 
        Dim replaced As String = _
            System.Text.RegularExpressions.Regex.Replace(sExpression, _
            sPattern, sReplace, oRegexOptions)
        Return replaced

    End Function

    ''' <summary>
    ''' Counts non-overlapping regex matches, using the same pattern and option rules as ReplaceAll.
    ''' For example, in "cat catalog Cat" with Find "cat", WholeWord True and MatchCase False, the
    ''' result is 2: "catalog" fails the trailing "\b" and "Cat" matches under IgnoreCase.
    ''' </summary>
    Public Shared Function CountWords(ByVal Expression As String, ByVal Find As String, _
                   ByVal MatchCase As Boolean, ByVal WholeWord As Boolean) As Integer

        Dim sPattern As String
        Dim oRegexOptions As System.Text.RegularExpressions.RegexOptions

        'Check for WholeWord option and if passed then include word markers in the pattern. 

        If WholeWord Then
            sPattern = "\b" & Find & "\b"
        Else
            sPattern = Find
        End If

        Dim oMatchCollection As System.Text.RegularExpressions.MatchCollection

        ' Set optional flags
        If MatchCase Then
            oRegexOptions = System.Text.RegularExpressions.RegexOptions.Multiline
        Else
            oRegexOptions = System.Text.RegularExpressions.RegexOptions.IgnoreCase Or System.Text.RegularExpressions.RegexOptions.Multiline
        End If

        oMatchCollection = _
            System.Text.RegularExpressions.Regex.Matches(Expression, sPattern, oRegexOptions)

        'Finally, count the matches and return the value. 
        Dim cnt As Integer = oMatchCollection.Count
        oMatchCollection = Nothing
        Return cnt

    End Function

End Class

End Namespace
