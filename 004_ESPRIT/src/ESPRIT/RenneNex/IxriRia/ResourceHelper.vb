Imports System.Globalization
Imports System.IO
Imports System.Reflection
Imports System.Resources
Imports Microsoft.Win32
Imports System.Threading

Namespace ESPRIT.RenneNex.IxriRia

    'NOTE: Must manually update namespace when retrieving from Library
    Friend Class ResourceHelper
        Implements IDisposable

        'Language codes from 2000 only.  These codes are found in Brivorio\Code\Global.h
        'Do not use LCID like .NET uses, as different countries/cultures may share the 
        'same LCID.  e.g. 0x807 is LCID for "German Switzerland" not german, but we 
        'support this as a German version.

#Region "Local Variables"

#Region "Declares"
        Private m_EmbeddedResourceManager As ResourceManager
        Private m_ResourceManager As ResourceManager
        Private m_Assembly As Assembly
        Private m_ResourceFile As String
        Private m_CultureInfo As CultureInfo
#End Region

#End Region

        ''' <summary>
        ''' Chooses where the constructor reads the culture from; each choice only yields a
        ''' CultureInfo, and the resource lookups run the same way for all three.
        ''' </summary>
        Enum CultureSource
            BrivorioInstallCulture = 0
            CurrentBrivorioCulture = 1
            CurrentThreadCulture = 2
        End Enum
        ''' <summary>
        ''' Most values are neutral LCIDs (language only), but Chinese and Brazilian Portuguese use
        ''' specific ones because their variants need separate resources.
        ''' </summary>
        Enum CultureLCID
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

        'If you are using this class outside of the DRATEREX namespace,
        'use this constructor as there is not filterDriver to tell us the resource
        'location.  
        Sub New()

        End Sub
        ''' <summary>
        ''' Besides storing the culture, this changes CurrentUICulture of the calling thread, so
        ''' forms created on that thread afterwards load resources for this culture too.
        ''' </summary>
        Sub New(ByVal Culture As CultureInfo, ByVal ResourceFileName As String)
            m_CultureInfo = Culture
            m_ResourceFile = ResourceFileName

            'Set language for the calling thread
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

            Select Case Source
                Case CultureSource.CurrentBrivorioCulture
                    m_CultureInfo = GetCurrentBrivorioLangauge()
                Case CultureSource.BrivorioInstallCulture
                    m_CultureInfo = GetBrivorioInstallLangauge()
                Case CultureSource.CurrentThreadCulture
                    ' This is CurrentCulture (the formatting culture), not CurrentUICulture.
                    m_CultureInfo = CurrentThreadCulture
            End Select

            m_ResourceFile = ResourceFileName

            'Set language for the calling thread
            Thread.CurrentThread.CurrentUICulture = m_CultureInfo

            Initialize()
        End Sub

        ''' <summary>
        ''' Both managers load lazily, so a wrong base name only shows up at the first lookup, as an
        ''' exception that the indexer catches.
        ''' </summary>
        Private Sub Initialize()
            m_Assembly = Assembly.GetExecutingAssembly

            Dim AssemblyName As String = String.Empty
            'Assembly name may not be the root namespace
            'Do not use My.Application.Info.ProductName because 
            'it has character limit and will truncate product name
            Dim aStrashProductname() As String = Split(m_Assembly.FullName, ",")
            Try
                AssemblyName = aStrashProductname(0)
            Catch ex As Exception

            End Try

            ' With simple name "Lib" and ResourceFile "Strings", the embedded base name becomes
            ' "Lib.Strings", while m_ResourceManager uses "Strings" alone.
            If AssemblyName = "" Then
                AssemblyName = ResourceFile
            Else
                AssemblyName = AssemblyName & "." & ResourceFile
            End If
            'ResourceFile is the name of the 
            'embedded resource with out the file extension
            m_ResourceManager = New ResourceManager(ResourceFile, m_Assembly)

            'This will get the name of the resource file without the relative path
            'The embedded resource will include the relative path from the root project 
            'to the resource file's location including the .ResX extension
            m_EmbeddedResourceManager = New ResourceManager(AssemblyName, m_Assembly)

        End Sub

        ''' <summary>
        ''' The ids here are ordered differently from the registry LanguageOption ids, e.g. 2 is
        ''' Italian here but German there, so the two tables must not be merged.
        ''' </summary>
        Public Function GetCultureFromEspLangauge(ByVal BrivorioLanguageId As Integer) As CultureInfo
            'These values are found in: \WinMain\Code\Constants.h

            'I spent forever tyring to find enum or some enumerable list of this
            'in the framework but I couldn't find anything.
            'So I'm doing it the old fashioned way...

