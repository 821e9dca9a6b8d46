Imports System.IO
Imports BRIVORIO.CYBERIOManagerUI
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports Xunit
Imports R = BRIVORIO.CYBERIOManagerUI.My.Resources.Resources

''' <summary>
''' The knowledge-base manager program (011) and the windows of 012 it opens: its switches, the
''' manager window, security, options, the whole-base import/export and the connection window, on
''' the knowledge base of the SQL Server stand-in. The windows are driven on the test thread by
''' WindowDriver, which closes every window at its time limit.
''' </summary>
<Collection("Registry")>
Public Class CYBERIOManagerCoreTests
    Implements IDisposable

    ''' <summary>
    ''' Eight hex characters from a new GUID. They are appended to the names this class seeds, such
    ''' as the standard name and the user name. That keeps one test's rows apart from rows that
    ''' other runs leave in the shared knowledge base.
    ''' </summary>
    Private ReadOnly m_Suffix As String = Guid.NewGuid().ToString("N").Substring(0, 8)
    ''' <summary>
    ''' Paths handed out by TempFile. Dispose deletes whichever of them exist at the end of the
    ''' test.
    ''' </summary>
    Private ReadOnly m_Files As New List(Of String)

    ''' <summary>
    ''' xUnit builds a new instance for each test, so this runs before every test. It makes sure the
    ''' knowledge base is ready before any window or program is started.
    ''' </summary>
    Public Sub New()
        KnowledgeBase.Ensure()
        ' The setup language, as the host's installer writes it.
        Using setup As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup")
            ' The value is written only when absent, so a LanguageID already in the registry is
            ' left untouched.
            If setup.GetValue("LanguageID") Is Nothing Then setup.SetValue("LanguageID", 1033)
        End Using
    End Sub

    ''' <summary>
    ''' Removes the files the program wrote to the handed-out paths. The existence check is needed
    ''' because TempFile only names a file, and a path may never have been written, for example the
    ''' missing import file.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each f As String In m_Files
            If File.Exists(f) Then File.Delete(f)
        Next
    End Sub

    ''' <summary>
    ''' Builds a unique path in the temp folder, such as kbcore-&lt;32 hex digits&gt;.cyberio_bak,
    ''' without creating the file. The path is recorded so Dispose cleans up whatever the program
    ''' writes there.
    ''' </summary>
    Private Function TempFile(ByVal extension As String) As String
        Dim f As String = Path.Combine(Path.GetTempPath(), "kbcore-" & Guid.NewGuid().ToString("N") & extension)
        m_Files.Add(f)
        Return f
    End Function

    ''' <summary>
    ''' Calls the program's entry point in-process with the given switches as its arguments. It is
    ''' Friend Shared so the setup tests can reuse it. Any window or message box it raises is met by
    ''' the WindowDriver open at the time.
    ''' </summary>
    Friend Shared Sub RunProgram(ByVal ParamArray args() As String)
        BRIVORIO.CYBERIOManager.StartUp.main(args)
    End Sub

    ''' <summary>
    ''' Uses a fresh Standards collection on each call, so the names reflect the rows as they are
    ''' now, after raw SQL deletes or imports.
    ''' </summary>
    Private Shared Function StandardNames() As List(Of String)
        Dim standards As New Standards()
        standards.Fill()
        Return standards.GetNames()
    End Function

    ''' <summary>
    ''' Saves a new standard with a fresh Id and the name "Core " plus the suffix. Tests later
    ''' delete it by Id through SQL and look it up again by name.
    ''' </summary>
    Private Function SeedStandard() As Standard
        Dim standards As New Standards()
        Dim std As New Standard(Guid.NewGuid(), "Core " & m_Suffix)
        standards.Add(std)
        standards.SaveChanges()
        Return std
    End Function

#Region "The program's switches"

    ''' <summary>
    ''' The help switch must produce exactly one message box, and that message names the other
    ''' switches.
    ''' </summary>
    <Fact>
    Public Sub HelpSwitchListsTheSwitches()
        Using driver As New WindowDriver()
            RunProgram("/?")
            driver.Check()
            Assert.Single(driver.Messages)
            Assert.Contains("/SecurityManager", driver.Messages(0))
            Assert.Contains("/DBSetupSilent", driver.Messages(0))
        End Using
    End Sub

    ''' <summary>
    ''' Each program run gets two window switches, and only the window of the second is expected to
    ''' open. The switch names are matched regardless of case, since /securitymanager and
    ''' /KBMOPTIONS are mixed.
    ''' </summary>
    <Fact>
    Public Sub TheLastWindowSwitchWins()
        Dim opened As New List(Of String)
        Using driver As New WindowDriver()
            For Each name As String In New String() {"frmSpeedsFeeds", "frmSecurityManager", "frmSettingsManager"}
                ' A handler is registered for every candidate window. A window opened by the
                ' losing switch would therefore be recorded too and break the equality below.
                driver.OnWindow(name, Sub(f)
                                          opened.Add(f.GetType().Name)
                                          f.Close()
                                      End Sub)
            Next
            RunProgram("/speedfeedmanager", "/securitymanager")
            RunProgram("/securitymanager", "/KBMOPTIONS")
            driver.Check()
        End Using
        ' The first run opens the security manager, not the speeds-and-feeds window. The second
        ' run opens the options window, not the security manager. The order of the list follows
        ' the order of the runs.
        Assert.Equal(New String() {"frmSecurityManager", "frmSettingsManager"}, opened.ToArray())
    End Sub

    <Fact>
    Public Sub SilentExportAndImportBringBackARemovedStandard()
        ' Filling the standards asks for the product licence, whose refusal is a message box.
        Using driver As New WindowDriver(60)
            ' The seeded standard is what the full export must carry and the later import must
            ' restore.
            Dim std As Standard = SeedStandard()
            Dim backup As String = TempFile(".cyberio_bak")
            RunProgram("/importexportsilent", "/e", backup)
            Assert.True(File.Exists(backup))
            Dim security As String = TempFile(".cyberio_bak")
            ' The same export with /ProcessSecurityData. This file is expected to lack standards,
            ' so importing it alone must not restore the deleted row.
            RunProgram("/importexportsilent", "/e", security, "/ProcessSecurityData")
            ' Removes the standard straight through SQL, so only the import can bring it back.
            KnowledgeBase.Query("DELETE FROM tblPartMaterialStandard WHERE fldNameIdentifierId_tblPartMaterialStandard = @id", New SqlClient.SqlParameter("@id", std.Id))
            Assert.DoesNotContain(std.Name, StandardNames())
            ' A category switch narrows the export to that category.
            RunProgram("/importexportsilent", "/i", security)
            Assert.DoesNotContain(std.Name, StandardNames())
            ' The import switch wins over export; 011 preserves what the knowledge base holds.
            RunProgram("/importexportsilent", "/e", TempFile(".cyberio_bak"), "/i", backup)
            Assert.Contains(std.Name, StandardNames())
        End Using
    End Sub

