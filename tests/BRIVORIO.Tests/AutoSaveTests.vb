Imports System.IO
Imports System.Reflection
Imports System.Windows.Forms
Imports BRIVORIO.AutoSave
Imports CamHost
Imports Microsoft.Win32
Imports Xunit

' 041: the auto-save add-in as the host starts it (Commands.StartAutoSave with the application,
' Commands.ShowOptions) on a saved copy of stubs/Host/Samples/autosave.xml. The host's licence
' option for saving copies is refused, as every option is: the backup itself stays behind that
' check, and the tests take what follows it (names, old files, folders, counted commands).
<Collection("Registry")>
Public Class AutoSaveTests
    Implements IDisposable

    ''' <summary>
    ''' Settings key read by the add-in. The constructor and Dispose delete its whole tree so every
    ''' test starts from the defaults. The Registry collection makes xUnit run this class one test
    ''' at a time with the other classes that share the key.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\AutoSave"
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own empty folder and never
    ''' sees another test's backups.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "autosave-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly Part As String
    Private ReadOnly App As New HostApplication()
    Private ReadOnly Cmds As New Commands()

    Public Sub New()
        ' Passing False stops a missing key from throwing. Values left by an aborted run would
        ' otherwise change the defaults the tests rely on.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        Directory.CreateDirectory(Folder)
        Part = Path.Combine(Folder, "part.xml")
        ' The sample is copied rather than opened in place because the tests write backups beside
        ' the part and save it.
        File.Copy(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", "autosave.xml")), Part)
        DocumentFile.Attach(App)
        App.Open(Part, Type.Missing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Cmds.Dispose writes the options to the registry, as
        ' OptionsAreSavedOnOKWithTheSkippedCommands shows. The key is therefore deleted only after
        ' it, so the next test still starts clean.
        Cmds.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        Directory.Delete(Folder, True)
    End Sub

    ''' <summary>
    ''' Tests call this before Cmds.StartAutoSave, which is where these values take effect.
    ''' </summary>
    Private Shared Sub Setting(ByVal name As String, ByVal value As Object)
        Using key = Registry.CurrentUser.CreateSubKey(SettingsKey)
            key.SetValue(name, value)
        End Using
    End Sub

    ''' <summary>
    ''' Read through the shared Commands.AddInApp, so the tests use it only after StartAutoSave has
    ''' run.
    ''' </summary>
    Private ReadOnly Property Saver As BRIVORIO.AutoSave.AutoSave
        Get
            Return Commands.AddInApp.AutoSave
        End Get
    End Property

    Private Function Counted() As Long
        ' Reads the private counter by reflection. If the field is renamed, GetField returns
        ' Nothing and the call throws.
        Return CLng(GetType(BRIVORIO.AutoSave.AutoSave).GetField("m_CommandCount", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Saver))
    End Function

    <Fact>
    Public Sub StartingFollowsTheSavedDocumentButTheUnlicensedCopyIsNotWritten()
        Setting("BackUpOnFileLoad", 1)
        Cmds.StartAutoSave(App)
        Assert.Equal(Part, Saver.FileName)
        Assert.Equal(Folder, Saver.SaveFolder)
        ' With no backups yet, the first name is the part's name with the extension .esp_bak1.
        Assert.Equal(Path.Combine(Folder, "part.esp_bak1"), Saver.GetSaveFilename().Replace("\", "/"))
        ' Backups by time: the timer runs every 10 minutes.
        Dim timer = CType(GetType(BRIVORIO.AutoSave.AutoSave).GetField("m_Timer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Saver), System.Windows.Forms.Timer)
        Assert.True(timer.Enabled)
        ' Timer.Interval is in milliseconds: 10 × 60 × 1000 = 600000 is ten minutes.
        Assert.Equal(10 * 60 * 1000, timer.Interval)
        ' Backing up on load is asked for, but the host refuses the option to save copies.
        Assert.Empty(Directory.GetFiles(Folder, "*.esp_bak*"))
    End Sub

    <Fact>
    Public Sub BackupNamesTakeTheNextNumberAndWrapAtTheLimit()
        Cmds.StartAutoSave(App)
        File.WriteAllText(Path.Combine(Folder, "part.esp_bak1"), "")
        File.WriteAllText(Path.Combine(Folder, "part.esp_bak2"), "")
        ' With .esp_bak1 and .esp_bak2 present, the next free number is 3.
        Assert.Equal(Path.Combine(Folder, "part.esp_bak3"), Saver.GetSaveFilename().Replace("\", "/"))
        File.WriteAllText(Path.Combine(Folder, "part.esp_bak3"), "")
        ' Once three backups exist the name wraps to 1, so three versions is the limit with the
        ' default settings.
        Assert.Equal(Path.Combine(Folder, "part.esp_bak1"), Saver.GetSaveFilename().Replace("\", "/"))
        ' Once .esp_bak1 is written again, the rotation goes on with the oldest, .esp_bak2.
        File.SetLastWriteTime(Path.Combine(Folder, "part.esp_bak1"), Now.AddMinutes(1))
        Assert.Equal(Path.Combine(Folder, "part.esp_bak2"), Saver.GetSaveFilename().Replace("\", "/"))
    End Sub

    <Fact>
    Public Sub OnlyBackupsOlderThanTheDaysSetAreDeleted()
        Setting("DeleteOlderFiles", 1)
        Setting("DeleteOlderDays", 3)
        Cmds.StartAutoSave(App)
        Dim old = Path.Combine(Folder, "part.esp_bak1")
        Dim recent = Path.Combine(Folder, "part.esp_bak2")
        Dim other = Path.Combine(Folder, "notes.txt")
        For Each f In {old, recent, other}
            File.WriteAllText(f, "")
            ' All three files are backdated five days. The next line brings one back to one day.
            File.SetLastWriteTime(f, Now.AddDays(-5))
        Next
        File.SetLastWriteTime(recent, Now.AddDays(-1))
        ' With a limit of 3 days, the five-day .esp_bak1 goes. The one-day .esp_bak2 stays, and
        ' notes.txt stays although it is old, because only backup names are considered.
        Saver.DeleteOldFiles()
        Assert.False(File.Exists(old))
        Assert.True(File.Exists(recent))
        Assert.True(File.Exists(other))
    End Sub

    <Fact>
    Public Sub ABackupFolderOfItsOwnIsCreatedAndOneThatCannotBeIsReported()
        Dim backups = Path.Combine(Folder, "backups")
        Setting("BackUpToFileFolder", 0)
        ' BackUpToFileFolder at 0 sends backups to BackUpFolder instead of the part's folder.
        ' StartAutoSave creates that folder.
        Setting("BackUpFolder", backups)
        Cmds.StartAutoSave(App)
        Assert.True(Directory.Exists(backups))
        Assert.Equal(Path.Combine(backups, "part.esp_bak1"), Saver.GetSaveFilename().Replace("\", "/"))
        ' A folder under a file can't be made: the user is told and nothing is created.
        Using answers As New Dialogs(DialogResult.OK)
            ' Part is a file, so no folder can be made under it. CreateFolder returns False, and
            ' the one message box is answered OK and recorded.
            Assert.False(Saver.CreateFolder(Path.Combine(Part, "sub")))
            Assert.Single(answers.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub CommandsCountExceptSkippedOnesAndAreEchoed()
        Setting("ShowCommandsInOutputWindow", 1)
        Using key = Registry.CurrentUser.CreateSubKey(SettingsKey & "\SkipCommands")
            ' Under SkipCommands, each value name is a command ID as text and its data is a
            ' caption.
            key.SetValue("59002", "Skipped")
        End Using
        Cmds.StartAutoSave(App)
        ' The host assigns IDs in order: this first command gets 59001, which the output check
        ' below relies on.
        Dim countedCommand = App.HostAddIn.AddCommand(App.HostAddIn.GetCookie(), 1, "Counted")
        Dim skippedCommand = App.HostAddIn.AddCommand(App.HostAddIn.GetCookie(), 2, "Skipped")
        Assert.Equal(59002, skippedCommand)
        App.RunCommand(countedCommand)
        App.RunCommand(skippedCommand)
        App.RunCommand(countedCommand)
        ' Three runs with one of them skipped leave a count of 2.
        Assert.Equal(2, Counted())
        ' The echo appears because ShowCommandsInOutputWindow is 1.
        Assert.Contains("nCmdId = 59001", App.HostOutputWindow.Output.ToString())
        ' Saving the document starts the count again.
        App.HostDocument.Save()
        Assert.Equal(0, Counted())
    End Sub

    <Fact>
    Public Sub ANewDocumentIsFollowedOnceItIsFirstSaved()
        App.[New](Type.Missing)
        Cmds.StartAutoSave(App)
        ' An unsaved new document has an empty FileName until SaveAs gives it a path.
        Assert.Equal("", Saver.FileName)
        Dim saved = Path.Combine(Folder, "second.xml")
        App.HostDocument.SaveAs(saved)
        Assert.Equal(saved, Saver.FileName)
    End Sub

    <Fact>
    Public Sub OptionsAreSavedOnOKWithTheSkippedCommands()
        Cmds.StartAutoSave(App)
        ' The timer is taken before the dialog so that the same instance is checked after the
        ' save.
        Dim timer = CType(GetType(BRIVORIO.AutoSave.AutoSave).GetField("m_Timer", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Saver), System.Windows.Forms.Timer)
        ' The callback gets the window as it is shown and drives it as a user would. ButtonOK then
        ' closes it.
        Using New Dialogs(DialogResult.OK, Sub(w)
                                                Dim f = CType(w, frmOptions)
                                                f.RadioButtonBackupByCommands.Checked = True
                                                f.NumericUpDownIntervalCommands.Value = 5
                                                f.NumericUpDownVersions.Value = 7
                                                ' The row goes into the DataTable behind the grid.
                                                ' OK writes it under SkipCommands.
                                                CType(f.DataGridViewCommands.DataSource, DataTable).Rows.Add(59010, "Zoom")
                                                f.ButtonOK.PerformClick()
                                            End Sub)
            Cmds.ShowOptions()
        End Using
        Assert.True(Commands.AddInApp.Settings.BackUpByCommands)
        ' Backups by commands replace the timed ones, also after a save of the document.
        App.HostDocument.Save()
        Assert.False(timer.Enabled)
        ' The options are kept when the host shuts the add-in down.
        Cmds.Dispose()
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey)
            Assert.Equal(1, CInt(key.GetValue("BackUpByCommands")))
            Assert.Equal(5, CInt(key.GetValue("CommandInterval")))
            Assert.Equal(7, CInt(key.GetValue("NumberOfBackUpFiles")))
        End Using
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey & "\SkipCommands")
            ' The value name is the command ID as text, and its data is the caption added in the
            ' grid.
            Assert.Equal("Zoom", CStr(key.GetValue("59010")))
        End Using
    End Sub

    <Fact>
    Public Sub CancelDropsTheSkippedCommandsEditedAndAFolderThatCannotBeMadeKeepsTheWindowOpen()
        Cmds.StartAutoSave(App)
        Using New Dialogs(DialogResult.OK, Sub(w)
                                                Dim f = CType(w, frmOptions)
                                                CType(f.DataGridViewCommands.DataSource, DataTable).Rows.Add(59010, "Zoom")
                                                f.CheckBoxBackupToFileFolder.Checked = False
                                                ' A path under a file cannot be made, so OK fails
                                                ' and the window stays open.
                                                f.TextBoxBackupFolder.Text = Path.Combine(Part, "sub")
                                                f.ButtonOK.PerformClick()
                                                ' The folder can't be made: the window stays open, Cancel ends it.
                                                If f.Visible Then f.ButtonCancel.PerformClick()
                                            End Sub)
            Cmds.ShowOptions()
        End Using
        ' The setup removed the key tree, and Cancel discarded the added row, so no SkipCommands
        ' key exists.
        Assert.Null(Registry.CurrentUser.OpenSubKey(SettingsKey & "\SkipCommands"))
        ' Unchecking the box was dropped with Cancel, so the setting keeps its default of True.
        Assert.True(Commands.AddInApp.Settings.BackUpToFileFolder)
    End Sub
End Class
