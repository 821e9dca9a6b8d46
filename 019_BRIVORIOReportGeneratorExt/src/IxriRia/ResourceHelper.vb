' Provides localized strings for the code around it by loading two ResourceManagers over the
' executing assembly, one by the plain resource file name and one by that name prefixed with the
' assembly's simple name. A constructor first settles a culture, from a caller value, from
' registry settings or from the current thread, then assigns it to the thread's CurrentUICulture
' and calls Initialize. The default GetString property looks up the prefixed manager first and
' falls back to the plain one, returning the Id itself when neither yields text. The file also
' dumps a control tree to a text file and copies embedded resources to disk.
Option Strict On
Option Explicit On
Option Infer On

Imports System.Globalization
Imports System.Resources
Imports System.Threading
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports Microsoft.Win32
Imports System.IO
Imports System.Xml
Imports System.Text


Namespace IxriRia

Friend Class ResourceHelper
    Implements IDisposable


#Region "Enumerations"
    ''' <summary>
    ''' Each value is passed unchanged to the CultureInfo(Integer) constructor, so it must be a
    ''' culture identifier that CultureInfo accepts.
    ''' </summary>
    Enum CultureLCID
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
    ''' Only the constructor taking this enum reads it, to pick where its culture comes from.
    ''' </summary>
    Enum CultureSource
        EspritInstallCulture = 0
        CurrentEspritCulture = 1
        CurrentThreadCulture = 2
    End Enum
#End Region