#Region "Notes"
            'Czech: cs-CZ (CzechCzechRepublic) = 1029
            'Chinese - P.R.C: zh (Chinese) = 2052 (zh-CN)
            'Chinese - Taiwan: zh (Chinese) = 1028 (zh-TW)
            'English: en-En (English) = 9 (en-US)
            'French: fr-Fr (French) = 12 (fr-FR)
            'German: de-De (German) = 7 (de-DE)
            'Italian: it (Italian) = 16 (it-IT)
            'Japanese: ja (Japanese) = 17 (ja)
            'Korean: ko (Korean) = 18 (ko)
            'Polish: pl (Polish) = 21 (pl-PL)
            'Spanish: es (Spanish) = 10 (es-ES)
            'Swedish: sv (Swedish) = 29 (sv-SE)
            'Turkish: tr-TR (TurkishTurkey) = 31
            'Portuguese - Brazil: pt-br = 1046 (pt-BR)
            'Russian: ru (Russian) = 25 (ru-RU)
#End Region
            Select Case BrivorioLanguageId
                Case 0
                    Return New CultureInfo(&H9)
                Case 1
                    Return New CultureInfo(&HC)
                Case 2
                    Return New CultureInfo(&H10)
                Case 3
                    Return New CultureInfo(&HA)
                Case 4
                    Return New CultureInfo(&H7)
                Case 5
                    Return New CultureInfo(&H11)
                Case 6
                    Return New CultureInfo(&H404)
                Case 7
                    Return New CultureInfo(&H804)
                Case 8
                    Return New CultureInfo(&H1F)
                Case 9
                    Return New CultureInfo(&H12)
                Case 10
                    Return New CultureInfo(&H15)
                Case 11
                    Return New CultureInfo(&H5)
                Case 12
                    Return New CultureInfo(&H1D)
                Case 13
                    Return New CultureInfo(&H416)
                Case 14
                    Return New CultureInfo(&H19)
                Case Else
                    'Default to English
                    Return New CultureInfo(&H9)
            End Select

        End Function
        ''' <summary>
        ''' Maps the LanguageOption index from the user's Config key; any unknown index falls back
        ''' to neutral English.
        ''' </summary>
        Public Function GetCultureFromBrivorioRegistrySetting(ByVal LanguageId As Integer) As CultureInfo
            Select Case LanguageId
                Case 0
                    Return New CultureInfo(&H9)
                Case 1
                    Return New CultureInfo(&HC)
                Case 2
                    Return New CultureInfo(&H7)
                Case 3
                    Return New CultureInfo(&H10)
                Case 4
                    Return New CultureInfo(&HA)
                Case 5
                    Return New CultureInfo(&H11)
                Case 6
                    Return New CultureInfo(&H1F)
                Case 7
                    Return New CultureInfo(&H404)
                Case 8
                    Return New CultureInfo(&H804)
                Case 9
                    Return New CultureInfo(&H15)
                Case 10
                    Return New CultureInfo(&H12)
                Case 11
                    Return New CultureInfo(&H5)
                Case 12
                    Return New CultureInfo(&H1D)
                Case 13
                    Return New CultureInfo(&H416)
                Case 14
                    Return New CultureInfo(&H19)
                Case Else
                    Return New CultureInfo(&H9)
            End Select

        End Function

#Region "Properties"

        ''' <summary>
        ''' Default property, so helper("Id") works as a lookup; a missing or failing resource never
        ''' throws and yields Id itself.
        ''' </summary>
        Default Public ReadOnly Property GetString(ByVal Id As String) As String
            Get
                'Try to use the string from the .DLL first (dp namespace), if the string
                'is not present, then try the EXE namespace
                Dim StringToReturn As String = String.Empty

                If StringToReturn = String.Empty Then
                    Try
                        'This may throw an error
                        'The original resource name in this scenario should include the relative path
                        'to the resource location in the compiled library. ie in this style: "Resources.<Name of .ResX>"
                        StringToReturn = m_EmbeddedResourceManager.GetString(Id, m_CultureInfo)

                        ' ResourceManager returns Nothing for an unknown key, and in VB Nothing =
                        ' "" is True, so a missing key falls through to the EXE resource below.
                        If StringToReturn <> "" Then
                            Return StringToReturn
                        End If
                    Catch ex As Exception
                        'Do nothing, ressource from .DLL not found in this scenario
                    End Try
                End If

                'Try the resource file from the EXE
                Try
                    'This may throw an error
                    'The original resource name in this scenario should not include the relative path, 
                    'but the .ResX extension should remain.  It should be in this style: "<Name of .ResX>"
                    StringToReturn = m_ResourceManager.GetString(Id, m_CultureInfo)

                    If StringToReturn = "" Then
                        StringToReturn = Id
                    End If

                    Return StringToReturn
                Catch ex As Exception

                End Try

                'Worst case, just return the id, but at least it's different than returning nothing
                Return Id
            End Get
        End Property

        Public ReadOnly Property CurrentThreadCulture() As CultureInfo
            Get
                'Language used to run the currently executing thread
                Dim ThreadCulture As CultureInfo = Thread.CurrentThread.CurrentCulture

                Return ThreadCulture
            End Get
        End Property

        Public ReadOnly Property ResourceFile() As String
            Get
                Return m_ResourceFile
            End Get
        End Property

        Public ReadOnly Property Culture() As CultureInfo
            Get
                'Language used to run the currently executing thread
                Return m_CultureInfo
            End Get
        End Property

