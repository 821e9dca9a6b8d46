' Loads localized strings and embedded files for the add-in and works out which culture to use. A
' helper is built with a culture and a resource base name; the culture is given directly, by name
' or by LCID, or is read from the host's settings. Each constructor also sets the thread's UI
' culture and then calls Initialize, which builds two resource managers over the executing
' assembly. The indexer tries the namespaced manager first and the plain one second, and falls
' back to the key itself. Separate helpers dump a form's control tree to a text file and copy an
' embedded resource to disk.
Imports System.IO
Imports System.IO.Path
Imports System.Globalization
Imports System.Windows.Forms
Imports System.Threading
Imports System.Reflection
Imports System.Resources
Namespace IxriRia
Friend Class ResourceHelper
    Implements IDisposable


    ''' <summary>
    ''' Where the constructor taking this enum reads its culture: the host's install setting, the
    ''' user's current host setting, or the thread's current culture.
    ''' </summary>
    Public Enum CultureSource
        EspritInstallCulture = 0
        CurrentEspritCulture
        CurrentThreadCulture
    End Enum


    ''' <summary>
    ''' Each value is converted to Integer and passed to the CultureInfo constructor as a culture
    ''' identifier.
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

    Private m_EmbeddedResourceManager As ResourceManager
    Private m_ResourceManager As ResourceManager
    Private m_Assembly As System.Reflection.Assembly
    Private m_ResourceFile As String
    Private m_CultureInfo As CultureInfo

    ''' <summary>
    ''' Leaves both managers and the culture unset, so the indexer catches the failed lookups and
    ''' returns each key unchanged.
    ''' </summary>
    Public Sub New()

    End Sub

    Public Sub New(ByVal Culture As Globalization.CultureInfo, ByVal ResourceFileName As String)
        m_CultureInfo = Culture
        m_ResourceFile = ResourceFileName
        ' Setting the thread's UI culture here affects every later lookup on this thread that
        ' relies on it, not only this helper's.
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo

        Initialize()
    End Sub
    Public Sub New(ByVal Culture As String, ByVal ResourceFileName As String)
        Me.New(New Globalization.CultureInfo(Culture), ResourceFileName)
    End Sub

    Public Sub New(ByVal LCID As CultureLCID, ByVal ResourceFileName As String)
        Me.New(New Globalization.CultureInfo(CType(LCID, Integer)), ResourceFileName)
    End Sub

    Public Sub New(ByVal Source As CultureSource, ByVal ResourceFileName As String)

        Select Case Source
            Case CultureSource.CurrentEspritCulture

                m_CultureInfo = GetCurrentEspritLangauge()

            Case CultureSource.EspritInstallCulture

                m_CultureInfo = GetEspritInstallLangauge()

            Case CultureSource.CurrentThreadCulture

                ' Uses the thread's formatting culture, which then also becomes its UI culture
                ' below.
                m_CultureInfo = CurrentThreadCulture

        End Select


        m_ResourceFile = ResourceFileName
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo

        Initialize()

    End Sub

    ''' <summary>
    ''' Builds one manager from the bare base name and one from the assembly's simple name joined to
    ''' it; for a full name starting "MyAddIn," and a base name "Strings", the second manager uses
    ''' "MyAddIn.Strings".
    ''' </summary>
    Private Sub Initialize()

        m_Assembly = System.Reflection.Assembly.GetExecutingAssembly()

        Dim m_Namespace As String = String.Empty

        Dim nameParts() As String = Split(m_Assembly.FullName, ",")

        Try
            m_Namespace = nameParts(0)
        Catch ex As Exception
            ' Continue
        End Try

        If m_Namespace = "" Then
            m_Namespace = ResourceFile
        Else
            m_Namespace = m_Namespace & ("." & ResourceFile)
        End If


        m_ResourceManager = New ResourceManager(ResourceFile, m_Assembly)
        m_EmbeddedResourceManager = New ResourceManager(m_Namespace, m_Assembly)

    End Sub

    ''' <summary>
    ''' Maps the language ID exposed by the host's Configuration object. The order differs from the
    ''' registry mapping below, so 2 gives Italian here but German there. Unknown IDs fall back to
    ''' English.
    ''' </summary>
    Public Function GetCultureFromEspLangauge(ByVal EspritLanguageId As Integer) As CultureInfo
        Select Case EspritLanguageId
            Case 0 'English"
                Return New CultureInfo(CultureLCID.English)
            Case 1 'French"
                Return New CultureInfo(CultureLCID.French)
            Case 2 ' Italian"
                Return New CultureInfo(CultureLCID.Italian)
            Case 3 'Spanish"
                Return New CultureInfo(CultureLCID.Spanish)
            Case 4 'German"
                Return New CultureInfo(CultureLCID.German)
            Case 5 'Japanese"
                Return New CultureInfo(CultureLCID.Japanese)
            Case 6 'Chinese_Taiwan"
                Return New CultureInfo(CultureLCID.Chinese_Taiwan)
            Case 7 'Chinese_PeoplesRepublicofChina"
                Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
            Case 8 'Turkish"
                Return New CultureInfo(CultureLCID.Turkish)
            Case 9 'Korean"
                Return New CultureInfo(CultureLCID.Korean)
            Case 10 'Polish"
                Return New CultureInfo(CultureLCID.Polish)
            Case 11 'Czech"
                Return New CultureInfo(CultureLCID.Czech)
            Case 12 'Swedish"
                Return New CultureInfo(CultureLCID.Swedish)
            Case 13 'PortugueseBrazil"
                Return New CultureInfo(CultureLCID.PortugueseBrazil)
            Case 14 'Russian"
                Return New CultureInfo(CultureLCID.Russian)
            Case Else
                Return New CultureInfo(CultureLCID.English)
        End Select

    End Function

    ''' <summary>
    ''' Maps the LanguageOption value read from the user's registry settings; any ID outside 0 to 14
    ''' falls back to English.
    ''' </summary>
    Public Function GetCultureFromEspritRegistrySetting(ByVal LanguageId As Integer) As CultureInfo

        Select Case LanguageId
            Case 0 'English
                Return New CultureInfo(CultureLCID.English)
            Case 1 ' French
                Return New CultureInfo(CultureLCID.French)
            Case 2 ' German
                Return New CultureInfo(CultureLCID.German)
            Case 3 ' Italian
                Return New CultureInfo(CultureLCID.Italian)
            Case 4 ' Spanish
                Return New CultureInfo(CultureLCID.Spanish)
            Case 5 'Japanese
                Return New CultureInfo(CultureLCID.Japanese)
            Case 6 ' Turkish
                Return New CultureInfo(CultureLCID.Turkish)
            Case 7 ' Chinese_Taiwan
                Return New CultureInfo(CultureLCID.Chinese_Taiwan)
            Case 8 'Chinese_PeoplesRepublicofChina
                Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
            Case 9 'Polish
                Return New CultureInfo(CultureLCID.Polish)
            Case 10 'Korean
                Return New CultureInfo(CultureLCID.Korean)
            Case 11 'Czech
                Return New CultureInfo(CultureLCID.Czech)
            Case 12 ' Swedish
                Return New CultureInfo(CultureLCID.Swedish)
            Case 13 ' PortugueseBrazil
                Return New CultureInfo(CultureLCID.PortugueseBrazil)
            Case 14 ' Russian
                Return New CultureInfo(CultureLCID.Russian)
            Case Else
                Return New CultureInfo(CultureLCID.English)
        End Select

    End Function

    ''' <summary>
    ''' Returns the localized text for Id, or Id itself when it is not found. A missing key makes
    ''' the namespaced manager give Nothing, which equals an empty string in Visual Basic, so Id is
    ''' returned at once without asking the second manager. Only an exception from the first
    ''' manager, such as a missing resource set, moves on to the plain-named manager, and an
    ''' exception there also returns Id.
    ''' </summary>
    Default Public ReadOnly Property GetString(ByVal Id As String) As String
        Get
            Dim strValue As String = String.Empty

            If strValue = String.Empty Then
                Try
                    strValue = m_EmbeddedResourceManager.GetString(Id, m_CultureInfo)
                    If strValue = "" Then
                        strValue = Id
                    End If
                    Return strValue
                Catch ex As Exception
                    'Continue
                End Try
            End If

            Try
                strValue = m_ResourceManager.GetString(Id, m_CultureInfo)
                If strValue = "" Then
                    strValue = Id
                End If
                Return strValue
            Catch ex As Exception
                Return Id
            End Try
        End Get
    End Property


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
    ''' Reads LanguageOption from the current user's host configuration key, trying the normal path
    ''' and then the Wow6432Node path. With no key at all it falls back to the install language. A
    ''' missing value converts to 0 and so gives English, and a value that fails conversion gives
    ''' culture 1033. The Finally closes the key on every path, including the return from the Catch.
    ''' </summary>
    Public Function GetCurrentEspritLangauge() As CultureInfo

        Dim espritKey As Microsoft.Win32.RegistryKey = Nothing
        Dim espritSetting As Integer

        espritSetting = 0

        'Get the current language from ESPRIT"
        Try
            espritKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\D.P.Technology\esprit\Config")
        Catch ex As Exception
            'Continue
        End Try

        If espritKey Is Nothing Then
            Try
                espritKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Wow6432Node\D.P.Technology\esprit\Config")
            Catch ex As Exception
                'Continue
            End Try
        End If


        If espritKey Is Nothing Then

            Return GetEspritInstallLangauge()

        Else

            Try
                espritSetting = CInt(espritKey.GetValue("LanguageOption"))

                GetCurrentEspritLangauge = GetCultureFromEspritRegistrySetting(espritSetting)

            Catch ex As Exception

                Return New CultureInfo(1033)

            Finally
                espritKey.Close()
            End Try

        End If

    End Function

    ''' <summary>
    ''' Reads LanguageID from the machine-wide setup key, again trying the normal and then the
    ''' Wow6432Node path. It uses 1033 when the key or value is missing or the value fails
    ''' conversion. The value is used directly as a culture identifier outside any Try, so an ID
    ''' that names no culture throws to the caller.
    ''' </summary>
    Public Function GetEspritInstallLangauge() As CultureInfo

        Dim espritKey As Microsoft.Win32.RegistryKey = Nothing
        Dim espritSetting As Integer

        espritSetting = 1033

        'Get the current install language for ESPRIT
        Try
            espritKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup")
        Catch ex As Exception
            'Continue
        End Try

        If espritKey Is Nothing Then
            Try
                espritKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\D.P.Technology\ESPRIT\Setup")
            Catch ex As Exception
                'Continue
            End Try
        End If

        If espritKey Is Nothing = False Then

            Try
                espritSetting = CInt(espritKey.GetValue("LanguageID", 1033))
            Catch ex As Exception
                espritSetting = 1033
            Finally
                espritKey.Close()
            End Try

        End If

        Return New CultureInfo(espritSetting)

    End Function

    ''' <summary>
    ''' Writes one line per descendant control: type name, control name and text, separated by
    ''' commas, for example "Button,btnOK,OK". A control whose properties throw is left out, and any
    ''' failure to write the file is swallowed. bAppend chooses between adding to the file and
    ''' replacing it.
    ''' </summary>
    Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)

        Dim oControl As Control
        Dim oList As New List(Of Control)
        Dim sb As New System.Text.StringBuilder
        Dim sbAdded As New System.Text.StringBuilder
        Dim sbRemoved As New System.Text.StringBuilder

        'Enumerate the controls and get the properties we want
        EnumerateControls(ParentControl, oList)

        Try
            For i As Integer = 0 To oList.Count - 1
                oControl = oList.Item(i)
                Try
                    Dim strText As String

                    strText = oControl.Text

                    With sb
                        .Append(oControl.GetType.Name).Append(",")
                        .Append(oControl.Name).Append(",")
                        .Append(strText)
                        .AppendLine()
                    End With


                Catch ex As Exception
                    'Continue
                End Try
            Next

        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical)
        End Try

        Try
            WriteTextFile(FileName, sb.ToString, bAppend)
        Catch ex As Exception

        End Try

    End Sub

    Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As List(Of Control))

        RecurseControls(ParentControl, Crtls)

    End Sub

    ''' <summary>
    ''' Walks depth-first, adding each parent before its children, and never adds the starting
    ''' control itself: a form holding a panel that holds a button yields the panel, then the
    ''' button.
    ''' </summary>
    Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As List(Of Control))

        For Each cntrl As Control In ParentControl.Controls
            Ctrls.Add(cntrl)
            RecurseControls(cntrl, Ctrls)
        Next cntrl

    End Sub


    ''' <summary>
    ''' Writes with Encoding.Default; append True adds to an existing file and False overwrites it.
    ''' The Finally closes the writer even if the write fails, while a failure to open the file
    ''' propagates to the caller.
    ''' </summary>
    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
        Dim SW As StreamWriter
        SW = New StreamWriter(Filename, append, System.Text.Encoding.Default)
        Try
            SW.Write(sContents)
        Finally
            SW.Close()
        End Try
        SW = Nothing
    End Sub


#Region " IDisposable "


    ' Implement IDisposable.
    Public Sub Dispose() Implements IDisposable.Dispose

        ' Both managers are created only by Initialize; without it they are Nothing and skipped.
        If m_ResourceManager IsNot Nothing Then m_ResourceManager.ReleaseAllResources()
        m_ResourceManager = Nothing

        If m_EmbeddedResourceManager IsNot Nothing Then m_EmbeddedResourceManager.ReleaseAllResources()
        m_EmbeddedResourceManager = Nothing

        ' With these fields cleared, a helper used after Dispose still answers the indexer by
        ' returning each key unchanged.
        m_Assembly = Nothing
        m_CultureInfo = Nothing

    End Sub 'Dispose

#End Region

    ''' <summary>
    ''' Gives the assembly's simple name, the same prefix Initialize takes from the full name and
    ''' the prefix ExtractEmbeddedFile puts before resource names.
    ''' </summary>
    Friend Function GetNamespace() As String
        Return System.Reflection.Assembly.GetExecutingAssembly.GetName.Name.ToString
    End Function


    ''' <summary>
    ''' Copies an embedded resource named by the assembly's simple name, a dot and
    ''' EmbbeddedFileName. So "Data.txt" in an assembly named "MyAddIn" is read from
    ''' "MyAddIn.Data.txt" and written as "Data.txt" in OutputFolder, replacing any file of that
    ''' name. The folder must already exist, and the whole resource is loaded into one buffer before
    ''' the output file is opened.
    ''' </summary>
    Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)

        Dim info As DirectoryInfo = New DirectoryInfo(OutputFolder)

        If info.Exists = False Then
            Throw New DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")
        End If

        Dim readStream As Stream
        Dim writeStream As FileStream

        Dim length As Long
        Dim buffer As Byte()

        Try

            readStream = System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream(GetNamespace() & "." & EmbbeddedFileName)

            ' When no resource has that name the stream is Nothing, so reading its length throws
            ' and the exception goes to the caller.
            length = readStream.Length

        Catch ex As System.Exception
            Throw ex
        End Try

        'Read the file from the Resource"
        Try

            ReDim buffer(CType(readStream.Length, Integer) - 1)
            readStream.Read(buffer, 0, CType(length, Integer))
            readStream.Close()

        Catch ex As System.Exception
            readStream.Close()
            Throw ex
        End Try

        'Write the file to disk"
        Try

            writeStream = New FileStream(OutputFolder & "\" & EmbbeddedFileName, FileMode.Create)
            writeStream.Write(buffer, 0, buffer.Length)
            writeStream.Close()

        Catch ex As System.Exception
            If writeStream IsNot Nothing Then writeStream.Close()
            Throw ex
        End Try

    End Sub

End Class
End Namespace