#Region "Declarations"
    ''' <summary>
    ''' Built from "&lt;assembly simple name&gt;.&lt;ResourceFile&gt;" and always tried first by
    ''' GetString.
    ''' </summary>
    Private m_EmbeddedResourceManager As ResourceManager
    ''' <summary>
    ''' Built from ResourceFile alone and used by GetString only after the prefixed manager throws.
    ''' </summary>
    Private m_ResourceManager As ResourceManager
    Private m_Assembly As Assembly
    Private m_ResourceFile As String
    Private m_CultureInfo As CultureInfo
#End Region

#Region "Methods"
#Region "Constructor"
    ''' <summary>
    ''' Leaves both managers unset, so GetString returns every Id unchanged through its catch
    ''' blocks.
    ''' </summary>
    Sub New()
    End Sub

    Sub New(ByVal Culture As CultureInfo, ByVal ResourceFileName As String)
        m_CultureInfo = Culture
        m_ResourceFile = ResourceFileName
        ' This changes the UI culture of the calling thread itself, not just of this helper, and
        ' stays changed after the helper is disposed.
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo
        Initialize()
    End Sub

    Sub New(ByVal Culture As String, ByVal ResourceFileName As String)
        Me.New(New CultureInfo(Culture), ResourceFileName)
    End Sub


    Sub New(ByVal LCID As CultureLCID, ByVal ResourceFileName As String)
        Me.New(New CultureInfo(LCID), ResourceFileName)
    End Sub


    Sub New(ByVal Source As CultureSource, ByVal ResourceFileName As String)
        ' CurrentThreadCulture reads CurrentCulture, so that branch copies the formatting culture
        ' into CurrentUICulture at the assignment below.
        Select Case Source
            Case CultureSource.CurrentEspritCulture
                m_CultureInfo = GetCurrentEspritLangauge()
            Case CultureSource.EspritInstallCulture
                m_CultureInfo = GetEspritInstallLangauge()
            Case CultureSource.CurrentThreadCulture
                m_CultureInfo = CurrentThreadCulture
        End Select
        m_ResourceFile = ResourceFileName
        Thread.CurrentThread.CurrentUICulture = m_CultureInfo
        Initialize()
    End Sub
#End Region


#Region "Initialize"
    Private Sub Initialize()
        Dim AssemblyName As String = String.Empty
        Dim SplitStr() As String
        m_Assembly = Assembly.GetExecutingAssembly
        AssemblyName = String.Empty
        ' FullName has the form "Name, Version=..., Culture=..., PublicKeyToken=...", so the first
        ' comma-separated part is the simple name.
        SplitStr = Split(m_Assembly.FullName, ",")


        '' Returns name of Assembly
        Try
            AssemblyName = SplitStr(0)
        Catch ex As Exception

        End Try

        ' Example: assembly "Reports" with ResourceFile "Strings" gives the base name
        ' "Reports.Strings"; with an empty name part the base name is just "Strings".
        If AssemblyName = "" Then
            '' Build Resource Name
            AssemblyName = ResourceFile
        Else
            '' Build Resource Name
            AssemblyName &= String.Concat(".", ResourceFile)
        End If

        m_ResourceManager = New ResourceManager(ResourceFile, m_Assembly)
        m_EmbeddedResourceManager = New ResourceManager(AssemblyName, m_Assembly)
    End Sub
#End Region

#Region "Properties"

    ' Returns Culture from ESP Language
    Public Function GetCultureFromEspLangauge(ByVal EspritLanguageId As Integer) As CultureInfo
        ' The number order differs from GetCultureFromEspritRegistrySetting: here 2 is Italian and
        ' 4 is German, while there 2 is German and 4 is Italian. Any number outside 0 to 14 gives
        ' English.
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

    ' Returns Culture from registry
    Public Function GetCultureFromEspritRegistrySetting(ByVal LanguageId As Integer) As CultureInfo
        ' Called by GetCurrentEspritLangauge with the LanguageOption registry value, so this table
        ' must follow that value's numbering, not the one in GetCultureFromEspLangauge.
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

    ' Returns resource string from specific culture assuming
    ' same filename is used, otherwise will return from resource file
    ' where it's currently assigned. Internally if the Resource Manager
    ' can't find the string or the string is formatted differently you will get
    ' the Id back.
    Default ReadOnly Property GetString(ByVal Id As String) As String
        Get

            Dim result As String = String.Empty

            ' result was just set to String.Empty, so this block always runs and the plain manager
            ' is reached only if the prefixed lookup throws.
            If result = String.Empty Then

                Try
                    ' ResourceManager.GetString returns Nothing for an unknown key, and Nothing
                    ' compares equal to "" in Visual Basic, so a missing key returns the Id rather
                    ' than Nothing.
                    result = m_EmbeddedResourceManager.GetString(Id, m_CultureInfo)

                    If result = "" Then
                        result = Id
                    End If
                    Return result
                Catch objException As Exception
                    '' Do nothing
                End Try
            End If

            ' Reached when the prefixed manager throws, for example
            ' MissingManifestResourceException when no resource of that base name is embedded, or
            ' NullReferenceException after the parameterless constructor.
            Try
                result = m_ResourceManager.GetString(Id, m_CultureInfo)
                If result = "" Then
                    result = Id
                End If
                Return result
            Catch objException As Exception
            End Try

            ' Both lookups threw, so the caller still gets a non-empty string to show.
            Return Id

        End Get
    End Property

    ' Returns current thread culture
    ReadOnly Property CurrentThreadCulture() As CultureInfo
        Get
            ' Returns the formatting culture, not CurrentUICulture, which the constructors
            ' overwrite.
            Return Thread.CurrentThread.CurrentCulture
        End Get
    End Property

    ' Resource file name (*.resx)
    ReadOnly Property ResourceFile() As String
        Get
            Return m_ResourceFile
        End Get
    End Property

    ' Culture from assigned resx file
    ReadOnly Property Culture() As CultureInfo
        Get
            Return m_CultureInfo
        End Get
    End Property

    ' Returns Esprit Language Identifier from registry
    Public Function GetCurrentEspritLangauge() As CultureInfo
        Dim LanguageId As Integer = 0
        Dim regkey As RegistryKey = Nothing
        Try
            ' The user key is tried first, then the Wow6432Node variant below; an exception while
            ' opening just leaves regkey as Nothing.
            regkey = Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit\Config")
        Catch ex As Exception
        End Try

        If regkey Is Nothing Then
            Try
                regkey = Registry.CurrentUser.OpenSubKey("Software\Wow6432Node\CallaNia\esprit\Config")
            Catch ex As Exception
            End Try
        End If

        ' Get value Esprit Language and convert to current .net culture
        If Not regkey Is Nothing Then
            Try
                ' A missing value comes back as Nothing, and CType turns it into 0, which maps to
                ' English. A value that cannot be converted throws and falls to the 1033 return
                ' below.
                LanguageId = CType(regkey.GetValue("LanguageOption"), Integer)
                Return GetCultureFromEspritRegistrySetting(LanguageId)
            Catch ex As Exception
            Finally
                ' Runs on both the return path and the exception path, so the key is closed either
                ' way.
                regkey.Close()
            End Try
        Else
            ' Only when neither user key opens does the culture come from the machine-wide setup
            ' value instead.
            Return GetEspritInstallLangauge()
        End If

        Return New CultureInfo(1033)

    End Function

    ' Returns Esprit Language Identifier from registry
    Public Function GetEspritInstallLangauge() As CultureInfo
        Dim reg As RegistryKey = Nothing
        ' 1033 (en-US) is kept when neither Setup key opens, the value is missing or it cannot be
        ' read as an integer.
        Dim iLangCode As Integer = 1033

        Try
            reg = Registry.LocalMachine.OpenSubKey("SOFTWARE\CallaNia\ESPRIT\Setup")
        Catch ex As Exception
            '' Empty
            '' Esprit is probably not installed (reporting editor) or user has restricted access
            '' to key on a server
        End Try

        If reg Is Nothing Then
            Try
                reg = Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\CallaNia\ESPRIT\Setup")
            Catch ex As Exception
                '' Empty
                '' Esprit is probably not installed (reporting editor) or user has restricted access
                '' to key on a server
            End Try
        End If

        If Not reg Is Nothing Then
            Try
                ' The default argument covers a missing value; a value that cannot be turned into
                ' an Integer is caught and reset to 1033.
                iLangCode = CType(reg.GetValue("LanguageID", 1033), Integer)
            Catch ex As Exception
                iLangCode = 1033
            Finally
                reg.Close()
            End Try
        End If
        ' The stored value is used directly as a culture identifier, not mapped through a table,
        ' so an identifier CultureInfo does not know throws here.
        Return New CultureInfo(iLangCode)
    End Function

#End Region

    ''' <summary>
    ''' Writes one "TypeName,Name,Text" line per descendant control, not including ParentControl
    ''' itself. If reading Text throws, that control's line is skipped. Failures while writing the
    ''' file are swallowed.
    ''' </summary>
    Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)
        Dim ctrls As New System.Collections.Generic.List(Of Control)

        Dim _sContents As New System.Text.StringBuilder
        Dim _sExport As New StringBuilder
        Dim _sCSV As New StringBuilder

        EnumerateControls(ParentControl, ctrls)
        Dim idx As Integer
        Dim _sText As String

        Try
            With _sContents
                '-- print all control to a string
                '-- debug only
                For idx = 0 To ctrls.Count - 1 Step 1
                    With ctrls.Item(idx)

                        Try
                            _sText = .Text
                            With _sContents
                                .Append(ctrls.Item(idx).GetType().Name).Append(",")
                                .Append(ctrls.Item(idx).Name).Append(",")
                                .Append(_sText)
                                .AppendLine()
                            End With

                        Catch ex As Exception
                            ''-- control has no text method
                        End Try

                    End With
                Next
            End With
        Catch ex As Exception
            MsgBox(ex.Message, MsgBoxStyle.Critical, Nothing)
        End Try

        Try
            WriteTextFile(FileName, _sContents.ToString(), bAppend)
        Catch ex As Exception

        End Try
    End Sub

    Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As System.Collections.Generic.List(Of Control))
        RecurseControls(ParentControl, Crtls)
    End Sub

    ''' <summary>
    ''' Depth-first pre-order: a Panel holding a Button, inside a form, yields Panel then Button,
    ''' and each child comes before the next sibling. Ctrls is the caller's list and is appended to,
    ''' not cleared.
    ''' </summary>
    Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As System.Collections.Generic.List(Of Control))
        For Each _ctrl As Control In ParentControl.Controls
            Ctrls.Add(_ctrl)
            RecurseControls(_ctrl, Ctrls)
        Next
    End Sub

#Region "Dispose"
    ''' <summary>
    ''' Both managers must exist, so this is meant for helpers built by one of the constructors that
    ''' call Initialize.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        m_ResourceManager.ReleaseAllResources()
        m_ResourceManager = Nothing

        m_EmbeddedResourceManager.ReleaseAllResources()
        m_EmbeddedResourceManager = Nothing

        m_Assembly = Nothing
        m_CultureInfo = Nothing
    End Sub
