Imports System.IO
Imports System.Reflection
Imports Microsoft.Win32
Imports BRIVORIO.RunOnceSetup
Imports Xunit

' 042: per-version user setup, reset of the file locations, switch help.
<Collection("Registry")>
Public Class RunOnceSetupTests
    Implements IDisposable

    ''' <summary>
    ''' Field initializers run in order, so NewInstall clears the registry and folders and records
    ''' the new install before UserSetup is asked for the user data path.
    ''' </summary>
    Private ReadOnly Install As String = SetupFixture.NewInstall()
    Private ReadOnly Data As String = New UserSetup().UserDataPath

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Removes the registry trees, COM entries and user folders the test wrote, and this test's
        ' install folder.
        SetupFixture.Clean(Install)
    End Sub

    <Fact>
    Public Sub SetupRunsOnceForEachInstallVersion()
        ' The same add-in is registered for the machine and for the user, with a COM file that
        ' exists; setup must drop the user copy and keep the machine one.
        Dim addIn As String = "SOFTWARE\CallaNia\BRIVORIO\AddIns\Dup.Connect"
        Registry.LocalMachine.CreateSubKey(addIn).SetValue("LoadBehavior", 3)
        Registry.CurrentUser.CreateSubKey(addIn).SetValue("LoadBehavior", 3)
        SetupFixture.RegisterComFile("Dup.Connect", Path.Combine(Install, "prog", "esprit.exe"))
        ' A seed database placed in the install's technology tree; setup copies it into the user
        ' data folder, recognised afterwards by its text "seed".
        Dim seed As String = Path.Combine(Install, "Data", "Technology", "Fenrilia", "CYBERIO", "UFenrilia-EDM_Metric.mdb")
        Directory.CreateDirectory(Path.GetDirectoryName(seed))
        File.WriteAllText(seed, "seed")

        SetupFixture.Run("/setup")

        Assert.Null(Registry.CurrentUser.OpenSubKey(addIn))
        Assert.NotNull(Registry.LocalMachine.OpenSubKey(addIn))
        Assert.True(Directory.Exists(Data & "\Technology\LastUserSettings"))
        Assert.Equal(Data & "\NC_Files", SetupFixture.UserPath("NCfilesDir"))
        Assert.Equal("seed", File.ReadAllText(Data & "\UFenrilia-EDM_Metric.mdb"))
        Dim v As FileVersionInfo = FileVersionInfo.GetVersionInfo(Path.Combine(Install, "prog", "esprit.exe"))
        ' The user version is the copied program's file version as four dotted parts, such as
        ' 1.2.3.4.
        Assert.Equal(String.Join(".", v.FileMajorPart, v.FileMinorPart, v.FileBuildPart, v.FilePrivatePart), SetupFixture.UserVersion())

        ' The same install version again: nothing is redone.
        Directory.Delete(Data & "\Post")
        SetupFixture.Run("/setup")
        Assert.False(Directory.Exists(Data & "\Post"))
    End Sub

    <Fact>
    Public Sub ResetDefaultsPutsEveryLocationBack()
        ' A user-chosen post folder that the reset must overwrite.
        SetupFixture.SetUserPath("PostDir", "/elsewhere")

        SetupFixture.Run("/resetdefaults")

        Assert.Equal(Data & "\Post", SetupFixture.UserPath("PostDir"))
        ' Install ends with "/", so these expected values are the install folder followed directly
        ' by the relative program and VBA paths.
        Assert.Equal(Install & "prog\wdnc.exe", SetupFixture.UserPath("DNC Program"))
        Assert.Equal(Install & "Data\VBAProjects\Default.vba", SetupFixture.UserPath("VbaProjects"))
        ' The reset recreates the Post folder but makes no Documents folder.
        Assert.True(Directory.Exists(Data & "\Post"))
        Assert.False(Directory.Exists(Data & "\Documents"))
    End Sub

    <Fact>
    Public Sub SetupWithoutVersionCheckKeepsChosenLocationsAndFillsEmptyOnes()
        SetupFixture.SetUserPath("PostDir", "/elsewhere")

        SetupFixture.Run("/setupnoversioncheck")

        Assert.Equal("/elsewhere", SetupFixture.UserPath("PostDir"))
        Assert.Equal(Data & "\Tools", SetupFixture.UserPath("Tool List Files"))
        Assert.NotEqual("0.0.0.0", SetupFixture.UserVersion())
    End Sub

    <Fact>
    Public Sub VendorTechnologyFolderIsMadeOnlyWhereTheInstallHasOne()
        ' Only one vendor folder exists in the install's technology tree, so only that one may be
        ' mirrored into the user data; another vendor's folder must not appear.
        Directory.CreateDirectory(Path.Combine(Install, "Data", "Technology", "Fanuc"))

        ' CreateUserFolders reports True once it has made the folders.
        Assert.True(New UserSetup().CreateUserFolders())

        Assert.True(Directory.Exists(Data & "\Technology\Fanuc"))
        Assert.False(Directory.Exists(Data & "\Technology\Hitachi"))
    End Sub

    <Fact>
    Public Sub EmbeddedInstallGetsItsOwnFoldersAndVbaProject()
        ' The Setup key switches embedded mode on, with company and application names that shape
        ' the data path; UserDataPath is read after the key is written, so it already reflects
        ' them.
        Dim setupKey As RegistryKey = Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup")
        setupKey.SetValue("Embedded", "1")
        setupKey.SetValue("UserFolderCompanyName", "Co")
        setupKey.SetValue("UserFolderApplicationName", "App")
        Dim vba As String = Path.Combine(Install, "Data", "VBAProjects", "Default.vba")
        Directory.CreateDirectory(Path.GetDirectoryName(vba))
        File.WriteAllText(vba, "vba")
        Dim embeddedData As String = New UserSetup().UserDataPath

        SetupFixture.Run("/setupnoversioncheck")

        ' The embedded data path ends in company\application\Data, and Clean removes the company
        ' folder afterwards.
        Assert.EndsWith("\Co\App\Data", embeddedData)
        Assert.True(Directory.Exists(embeddedData & "\OptionModels\Holders"))
        ' The install's default VBA project is copied into the embedded data folder, and the
        ' location points at the copy.
        Assert.Equal(embeddedData & "\VBAProjects\Default.vba", SetupFixture.UserPath("VbaProjects"))
        Assert.Equal("vba", File.ReadAllText(embeddedData & "\VBAProjects\Default.vba"))
    End Sub

    <Fact>
    Public Sub AddInCleanupKeepsOnlyEntriesThatLoadAndWhoseFileExists()
        Dim root As String = "SOFTWARE\CallaNia\BRIVORIO\"
        Dim present As String = Path.Combine(Install, "prog", "esprit.exe")
        ' Own and Gone load with LoadBehavior 3, while NoLoad has no LoadBehavior value at all.
        For Each name As String In New String() {"Own.Connect", "Gone.Connect", "NoLoad.Connect"}
            Dim k As RegistryKey = Registry.CurrentUser.CreateSubKey(root & "AddIns\" & name)
            If name <> "NoLoad.Connect" Then k.SetValue("LoadBehavior", 3)
        Next
        ' The extension gets no COM registration, unlike the three add-ins.
        Registry.CurrentUser.CreateSubKey(root & "Extensions\Plain.Ext").SetValue("LoadBehavior", 1)
        SetupFixture.RegisterComFile("Own.Connect", present)
        SetupFixture.RegisterComFile("NoLoad.Connect", present)
        ' Gone's registered file does not exist in the install.
        SetupFixture.RegisterComFile("Gone.Connect", Path.Combine(Install, "prog", "missing.dll"))

        Call New UserSetup().FixAddInRegistryEntries()

        ' Only the entry that loads and whose file exists is kept; the unregistered extension is
        ' removed as well.
        Assert.NotNull(Registry.CurrentUser.OpenSubKey(root & "AddIns\Own.Connect"))
        Assert.Null(Registry.CurrentUser.OpenSubKey(root & "AddIns\Gone.Connect"))
        Assert.Null(Registry.CurrentUser.OpenSubKey(root & "AddIns\NoLoad.Connect"))
        Assert.Null(Registry.CurrentUser.OpenSubKey(root & "Extensions\Plain.Ext"))
    End Sub

    <Fact>
    Public Sub HelpNamesTheSwitchesAndOnlyOneKnownSwitchIsActedOn()
        ' Dialogs answers each message box with OK and records it, so Main runs without a user.
        Using d As New Dialogs(DialogResult.OK)
            ' Without a switch, Main shows the help message naming the switches.
            StartUp.Main(New String() {})
            Assert.Single(d.Shown)
            Assert.Contains("RunOnceSetup Help|", d.Shown(0))
            Assert.Contains("/setupnoversioncheck", d.Shown(0))
            Assert.Contains("/resetdefaults", d.Shown(0))

            ' Two switches at once, and an unknown switch, each show nothing and do nothing, so
            ' the help message stays the only one.
            StartUp.Main(New String() {"/setup", "/resetdefaults"})
            StartUp.Main(New String() {"/install"})
            Assert.Single(d.Shown)
        End Using
        ' None of these runs made the user data folder.
        Assert.False(Directory.Exists(Data))
    End Sub
End Class

''' <summary>
''' A fresh install folder (the host's program under prog, with a file version) named as CurrentPath in the
''' registry, and the user's settings and data folders cleared.
''' </summary>
Friend Module SetupFixture
    ''' <summary>
    ''' The user's file locations live under this key; UserPath and SetUserPath read and write it.
    ''' </summary>
    Private Const UserKey As String = "SOFTWARE\D.P.Technology\esprit\esprit"

    ''' <param name="ProgFolder">042 names it "prog", 044 "Prog"; Mono tells them apart.</param>
    Function NewInstall(Optional ByVal ProgFolder As String = "prog") As String
        ' Clean(Nothing) clears registry keys and user folders left by any earlier test without
        ' deleting an install folder.
        Clean(Nothing)
        ' The folder name is unique per call and ends with "/", which callers rely on when they
        ' append relative paths.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "install-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(Path.Combine(dir, ProgFolder))
        ' The test assembly is copied as the host program, so setup finds a real file version to
        ' read.
        File.Copy(GetType(UserSetup).Assembly.Location, Path.Combine(dir, ProgFolder, "esprit.exe"))
        ' CurrentPath points setup at this install folder.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", dir)
        Return dir
    End Function

    Sub Clean(ByVal install As String)
        For Each key As String In New String() {"SOFTWARE\D.P.Technology", "SOFTWARE\CallaNia"}
            ' Passing False lets a missing tree be skipped without an exception.
            Registry.CurrentUser.DeleteSubKeyTree(key, False)
            Registry.LocalMachine.DeleteSubKeyTree(key, False)
        Next
        ' GetSubKeyNames returns an array first, so keys can be deleted inside the loop; every
        ' class name ending in .Connect or .Ext and the whole CLSID key go, which undoes
        ' RegisterComFile.
        For Each key As String In Registry.ClassesRoot.GetSubKeyNames()
            If key.EndsWith(".Connect") OrElse key.EndsWith(".Ext") OrElse key = "CLSID" Then Registry.ClassesRoot.DeleteSubKeyTree(key, False)
        Next
        Dim personal As String = Environment.GetFolderPath(Environment.SpecialFolder.Personal)
        ' The two company folders the tests write under the Personal folder are removed with their
        ' contents.
        For Each company As String In New String() {"DP Technology", "Co"}
            If Directory.Exists(Path.Combine(personal, company)) Then Directory.Delete(Path.Combine(personal, company), True)
        Next
        ' Passing Nothing skips the install folder, as NewInstall needs.
        If install IsNot Nothing AndAlso Directory.Exists(install) Then Directory.Delete(install, True)
    End Sub

    Sub Run(ByVal switch As String)
        ' The switch reaches the setup program's entry point inside this process as its single
        ' command-line argument.
        StartUp.Main(New String() {switch})
    End Sub

    ''' <summary>Registers a COM class name whose InprocServer32 file is the given path.</summary>
    Sub RegisterComFile(ByVal name As String, ByVal file As String)
        ' A fresh braced GUID per call gives each name its own class id.
        Dim clsid As String = Guid.NewGuid().ToString("B")
        ' Two keys link the name to its file: name\CLSID holds the id, and
        ' CLSID\{id}\InprocServer32 holds the path.
        Registry.ClassesRoot.CreateSubKey(name & "\CLSID").SetValue("", clsid)
        Registry.ClassesRoot.CreateSubKey("CLSID\" & clsid & "\InprocServer32").SetValue("", file)
    End Sub

    Function UserPath(ByVal valueName As String) As String
        Return CStr(Registry.CurrentUser.OpenSubKey(UserKey).GetValue(valueName))
    End Function

    Sub SetUserPath(ByVal valueName As String, ByVal value As String)
        Registry.CurrentUser.CreateSubKey(UserKey).SetValue(valueName, value)
    End Sub

    Function UserVersion() As String
        Return CStr(Registry.CurrentUser.OpenSubKey("SOFTWARE\D.P.Technology\ESPRIT").GetValue("CurrentUserVersion", "0.0.0.0"))
    End Function

    ''' <summary>Runs this thread's messages until the condition holds; False when it does not within the time.</summary>
    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 20000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' The condition is checked before the clock, so one that already holds returns True at
        ' once; otherwise it polls every 20 ms while pumping messages and gives up after the given
        ' time, 20000 ms by default.
        While Not condition()
            If watch.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Return True
    End Function
End Module

''' <summary>
''' While alive, answers each message box that this thread shows (through a WinForms timer that
''' ticks inside the box's modal loop), records it as "caption|text", and hands every other window
''' of this thread once to OnWindow.
''' </summary>
Friend Class Dialogs
    Implements IDisposable

    ''' <summary>
    ''' One "caption|text" entry per answered message box, in the order they appeared.
    ''' </summary>
    Public ReadOnly Shown As New List(Of String)
    Private ReadOnly m_Answer As DialogResult
    Private ReadOnly m_OnWindow As Action(Of Form)
    ''' <summary>
    ''' Forms handled already; HashSet.Add returns False for them, so each window is answered or
    ''' handed over once.
    ''' </summary>
    Private ReadOnly m_Seen As New HashSet(Of Form)
    ''' <summary>
    ''' A WinForms timer ticks on this thread's message loop, which keeps running inside a modal
    ''' box, so a box is answered while MessageBox.Show is still waiting.
    ''' </summary>
    Private ReadOnly m_Timer As New System.Windows.Forms.Timer With {.Interval = 200}

    Public Sub New(ByVal answer As DialogResult, Optional ByVal onWindow As Action(Of Form) = Nothing)
        m_Answer = answer
        m_OnWindow = onWindow
        AddHandler m_Timer.Tick, AddressOf Tick
        m_Timer.Start()
    End Sub

    Private Sub Tick(ByVal sender As Object, ByVal e As EventArgs)
        ' OpenForms is copied first because answering a box closes it and changes the collection.
        For Each f As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' Forms of another thread, hidden forms and forms already seen are skipped.
            If f.InvokeRequired OrElse Not f.Visible OrElse Not m_Seen.Add(f) Then Continue For
            If f.GetType().Name = "MessageBoxForm" Then
                ' The box's text sits in a private field read by reflection; its caption is the
                ' form's Text.
                Dim text As FieldInfo = f.GetType().GetField("msgbox_text", BindingFlags.NonPublic Or BindingFlags.Instance)
                Shown.Add(f.Text & "|" & CStr(text.GetValue(f)))
                ' Setting DialogResult on the modal box closes it and makes MessageBox.Show return
                ' that answer.
                f.DialogResult = m_Answer
            ElseIf m_OnWindow IsNot Nothing Then
                Dim window As Form = f
                ' BeginInvoke lets Tick finish before the callback runs from the message loop; the
                ' callback may open further boxes, which later ticks answer.
                f.BeginInvoke(New MethodInvoker(Sub() m_OnWindow(window)))
            End If
        Next
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Once the timer is disposed, no further boxes are answered.
        m_Timer.Dispose()
    End Sub
End Class