#End Region

#Region "Functions"

        'Get the current culture currently set by Brivorio
        Public Function GetCurrentBrivorioLangauge() As CultureInfo
            'Defaults
            Dim RegistryLanguageId As Integer = 0
            Dim CultureConversion As CultureInfo

            'Use this registry key as it always answers what is set in the options
            'but it is only set on machines that actually have Brivorio
            Dim sub_key As RegistryKey = Nothing
            Try
                'Vista+
                sub_key = Registry.CurrentUser.OpenSubKey("Software\CallaNia\brivorio\Config")
            Catch ex As Exception
            End Try
            If sub_key Is Nothing Then
                Try
                    'Try XP
                    sub_key = Registry.CurrentUser.OpenSubKey("Software\Wow6432Node\CallaNia\brivorio\Config")
                Catch ex As Exception
                End Try
            End If

            If Not sub_key Is Nothing Then
                Try
                    ' A missing LanguageOption value comes back as Nothing, which CInt turns into
                    ' 0, so English is chosen.
                    RegistryLanguageId = CInt(sub_key.GetValue("LanguageOption"))
                    CultureConversion = GetCultureFromBrivorioRegistrySetting(RegistryLanguageId)
                Catch ex As Exception
                    ' A value that is not convertible gives specific en-US (&H409), unlike the
                    ' neutral English (&H9) from the mapping tables.
                    Return New CultureInfo(&H409)
                Finally
                    sub_key.Close()
                End Try
            Else
                'If registry value is not availible, then we must get the licensed language
                ' from the install parameters
                Return GetBrivorioInstallLangauge()
            End If

            Return CultureConversion

        End Function

        'BEWARE OF RUNNING 32bit apps on 64bit machines.  Reading registry entries gets 
        'information from Wow6432Node instead of reading from the true location.  This
        'I think is right, but the documentation that I read says differently.

        'Get the current installed culture
        Public Function GetBrivorioInstallLangauge() As CultureInfo
            'Defaults
            Dim RegistryLanguageId As Integer = &H409

            'Get path to brivorio from registry
            Dim sub_key As RegistryKey = Nothing
            Try
                'Vista+
                sub_key = Registry.LocalMachine.OpenSubKey("SOFTWARE\CallaNia\BRIVORIO\Setup")
            Catch ex As Exception
            End Try
            If sub_key Is Nothing Then
                Try
                    'XP
                    sub_key = Registry.LocalMachine.OpenSubKey("Software\Wow6432Node\CallaNia\BRIVORIO\Setup")
                Catch ex As Exception
                End Try
            End If
            If Not sub_key Is Nothing Then
                Try
                    RegistryLanguageId = CInt(sub_key.GetValue("LanguageID", &H409))
                Catch ex As Exception
                    RegistryLanguageId = &H409
                Finally
                    sub_key.Close()
                End Try
            End If

            ' This constructor is outside any Try, so a value that is not a supported LCID throws
            ' to the caller.
            Return New CultureInfo(RegistryLanguageId)

        End Function

        ''' <summary>
        ''' Writes one "TypeName,Name,Text" line per descendant control of ParentControl, excluding
        ''' ParentControl itself; with bAppend True, lines are added to an existing file.
        ''' </summary>
        Public Sub PrintControls(ByVal ParentControl As Control, ByVal FileName As String, ByVal bAppend As Boolean)
            Dim LangaugeControls As New List(Of Control)
            Dim Ctrl As Control
            Dim TextExtract As String
            Dim OutputFile As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim OutputFileName As System.Text.StringBuilder = New System.Text.StringBuilder
            Dim OutputFileValue As System.Text.StringBuilder = New System.Text.StringBuilder

            EnumerateControls(ParentControl, LangaugeControls)

            Try

                'For linguistics
                For index As Integer = 0 To LangaugeControls.Count - 1
                    Ctrl = LangaugeControls(index)

                    Try

                        TextExtract = Ctrl.Text
                        With OutputFile
                            .Append(Ctrl.GetType().Name).Append(",")
                            .Append(Ctrl.Name).Append(",")
                            .Append(TextExtract)
                            .AppendLine()
                        End With

                    Catch ex As Exception
                        'Do nothing for now
                    End Try
                Next

            Catch ex As Exception
                MsgBox(ex.Message, MsgBoxStyle.Critical)
            End Try

            Try
                ' Write failures are swallowed, so the caller gets no sign that the file was not
                ' written.
                WriteTextFile(FileName, OutputFile.ToString(), bAppend)
            Catch ex As Exception

            End Try
        End Sub

        ''' <summary>
        ''' Appends to Crtls without clearing it; the order is depth-first, each parent before its
        ''' children.
        ''' </summary>
        Public Sub EnumerateControls(ByVal ParentControl As Control, ByVal Crtls As List(Of Control))
            RecurseControls(ParentControl, Crtls)
        End Sub

        Private Sub RecurseControls(ByVal ParentControl As Control, ByRef Ctrls As List(Of Control))
            For Each Ctrl As Control In ParentControl.Controls
                Ctrls.Add(Ctrl)
                RecurseControls(Ctrl, Ctrls)
            Next
        End Sub