#End Region

#Region "Manager window"

    ''' <summary>
    ''' Opens the manager window for server host1 and drives its menus from the handler. Everything
    ''' the handler reads is copied into locals, because the assertions run after the window has
    ''' closed.
    ''' </summary>
    <Fact>
    Public Sub ManagerWindowOpensChildWindowsAndKeepsTheLicenceCheck()
        Dim groups As Integer = 0
        Dim children As New List(Of String)
        Dim server As String = Nothing
        Using driver As New WindowDriver(60)
            driver.Answer = DialogResult.OK
            driver.OnWindow("frmMain", Sub(f)
                                           Dim main As frmMain = CType(f, frmMain)
                                           groups = main.UltraExplorerBar1.Groups.Count
                                           ' m_Server is private, so reflection is used to confirm
                                           ' that the server passed to ShowManager reached the
                                           ' window.
                                           server = CStr(GetType(frmMain).GetField("m_Server", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(main))
                                           main.MenuItemSecurityManager.PerformClick()
                                           ' A second click must not open a second security
                                           ' manager. The children list below expects exactly one.
                                           main.MenuItemSecurityManager.PerformClick()
                                           ' Behind the product licence, which the licence stand-in refuses.
                                           main.MenuItemCuttingTools.PerformClick()
                                           main.MenuItemTileVertical.PerformClick()
                                           ' Only the security manager is expected here. The
                                           ' refused cutting-tools window must not appear, and its
                                           ' refusal shows up as a message, checked by the
                                           ' NotEmpty assertion.
                                           children.AddRange(main.MdiChildren.Select(Function(c) c.GetType().Name))
                                           main.MenuItemCloseAllWindows.PerformClick()
                                           ' Closing all children is waited for, with 5000 passed
                                           ' as the limit, before the main window itself is
                                           ' closed.
                                           WaitFor(Function() main.MdiChildren.Length = 0, 5000)
                                           main.Close()
                                       End Sub)
            Using ui As New UIManager()
                ui.ShowManager(7, "host1", 1433)
            End Using
            driver.Check()
            Assert.NotEmpty(driver.Messages)
        End Using
        ' The explorer bar is expected to hold four groups.
        Assert.Equal(4, groups)
        Assert.Equal("host1", server)
        Assert.Equal(New String() {"frmSecurityManager"}, children.ToArray())
    End Sub

#End Region

#Region "Security"

    ''' <summary>
    ''' Drives the security manager through logging in, enabling security and adding a user. The
    ''' Finally block turns security off again and removes the user, so later tests find security
    ''' disabled.
    ''' </summary>
    <Fact>
    Public Sub AdministratorLogsInEnablesSecurityAndAddsAUser()
        Dim user As String = "user" & m_Suffix
        Dim statusShown As String = Nothing
        Try
            Using driver As New WindowDriver(60)
                driver.Answer = DialogResult.OK
                driver.OnWindow("frmSecurityLogIn", Sub(f)
                                                        Dim login As frmSecurityLogIn = CType(f, frmSecurityLogIn)
                                                        login.TextBoxPassword.Text = "wrong"
                                                        ' The wrong password is tried first. The empty
                                                        ' password is the one the rest of the test relies on
                                                        ' to log in, since security can only be enabled
                                                        ' afterwards.
                                                        login.ButtonOK.PerformClick()
                                                        login.TextBoxPassword.Text = ""
                                                        login.ButtonOK.PerformClick()
                                                    End Sub)
                driver.OnWindow("frmAddUser", Sub(f)
                                                  Dim add As frmAddUser = CType(f, frmAddUser)
                                                  add.TextBoxUserName.Text = user
                                                  ' Selects the first permission entry so the add-user
                                                  ' form has a permission to save.
                                                  add.ComboBoxPermission.SelectedIndex = 0
                                                  add.ButtonOK.PerformClick()
                                              End Sub)
                driver.OnWindow("frmSecurityManager", Sub(f)
                                                          Dim sm As frmSecurityManager = CType(f, frmSecurityManager)
                                                          ' Adding a user before logging in is refused.
                                                          sm.MenuItemAddUser.PerformClick()
                                                          sm.ButtonApplyLogIn.PerformClick()
                                                          ' The security checkbox becomes enabled once the
                                                          ' login has gone through. The loop waits for that,
                                                          ' with 5000 as the limit, before reading the status
                                                          ' label.
                                                          WaitFor(Function() sm.CheckBoxSecurityEnabled.Enabled, 5000)
                                                          statusShown = sm.ToolStripStatusLabel2.Text
                                                          sm.CheckBoxSecurityEnabled.Checked = True
                                                          sm.MenuItemAddUser.PerformClick()
                                                          ' Refresh shows a confirmation prompt first. Its
                                                          ' text is asserted below.
                                                          sm.RefreshDataToolStripMenuItem.PerformClick()
                                                          sm.Close()
                                                      End Sub)
                Using ui As New UIManager()
                    ui.ShowSecurityManager()
                End Using
                driver.Check()
                ' Both resource messages must have appeared in some order among those the driver
                ' collected during the run.
                Assert.Contains(R.String148, driver.Messages)
                Assert.Contains(R.String140, driver.Messages)
                ' Refresh asks first, with the text it shares with the tool delete prompt.
                Assert.Contains("This cannot be undone." & vbCrLf & vbCrLf & "Do you want to continue?", driver.Messages)
            End Using
            Assert.Equal(R.String145, statusShown)
            Assert.True(Database.SecurityUtilities.GetSecurityStatus())
            Dim rows As DataTable = KnowledgeBase.Query("SELECT fldApplication_tblDatabaseUsers FROM tblDatabaseUsers WHERE fldpkId_tblDatabaseUsers = @name", New SqlClient.SqlParameter("@name", user))
            ' The new user gets one tblDatabaseUsers row for each row of tblApplication. For
            ' example, with three applications, three rows are expected under the user's name.
            Assert.Equal(KnowledgeBase.Query("SELECT * FROM tblApplication").Rows.Count, rows.Rows.Count)
        Finally
            ' Runs even when an assertion failed, so security is never left switched on for the
            ' next test.
            Database.SecurityUtilities.SetSecurityStatus(False)
            KnowledgeBase.Query("DELETE FROM tblDatabaseUsers WHERE fldpkId_tblDatabaseUsers = @name", New SqlClient.SqlParameter("@name", user))
        End Try
    End Sub