#End Region

    Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
        ' With append False an existing file is overwritten; in either mode a missing file is
        ' created. Encoding.Default is the system's default encoding, not UTF-8.
        Dim _writer As New StreamWriter(Filename, append, System.Text.Encoding.Default)
        Try
            _writer.Write(sContents)
        Finally
            _writer.Close()
        End Try
        _writer = Nothing
    End Sub
#End Region

#Region "XML Methods"

    Friend Function GetNamespace() As String
        'return the name of the current namespace in which
        'our embedded bitmaps have been added....
        Return Assembly.GetExecutingAssembly.GetName().Name.ToString
    End Function

    Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)
        Dim rStream As Stream
        Dim file As FileStream = Nothing
        Dim buffer() As Byte
        Dim fileLength As Long
        'Read and write filestream
        Dim folder As New DirectoryInfo(OutputFolder)

        ' Checked first so that no resource stream is opened when there is nowhere to write.
        If Not folder.Exists Then Throw New DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")


        Try
            ' GetManifestResourceStream returns Nothing for an unknown name, so reading Length
            ' then throws NullReferenceException, which is rethrown to the caller.
            rStream = Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() + "." + EmbbeddedFileName)
            fileLength = rStream.Length
        Catch x As Exception
            'log error, resource file name was invalid
            Throw (x)
        End Try

        Try
            ' The buffer holds the whole resource and is filled by a single Read of that full
            ' length.
            buffer = New Byte(CInt(rStream.Length) - 1) {}
            rStream.Read(buffer, 0, CInt(fileLength))
            rStream.Close()
        Catch x As Exception
            'log the error, problem with the resource stream
            '(it is nothing but missing or corrupt file)
            'also close the newly opened resource stream
            rStream.Close()
            Throw (x)
        End Try

        'Here we have the resource stream loaded within the buffer
        'Serialize it out to a file
        Try

            ' Example: assembly "Reports" with file "template.xml" reads resource
            ' "Reports.template.xml" and writes "<OutputFolder>\template.xml". FileMode.Create
            ' replaces an existing file of that name.
            file = New FileStream(OutputFolder + "\" + EmbbeddedFileName, FileMode.Create)
            file.Write(buffer, 0, buffer.Length)
            file.Close()
        Catch x As Exception
            'log error for file serialization, disk full etc
            If file IsNot Nothing Then file.Close()
            Throw (x)
        End Try
    End Sub


#End Region

End Class

End Namespace
