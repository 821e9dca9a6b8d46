Imports System.IO
Imports Microsoft.Win32
Imports BRIVORIO.SettingsManager
Imports Xunit

' 044: export the settings tree and toolbar file, import such a file back, reset to defaults.
<Collection("Registry")>
Public Class SettingsManagerTests
    Implements IDisposable

    ''' <summary>
    ''' The settings tree under the current user that export, import and reset work on.
    ''' </summary>
    Private Const Options As String = "Software\CallaNia\Esprit\Options"
    ''' <summary>
    ''' This tool expects a "Prog" folder, with its toolbar file beside the host program.
    ''' </summary>
    Private ReadOnly Install As String = SetupFixture.NewInstall("Prog")
    Private ReadOnly SettingsFile As String = Path.Combine(Install, "export.xml")
    Private ReadOnly MacFile As String = Path.Combine(Install, "Prog", "esprit.MAC")

    ''' <summary>
    ''' Seeds one value of each registry kind: a string, the DWORD 7, binary bytes, a multi-string
    ''' whose first entry holds a comma, and a QWORD of 5000000000, above Int32's 2147483647; also
    ''' an add-in key that must stay out of exports.
    ''' </summary>
    Public Sub New()
        Dim k As RegistryKey = Registry.CurrentUser.CreateSubKey(Options)
        k.SetValue("Units", "mm")
        k.SetValue("Count", 7)
        k.SetValue("Bytes", New Byte() {1, 2, 255})
        k.SetValue("Paths", New String() {"a,b", "c"}, RegistryValueKind.MultiString)
        k.SetValue("Big", 5000000000L, RegistryValueKind.QWord)
        Registry.CurrentUser.CreateSubKey("Software\CallaNia\Esprit\AddIns\X").SetValue("LoadBehavior", 3)
        Directory.CreateDirectory(Path.GetDirectoryName(MacFile))
        File.WriteAllBytes(MacFile, New Byte() {10, 255})
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetupFixture.Clean(Install)
    End Sub

    <Fact>
    Public Sub ExportWritesTheSettingsTreeAndToolbarFile()
        ' Save writes a dsRegEntries dataset, read back here and flattened to key|name|value|type
        ' per row with the key lowercased.
        eRegistry.Save(SettingsFile)

        Dim ds As New dsRegEntries()
        ds.ReadXml(SettingsFile)
        Dim rows As List(Of String) = ds.tblRegEntries.Rows.Cast(Of dsRegEntries.tblRegEntriesRow)() _
            .Select(Function(r) String.Join("|", r.Key.ToLower(), r.ValueName, r.Value, r.Type)).ToList()
        Dim key As String = Options.ToLower() & "|"
        Assert.Contains(key & "Units|mm|REG_SZ", rows)
        Assert.Contains(key & "Count|7|REG_DWORD", rows)
        ' Binary values become decimal bytes joined by commas, while multi-string entries are
        ' joined with vbLf, so the comma in "a,b" stays inside one entry.
        Assert.Contains(key & "Bytes|1,2,255|REG_BINARY", rows)
        Assert.Contains(key & "Paths|a,b" & vbLf & "c|REG_MULTI_SZ", rows)
        Assert.Contains(key & "Big|5000000000|REG_QWORD", rows)
        ' The toolbar file goes into the same table under the key customtoolbarsettings with type
        ' BINARY_FILE, its bytes listed like a binary value.
        Assert.Contains("customtoolbarsettings|MacFile|10,255|BINARY_FILE", rows)
        ' Nothing under the AddIns key is exported.
        Assert.DoesNotContain(rows, Function(r) r.Contains("addins"))
    End Sub

    <Fact>
    Public Sub ImportPutsBackTheExportedSettingsAndToolbarFile()
        eRegistry.Save(SettingsFile)
        ' Changes one value, deletes another, adds a key the export never had and removes the
        ' toolbar file, so the import has each kind of change to undo.
        Registry.CurrentUser.OpenSubKey(Options, True).SetValue("Units", "inch")
        Registry.CurrentUser.OpenSubKey(Options, True).DeleteValue("Count")
        Registry.CurrentUser.CreateSubKey("Software\CallaNia\Esprit\Junk").SetValue("z", "1")
        File.Delete(MacFile)

        eRegistry.Open(SettingsFile)

        Dim k As RegistryKey = Registry.CurrentUser.OpenSubKey(Options)
        ' Import restores types as well as values: Count comes back as the Integer 7 and Big as a
        ' Long.
        Assert.Equal("mm", k.GetValue("Units"))
        Assert.Equal(7, k.GetValue("Count"))
        Assert.Equal(New Byte() {1, 2, 255}, k.GetValue("Bytes"))
        Assert.Equal(New String() {"a,b", "c"}, k.GetValue("Paths"))
        Assert.Equal(5000000000L, k.GetValue("Big"))
        ' Import removes keys that are not in the file but keeps the add-in key, which the export
        ' leaves out.
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit\Junk"))
        Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit\AddIns\X"))
        Assert.Equal(New Byte() {10, 255}, File.ReadAllBytes(MacFile))
    End Sub

    <Fact>
    Public Sub ImportWritesNothingOutsideTheSettingsTree()
        ' A file that is no settings file is refused and the settings stay.
        File.WriteAllText(SettingsFile, "not a settings file")
        ' Dialogs answers the one "Invalid file!" message with OK.
        Using d As New Dialogs(DialogResult.OK)
            eRegistry.Open(SettingsFile)
            Assert.Equal({"Settings Manager|Invalid file!"}, d.Shown)
        End Using
        Assert.Equal("mm", Registry.CurrentUser.OpenSubKey(Options).GetValue("Units"))

        ' Every row is typed REG_SZ; only the last one lies inside the settings tree where import
        ' may write.
        Dim ds As New dsRegEntries()
        For Each row As String() In New String()() {
                New String() {"Software\Elsewhere", "A", "1"},
                New String() {"Software\CallaNiaOther", "A", "1"},
                New String() {"Software\CallaNia\Esprit\Recent File List", "File1", "a.esp"},
                New String() {"Software\CallaNia\Esprit\AddIns\Y", "LoadBehavior", "3"},
                New String() {Options, "Units", "cm"}}
            Dim r As dsRegEntries.tblRegEntriesRow = ds.tblRegEntries.NewtblRegEntriesRow()
            r.Key = row(0)
            r.ValueName = row(1)
            r.Value = row(2)
            r.Type = "REG_SZ"
            ds.tblRegEntries.Rows.Add(r)
        Next
        ' WriteSchema puts the table schema into the file along with the rows.
        ds.WriteXml(SettingsFile, XmlWriteMode.WriteSchema)

        eRegistry.Open(SettingsFile)

        ' Only the Options value is applied; a foreign key, a sibling whose name merely starts
        ' like the tree, the recent file list and an add-in key are all left out.
        Assert.Equal("cm", Registry.CurrentUser.OpenSubKey(Options).GetValue("Units"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\Elsewhere"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\CallaNiaOther"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit\Recent File List"))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit\AddIns\Y"))
    End Sub

    <Fact>
    Public Sub ResetFromTheWindowClearsTheSettingsAndRestoresFileLocations()
        Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit", True).SetValue("Kept", "yes")
        Registry.CurrentUser.CreateSubKey("Software\CallaNia\Other").SetValue("A", "b")
        SetupFixture.SetUserPath("PostDir", "/elsewhere")
        Dim data As String = New RunOnceSetup.UserSetup().UserDataPath

        ' Dialogs answers the reset question with Yes and, once the main window shows, clicks
        ' Reset and then Exit on it.
        Using d As New Dialogs(DialogResult.Yes, Sub(w)
                                                     Dim main As FrmMain = DirectCast(w, FrmMain)
                                                     main.ButtonReset.PerformClick()
                                                     main.ButtonExit.PerformClick()
                                                 End Sub)
            StartUp.Main(New String() {})
            ' Exactly one message box appears, the reset question.
            Assert.Single(d.Shown)
            Assert.StartsWith("Settings Manager|Reset all settings", d.Shown(0))
        End Using

        ' The reset deletes the settings subkeys and the sibling Other key, but keeps the add-in
        ' key and the values on the tree's root key.
        Assert.Null(Registry.CurrentUser.OpenSubKey(Options))
        Assert.Null(Registry.CurrentUser.OpenSubKey("Software\CallaNia\Other"))
        Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit\AddIns\X"))
        Assert.Equal("yes", Registry.CurrentUser.OpenSubKey("Software\CallaNia\Esprit").GetValue("Kept"))
        ' File locations are put back as setup's reset does, including making the Post folder.
        Assert.Equal(data & "\Post", SetupFixture.UserPath("PostDir"))
        Assert.True(Directory.Exists(data & "\Post"))
    End Sub

    <Fact>
    Public Sub WhileTheHostRunsTheWindowWaitsAndCancelEnds()
        ' A copy of sleep, given the host program's name and made executable, runs for 60 seconds
        ' as a process named like the host.
        Dim host As String = Path.Combine(Install, "esprit")
        File.Copy("/bin/sleep", host)
        Dim p As Process = Process.Start(New ProcessStartInfo("/bin/chmod", "+x " & host) With {.UseShellExecute = False})
        p.WaitForExit()
        Dim running As Process = Process.Start(New ProcessStartInfo(host, "60") With {.UseShellExecute = False})
        ' Mono's Process.Start returns before the child has taken its program's name.
        Threading.SpinWait.SpinUntil(Function() Process.GetProcessesByName("esprit").Length > 0, 10000)
        Try
            ' The running-host message is answered with Cancel and any other window is closed, so
            ' Main returns.
            Using d As New Dialogs(DialogResult.Cancel, Sub(w) w.Close())
                StartUp.Main(New String() {})
                Assert.Equal(New String() {"Settings Manager|The CAM host is running. Close it before changing its settings."}, d.Shown)
            End Using
        Finally
            ' Kill ends the sleeping process even when an assertion fails.
            running.Kill()
        End Try
    End Sub
End Class