#End Region

#Region "Options"

    <Fact>
    Public Sub OptionsAreSavedOnOkAndNotOnCancel()
        ' Remembers the stored timeout so the Finally block can restore it.
        Dim before As Integer = New CYBERIOSettings.Settings().DataBase.ConnectionTimeOut
        ' The value to save always differs from the starting one: 42, or 43 when the timeout is
        ' already 42. This makes the saved-on-OK check meaningful.
        Dim wanted As Integer = If(before = 42, 43, 42)
        Try
            Using driver As New WindowDriver()
                driver.OnWindow("frmSettingsManager", Sub(f)
                                                          Dim sm As frmSettingsManager = CType(f, frmSettingsManager)
                                                          sm.NumericUpDownDatabaseTimeout.Value = wanted
                                                          ' OK is expected to persist the timeout. A new
                                                          ' Settings object reads it back below.
                                                          sm.ButtonOK.PerformClick()
                                                      End Sub)
                Using ui As New UIManager()
                    ui.ShowCYBERIOOptions()
                End Using
                driver.Check()
            End Using
            Assert.Equal(wanted, New CYBERIOSettings.Settings().DataBase.ConnectionTimeOut)
            Using driver As New WindowDriver()
                driver.OnWindow("frmSettingsManager", Sub(f)
                                                          Dim sm As frmSettingsManager = CType(f, frmSettingsManager)
                                                          sm.NumericUpDownDatabaseTimeout.Value = 100
                                                          ' Cancel after changing the value to 100 must leave
                                                          ' the stored value at the one saved before.
                                                          sm.ButtonCancel.PerformClick()
                                                      End Sub)
                Using ui As New UIManager()
                    ' This overload takes an argument and must honour Cancel the same way as the
                    ' one without.
                    ui.ShowCYBERIOOptions(0)
                End Using
                driver.Check()
            End Using
            Assert.Equal(wanted, New CYBERIOSettings.Settings().DataBase.ConnectionTimeOut)
        Finally
            Dim settings As New CYBERIOSettings.Settings()
            settings.DataBase.ConnectionTimeOut = before
            ' Puts the original timeout back whatever the assertions found.
            settings.Save()
        End Try
    End Sub

