''' <summary>
''' Runs as a command-line entry point that turns a single switch into one call on UserSetup:
''' resetting user file locations to install defaults, running the initial setup with or without a
''' version check, or showing a usage box. UserFolders builds the fixed catalogue of user data
''' subfolders under one root. Each entry is a UserFolder that pairs a path under the user root with
''' the matching path under the install's Data folder.
''' </summary>
Module StartUp
    ''' <summary>
    ''' An empty argument list becomes "/?", so a bare launch shows the help box. Two or more
    ''' arguments, or one unknown switch, end without doing anything.
    ''' </summary>
    Sub Main(ByVal Args() As String)

        If Args.Length = 0 Then
            ReDim Args(0)
            Args(0) = "/?"
        End If

        If Args.Length = 1 Then
            ' Switches are matched without regard to case, through LCase.
            Select Case LCase(Args(0))
                Case "/resetdefaults"
                    Dim usr As New UserSetup
                    usr.ResetUserFileLocationsToInstallDefaults()
                Case "/setup"
                    Dim usr As New UserSetup
                    usr.RunUserSetup()
                Case "/setupnoversioncheck"
                    Dim usr As New UserSetup
                    usr.RunUserSetupNoVersionCheck()
                Case "/?"
                    MessageBox.Show("Usage: ESPRIT.RunOnceSetup.exe /installdefaults" & vbCrLf & vbCrLf & "/setup (Runs the initial setup.)" & vbCrLf & "/setupnoversioncheck (Runs the initial setup without checking for version.)" & vbCrLf & "/resetdefaults (Resets all folders to installation defaults.)" & vbCrLf & "/? (Shows this help dialog.)", "ESPRIT.RunOnceSetup Help", MessageBoxButtons.OK, MessageBoxIcon.Information)
            End Select
        End If

    End Sub


End Module

''' <summary>
''' A List of UserFolder whose entries are fixed at construction; only IsBradelinEmbedded changes
''' which entries appear.
''' </summary>
Friend Class UserFolders
    Inherits List(Of UserFolder)
    ''' <summary>
    ''' Kept from the constructor; each entry also carries its own copy of the root.
    ''' </summary>
    Private m_RootUserFolder As String

    Friend Sub New(ByVal RootUserFolder As String)
        m_RootUserFolder = RootUserFolder

        ' Names start with a backslash because UserPath joins them straight onto the root.
        ' "D:\UserData" plus "\CYBERIO" gives "D:\UserData\CYBERIO".
        Me.Add(New UserFolder(False, RootUserFolder, "\Brivorio_Files"))
        Me.Add(New UserFolder(False, RootUserFolder, "\CYBERIO"))
        Me.Add(New UserFolder(False, RootUserFolder, "\CYBERIO\CYBERIORules"))
        Me.Add(New UserFolder(False, RootUserFolder, "\CYBERIO\KBMVBModules"))
        Me.Add(New UserFolder(False, RootUserFolder, "\CYBERIO\CYBERIOUserBackup"))
        Me.Add(New UserFolder(False, RootUserFolder, "\NC_Files"))

        Me.Add(New UserFolder(False, RootUserFolder, "\ReportGenerator"))
        Me.Add(New UserFolder(False, RootUserFolder, "\ReportGenerator\Reports"))
        Me.Add(New UserFolder(False, RootUserFolder, "\ReportGenerator\Templates"))

        Me.Add(New UserFolder(False, RootUserFolder, "\Technology"))
        ' True is passed only for the vendor subfolders of \Technology. LastUserSettings and
        ' UserDataBases under it pass False, like every other entry.
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Talvevio"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Talvevio2"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\DalvoVia"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Brother"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Cut20"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Lorvalor"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\CT"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\CTFanuc"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\CTMillennium"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Fanuc"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Generic"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Generic_NS"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Hitachi"))
        Me.Add(New UserFolder(False, RootUserFolder, "\Technology\LastUserSettings"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Fenrilia"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Norrato"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Onarion"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Dordatra"))
        Me.Add(New UserFolder(True, RootUserFolder, "\Technology\Dordatra2"))

        Me.Add(New UserFolder(False, RootUserFolder, "\Templates"))

        Me.Add(New UserFolder(False, RootUserFolder, "\Tools"))
        Me.Add(New UserFolder(False, RootUserFolder, "\VBAProjects"))
        Me.Add(New UserFolder(False, RootUserFolder, "\DNC"))
        Me.Add(New UserFolder(False, RootUserFolder, "\Post"))

        Me.Add(New UserFolder(False, RootUserFolder, "\Technology\UserDataBases"))
        ' These four folders are listed only when IsBradelinEmbedded is set.
        If IxriRia.EspritSetupInfo.IsBradelinEmbedded Then
            Me.Add(New UserFolder(False, RootUserFolder, "\Documents"))
            Me.Add(New UserFolder(False, RootUserFolder, "\OptionModels\Holders"))
            Me.Add(New UserFolder(False, RootUserFolder, "\OptionModels\Others"))
            Me.Add(New UserFolder(False, RootUserFolder, "\Setting"))
        End If

    End Sub
End Class

''' <summary>
''' Holds one relative folder name and exposes it joined to two bases: the user data root and the
''' install directory's Data folder.
''' </summary>
Friend Class UserFolder
    Private m_RootFileName As String
    Private m_UserDataPath As String
    Private m_MustExistInAppDataToCreate As Boolean

    Friend Sub New(ByVal bMustExistInAppDataToCreate As Boolean, ByVal UserDataPath As String, ByVal RootFileName As String)
        m_RootFileName = RootFileName
        m_UserDataPath = UserDataPath
        m_MustExistInAppDataToCreate = bMustExistInAppDataToCreate
    End Sub


    Friend ReadOnly Property AppPath As String
        Get
            ' Joins EspritInfo.CurrentPath, then "Data\", then the relative name, which begins
            ' with its own backslash.
            Return IxriRia.EspritInfo.CurrentPath & "Data\" & m_RootFileName
        End Get

    End Property

    Friend ReadOnly Property UserPath As String
        Get
            Return m_UserDataPath & m_RootFileName
        End Get

    End Property

    ''' <summary>
    ''' Set from the constructor's first argument and otherwise only exposed. UserFolders sets it
    ''' True for the vendor technology folders.
    ''' </summary>
    Friend ReadOnly Property MustExistInAppDataToCreate As Boolean
        Get
            Return m_MustExistInAppDataToCreate
        End Get
    End Property

End Class
