' Reads and writes per-user and machine-wide settings of the installed application through the
' IxriRia.Registry wrapper, and turns them into folder paths, a language code and version numbers.
' Most paths start from CurrentPath, the install folder read from the machine hive, and relative
' folder and file names are appended to it directly. ESPRITDataPaths names the data locations.
' GetRegUserDataKeyName maps each location to a per-user registry value name, which
' GetUserDataPath and SetUserDataPath read or write through GetUserPath and SetUserPath.
' GetAppDataPath instead builds a fixed path under the install folder, and only for some
' locations. Version information comes either from the executable's file version or from a dotted
' string stored per user, and both are carried in the FileVersion structure.
Imports System.IO
Imports diag = System.Diagnostics
Namespace IxriRia
    ''' <summary>
    ''' Every member is Shared, so callers need no instance. Nothing is cached, so each property
    ''' reads the registry or the file system again on every access.
    ''' </summary>
    Public Class EspritInfo
        '------------------------------------------------------------------------------
        'This class is the DRATEREX code library for reading and writing to the registry for
        '  Esprit related information.
        '------------------------------------------------------------------------------

        Public Enum ESPRITDataPaths
            ''' <summary>
            ''' Not every member is handled by both GetAppDataPath and GetRegUserDataKeyName. For
            ''' example, CYBERIOUserBackup has a case in neither, and DncFilesFolder has one only in
            ''' the key-name mapping.
            ''' </summary>
            ReportTemplatesFolder
            TechnologyLastUserSettingsFolder
            ReportsFolder
            CYBERIORulesFolder
            KBMVBModulesFolder
            CYBERIOUserBackup
            DncFilesFolder
            DNCProgram
            ESPRITFilesFolder
            NCCodeEditor
            NCFilesFolder
            OperationPageFilesFolder
            PostFilesFolder
            TemplateFilesFolder
            ToolListFilesFolder
            MachineSetupFilesFolder
            ToolPageFilesFolder
            VbaProjectDefaultFile
            DataFolder
            TechnologyFolder
            UserDatabases
        End Enum

        ''' <summary>
        ''' These values are what CurrentLanguageLCID returns. PortugueseBrazil and Russian are
        ''' never produced by its index mapping and can only come from its Case Else cast.
        ''' </summary>
        Public Enum CultureLCID
            Czech = 5
            Chinese_PeoplesRepublicofChina = 2052 'lcid captured in english dialect namespace (Chinese, Simplified)
            Chinese_Taiwan = 1028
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
        ''' Writes a string value under the same per-user key that GetUserPath reads. Any exception
        ''' from the registry wrapper is swallowed and reported as False, so a caller that ignores
        ''' the result, as SetUserDataPath does, gets no sign of failure.
        ''' </summary>
        Public Shared Function SetUserPath(ByVal ValueName As String, ByVal value As String) As Boolean
            Dim esprit As String = "SOFTWARE\D.P.Technology\esprit\esprit"

            Try
                IxriRia.Registry.SetRegValue(Registry.RootNode.CurrentUser, esprit, ValueName, value)
                Return True
            Catch ex As System.Exception

            End Try
            ' Reached only when the write threw.
            Return False
        End Function

        ''' <summary>
        ''' Returns the empty default both when the value is missing and when the read throws, so
        ''' the result cannot tell a missing setting from a failed read.
        ''' </summary>
        Public Shared Function GetUserPath(ByVal ValueName As String) As String
            Dim esprit As String = "SOFTWARE\D.P.Technology\esprit\esprit"
            Dim Value As String = ""

            Try
                Value = CStr(Registry.GetRegValue(Registry.RootNode.CurrentUser, esprit, ValueName, ""))
            Catch ex As System.Exception
            End Try
            Return Value
        End Function

        ''' <summary>
        ''' CYBERIOUserBackup has no key name, so it is looked up under "".
        ''' </summary>
        Public Shared Function GetUserDataPath(ByVal Path As ESPRITDataPaths) As String
            Return GetUserPath(GetRegUserDataKeyName(Path))
        End Function

        ''' <summary>
        ''' Uses the same value-name mapping as GetUserDataPath, so a member without a mapped name
        ''' writes to the same empty value name that the getter reads. The Boolean from SetUserPath
        ''' is discarded.
        ''' </summary>
        Public Shared Sub SetUserDataPath(ByVal Path As ESPRITDataPaths, ByVal Value As String)
            SetUserPath(GetRegUserDataKeyName(Path), Value)
        End Sub

        ''' <summary>
        ''' Builds fixed locations under the install folder rather than reading per-user overrides.
        ''' For example, with CurrentPath "C:\App\", ReportsFolder gives
        ''' "C:\App\Data\ReportGenerator\Reports". MachineSetupFilesFolder, OperationPageFilesFolder
        ''' and TechnologyFolder all resolve to the same Data\Technology folder, and members without
        ''' a case return "".
        ''' </summary>
        Public Shared Function GetAppDataPath(ByVal Path As ESPRITDataPaths) As String
            ' Read once before the Select, so a failed registry read throws here before any case
            ' is chosen.
            Dim CurPath As String = CurrentPath
            Select Case Path
                Case ESPRITDataPaths.DataFolder
                    Return CurPath & "Data"
                Case ESPRITDataPaths.CYBERIORulesFolder
                    Return CurPath & "Data\CYBERIO\CYBERIORules"
                Case ESPRITDataPaths.KBMVBModulesFolder
                    Return CurPath & "Data\CYBERIO\VBModules"
                Case ESPRITDataPaths.MachineSetupFilesFolder
                    Return CurPath & "Data\Technology"
                Case ESPRITDataPaths.OperationPageFilesFolder
                    Return CurPath & "Data\Technology"
                Case ESPRITDataPaths.ReportsFolder
                    Return CurPath & "Data\ReportGenerator\Reports"
                Case ESPRITDataPaths.ReportTemplatesFolder
                    Return CurPath & "Data\ReportGenerator\Templates"
                Case ESPRITDataPaths.TechnologyFolder
                    Return CurPath & "Data\Technology"
                Case ESPRITDataPaths.NCCodeEditor
                    Return CurPath & "Prog\ESPRIT.NCEDIT.exe"
                Case ESPRITDataPaths.VbaProjectDefaultFile
                    Return CurPath & "Data\VBAProjects\Default.vba"
                Case ESPRITDataPaths.DNCProgram
                    Return CurPath & "Prog\wdnc.exe"
            End Select

            Return ""

        End Function

        ''' <summary>
        ''' Gives the per-user registry value name for each location. The names differ in spelling
        ''' and spacing from the member names (NCFilesFolder is stored as "NCfilesDir",
        ''' PostFilesFolder as "PostDir"), so they must match the stored values exactly. Members
        ''' without a case return "".
        ''' </summary>
        Public Shared Function GetRegUserDataKeyName(ByVal Path As ESPRITDataPaths) As String
            Select Case Path
                Case ESPRITDataPaths.DataFolder
                    Return "DataFolder"
                Case ESPRITDataPaths.DncFilesFolder
                    Return "DncFilesFolder"
                Case ESPRITDataPaths.ESPRITFilesFolder
                    Return "Esprit Files"
                Case ESPRITDataPaths.CYBERIORulesFolder
                    Return "CYBERIORules"
                Case ESPRITDataPaths.KBMVBModulesFolder
                    Return "KBMVBModulesFolder"
                Case ESPRITDataPaths.MachineSetupFilesFolder
                    Return "Machine Setup Files"
                Case ESPRITDataPaths.NCCodeEditor
                    Return "NC Code Editor"
                Case ESPRITDataPaths.NCFilesFolder
                    Return "NCfilesDir"
                Case ESPRITDataPaths.OperationPageFilesFolder
                    Return "Operation Page Files"
                Case ESPRITDataPaths.PostFilesFolder
                    Return "PostDir"
                Case ESPRITDataPaths.ReportsFolder
                    Return "Reports"
                Case ESPRITDataPaths.ReportTemplatesFolder
                    Return "ReportTemplates"
                Case ESPRITDataPaths.TechnologyFolder
                    Return "TechnologyFolder"
                Case ESPRITDataPaths.TechnologyLastUserSettingsFolder
                    Return "TechnologyLastUserSettings"
                Case ESPRITDataPaths.TemplateFilesFolder
                    Return "Template Files"
                Case ESPRITDataPaths.ToolListFilesFolder
                    Return "Tool List Files"
                Case ESPRITDataPaths.ToolPageFilesFolder
                    Return "Tool Page Files"
                Case ESPRITDataPaths.VbaProjectDefaultFile
                    Return "VbaProjects"
                Case ESPRITDataPaths.DNCProgram
                    Return "DNC Program"
                Case ESPRITDataPaths.UserDatabases
                    Return "UserDatabaseData"
            End Select

            Return ""
        End Function

        Public Shared ReadOnly Property CYBERIOUpdateFolder() As String
            Get
                ' No separator is inserted, so the result depends on how CurrentPath ends, and any
                ' exception from CurrentPath passes through.
                Return CurrentPath & "CYBERIOData\CYBERIOUpdate"
            End Get
        End Property
        ''' <summary>
        ''' Current Esprit language recorded in the registry.
        ''' Esprit can be running in any language.
        ''' </summary>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Shared ReadOnly Property CurrentRegLanguage() As Integer
            Get
                Dim _language As Integer
                Try
                    ' The empty default means a missing LanguageOption value reaches CInt as "",
                    ' which throws. A missing value and an unreadable one therefore surface as the
                    ' same generic exception.
                    Dim result As Object = Registry.GetRegValue(Registry.RootNode.CurrentUser, _
                                        "SOFTWARE\D.P.Technology\ESPRIT\Config", "LanguageOption", "")
                    _language = CInt(result)
                Catch ex As Exception
                    ' The original exception is discarded, so callers only see this message.
                    Throw New System.Exception("Cannot find entry in registry")
                End Try

                Return _language
            End Get
        End Property

        ''' <summary>
        ''' Turns the stored language index into a CultureLCID. Any failure in CurrentRegLanguage is
        ''' treated as index 0, giving English. For example, index 8 gives
        ''' Chinese_PeoplesRepublicofChina (2052).
        ''' </summary>
        Public Shared ReadOnly Property CurrentLanguageLCID() As CultureLCID
            Get
                Dim _language As Integer
                Try
                    _language = CurrentRegLanguage
                Catch ex As System.Exception
                    _language = 0
                End Try

                Select Case _language
                    Case 0
                        Return CultureLCID.English
                    Case 1
                        Return CultureLCID.French
                    Case 2
                        Return CultureLCID.German
                    Case 3
                        Return CultureLCID.Italian
                    Case 4
                        Return CultureLCID.Spanish
                    Case 5
                        Return CultureLCID.Japanese
                    Case 6
                        Return CultureLCID.Turkish
                    Case 7
                        Return CultureLCID.Chinese_Taiwan
                    Case 8
                        Return CultureLCID.Chinese_PeoplesRepublicofChina
                    Case 9
                        Return CultureLCID.Polish
                    Case 10
                        Return CultureLCID.Korean
                    Case 11
                        Return CultureLCID.Czech
                    Case 12
                        Return CultureLCID.Swedish
                    Case Else
                        ' An index outside 0 to 12 falls back to the LCID of the current thread's
                        ' culture. The cast does not check the value, so an LCID with no matching
                        ' member yields an unnamed enum value.
                        Return CType(System.Windows.Forms.Application.CurrentCulture.LCID, CultureLCID)
                End Select
            End Get
        End Property


        ''' <summary>
        ''' Reads the install folder directly from the machine hive instead of through CurrentPath,
        ''' with no exception handling, so a failed read propagates unwrapped. Returns only the
        ''' major part of the executable's file version, or "" when the executable is not found.
        ''' </summary>
        Public Shared ReadOnly Property CurrentVersion() As String
            Get
                Dim esprit As String
                Dim objResult As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, _
                            "SOFTWARE\D.P.Technology\ESPRIT", "CurrentPath", "")
                esprit = CStr(objResult) & "prog\esprit.exe"

                If File.Exists(esprit) Then
                    Dim Info As System.Diagnostics.FileVersionInfo = diag.FileVersionInfo.GetVersionInfo(esprit)
                    Return Info.FileMajorPart.ToString
                Else
                    Return ""
                End If

            End Get
        End Property

        ''' <summary>
        ''' Does the same lookup as CurrentVersion but returns the build part. It returns Nothing
        ''' rather than "" when the executable is missing, and it wraps any exception, including one
        ''' from reading the version info, in the same generic message.
        ''' </summary>
        Public Shared ReadOnly Property CurrentBuild() As String
            Get
                Dim esprit As String
                Try
                    Dim objResult As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, _
                                "SOFTWARE\D.P.Technology\ESPRIT", "CurrentPath", "")
                    esprit = CStr(objResult) & "prog\esprit.exe"

                    If File.Exists(esprit) Then
                        Dim Info As System.Diagnostics.FileVersionInfo = diag.FileVersionInfo.GetVersionInfo(esprit)
                        Return Info.FileBuildPart.ToString
                    Else
                        Return Nothing
                    End If
                Catch ex As System.Exception
                    Throw New System.Exception("Cannot find entry in registry")

                End Try

            End Get
        End Property

        ''' <summary>
        ''' The install folder from the machine hive. A missing value yields the "" default, so
        ''' callers get relative paths such as "Data" rather than an exception. A failed read is
        ''' rethrown as a generic exception that drops the original.
        ''' </summary>
        Public Shared ReadOnly Property CurrentPath() As String
            Get
                Dim curPath As String
                Try
                    Dim obj As Object = Registry.GetRegValue(Registry.RootNode.LocalMachine, _
                                "SOFTWARE\D.P.Technology\ESPRIT", "CurrentPath", "")
                    curPath = CStr(obj)
                Catch ex As System.Exception

                    Throw New System.Exception("Cannot find entry in registry")

                End Try
                Return curPath
            End Get
        End Property

        Public Shared ReadOnly Property DefaultDNCTemplate() As String
            Get
                ' Unlike the other path builders, this one inserts a separator before "Dnc".
                Dim DNCtemplate As New IO.FileInfo(CurrentPath & _
                                        "\Dnc\template.srs")

                ' Returns the full path only when the template file exists, otherwise "".
                If DNCtemplate.Exists Then
                    Return DNCtemplate.FullName
                Else
                    Return ""
                End If
            End Get
        End Property

        Public Shared Property CurrentEspritUserFileVersion() As FileVersion
            Get
                Dim majorVersionPart As Integer = 0
                Dim minorVersionPart As Integer = 0
                Dim majorBuildPart As Integer = 0
                Dim minorBuildPart As Integer = 0
                Dim result As Object = Nothing
                result = Registry.GetRegValue(Registry.RootNode.CurrentUser, _
                            "SOFTWARE\D.P.Technology\ESPRIT", "CurrentUserVersion", "0.0.0.0")
                Dim parts() As String = Split(CStr(result), ".")
                Try
                    majorVersionPart = CInt(parts(0))
                    minorVersionPart = CInt(parts(1))
                    majorBuildPart = CInt(parts(2))
                    minorBuildPart = CInt(parts(3))
                Catch ex As Exception

                End Try

                Return New FileVersion(majorVersionPart, minorVersionPart, majorBuildPart, minorBuildPart)
            End Get
            Set(ByVal value As FileVersion)
                ' Writes the same four-part dotted form that the getter parses, so a value set
                ' here reads back unchanged.
                Dim s As String = value.MajorVersion & "." & _
                value.MinorVersion & "." & value.MajorBuild & "." & value.MinorBuild

                Registry.SetRegValue(Registry.RootNode.CurrentUser, _
                            "SOFTWARE\D.P.Technology\ESPRIT", "CurrentUserVersion", s)

            End Set

        End Property

        Public Shared ReadOnly Property CurrentEspritFileVersion() As FileVersion
            Get
                Dim esprit As String
                esprit = CurrentPath & "prog\esprit.exe"

                Return New FileVersion(esprit)
            End Get
        End Property

        ''' <summary>
        ''' An immutable four-part version. The fields are set only in the constructors and are
        ''' exposed through read-only properties.
        ''' </summary>
        Public Structure FileVersion
            Private m_MajorVersion As Integer
            Private m_MinorVersion As Integer
            Private m_MajorBuild As Integer
            Private m_MinorBuild As Integer

            '*** Constructors ***
            Public Sub New(ByVal MajorVersion As Integer, ByVal MinorVersion As Integer, _
                                ByVal MajorBuild As Integer, ByVal MinorBuild As Integer)

                Me.m_MajorVersion = MajorVersion
                Me.m_MinorVersion = MinorVersion
                Me.m_MajorBuild = MajorBuild
                Me.m_MinorBuild = MinorBuild

            End Sub

            ''' <summary>
            ''' All parts start at 0, so a missing file gives 0.0.0.0. A failure while copying the
            ''' parts leaves the remaining parts at 0. GetVersionInfo runs outside the Try, so its
            ''' exceptions still propagate.
            ''' </summary>
            Public Sub New(ByVal FilePath As String)
                Me.m_MajorVersion = 0
                Me.m_MinorVersion = 0
                Me.m_MajorBuild = 0
                Me.m_MinorBuild = 0
                If System.IO.File.Exists(FilePath) Then

                    Dim Info As System.Diagnostics.FileVersionInfo = diag.FileVersionInfo.GetVersionInfo(FilePath)
                    Try
                        Me.m_MajorVersion = Info.FileMajorPart
                        Me.m_MinorVersion = Info.FileMinorPart
                        Me.m_MajorBuild = Info.FileBuildPart
                        Me.m_MinorBuild = Info.FilePrivatePart
                    Catch ex As Exception

                    End Try

                End If
            End Sub

            '*** Properties ***
            Public ReadOnly Property MajorVersion() As Integer
                Get
                    Return Me.m_MajorVersion
                End Get
            End Property

            Public ReadOnly Property MinorVersion() As Integer
                Get
                    Return Me.m_MinorVersion
                End Get
            End Property

            Public ReadOnly Property MajorBuild() As Integer
                Get
                    Return Me.m_MajorBuild
                End Get
            End Property

            Public ReadOnly Property MinorBuild() As Integer
                Get
                    Return Me.m_MinorBuild
                End Get
            End Property

        End Structure

    End Class
End Namespace