#End Region

#Region "Whole-base import and export"

    <Fact>
    Public Sub ImportExportWindowExportsTheKnowledgeBaseAndRefusesAMissingImportFile()
        Dim std As Standard
        ' The seeding runs under its own driver. Any window it raises is then handled there and
        ' does not count toward the next driver's messages, where Messages(0) must be the
        ' missing-file refusal.
        Using driver As New WindowDriver()
            std = SeedStandard()
        End Using
        Dim backup As String = TempFile(".cyberio_bak")
        Dim status As New List(Of String)
        Using driver As New WindowDriver(60)
            driver.Answer = DialogResult.OK
            driver.OnWindow("frmImportExport", Sub(f)
                                                   Dim ie As frmImportExport = CType(f, frmImportExport)
                                                   ' The first operation points at a path TempFile has
                                                   ' only named, so no such file exists. Its refusal is
                                                   ' expected to be the first message.
                                                   ie.ComboBoxOpType.SelectedIndex = 0
                                                   ie.TextBoxFilename.Text = TempFile(".cyberio_bak")
                                                   ie.ButtonApply.PerformClick()
                                                   ' Switches to the second operation and exports the
                                                   ' knowledge base into the backup path.
                                                   ie.ComboBoxOpType.SelectedIndex = 1
                                                   ie.TextBoxFilename.Text = backup
                                                   ie.ButtonApply.PerformClick()
                                                   Dim limit As DateTime = DateTime.Now.AddSeconds(40)
                                                   ' The export runs while events are pumped. The loop
                                                   ' waits up to 40 seconds for a status row whose
                                                   ' third column equals String533.
                                                   While Not ie.ListViewStatus.Items.Cast(Of ListViewItem)().Any(Function(i) i.SubItems(2).Text = R.String533) AndAlso DateTime.Now < limit
                                                       Application.DoEvents()
                                                       Threading.Thread.Sleep(20)
                                                   End While
                                                   ' The third column of each status row is collected
                                                   ' for the assertions that run after the window has
                                                   ' closed.
                                                   status.AddRange(ie.ListViewStatus.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text))
                                                   ie.Close()
                                               End Sub)
            Using ui As New UIManager()
                ui.ShowImportExport()
            End Using
            driver.Check()
            Assert.Equal(R.String475, driver.Messages(0))
        End Using
        Assert.True(File.Exists(backup))
        Assert.Contains(R.String529, status)
        Assert.Contains(R.String533, status)
        ' The file holds the standard: a silent import without preserving brings it back.
        KnowledgeBase.Query("DELETE FROM tblPartMaterialStandard WHERE fldNameIdentifierId_tblPartMaterialStandard = @id", New SqlClient.SqlParameter("@id", std.Id))
        Using driver As New WindowDriver(), ui As New UIManager()
            ' Only the fifth flag is set. The standard must come back from the exported file.
            ui.ImportSilent(backup, False, False, False, True, False, False, False, False, False, False, False)
            Assert.Contains(std.Name, StandardNames())
        End Using
    End Sub

