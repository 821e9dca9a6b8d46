' Looks up localized strings in the executing assembly's resources for a chosen culture. It also
' reads the host's language settings from the registry, dumps a control tree to a text file and
' copies embedded files to disk. Each constructor that takes a culture or culture source stores
' it, makes it the calling thread's UI culture, then runs Initialize, which builds two resource
' managers over the same assembly. The default GetString property asks the name-prefixed manager
' first and falls back to the other only when that lookup throws. The parameterless constructor
' skips Initialize, so GetString on such an instance just returns the Id.
Imports System.Windows.Forms
Imports System.Globalization
Imports System.Resources
Imports System.Reflection
Imports System.IO
Imports System.Threading
Imports System.ComponentModel
Imports Microsoft.Win32

Namespace IxriRia
    Friend Class ResourceHelper
        Implements IDisposable

        ''' <summary>
        ''' Embedded Resource Manager.
        ''' </summary>
        ''' <remarks></remarks>
        Private m_EmbeddedResourceManager As ResourceManager
        ''' <summary>
        ''' External Resource Manager.
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ResourceManager As ResourceManager

        ''' <summary>
        ''' Execution Assembly.
        ''' </summary>
        ''' <remarks></remarks>
        Private m_Assembly As Assembly

        ''' <summary>
        ''' Name of the resource file. 
        ''' </summary>
        ''' <remarks></remarks>
        Private m_ResourceFile As String

        ''' <summary>
        ''' Application Culture Info.  
        ''' </summary>
        ''' <remarks></remarks>
        Private m_CultureInfo As CultureInfo

        ''' <summary>
        ''' Chooses where the Source constructor takes its culture from: the host's per-user
        ''' setting, its install setting, or the calling thread's formatting culture.
        ''' </summary>
        Public Enum CultureSource As Integer
            EspritInstallCulture = 0
            CurrentEspritCulture = 1
            CurrentThreadCulture = 2

        End Enum

        ''' <summary>
        ''' Each value is passed straight to the CultureInfo constructor as a culture identifier, by
        ''' the language-mapping functions and by the LCID constructor.
        ''' </summary>
        Public Enum CultureLCID As Integer
            Czech = &H5
            Chinese_PeoplesRepublicofChina = &H804
            Chinese_Taiwan = &H404
            English = &H9
            French = &HC
            German = &H7
            Italian = &H10
            Japanese = &H11
            Korean = &H12
            Polish = &H15
            Spanish = &HA
            Swedish = &H1D
            Turkish = &H1F
            PortugueseBrazil = &H416
            Russian = &H19
        End Enum

        ''' <summary>
        ''' Leaves every field unset; GetString on such an instance returns the Id, because both
        ''' manager calls throw and are caught.
        ''' </summary>
        Public Sub New()
        End Sub

        ''' <summary>
        ''' Resource helper Constructor.  Used if you want a istinct CultureInfo that differes
        ''' from the current thread culture.
        ''' </summary>
        ''' <param name="Culture"></param>
        ''' <param name="ResourceFileName"></param>
        ''' <remarks>
        ''' The following Culture LCIDs are supported in the constructor.
        ''' 1033 - English - United States
        ''' 1034 - Spanish - Spain
        ''' 1036 - French - France
        ''' 1031 - German - Germany
        ''' 1040 - Italian - Italy
        ''' 2052 - Chinese - China
        ''' 1028 - Chinese- Taiwan
        ''' </remarks>
        Public Sub New(ByVal Culture As CultureInfo, ByVal ResourceFileName As String)
            Me.m_CultureInfo = Culture
            Me.m_ResourceFile = ResourceFileName
            ' This makes the helper's culture the UI culture for all later culture-sensitive UI
            ' lookups on the calling thread; GetString itself passes m_CultureInfo explicitly.
            Thread.CurrentThread.CurrentUICulture = m_CultureInfo
            Initialize()
        End Sub

        Public Sub New(ByVal Culture As String, ByVal ResourceFileName As String)
            ' A name such as "fr-FR" is turned into a CultureInfo first; an unknown name makes
            ' that constructor throw before any field is set.
            Me.New(New CultureInfo(Culture), ResourceFileName)

        End Sub


        Public Sub New(ByVal LCID As CultureLCID, ByVal ResourceFileName As String)
            ' The enum value is converted to its integer and used as the culture identifier.
            Me.New(New CultureInfo(LCID), ResourceFileName)

        End Sub

        Public Sub New(ByVal Source As CultureSource, ByVal ResourceFileName As String)
            ' Each case may read the registry. If Source matches no case, m_CultureInfo stays
            ' Nothing and the assignment to CurrentUICulture below throws ArgumentNullException.
            Select Case Source
                Case CultureSource.CurrentEspritCulture
                    Me.m_CultureInfo = GetCurrentEspritLangauge()
                Case CultureSource.EspritInstallCulture
                    Me.m_CultureInfo = GetEspritInstallLangauge()
                Case CultureSource.CurrentThreadCulture
                    Me.m_CultureInfo = Me.CurrentThreadCulture
            End Select
            Me.m_ResourceFile = ResourceFileName
            Thread.CurrentThread.CurrentUICulture = m_CultureInfo
            Initialize()
        End Sub

        ''' <summary>
        ''' Initializes the resource helper variables. 
        ''' </summary>
        ''' <remarks></remarks>
        Private Sub Initialize()
            Me.m_Assembly = Assembly.GetExecutingAssembly()
            Dim EmbeddedResourceName As String = String.Empty
            ' Splitting a full name such as Name, Version=..., Culture=..., PublicKeyToken=... on
            ' its commas puts the simple name in the first element.
            Dim sArr() As String = Split(Me.m_Assembly.FullName, ",")
            Try
                EmbeddedResourceName = sArr(0)
            Catch ex As Exception
            End Try

            ' With an empty simple name the embedded base name is just the file name. Otherwise,
            ' for simple name Asm and ResourceFile Strings, it is Asm.Strings, while
            ' m_ResourceManager uses plain Strings.
            If EmbeddedResourceName = "" Then
                EmbeddedResourceName = Me.ResourceFile
            Else
                EmbeddedResourceName = (EmbeddedResourceName & "." & Me.ResourceFile)
            End If

            ' ResourceManager loads resource sets only on the first lookup, so a base name that
            ' matches nothing shows up later as an exception inside GetString, where it is caught.
            Me.m_ResourceManager = New ResourceManager(Me.ResourceFile, Me.m_Assembly)
            Me.m_EmbeddedResourceManager = New ResourceManager(EmbeddedResourceName, Me.m_Assembly)

        End Sub

        ''' <summary>
        ''' Maps the host's language number to a culture; numbers 0 to 14 each have a case, and
        ''' anything else gives English. The order differs from GetCultureFromEspritRegistrySetting:
        ''' 2 gives Italian here but German there, and 4 gives German here but Spanish there.
        ''' </summary>
        Public Function GetCultureFromEspLangauge(ByVal EspritLanguageId As Integer) As CultureInfo
            Select Case EspritLanguageId
                Case 0 'EspritConst.eLanguage 
                    Return New CultureInfo(CultureLCID.English)
                Case 1 'EspritConst.eFrench 
                    Return New CultureInfo(CultureLCID.French)
                Case 2 'EspritConst.eItalian 
                    Return New CultureInfo(CultureLCID.Italian)
                Case 3 'EspritConst.eSpanish '
                    Return New CultureInfo(CultureLCID.Spanish)
                Case 4 'EspritConst.eGerman '
                    Return New CultureInfo(CultureLCID.German)
                Case 5 'EspritConst.eJapanese '
                    Return New CultureInfo(CultureLCID.Japanese)
                Case 6 'EspritConst.eChineseTaiwan 
                    Return New CultureInfo(CultureLCID.Chinese_Taiwan)
                Case 7 'EspritConst.eChinesePRC 
                    Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
                Case 8 'EspritConst.eTurkish 
                    Return New CultureInfo(CultureLCID.Turkish)
                Case 9 'EspritConst.eKorean 
                    Return New CultureInfo(CultureLCID.Korean)
                Case 10 'EspritConst.ePolish 
                    Return New CultureInfo(CultureLCID.Polish)
                Case 11 'EspritConst.eCzech '
                    Return New CultureInfo(CultureLCID.Czech)
                Case 12 'EspritConst.eSwedish 
                    Return New CultureInfo(CultureLCID.Swedish)
                Case 13 'EspritConst.ePortugueseBrazilian 
                    Return New CultureInfo(CultureLCID.PortugueseBrazil)
                Case 14 'EspritConst.eRussian
                    Return New CultureInfo(CultureLCID.Russian)
                Case Else
                    Return New CultureInfo(CultureLCID.English)
            End Select
        End Function

        ''' <summary>
        ''' Gives the same set of cultures as GetCultureFromEspLangauge, but with the registry's
        ''' numbering; for example, 6 gives Turkish here and Chinese_Taiwan there. Any number
        ''' outside 0 to 14 gives English.
        ''' </summary>
        Public Function GetCultureFromEspritRegistrySetting(ByVal LanguageId As Integer) As CultureInfo
            Select Case LanguageId
                Case 0 'LanguageID.English:
                    Return New CultureInfo(CultureLCID.English)
                Case 1 'LanguageID.French   
                    Return New CultureInfo(CultureLCID.French)
                Case 2 'LanguageID.German   
                    Return New CultureInfo(CultureLCID.German)
                Case 3 'LanguageID.Italian  
                    Return New CultureInfo(CultureLCID.Italian)
                Case 4 'LanguageID.Spanish  
                    Return New CultureInfo(CultureLCID.Spanish)
                Case 5 'LanguageID.Japanese 
                    Return New CultureInfo(CultureLCID.Japanese)
                Case 6 'LanguageID.Turkish  
                    Return New CultureInfo(CultureLCID.Turkish)
                Case 7 'LanguageID.ChineseTW
                    Return New CultureInfo(CultureLCID.Chinese_Taiwan)
                Case 8 ' LanguageID.ChinesePRC
                    Return New CultureInfo(CultureLCID.Chinese_PeoplesRepublicofChina)
                Case 9 'LanguageID.Polish 
                    Return New CultureInfo(CultureLCID.Polish)
                Case 10 'LanguageID.Korean  
                    Return New CultureInfo(CultureLCID.Korean)
                Case 11 'LanguageID.Czech   
                    Return New CultureInfo(CultureLCID.Czech)
                Case 12 'LanguageID.Swedish 
                    Return New CultureInfo(CultureLCID.Swedish)
                Case 13 'LanguageID.Brazilian ' 
                    Return New CultureInfo(CultureLCID.PortugueseBrazil)
                Case 14 'LanguageID.Russian '
                    Return New CultureInfo(CultureLCID.Russian)
                Case Else
                    Return New CultureInfo(CultureLCID.English)
            End Select
        End Function

        ''' <summary>
        ''' Returns the resource string indexed through the Id parameter. 
        ''' </summary>
        ''' <param name="Id"></param>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Default Public ReadOnly Property GetString(ByVal Id As String) As String
            Get
                Dim ResourceString As String = String.Empty
                If ResourceString = String.Empty Then
                    Try
                        ' A lookup that throws, for example because the prefixed base name has no
                        ' resources, drops through to the external manager. A lookup that finds no
                        ' key returns Nothing without throwing, and VB's = treats that as equal to
                        ' "". So a missing Id such as "lblTitle" comes back as "lblTitle" at once,
                        ' and the external manager is not tried.
                        ResourceString = Me.m_EmbeddedResourceManager.GetString(Id, Me.m_CultureInfo)
                        If ResourceString = "" Then
                            ResourceString = Id
                        End If
                        Return ResourceString
                    Catch ex As Exception
                        'If we cannot find the resource in the embedded assembly check the external files.
                    End Try
                End If
                Try
                    ' Second try, with the bare resource file name. A missing key or any exception
                    ' again yields the Id, so this property never lets its lookups throw to the
                    ' caller.
                    ResourceString = Me.m_ResourceManager.GetString(Id, Me.m_CultureInfo)
                    If ResourceString = "" Then
                        ResourceString = Id
                    End If
                    Return ResourceString
                Catch ex As Exception
                    Return Id
                End Try
            End Get
        End Property

        Public ReadOnly Property CurrentThreadCulture() As CultureInfo
            Get
                ' Returns the thread's formatting culture (CurrentCulture), not the UI culture the
                ' constructors set, so the two can differ.
                Return Thread.CurrentThread.CurrentCulture
            End Get
        End Property

        ''' <summary>
        ''' Returns the resource file name.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property ResourceFile() As String
            Get
                Return Me.m_ResourceFile
            End Get
        End Property

        ''' <summary>
        ''' Returns the current thread culture info.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public ReadOnly Property Culture() As CultureInfo
            Get
                ' Holds the culture chosen at construction; it matches the thread's UI culture
                ' only until something else changes that.
                Return Me.m_CultureInfo
            End Get
        End Property

        Public Function GetCurrentEspritLangauge() As CultureInfo
            Dim LanguageOption As Integer
            Dim RegKey As RegistryKey = Nothing
            LanguageOption = 0
            Try
                ' Reads the per-user language choice under HKEY_CURRENT_USER, first from the
                ' normal key and then from the Wow6432Node variant. Failures to open are
                ' swallowed, so the null check below decides.
                RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit\Config")
            Catch ex As Exception
            End Try
            If RegKey Is Nothing Then
                Try
                    RegKey = Microsoft.Win32.Registry.CurrentUser.OpenSubKey("Software\Wow6432Node\CallaNia\esprit\Config")
                Catch ex As Exception
                End Try
            End If
            If RegKey IsNot Nothing Then
                Try
                    ' A missing value comes back as Nothing, and CInt(Nothing) is 0, which maps to
                    ' English. A value that cannot be converted goes to the Catch and gives
                    ' culture 1033. Finally closes the key on both returns.
                    LanguageOption = CInt(RegKey.GetValue("LanguageOption"))
                    Return GetCultureFromEspritRegistrySetting(LanguageOption)
                Catch ex As Exception
                    Return New CultureInfo(1033)
                Finally
                    RegKey.Close()
                End Try
            End If
            ' With neither per-user key present, falls back to the machine-wide install language.
            Return GetEspritInstallLangauge()
        End Function

        ''' <summary>
        ''' The LanguageID value here is used directly as an LCID (for example, 1031 gives de-DE).
        ''' If the key or the value is absent or the value cannot be converted, en-US (1033) is used.
        ''' </summary>
        Public Function GetEspritInstallLangauge() As CultureInfo
            Dim LanguageId As Integer
            Dim RegKey As RegistryKey = Nothing
            LanguageId = 1033
            Try
                ' Same two-path lookup as the per-user function, but under HKEY_LOCAL_MACHINE and
                ' the setup key.
                RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\CallaNia\ESPRIT\Setup")
            Catch ex As Exception
            End Try
            If RegKey Is Nothing Then
                Try
                    RegKey = Microsoft.Win32.Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\CallaNia\ESPRIT\Setup")
                Catch ex As Exception
                End Try
            End If
            If RegKey IsNot Nothing Then
                Try
                    LanguageId = CInt(RegKey.GetValue("LanguageID", 1033))
                Catch ex As Exception
                    LanguageId = 1033
                Finally
                    RegKey.Close()
                End Try
            End If
            ' The conversion is guarded but this constructor is not: a stored number that is not a
            ' valid culture identifier throws to the caller.
            Return New CultureInfo(LanguageId)
        End Function

        ''' <summary>
        ''' Prints out Control names to a textfile(tab1DProgramDef for example).  
        ''' </summary>
        ''' <param name="ParentControl"></param>
        ''' <param name="FileName">Name to print controls to.</param>
        ''' <remarks></remarks>
        Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)
            ' Collects every descendant of ParentControl, depth-first, then writes one line per
            ' control in the form type,name,text. For a Button named btnOk showing OK, the line is
            ' Button,btnOk,OK.
            Dim ctrls As New List(Of Control)

            Dim sType As New Text.StringBuilder
            Dim stype1 As New Text.StringBuilder
            Dim stype2 As New Text.StringBuilder
            Dim sLine As String

            EnumerateControls(ParentControl, ctrls)
            Try
                Dim ctrlCnt As Integer
                For ctrlCnt = 0 To ctrls.Count - 1
                    Dim c As Control = CType(ctrls.Item(ctrlCnt), Control)
                    ' A control whose Text or name cannot be read is skipped silently; the outer
                    ' Catch only reports failures of the loop itself.
                    Try
                        sLine = c.Text

                        With sType
                            .Append(c.GetType().Name).Append(",")
                            .Append(c.Name).Append(",")
                            .Append(sLine)
                            .AppendLine()
                        End With

                    Catch ex As Exception
                    End Try

                Next
            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

            ' Write failures, such as an unwritable path, are swallowed, so the caller gets no
            ' sign that nothing was written. bAppend adds to an existing file instead of replacing
            ' it.
            Try
                WriteTextFile(FileName, sType.ToString(), bAppend)
            Catch ex As Exception
            End Try
        End Sub

        Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As List(Of Control))
            RecurseControls(ParentControl, Crtls)
        End Sub

        Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As List(Of Control))
            ' Pre-order walk: each child is added before its own children, and ParentControl
            ' itself is never added. A form with one panel holding two buttons gives panel,
            ' button, button.
            For Each ctrl As Control In ParentControl.Controls
                Ctrls.Add(ctrl)
                RecurseControls(ctrl, Ctrls)
            Next
        End Sub

        Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
            Dim oFileWriter As StreamWriter
            ' Encoding.Default is the system's default code page. A failure to open the file
            ' throws before the Try, so Finally covers only the write.
            oFileWriter = New StreamWriter(Filename, append, System.Text.Encoding.Default)
            Try
                oFileWriter.Write(sContents)
            Finally
                oFileWriter.Close()
            End Try
            oFileWriter = Nothing
        End Sub

        ''' <summary>
        ''' Returns the assembly's simple name, which ExtractEmbeddedFile uses as the prefix of the
        ''' manifest resource name.
        ''' </summary>
        Friend Function GetNamespace() As String
            Dim asm As Assembly = Assembly.GetExecutingAssembly
            Dim asmName As AssemblyName = asm.GetName

            Return asmName.Name.ToString

        End Function

        Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)
            Dim OutFolder As New DirectoryInfo(OutputFolder)
            Dim OutStm As FileStream
            ' The output folder must already exist; it is not created.
            If Not OutFolder.Exists Then
                Throw New DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")
            End If

            Dim OutputFile As String = OutputFolder & "\" & EmbbeddedFileName
            Dim InStm As Stream
            Dim iSize As Long
            Dim buffer() As Byte
            Try
                ' GetManifestResourceStream returns Nothing for an unknown name, so reading Length
                ' throws and that exception is passed up. For simple name Asm and file data.xml,
                ' the stream looked for is Asm.data.xml.
                InStm = Assembly.GetExecutingAssembly.GetManifestResourceStream(Me.GetNamespace & "." & EmbbeddedFileName)
                iSize = InStm.Length ' buffer size
            Catch ex As Exception
                Throw ex
            End Try

            Try
                ' The whole resource is read into one buffer sized to the stream, and the stream
                ' is closed on both paths.
                ReDim buffer(CInt(InStm.Length) - 1)
                InStm.Read(buffer, 0, CInt(iSize))
                InStm.Close()
            Catch ex As Exception
                InStm.Close()
                Throw ex
            End Try

            Try
                ' FileMode.Create overwrites any existing file of the same name at
                ' OutputFolder\EmbbeddedFileName.
                OutStm = New FileStream(OutputFile, IO.FileMode.Create)
                OutStm.Write(buffer, 0, buffer.Length)
                OutStm.Close()
            Catch ex As Exception
                If OutStm IsNot Nothing Then OutStm.Close()
                Throw ex
            End Try
        End Sub

#Region "IDisposable Support"
        Public Sub Dispose() Implements System.IDisposable.Dispose
            ' ReleaseAllResources closes the resource sets each manager has loaded. With the
            ' managers cleared, later GetString calls return the Id.
            If Me.m_ResourceManager IsNot Nothing Then Me.m_ResourceManager.ReleaseAllResources()
            Me.m_ResourceManager = Nothing
            If Me.m_EmbeddedResourceManager IsNot Nothing Then Me.m_EmbeddedResourceManager.ReleaseAllResources()
            Me.m_EmbeddedResourceManager = Nothing
            Me.m_Assembly = Nothing
            Me.m_CultureInfo = Nothing
        End Sub
#End Region

    End Class
End Namespace
