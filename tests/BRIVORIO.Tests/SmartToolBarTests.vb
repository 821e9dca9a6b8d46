Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.SmartToolBar
Imports CamHost
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

' 021: the smart toolbar as the host connects it (LoadToolBar.OnConnection with the application)
' on the host stand-in's documents (stubs/Host/Samples/smarttoolbar.xml, smarttoolbar-lathe.xml):
' the toolbar built from bin/ToolBarAddin.ini for the machining type, its mode buttons, the host
' toolbars it shows, the View menu entry, the Customize window and the host's document events.
<Collection("Registry")>
Public Class SmartToolBarTests
    Implements IDisposable

    ''' <summary>
    ''' The add-in's own settings; removed before and after each test so remembered modes and
    ''' positions do not carry over.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\AddInSettings\BRIVORIO.SmartToolBar"
    ''' <summary>
    ''' The toolbar definition in the test folder; Ini keeps its original text so Dispose can write
    ''' it back after a test edits it.
    ''' </summary>
    Private ReadOnly IniFile As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "ToolBarAddin.ini")
    Private ReadOnly Ini As String
    Private ReadOnly App As New HostApplication()
    Private ReadOnly AddIn As New LoadToolBar()
    ''' <summary>
    ''' Passed by reference as the custom argument of every connect and disconnect call.
    ''' </summary>
    Private Custom As Array = New Object() {}

    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        ' GeneralModule's shared state lives as long as the process, so it is reset before each
        ' test connects.
        GeneralModule.ESPRITSavageExit = False
        GeneralModule.Settings = Nothing
        Ini = File.ReadAllText(IniFile)
        ' Attach comes before the sample is opened, so the document is read through DocumentFile.
        DocumentFile.Attach(App)
        App.Open(Sample("smarttoolbar.xml"), Type.Missing)
        ' Connecting after startup builds the toolbar for the already open document.
        AddIn.OnConnection(App, AddInDesignerObjects.ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disconnects as on host shutdown, then restores the INI file and removes the .bak copy
        ' that customizing writes.
        AddIn.OnDisconnection(AddInDesignerObjects.ext_DisconnectMode.ext_dm_HostShutdown, Custom)
        File.WriteAllText(IniFile, Ini)
        File.Delete(Path.ChangeExtension(IniFile, ".bak"))
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        ' Samples are found one folder above the test's base directory.
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private Function Bar(ByVal name As String) As HostToolBar
        ' Returns Nothing when no toolbar has that name.
        Return App.HostToolBars.Cast(Of HostToolBar)().FirstOrDefault(Function(t) t.Name = name)
    End Function

    ''' <summary>The smart toolbar's buttons (separators left out).</summary>
    Private Function Buttons() As String()
        ' Only popup-button controls count, which leaves out the separators.
        Return Bar("Smart Toolbar").Cast(Of HostToolBarControl)().Where(Function(c) c.Type = espToolBarControl.espToolBarButtonPopup).Select(Function(c) c.Name).ToArray()
    End Function

    Private Function Button(ByVal name As String) As HostToolBarControl
        ' First throws when the smart toolbar has no control of that name.
        Return Bar("Smart Toolbar").Cast(Of HostToolBarControl)().First(Function(c) c.Name = name)
    End Function

    Private Sub Click(ByVal name As String)
        ' The click runs the button's command through the application, as a user's click would.
        App.RunCommand(Button(name).Command)
    End Sub

    Private Function Command(ByVal name As String) As Integer
        ' Last picks the most recently added command of that name, which matters once the add-in
        ' has connected more than once in a test.
        Return App.HostAddIn.Commands.Last(Function(c) c.Value = name).Key
    End Function

    Private Function State(ByVal commandId As Integer) As String
        Dim enabled, isChecked As Boolean
        ' QueryState fills both flags by reference; enabled and checked gives "enabled checked",
        ' neither gives "disabled".
        App.HostAddIn.QueryState(commandId, enabled, isChecked)
        Return If(enabled, "enabled", "disabled") & If(isChecked, " checked", "")
    End Function

    <Fact>
    Public Sub ConnectingBuildsTheToolbarForTheDocumentsMachiningType()
        ' The sample is a milling document: Milling is checked, and the entry "SolidMill - Mill
        ' Tools" stands between Geometry and Simulation.
        Assert.True(Bar("Smart Toolbar").Visible)
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidMill - Mill Tools", "Simulation"}, Buttons())
        Assert.Equal("enabled checked", State(Button("Milling").Command))
        Assert.Equal("enabled", State(Button("Turning").Command))
        ' Its bitmaps are taken out of the add-in into the host's temporary folder.
        Assert.True(File.Exists(Path.Combine(App.TempDir, "Images", "imgSolidMill.bmp")))
        ' Slashes are normalized so the comparison does not depend on how the temporary folder
        ' path mixes separators.
        Assert.Equal(Path.Combine(App.TempDir, "Images", "imgCommon.bmp"), Button("Common").SmallBitmap.Replace("\", "/").Replace("//", "/"))
        ' The View menu's toolbars popup gets its entry before its last item.
        Dim toolbars = CType(App.HostMenus(3), HostMenu).Cast(Of HostMenuItem)().Last().HostSubMenu
        Assert.Equal({"Smart Toolbar", "Customize..."}, toolbars.Cast(Of HostMenuItem)().Select(Function(i) i.Caption).ToArray())
    End Sub

    <Fact>
    Public Sub AModeButtonSwitchesTheDocumentAndTheToolbarFollows()
        ' A mode button sets both the document's machining mode and type, and the toolbar is
        ' rebuilt with the turning entry and Turning checked.
        Click("Turning")
        Assert.Equal(espMachiningMode.espTurn, App.HostDocument.MachiningMode)
        Assert.Equal(espMachiningType.espTurn, App.HostDocument.MachiningType)
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidTurn", "Simulation"}, Buttons())
        Assert.Equal("enabled checked", State(Button("Turning").Command))
        ' Wire EDM takes the last EDM mode, two-sided wire EDM at first, and remembers the one set.
        Click("Wire EDM")
        Assert.Equal(espMachiningMode.espWireEDMTwoSides, App.HostDocument.MachiningMode)
        ' In wire EDM mode the entries end at SolidWire, with no Simulation button.
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidWire"}, Buttons())
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey)
            ' The mode is stored as its integer value under LastEDMMode.
            Assert.Equal(CInt(espMachiningMode.espWireEDMTwoSides), CInt(key.GetValue("LastEDMMode")))
        End Using
    End Sub

    <Fact>
    Public Sub ADocumentWithOperationsKeepsItsMode()
        ' A document with operations rebuilds the toolbar for turning and disables Milling, whose
        ' click then leaves the mode as it was.
        App.Open(Sample("smarttoolbar-lathe.xml"), Type.Missing)
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidTurn", "Simulation"}, Buttons())
        Assert.Equal("disabled", State(Button("Milling").Command))
        Click("Milling")
        Assert.Equal(espMachiningMode.espTurn, App.HostDocument.MachiningMode)
    End Sub

    <Fact>
    Public Sub AnEntryShowsItsHostToolbarAndChildNextToTheSmartToolbar()
        Click("Common")
        Dim smart = Bar("Smart Toolbar")
        Dim common = Bar("Common")
        Assert.True(common.Visible)
        ' The shown toolbar's top equals the smart toolbar's bottom: a smart toolbar at top 0 with
        ' height 30 puts it at 30.
        Assert.Equal(smart.Top + smart.Height, common.Top)
        Assert.Equal("enabled checked", State(Button("Common").Command))
        ' A combined entry hides the toolbar shown before and shows both of its toolbars, with the
        ' child placed right under the smart toolbar.
        Click("SolidMill - Mill Tools")
        Assert.False(common.Visible)
        Assert.True(Bar("SolidMill").Visible)
        Assert.True(Bar("Mill Tools").Visible)
        Assert.Equal(smart.Top + smart.Height, Bar("Mill Tools").Top)
        ' The entry is remembered, to be shown again when the toolbar is built again.
        Assert.Equal("SolidMill", GeneralModule.Settings.LastName)
    End Sub

    <Fact>
    Public Sub TheViewMenuEntryShowsAndHidesTheToolbar()
        ' The View command's state follows the toolbar: enabled and checked while shown, only
        ' enabled while hidden.
        Dim view = Command("CmdViewSmartToolbar")
        Assert.Equal("enabled checked", State(view))
        App.RunCommand(view)
        Assert.False(Bar("Smart Toolbar").Visible)
        Assert.Equal("enabled", State(view))
        ' While it is hidden a mode change leaves it as it is.
        Click("Turning")
        ' Still the milling set after switching to Turning.
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidMill - Mill Tools", "Simulation"}, Buttons())
        App.RunCommand(view)
        Assert.True(Bar("Smart Toolbar").Visible)
    End Sub

    Private Sub Customize(ByVal answer As DialogResult)
        ' On the Customize window the handler picks Mold from the host list, adds it and leaves;
        ' answer replies to the message box shown while leaving, Yes keeping the change and No
        ' dropping it.
        Using New Dialogs(answer, Sub(w)
                                      Dim c = CType(w, CustomizeAddin)
                                      c.ESPRITToolBar.SelectedIndex = c.ESPRITToolBar.Items.IndexOf("Mold")
                                      c.AddToolBar.PerformClick()
                                      c.FakeExit.PerformClick()
                                  End Sub)
            ' The ToolBarAddin1 command opens the Customize window.
            App.RunCommand(Command("ToolBarAddin1"))
        End Using
    End Sub

    <Fact>
    Public Sub CustomizingAddsAnEntryAndRewritesTheIniFile()
        Customize(DialogResult.Yes)
        ' Mold is inserted after Common, the INI file gains its entry and the .bak file keeps the
        ' text it had before.
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Mold", "Geometry", "SolidMill - Mill Tools", "Simulation"}, Buttons())
        Assert.Contains("Name=Mold", File.ReadAllText(IniFile))
        Assert.Equal(Ini, File.ReadAllText(Path.ChangeExtension(IniFile, ".bak")))
    End Sub

    <Fact>
    Public Sub CustomizingWithoutSavingPutsBackTheIniFile()
        Customize(DialogResult.No)
        ' Dropping the change puts the INI file back, and the toolbar keeps its seven entries.
        Assert.Equal(Ini, File.ReadAllText(IniFile))
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidMill - Mill Tools", "Simulation"}, Buttons())
    End Sub

    <Fact>
    Public Sub AnEntryNamingNoHostToolbarIsLeftOut()
        ' The connected add-in is disconnected first, so only the new instance builds the toolbar
        ' from the edited file.
        AddIn.OnDisconnection(AddInDesignerObjects.ext_DisconnectMode.ext_dm_UserClosed, Custom)
        ' The match includes the trailing vbLf, so only the exact "Index=6" line changes; that
        ' entry, Geometry, then names no host toolbar and is dropped.
        File.WriteAllText(IniFile, Ini.Replace("Index=6" & vbLf, "Index=No such toolbar" & vbLf))
        Dim again As New LoadToolBar()
        again.OnConnection(App, AddInDesignerObjects.ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "SolidMill - Mill Tools", "Simulation"}, Buttons())
        again.OnDisconnection(AddInDesignerObjects.ext_DisconnectMode.ext_dm_UserClosed, Custom)
        ' The original add-in is connected again, so Dispose disconnects an add-in that is
        ' connected.
        AddIn.OnConnection(App, AddInDesignerObjects.ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
    End Sub

    <Fact>
    Public Sub AnEntryWhoseChildToolbarIsNotFoundKeepsItsToolbar()
        ' Index2=0 is what Customize writes for a child it does not find; 99 names no host toolbar.
        For Each child In {"0", "99"}
            AddIn.OnDisconnection(AddInDesignerObjects.ext_DisconnectMode.ext_dm_UserClosed, Custom)
            File.WriteAllText(IniFile, Ini.Replace("Index2=14" & vbLf, "Index2=" & child & vbLf))
            Dim again As New LoadToolBar()
            again.OnConnection(App, AddInDesignerObjects.ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
            Assert.Equal({"Milling", "Turning", "Wire EDM", "Common", "Geometry", "SolidMill", "Simulation"}, Buttons())
            again.OnDisconnection(AddInDesignerObjects.ext_DisconnectMode.ext_dm_UserClosed, Custom)
            AddIn.OnConnection(App, AddInDesignerObjects.ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
        Next
    End Sub

    <Fact>
    Public Sub OpeningAnotherDocumentRebuildsAndQuittingSavesThePlace()
        ' Opening the lathe document swaps the milling entry for SolidTurn.
        App.Open(Sample("smarttoolbar-lathe.xml"), Type.Missing)
        Assert.Contains("SolidTurn", Buttons())
        App.[New](Type.Missing)
        Bar("Smart Toolbar").Left = 120
        Bar("Smart Toolbar").Top = 80
        ' Quitting stores the toolbar's left, top and visibility in the settings key, visibility
        ' as 1.
        App.Quit()
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey)
            Assert.Equal(120, CInt(key.GetValue("ToolBarLeft")))
            Assert.Equal(80, CInt(key.GetValue("ToolBarTop")))
            Assert.Equal(1, CInt(key.GetValue("ToolBarVisible")))
        End Using
    End Sub

#Region "Customize: remove and move"
    <Fact>
    Public Sub CustomizingRemovesAndMovesEntriesTheFirstUpToTheEnd()
        ' The handler deletes Geometry, moves Simulation up three times, then moves the first item
        ' up, which sends it to the end; the save question is answered Yes.
        Using New Dialogs(DialogResult.Yes, Sub(w)
                                                Dim c = CType(w, CustomizeAddin)
                                                c.AddinToolBar.SelectedIndex = c.AddinToolBar.Items.IndexOf("Geometry")
                                                c.DeleteToolBar.PerformClick()
                                                c.AddinToolBar.SelectedIndex = c.AddinToolBar.Items.IndexOf("Simulation")
                                                For i = 1 To 3
                                                    c.MoveUp.PerformClick()
                                                Next
                                                c.AddinToolBar.SelectedIndex = 0
                                                c.MoveUp.PerformClick()
                                                c.FakeExit.PerformClick()
                                            End Sub)
            App.RunCommand(Command("ToolBarAddin1"))
        End Using
        ' Geometry is gone from both the toolbar and the INI file, Simulation now stands before
        ' the milling entry, and Common comes last.
        Assert.Equal({"Milling", "Turning", "Wire EDM", "Simulation", "SolidMill - Mill Tools", "Common"}, Buttons())
        Assert.DoesNotContain("Name=Geometry", File.ReadAllText(IniFile))
    End Sub
#End Region

End Class