#End Region

#Region "Connection"

    <Fact>
    Public Sub ConnectionWindowTestsTheServerAndSavesItOnOk()
        ' The real knowledge-base server. It is tested first, and then saved again on OK.
        Dim server As String = KnowledgeBase.Server
        ' A server that drops every connection, so the failing test is quick.
        Dim dropping As New Net.Sockets.TcpListener(Net.IPAddress.Loopback, 0)
        dropping.Start()
        Dim wrong As String = "127.0.0.1," & CType(dropping.LocalEndpoint, Net.IPEndPoint).Port
        Dim accept As AsyncCallback = Nothing
        ' The callback is declared first as Nothing so the lambda can refer to itself. It closes
        ' each accepted connection and waits for the next one. The empty Catch covers the accept
        ' that fails once the listener is stopped.
        accept = Sub(ar)
                     Try
                         dropping.EndAcceptTcpClient(ar).Close()
                         dropping.BeginAcceptTcpClient(accept, Nothing)
                     Catch ex As Exception
                     End Try
                 End Sub
        dropping.BeginAcceptTcpClient(accept, Nothing)
        Using driver As New WindowDriver(60)
            driver.Answer = DialogResult.OK
            driver.OnWindow("FRMConnection", Sub(f)
                                                 Dim c As FRMConnection = CType(f, FRMConnection)
                                                 For Each name As String In New String() {server, wrong}
                                                     ' Records the message count before each test click.
                                                     ' The loop then waits, up to 40 seconds, until that
                                                     ' click's result message has been added.
                                                     Dim shown As Integer = driver.Messages.Count
                                                     c.ComboBox1.Text = name
                                                     c.ButtonTest.PerformClick()
                                                     Dim limit As DateTime = DateTime.Now.AddSeconds(40)
                                                     While driver.Messages.Count = shown AndAlso DateTime.Now < limit
                                                         Application.DoEvents()
                                                         Threading.Thread.Sleep(20)
                                                     End While
                                                 Next
                                                 c.ComboBox1.Text = server
                                                 ' The real server is restored in the box before OK,
                                                 ' so that is the server saved.
                                                 c.ButtonOK.PerformClick()
                                             End Sub)
            Using ui As New UIManager()
                ui.ShowKnowledgebaseConnection()
            End Using
            driver.Check()
            ' One message per tested server: the success message for the real server first, then
            ' the invalid-connection message for the listener.
            Assert.Equal(2, driver.Messages.Count)
            Assert.Equal(R.SuccessfullyConnectedToTheCYBERIODatabaseOn & " " & server, driver.Messages(0))
            Assert.Equal(R.InvalidConnectionForTheKBMdatabaseOn & " " & wrong, driver.Messages(1))
        End Using
        dropping.Stop()
        ' OK must have stored the chosen server as the current one.
        Assert.Equal(server, IxriRia.CYBERIODefaults.CurrentServer)
    End Sub

#End Region

End Class