#End Region

#Region "IDisposable Members"

        ''' <summary>
        ''' Releases the cached resource sets; the instance cannot be used for lookups afterwards.
        ''' </summary>
        Public Sub Dispose() Implements IDisposable.Dispose
            If m_ResourceManager IsNot Nothing Then
                m_ResourceManager.ReleaseAllResources()
            End If
            m_ResourceManager = Nothing

            If m_EmbeddedResourceManager IsNot Nothing Then
                m_EmbeddedResourceManager.ReleaseAllResources()
            End If
            m_EmbeddedResourceManager = Nothing

            m_Assembly = Nothing
            m_CultureInfo = Nothing
        End Sub

#End Region

#Region "Private Functions"

        'Collection string to a text file to align column data
        Private Sub WriteTextFile(ByVal Filename As String, ByVal sContents As String, ByVal append As Boolean)
            ' Encoding.Default is the system ANSI code page, so characters outside it are not kept
            ' in the exported text.
            Dim sw As New StreamWriter(Filename, append, System.Text.Encoding.Default)

            'Write the contents of the strings to disk
            Try
                sw.Write(sContents)
            Finally
                sw.Close()
            End Try
            sw = Nothing

        End Sub

#End Region

#Region "Internal Functions"

        ''' <summary>
        ''' Manifest resource names are prefixed with this simple assembly name, which can differ
        ''' from the root namespace.
        ''' </summary>
        Friend Function GetNamespace() As String
            'Do not use MyNamespace property because it may not be the root namespace
            Return Assembly.GetExecutingAssembly().GetName().Name.ToString()
        End Function

        ''' <summary>
        ''' OutputFolder must already exist; it is never created, and an existing file with the same
        ''' name is overwritten.
        ''' </summary>
        Friend Sub ExtractEmbeddedFile(ByVal EmbbeddedFileName As String, ByVal OutputFolder As String)
            Dim dirOutput As DirectoryInfo = New DirectoryInfo(OutputFolder)
            If (Not dirOutput.Exists()) Then
                Throw New DirectoryNotFoundException("Folder " & OutputFolder & " does not exist.")
            End If

            Dim nLength As Int64

            ' Read the embedded resource

            Dim strm As Stream
            Try
                ' The name is "<assembly name>.<EmbbeddedFileName>"; when no such resource exists
                ' the stream is Nothing, and reading Length then throws.
                strm = Assembly.GetExecutingAssembly().GetManifestResourceStream(GetNamespace() + "." + EmbbeddedFileName)
                nLength = strm.Length
            Catch ex As Exception
                Throw ex
            End Try

            ' Write the physical file

            Dim binary() As Byte
            Try
                ' CInt caps the handled size at Integer range, so resources of 2 GB or more cannot
                ' be extracted.
                ReDim binary(CInt(strm.Length) - 1)
                strm.Read(binary, 0, CInt(nLength))
                strm.Close()
            Catch ex As Exception
                strm.Close()
                Throw ex
            End Try

            Try
                Dim fileOutput As FileStream = New FileStream(OutputFolder & "\" & EmbbeddedFileName, FileMode.Create)
                Try
                    fileOutput.Write(binary, 0, binary.Length)
                Finally
                    fileOutput.Close()
                End Try
            Catch ex As Exception
                Throw ex
            End Try
        End Sub

#End Region

    End Class

End Namespace
