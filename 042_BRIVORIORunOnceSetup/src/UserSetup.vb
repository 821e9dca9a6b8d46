' Brings one user's per-user setup in line with the installed program. When the installed file
' version differs from the one recorded for the user, it prunes duplicate and broken add-in and
' extension registry keys. It then creates the user's data folders, fills every empty data-path
' setting with an install default, and seeds starter files. Last, it records the install version
' as the user's version. Folder creation must succeed first: both path-setting functions return
' False early when CreateUserFolders fails, and that also stops the version from being stamped, so
' the setup runs again next time.
Imports System.IO
Imports BRIVORIO.RunOnceSetup.IxriRia


Public Class UserSetup


    ''' <summary>
    ''' Skips the version gate and the registry cleanup, and goes straight to folders, path defaults
    ''' and file seeding. The user version is stamped only when SetUserFileLocations returns True,
    ''' so a folder failure leaves the old version in place and a later RunUserSetup will detect the
    ''' mismatch and retry.
    ''' </summary>
    Public Sub RunUserSetupNoVersionCheck()
        Dim v As Boolean = SetUserFileLocations()
        If v Then
            ' A failure writing the version is swallowed. The versions then still differ, so the
            ' full setup repeats on the next gated run.
            Try
                'Set BRIVORIO User File Version to Install File Version
                EspritInfo.CurrentEspritUserFileVersion = EspritInfo.CurrentEspritFileVersion
            Catch ex As Exception
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Does nothing when every version part matches. Registry cleanup runs before the paths are
    ''' set, and the version stamp comes last, so a setup that stops partway is redone.
    ''' </summary>
    Public Sub RunUserSetup()
        If UserSetUpRequired() = True Then
            'Delete any Addin registry entries that the user also has at ALLUSER level or user is just partially setup
            FixAddInRegistryEntries()

            Dim v As Boolean = SetUserFileLocations()
            If v Then
                Try
                    'Set BRIVORIO User File Version to Install File Version
                    EspritInfo.CurrentEspritUserFileVersion = EspritInfo.CurrentEspritFileVersion
                Catch ex As Exception
                End Try
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes the CurrentUser copy of each add-in key that also exists under LocalMachine, leaving
    ''' only the machine-level registration, and then sweeps both roots for broken add-in and
    ''' extension keys.
    ''' </summary>
    Public Sub FixAddInRegistryEntries()
        'Delete any Addin registry entries that the user also has at ALLUSER level or user is just partially setup
        Dim LocalMachineAddInItems As List(Of String) = Registry.GetRegKeys(Registry.RootNode.LocalMachine, "SOFTWARE\CallaNia\BRIVORIO\AddIns")
        Dim CurrentUserAddinItems As List(Of String) = Registry.GetRegKeys(Registry.RootNode.CurrentUser, "SOFTWARE\CallaNia\BRIVORIO\AddIns")

        Dim u As Integer

        'Convert to Lower Case
        For u = 0 To LocalMachineAddInItems.Count - 1
            LocalMachineAddInItems(u) = LCase(LocalMachineAddInItems(u))
        Next

        'Convert to Lower Case
        Dim x As Integer
        For x = 0 To CurrentUserAddinItems.Count - 1
            CurrentUserAddinItems(x) = LCase(CurrentUserAddinItems(x))
        Next

        Dim KeyName As String
        ' Both name lists were lowercased above, so the match ignores case: a machine key
        ' "Foo.Connect" matches a user key "foo.connect". The delete uses the lowercased name,
        ' which still resolves because Windows registry key names are case-insensitive.
        For Each KeyName In LocalMachineAddInItems
            'Check CurrentUser AddIn Key
            If CurrentUserAddinItems.Contains(KeyName) Then
                'Delete CurrentUser Addin Key
                Try
                    ' A failed delete is ignored so the loop goes on with the remaining names.
                    Registry.DeleteKey(Registry.RootNode.CurrentUser, "SOFTWARE\CallaNia\BRIVORIO\AddIns\" + KeyName)
                Catch ex As Exception

                End Try
            End If
        Next

        'Remove AddinExtension Keys That Are Broken
        RemoveBrokenAddinExtensionKeys(Registry.RootNode.LocalMachine)
        ' This runs after the de-duplication above. Each sweep re-reads its subkey list, so keys
        ' already deleted from CurrentUser are not visited again.
        RemoveBrokenAddinExtensionKeys(Registry.RootNode.CurrentUser)
    End Sub


    ''' <summary>
    ''' Collects the full paths of every subkey under both AddIns and Extensions of the given root.
    ''' It then deletes each key that has no readable LoadBehavior or whose COM class file cannot be
    ''' found. Example: AddIns\Foo with LoadBehavior 3, but whose name has no CLSID under
    ''' ClassesRoot, is deleted.
    ''' </summary>
    Private Sub RemoveBrokenAddinExtensionKeys(ByVal Node As Registry.RootNode)

        Dim AddinExtensionKeysToDelete As New List(Of String)
        Dim AddInKeys As List(Of String) = Registry.GetRegKeys(Node, "SOFTWARE\CallaNia\BRIVORIO\AddIns")
        Dim ExtensionKeys As List(Of String) = Registry.GetRegKeys(Node, "SOFTWARE\CallaNia\BRIVORIO\Extensions")

        Dim i As String

        For Each i In AddInKeys
            ' Assigning to the loop variable only builds the full path; the enumerated subkey list
            ' is left unchanged.
            i = "SOFTWARE\CallaNia\BRIVORIO\AddIns\" + i
            AddinExtensionKeysToDelete.Add(i)
        Next

        For Each i In ExtensionKeys
            i = "SOFTWARE\CallaNia\BRIVORIO\Extensions\" + i
            AddinExtensionKeysToDelete.Add(i)
        Next

        Dim KeyName As String
        For Each KeyName In AddinExtensionKeysToDelete

            ' -1 is passed as the fallback argument and is also the value that marks a key for
            ' deletion. A stored -1, a read that throws, or a CInt that fails on non-numeric data
            ' all leave -1 here, so the key is removed.
            Dim LoadBehavior As Integer = -1
            Try
                LoadBehavior = CInt(Registry.GetRegValue(Node, KeyName, "LoadBehavior", -1))
            Catch ex As Exception

            End Try

            Dim DeleteAddinKey As Boolean = False
            If LoadBehavior = -1 Then DeleteAddinKey = True

            Dim FileMissing As Boolean = False
            ' The file check runs even when deletion is already decided. Either condition alone is
            ' enough to delete the key.
            FileMissing = ExtensionFileMissing(KeyName)
            If FileMissing Then DeleteAddinKey = True

            If DeleteAddinKey Then
                'Delete Addin Key
                Try
                    Registry.DeleteKey(Node, KeyName)
                Catch ex As Exception

                End Try
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns False as soon as one server file is found, and True otherwise. It returns True when
    ''' the name has no CLSID under ClassesRoot, and also when neither the CodeBase path nor the
    ''' InprocServer32 default path exists.
    ''' </summary>
    Private Function ExtensionFileMissing(ByVal KeyName As String) As Boolean

        ' Only the last path segment is kept, so the add-in name is looked up under
        ' ClassesRoot. For example, "SOFTWARE\CallaNia\BRIVORIO\AddIns\Foo.Connect" becomes
        ' "Foo.Connect" and is read from "Foo.Connect\CLSID".
        If InStr(KeyName, "\") <> 0 Then
            KeyName = Mid(KeyName, InStrRev(KeyName, "\") + 1)
        End If

        Dim ClassGuid As String = String.Empty
        Try
            ' An empty value name reads the key's default value, which holds the class GUID. Any
            ' exception leaves the string empty, and the add-in is then treated as missing.
            ClassGuid = CStr(Registry.GetRegValue(Registry.RootNode.ClassesRoot, KeyName + "\CLSID", "", String.Empty))
        Catch ex As Exception
        End Try

        If ClassGuid.Equals(String.Empty) Then Return True

        Dim CodeBase As String = String.Empty
        Try
            CodeBase = CStr(Registry.GetRegValue(Registry.RootNode.ClassesRoot, "CLSID\" + ClassGuid + "\InprocServer32", "CodeBase", String.Empty))
            If Not CodeBase.Equals(String.Empty) Then CodeBase = Replace(CodeBase, "file:///", "")
        Catch ex As Exception
        End Try

        Dim DefaultValue As String = String.Empty
        Try
            DefaultValue = CStr(Registry.GetRegValue(Registry.RootNode.ClassesRoot, "CLSID\" + ClassGuid + "\InprocServer32", "", String.Empty))
        Catch ex As Exception
        End Try

        ' The key survives if either the CodeBase path or the InprocServer32 default path
        ' exists. A bare file name in the default value is looked up in the system folder.
        ' An empty string makes File.Exists return False, so an unread value never
        ' keeps a key alive.
        If System.IO.File.Exists(CodeBase) = True Then Return False
        If System.IO.File.Exists(DefaultValue) = True Then Return False
        If DefaultValue <> "" AndAlso InStr(DefaultValue, "\") = 0 AndAlso _
           System.IO.File.Exists(Environment.SystemDirectory + "\" + DefaultValue) = True Then Return False

        Return True
    End Function


    Public Sub PreloadDoNetAssemblies()

    End Sub

    ''' <summary>
    ''' Builds the folder list from UserDataPath. Folders flagged MustExistInAppDataToCreate are
    ''' created only when their AppPath counterpart exists; all others are always created.
    ''' CreateDirectory does nothing for a folder that already exists, so repeat runs are harmless.
    ''' Every failure is collected, and all of them are reported in one message box before the
    ''' function returns False.
    ''' </summary>
    Public Function CreateUserFolders() As Boolean
        'Makes User folders if needed
        Dim Folders As New UserFolders(UserDataPath)
        Dim FoldersNotCreated As New System.Text.StringBuilder
        For Each Folder In Folders
            Try
                If Folder.MustExistInAppDataToCreate = True Then
                    If System.IO.Directory.Exists(Folder.AppPath) = True Then
                        System.IO.Directory.CreateDirectory(Folder.UserPath)
                    End If
                Else
                    System.IO.Directory.CreateDirectory(Folder.UserPath)
                End If

            Catch ex As Exception
                FoldersNotCreated.AppendLine(Folder.UserPath)
            End Try
        Next

        ' Each failure adds a line ending with a newline, so the text is non-empty whenever at
        ' least one folder failed, even one with an empty path.
        If FoldersNotCreated.ToString <> "" Then
            MessageBox.Show("Cannot Create the Following Folders" + vbNewLine + vbNewLine + FoldersNotCreated.ToString, "Fatal Error", MessageBoxButtons.OK, MessageBoxIcon.Error)
            Return False
        End If
        Return True
    End Function


    'Properties
    Public ReadOnly Property UserDataPath() As String
        Get
            Dim CompanyNameFolder As String = EspritSetupInfo.UserCompanyNameFolder
            Dim ApplicationNameFolder As String = EspritSetupInfo.UserApplicationNameFolder
            Dim DataPath As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal) + "\" + CompanyNameFolder + "\" + ApplicationNameFolder + "\Data"

            Return DataPath
        End Get
    End Property

    ''' <summary>
    ''' Overwrites every path setting with its install default, whatever the current value.
    ''' SetUserFileLocations, by contrast, fills only empty ones. This function neither seeds files
    ''' nor stamps the user version.
    ''' </summary>
    Public Function ResetUserFileLocationsToInstallDefaults() As Boolean
        'Makes User folders if needed
        If Not CreateUserFolders() Then Return False

        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.DataFolder, UserDataPath)
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.DncFilesFolder, UserDataPath + "\DNC")
        ' CurrentPath is joined without adding a separator, so these executable paths are right
        ' only when it ends with a backslash.
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.DNCProgram, EspritInfo.CurrentPath + "prog\wdnc.exe")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ESPRITFilesFolder, UserDataPath + "\Brivorio_Files")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder, UserDataPath + "\CYBERIO\CYBERIORules")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder, UserDataPath + "\CYBERIO\KBMVBModules")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.MachineSetupFilesFolder, UserDataPath + "\Technology")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.NCCodeEditor, EspritInfo.CurrentPath + "prog\BRIVORIO.NCEDIT.exe")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.NCFilesFolder, UserDataPath + "\NC_Files")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.OperationPageFilesFolder, UserDataPath + "\Technology")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.PostFilesFolder, UserDataPath + "\Post")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ReportsFolder, UserDataPath + "\ReportGenerator\Reports")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ReportTemplatesFolder, UserDataPath + "\ReportGenerator\Templates")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder, UserDataPath + "\Technology")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyLastUserSettingsFolder, UserDataPath + "\Technology\LastUserSettings")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TemplateFilesFolder, UserDataPath + "\Templates")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ToolListFilesFolder, UserDataPath + "\Tools")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ToolPageFilesFolder, UserDataPath + "\Tools")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases, UserDataPath & "\Technology\UserDataBases")

        ' When the flag is set, the default VBA project lives in the user's data folder; otherwise
        ' it points at the copy in the install Data folder.
        If EspritSetupInfo.IsBradelinEmbedded Then
            EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.VbaProjectDefaultFile, UserDataPath + "\VBAProjects\Default.vba")
        Else
            EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.VbaProjectDefaultFile, EspritInfo.CurrentPath + "Data\VBAProjects\Default.vba")
        End If

        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases, UserDataPath & "\Technology\UserDataBases")
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIOUserBackup, UserDataPath & "\CYBERIO\CYBERIOUserBackup")

        Return True
    End Function



    ''' <summary>
    ''' Fills only blank settings, so any location the user has changed is kept. An exception stops
    ''' the remaining checks and is shown to the user. The function still seeds files and returns
    ''' True, so the caller stamps the version.
    ''' </summary>
    Private Function SetUserFileLocations() As Boolean
        'Makes User folders if needed
        If Not CreateUserFolders() Then Return False

        Try

            'If any location is not set, for some reason, set to install default
            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.DataFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.DataFolder, UserDataPath)
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.DncFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.DncFilesFolder, UserDataPath + "\DNC")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.DNCProgram) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.DNCProgram, EspritInfo.CurrentPath + "prog\wdnc.exe")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ESPRITFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ESPRITFilesFolder, UserDataPath + "\Brivorio_Files")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder, UserDataPath + "\CYBERIO\CYBERIORules")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder, UserDataPath + "\CYBERIO\KBMVBModules")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.MachineSetupFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.MachineSetupFilesFolder, UserDataPath + "\Technology")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.NCCodeEditor) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.NCCodeEditor, EspritInfo.CurrentPath + "prog\BRIVORIO.NCEDIT.exe")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.NCFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.NCFilesFolder, UserDataPath + "\NC_Files")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.OperationPageFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.OperationPageFilesFolder, UserDataPath + "\Technology")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.PostFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.PostFilesFolder, UserDataPath + "\Post")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ReportsFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ReportsFolder, UserDataPath + "\ReportGenerator\Reports")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ReportTemplatesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ReportTemplatesFolder, UserDataPath + "\ReportGenerator\Templates")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyFolder, UserDataPath + "\Technology")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyLastUserSettingsFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TechnologyLastUserSettingsFolder, UserDataPath + "\Technology\LastUserSettings")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.TemplateFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.TemplateFilesFolder, UserDataPath + "\Templates")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ToolListFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ToolListFilesFolder, UserDataPath + "\Tools")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.ToolPageFilesFolder) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.ToolPageFilesFolder, UserDataPath + "\Tools")
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.UserDatabases, UserDataPath & "\Technology\UserDataBases")
            End If

            If EspritSetupInfo.IsBradelinEmbedded Then
                ' In the embedded case this setting is written on every run, not only when empty.
                ' It is derived from the current DataFolder setting rather than UserDataPath, so
                ' it follows a DataFolder the user has moved.
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.VbaProjectDefaultFile, EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.DataFolder) + "\VBAProjects\Default.vba")
            Else
                If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.VbaProjectDefaultFile) = "" Then
                    EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.VbaProjectDefaultFile, EspritInfo.CurrentPath + "Data\VBAProjects\Default.vba")
                End If
            End If

            If EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIOUserBackup) = "" Then
                EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIOUserBackup, UserDataPath & "\CYBERIO\CYBERIOUserBackup")
            End If
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        ' Seeding targets UserDataPath, not the configured DataFolder, so files land in the
        ' default location even if the user has moved DataFolder.
        CopyData()
        Return True
    End Function

    ''' <summary>
    ''' Seeds three database files and, in the embedded case, the default VBA project. Each is
    ''' copied from the install Data tree only when the target is absent and the source exists, so
    ''' existing user copies are never replaced. Copy errors are ignored.
    ''' </summary>
    Private Sub CopyData()
        Dim TestFile As String
        Dim SourceFile As String

        TestFile = UserDataPath + "\UFenrilia-EDM_Metric.mdb"
        SourceFile = EspritInfo.CurrentPath + "Data\Technology\Fenrilia\CYBERIO\UFenrilia-EDM_Metric.mdb"
        If Not File.Exists(TestFile) AndAlso _
           File.Exists(SourceFile) Then
            Try
                ' Only this copy checks that the target folder exists. For the others, a missing
                ' folder makes File.Copy throw, and the exception is caught.
                If Directory.Exists(Path.GetDirectoryName(TestFile)) Then
                    File.Copy(SourceFile, TestFile)
                End If
            Catch ex As Exception
            End Try
        End If

        TestFile = UserDataPath & "\UFenrilia-EDM_Inch.mdb"
        SourceFile = EspritInfo.CurrentPath & "Data\Technology\Fenrilia\CYBERIO\UFenrilia-EDM_Inch.mdb"
        If Not File.Exists(TestFile) AndAlso _
           File.Exists(SourceFile) Then
            Try
                File.Copy(SourceFile, TestFile)
            Catch ex As Exception
            End Try
        End If

        TestFile = UserDataPath + "\UFenrilia-EDM_Metric_USA.mdb"
        SourceFile = EspritInfo.CurrentPath + "Data\Technology\Fenrilia\CYBERIO\UFenrilia-EDM_Metric_USA.mdb"
        If Not File.Exists(TestFile) AndAlso _
           File.Exists(SourceFile) Then
            Try
                File.Copy(SourceFile, TestFile)
            Catch ex As Exception
            End Try
        End If

        If EspritSetupInfo.IsBradelinEmbedded Then
            TestFile = UserDataPath & "\VBAProjects\Default.vba"
            SourceFile = EspritInfo.CurrentPath + "Data\VBAProjects\Default.vba"
            If Not File.Exists(TestFile) AndAlso _
               File.Exists(SourceFile) Then
                Try
                    File.Copy(SourceFile, TestFile)
                Catch ex As Exception
                End Try
            End If
        End If

    End Sub
    Private Sub CreateFolder(ByVal Folder As String)
        Try
            System.IO.Directory.CreateDirectory(Folder)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Compares the four version parts in order and returns True at the first difference, in either
    ''' direction, so a newer or an older install both trigger setup. Example: installed and user
    ''' versions that differ only in MinorBuild reach the last check and return True.
    ''' </summary>
    Public Function UserSetUpRequired() As Boolean

        Dim InstallFileVersion As EspritInfo.FileVersion = EspritInfo.CurrentEspritFileVersion
        Dim UserFileVersion As EspritInfo.FileVersion = EspritInfo.CurrentEspritUserFileVersion

        'Alway Update User Settings When Major or Minor Build Changes
        If Not InstallFileVersion.MajorVersion.Equals(UserFileVersion.MajorVersion) Then
            Return True
        End If
        If Not InstallFileVersion.MinorVersion.Equals(UserFileVersion.MinorVersion) Then
            Return True
        End If

        If Not InstallFileVersion.MajorBuild.Equals(UserFileVersion.MajorBuild) Then
            Return True
        End If

        If Not InstallFileVersion.MinorBuild.Equals(UserFileVersion.MinorBuild) Then
            Return True
        End If

        Return False
    End Function
End Class