''' <summary>
''' The database setup (011's /dbsetupsilent, 012's setup window) on a knowledge base of its own:
''' .ci/test runs each class in a process with its own SQL Server stand-in, and the setup makes the
''' knowledge base's login and user anew and leaves the install registry pointing at its install.
''' </summary>
<Collection("Registry")>
Public Class CYBERIOManagerSetupTests
    Implements IDisposable

    ''' <summary>
    ''' As in the core tests, this runs before each test. It writes the language value only when
    ''' none is present.
    ''' </summary>
    Public Sub New()
        KnowledgeBase.Ensure()
        ' The setup language, as the host's installer writes it.
        Using setup As Microsoft.Win32.RegistryKey = Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup")
            If setup.GetValue("LanguageID") Is Nothing Then setup.SetValue("LanguageID", 1033)
        End Using
    End Sub

    ''' <summary>
    ''' Removes every install folder this test made, with all its contents. The existence check
    ''' skips folders already gone.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        For Each d As String In m_Installs
            If Directory.Exists(d) Then Directory.Delete(d, True)
        Next
    End Sub

#Region "Database setup"

    ''' <summary>
    ''' An install folder as the installer leaves it: the host's program (with a file version) under
    ''' prog, the knowledge base's files from bin/CYBERIOData, and the SQL Server stand-in registered
    ''' as the instance KBMSS.
    ''' </summary>
    Private Function NewInstall(ByVal withDataFile As Boolean) As String
        ' A unique folder under the temp path, with "/" appended so the stored CurrentPath ends in
        ' a separator.
        Dim install As String = Path.Combine(Path.GetTempPath(), "kbinstall-" & Guid.NewGuid().ToString("N")) & "/"
        Directory.CreateDirectory(install)
        Directory.CreateDirectory(Path.Combine(install, "prog"))
        ' The UI assembly is copied in as the host program. This gives the setup a file whose file
        ' version it can read.
        File.Copy(GetType(UIManager).Assembly.Location, Path.Combine(install, "prog", "esprit.exe"))
        Dim source As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "CYBERIOData")
        For Each f As String In Directory.GetFiles(source, "*", SearchOption.AllDirectories)
            ' Without the data file, every .cyberio_bak file is skipped. The setup window test
            ' uses that case.
            If Not withDataFile AndAlso f.EndsWith(".cyberio_bak") Then Continue For
            ' The code joins the names with backslashes, which MONO_IOMAP (set by .ci/test) maps.
            Dim target As String = Path.Combine(install, "CYBERIOData", f.Substring(source.Length + 1))
            Directory.CreateDirectory(Path.GetDirectoryName(target))
            File.Copy(f, target)
        Next
        ' The folder is recorded as soon as it exists, so Dispose removes it even if a later step
        ' throws.
        m_Installs.Add(install)
        Dim port As String = KnowledgeBase.Server.Split(","c)(1)
        With Microsoft.Win32.Registry.LocalMachine
            .CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", install)
            .CreateSubKey("SOFTWARE\CallaNia\ESPRIT").SetValue("CurrentPath", install)
            ' Registers the instance name, its TCP port and its service path. This lets the setup
            ' find the server through the registry.
            .CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL").SetValue("KBMSS", "MSSQL.KBMSS")
            .CreateSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\MSSQL.KBMSS\MSSQLServer\SuperSocketNetLib\Tcp\IPAll").SetValue("TcpPort", port)
            .CreateSubKey("SYSTEM\CurrentControlSet\Services\MSSQL$KBMSS").SetValue("ImagePath", "mono SqlServer.exe --port " & port)
        End With
        Return install
    End Function

    ''' <summary>
    ''' Install folders created by NewInstall, deleted in Dispose.
    ''' </summary>
    Private ReadOnly m_Installs As New List(Of String)

    ''' <summary>Runs 011's silent setup and answers its log, written to TEMP under the program's name.</summary>
    Private Shared Function SilentSetup() As String
        ' One second earlier than now, so a log written in the same second as the start still
        ' counts as recent.
        Dim started As DateTime = DateTime.Now.AddSeconds(-1)
        ' Windows always sets TEMP; Mono's test runs may not.
        If String.IsNullOrEmpty(Environment.GetEnvironmentVariable("TEMP")) Then Environment.SetEnvironmentVariable("TEMP", Path.GetTempPath())
        Using driver As New WindowDriver()
            CYBERIOManagerCoreTests.RunProgram("/dbsetupsilent")
            driver.Check()
            ' The silent setup must show no message box at all. Its results are read from the log
            ' instead.
            Assert.Empty(driver.Messages)
        End Using
        ' Returns the text of the first log written since the start that contains String547. First
        ' throws when there is no such log.
        Return Directory.GetFiles(Environment.GetEnvironmentVariable("TEMP"), "*.log").Where(Function(f) File.GetLastWriteTime(f) >= started).
            Select(Function(f) File.ReadAllText(f)).First(Function(t) t.Contains(R.String547))
    End Function

    Private Shared Function StoredBuild() As Integer
        ' The highest stored version. If the table were empty, CInt would fail on the null.
        Return CInt(KnowledgeBase.Query("SELECT MAX(fldVersion_tblDatabaseProperties) FROM tblDatabaseProperties").Rows(0)(0))
    End Function

    <Fact>
    Public Sub SilentSetupSwitchBringsTheKnowledgeBaseUpToTheInstalledBuild()
        Dim install As String = NewInstall(True)
        Dim version As Integer = FileVersionInfo.GetVersionInfo(Path.Combine(install, "prog", "esprit.exe")).FileMajorPart
        ' The stored version is set one above the program's major version. The setup must then
        ' bring it back to the installed build, checked by StoredBuild below.
        KnowledgeBase.Query("UPDATE tblDatabaseProperties SET fldVersion_tblDatabaseProperties = @v", New SqlClient.SqlParameter("@v", version + 1))
        Dim text As String = SilentSetup()
        Assert.Contains(R.String564, text)
        Assert.Contains(R.String522, text)
        Assert.Contains(R.String549, text)
        Assert.Equal(version, StoredBuild())
        ' Exactly one SQL login named cyberio must exist after setup.
        Assert.Equal(1, KnowledgeBase.Query("SELECT name FROM sys.server_principals WHERE name = @name AND type IN ('S')", New SqlClient.SqlParameter("@name", "cyberio")).Rows.Count)
        ' The data file's cutting cycles: one a number of the host's technology types, espNone left out.
        Assert.Equal([Enum].GetValues(GetType(EspritConstants.espTechnologyType)).Cast(Of Integer)().Distinct().Count() - 1, CInt(KnowledgeBase.Query("SELECT COUNT(*) FROM tblESPCuttingCycle").Rows(0)(0)))
        ' Run again: the user is made anew and the build is already the installed one.
        text = SilentSetup()
        ' On the second run, String567 must be absent because the stored build already matches.
        Assert.Contains(R.String609, text)
        Assert.Contains(R.String563, text)
        Assert.DoesNotContain(R.String567, text)
    End Sub

    <Fact>
    Public Sub SilentSetupWithoutTheInstancesServiceFailsThatStep()
        NewInstall(True)
        ' Deletes the instance-name value that NewInstall wrote. The step that looks it up must
        ' then report String579.
        Microsoft.Win32.Registry.LocalMachine.OpenSubKey("SOFTWARE\Microsoft\Microsoft SQL Server\Instance Names\SQL", True).DeleteValue("KBMSS")
        Assert.Contains(R.String579, SilentSetup())
    End Sub

    <Fact>
    Public Sub SetupWindowListsTheStepsAndReportsAMissingDataFile()
        ' No data file is copied, so the setup is expected to report it missing.
        NewInstall(False)
        Dim steps As New List(Of String)
        Using driver As New WindowDriver(90)
            driver.OnWindow("frmDBSetUp", Sub(f)
                                              Dim w As frmDBSetUp = CType(f, frmDBSetUp)
                                              Dim limit As DateTime = DateTime.Now.AddSeconds(80)
                                              ' The setup runs while events are pumped. The exit
                                              ' button becoming enabled marks the end, with a wait
                                              ' of up to 80 seconds.
                                              While Not w.ButtonExit.Enabled AndAlso DateTime.Now < limit
                                                  Application.DoEvents()
                                                  Threading.Thread.Sleep(20)
                                              End While
                                              steps.AddRange(w.ListViewStatus.Items.Cast(Of ListViewItem)().Select(Function(i) i.SubItems(2).Text))
                                              w.Close()
                                          End Sub)
            Using ui As New UIManager()
                ui.ShowDBSetupAutoRun_NoVersionCheck()
            End Using
            driver.Check()
        End Using
        ' On failure, the collected steps are listed one per line in the assertion message.
        Assert.True(steps.Contains(R.String576), String.Join(Environment.NewLine, steps))
        Assert.Contains(steps, Function(t) t.StartsWith(R.String552))
        Assert.Contains(R.String548, steps)
    End Sub

#End Region

End Class
