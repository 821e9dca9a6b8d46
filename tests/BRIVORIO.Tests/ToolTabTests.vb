Imports System.IO
Imports System.Reflection
Imports BRIVORIO.ToolTab
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The Tools tab (050) as the host joins it: the host stand-in's application opens the lathe sample
''' (two turrets, five tools, two operations) from its file, Commands.Show(App) puts the tab in the
''' project manager, and the tests use the tab's grid, menus and dialogs as its user does and check
''' the document. Tool rows look up their knowledge-base link, so the knowledge base is set up first.
''' </summary>
<Collection("Registry")>
Public Class ToolTabTests
    Implements IDisposable

    ''' <summary>
    ''' Deleted before each test so that no column, zoom or grid-line settings carry over; test
    ''' ColumnsZoomAndColoursAreCustomizedAndKept reads the values back from here after the tab is
    ''' disposed.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\ToolTab"
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Tab As New Commands()

    ''' <summary>
    ''' The steps run in a fixed order: the knowledge base, cleared settings, the document opened,
    ''' then the tab shown. The tab is built from the document that is open when Show is called.
    ''' </summary>
    Public Sub New()
        KnowledgeBase.Ensure()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        CamHost.DocumentFile.Attach(App)
        App.Open(Sample("tooltab.xml"), Type.Missing)
        ' The tab's settings text file under the host's temp directory is removed, so no sort
        ' state saved by an earlier test is applied.
        File.Delete(CType(App, Esprit.IDualApplication).TempDir & "User\ESPRIT.ToolTab\Settings.txt")
        ' Another test's file list on the clipboard (a string array) is one Mono cannot read back.
        Clipboard.Clear()
        ' The window is shown and given a fixed size, and pending messages are handled, so the
        ' grid has laid out its rows and headers before any test reads or clicks them.
        Tab.Show(App)
        Window.Show()
        Window.Size = New Size(900, 600)
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' Disposing the tab is also what writes its settings to the registry, which
        ' ColumnsZoomAndColoursAreCustomizedAndKept calls early to read them.
        Tab.Dispose()
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        ' The samples sit one directory above the test binaries, under stubs\Host\Samples.
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private ReadOnly Property Doc As CamHost.HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    Private ReadOnly Property Window As Form
        Get
            ' The tab's window is reached through the handle of the second project-manager tab
            ' (index 1) and turned back into its WinForms form.
            Return CType(Control.FromHandle(New IntPtr(App.HostProjectManager.HostPMTabs(1).HWND)), Form)
        End Get
    End Property

    Private ReadOnly Property Grid As ToolGrid
        Get
            ' Reached through the shared AddInApp, so this is the grid of the tab that the last
            ' Show created.
            Return Commands.AddInApp.ToolTab.ToolGrid
        End Get
    End Property

    ''' <summary>The grid as shown: per turret group its rows as "station:tool id" ("S4:" when empty).</summary>
    Private Function Shown() As String()
        ' Handling pending messages first lets grid refreshes from document events land before the
        ' rows are read. The top-level rows are the turret groups, and a station without a tool
        ' shows as "S4:".
        Application.DoEvents()
        Dim lines As New List(Of String)
        For Each g As UltraGridGroupByRow In Grid.UltraGrid1.Rows
            lines.Add(CStr(g.Value) & ": " & String.Join(" ", g.Rows.Cast(Of UltraGridRow)().Select(Function(r) CStr(r.Cells("StationName").Value) & ":" & CStr(r.Cells("ToolID").Value))))
        Next
        Return lines.ToArray()
    End Function

    ''' <summary>
    ''' Searches every turret group; an unknown ID throws, so a missing tool fails with its ID
    ''' instead of a null row.
    ''' </summary>
    Private Function Row(ByVal toolId As String) As UltraGridRow
        For Each g As UltraGridGroupByRow In Grid.UltraGrid1.Rows
            For Each r As UltraGridRow In g.Rows
                If CStr(r.Cells("ToolID").Value) = toolId Then Return r
            Next
        Next
        Throw New InvalidOperationException("no row of " & toolId)
    End Function

    Private Function DocTool(ByVal toolId As String) As ValvaFen.Technology
        Return CType(Doc.HostTools(toolId), ValvaFen.Technology)
    End Function

    Private Function DocToolIds() As String()
        ' Tool IDs in document order, read from parameter 498, which SeedMillTool also fills with
        ' the tool ID.
        Return Doc.HostTools.ToArray().Select(Function(t) CStr(CType(t, ValvaFen.Technology)("498").Value)).ToArray()
    End Function

    Private Function Value(ByVal toolId As String, ByVal clCode As Integer) As Object
        ' Parameters are looked up by their code as a string.
        Return DocTool(toolId)(CStr(clCode)).Value
    End Function

    Private Sub SelectTools(ByVal ParamArray toolIds As String())
        ' The selection is cleared first, so exactly the given tools are selected, in the given
        ' order.
        Grid.UltraGrid1.Selected.Rows.Clear()
        Grid.UltraGrid1.Selected.Rows.AddRange(toolIds.Select(Function(t) Row(t)).ToArray())
    End Sub

    ''' <summary>Opens the cells' menu over the grid and clicks the item, as the user does.</summary>
    Private Function Click(ByVal item As ToolStripItem, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onWindow As Action(Of Form) = Nothing) As List(Of String)
        ' Inside the Dialogs scope, message boxes get the given answer and any other window goes
        ' to Answered. The menu is opened over the grid before the item is clicked, so handlers
        ' that run on opening have run, and it is closed afterwards; the texts of the messages
        ' shown are returned.
        Using d As New Dialogs(answer, Answered(onWindow))
            Grid.ContextMenu.Show(Grid.UltraGrid1, New Point(20, 20))
            Application.DoEvents()
            item.PerformClick()
            Grid.ContextMenu.Close()
            Return d.Shown
        End Using
    End Function

    ''' <summary>
    ''' The test's answer to a window the command opens (the tab's own window aside); a window still
    ''' open ten seconds later is closed, so a test that fails to answer it cannot hang.
    ''' </summary>
    Private Shared Function Answered(ByVal onWindow As Action(Of Form)) As Action(Of Form)
        ' The tab's own frmMain is left alone. The timer disposes itself on its first tick, so it
        ' fires once, and it closes the window only if it is still open and visible.
        Return Sub(f)
                   If TypeOf f Is frmMain Then Return
                   Dim limit As New System.Windows.Forms.Timer With {.Interval = 10000}
                   AddHandler limit.Tick, Sub()
                                              limit.Dispose()
                                              If Not f.IsDisposed AndAlso f.Visible Then f.Close()
                                          End Sub
                   limit.Start()
                   ' The timer starts before the test's answer runs, so a window the answer leaves
                   ' open is still closed.
                   If onWindow IsNot Nothing Then onWindow(f)
               End Sub
    End Function

    ''' <summary>
    ''' Searches the control tree depth first and clicks a button whose text, with its mnemonic
    ''' ampersands removed, starts with the given text; for example "Copy as" matches "&amp;Copy
    ''' as...".
    ''' </summary>
    Private Shared Sub Press(ByVal f As Control, ByVal text As String)
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "").StartsWith(text) Then
                CType(c, Button).PerformClick()
                Return
            End If
            Press(c, text)
        Next
    End Sub

    ''' <summary>The host's editing page answers OK after doing what the test does to the copy.</summary>
    Private Sub OnEdit(ByVal edit As Action(Of String, Object))
        ' Returning True answers the host's editing page with OK; the handler gets the page name
        ' and the object being edited, and the test acts on it first.
        AddHandler Doc.HostGUI.Editing, Function(what As String, item As Object)
                                            edit(what, item)
                                            Return True
                                        End Function
    End Sub


    ''' <summary>A right click on a column's header, then a click on an item of the header's menu.</summary>
    Private Function ClickHeader(ByVal key As String, ByVal item As ToolStripMenuItem, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onWindow As Action(Of Form) = Nothing) As List(Of String)
        Dim column As UltraGridColumn = Grid.UltraGrid1.DisplayLayout.Bands(0).Columns(key)
        Application.DoEvents()
        ' The header's screen rectangle comes from the grid's UI element tree, so the right click
        ' lands in the middle of this column's header.
        Dim r As Rectangle = Grid.UltraGrid1.DisplayLayout.UIElement.GetDescendant(GetType(HeaderUIElement), column).Rect
        Using d As New Dialogs(answer, Answered(onWindow))
            ' The protected OnMouseUp is called through reflection with a right-button release, so
            ' the grid's own header handling runs for this column before the menu item is used.
            GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid.UltraGrid1, {New MouseEventArgs(MouseButtons.Right, 1, r.X + r.Width \ 2, r.Y + r.Height \ 2, 0)})
            ' ItemClicked on the header menu and Click on the item are both raised, so the command
            ' runs whichever of the two events its handler listens to.
            GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Grid.ContextMenuHeader, {New ToolStripItemClickedEventArgs(item)})
            item.PerformClick()
            Grid.ContextMenuHeader.Close()
            Return d.Shown
        End Using
    End Function

    Private Function TempFile(ByVal name As String) As String
        ' Any old file is deleted, so a later File.Exists or read only sees what this run writes.
        Dim file As String = Path.Combine(Path.GetTempPath(), "p08-" & name)
        IO.File.Delete(file)
        Return file
    End Function

    <Fact>
    Public Sub ShowListsTheToolsByTurretAndStationAndTheHostCommandRefreshesThem()
        ' The sample has the upper turret with stations 1 to 4, station 4 empty, and the lower
        ' turret with stations 1 to 3, station 3 empty.
        Assert.Equal({"1 - Upper turret: S1:OD55 S2:GR3 S3:DR10 S4:", "2 - Lower turret: S1:TH60 S2:EM8 S3:"}, Shown())
        Assert.Equal("Tools", App.HostProjectManager.HostPMTabs(1).Caption)
        ' A change the document reports to no one shows after the host's RefreshTools command.
        DocTool("DR10")("7").Value = "Drill 10 long"
        Assert.NotEqual("Drill 10 long", CStr(Row("DR10").Cells("Comment").Value))
        App.HostAddIn.Run(App.HostAddIn.Commands.Single(Function(c) c.Value = "RefreshTools").Key)
        Assert.Equal("Drill 10 long", CStr(Row("DR10").Cells("Comment").Value))
    End Sub

    <Fact>
    Public Sub NewToolIsAddedAtTheSelectedStationBehindTheLicence()
        ' The host refuses the option to create tools: the add-tool button and menu stay hidden.
        Assert.False(Grid.ToolStripSplitButtonAddtool.Visible)
        Assert.False(Grid.mnuNew.Visible)
        ' The host's editor gives the new tool the ID OD35, so the test can find it afterwards.
        OnEdit(Sub(what, item) CType(item, ValvaFen.Technology)("498").Value = "OD35")
        SelectTools("TH60")
        ' The arguments ask for turret 2 and station 3, and parameters 856 and 857 then hold
        ' exactly those numbers, so the tool appears in the lower turret's empty S3.
        Assert.True(Grid.Tools.NewTool(EspritConstants.espTechnologyType.espToolLatheTurning, 2, 3))
        Assert.Equal(2, CInt(Value("OD35", 856)))
        Assert.Equal(3, CInt(Value("OD35", 857)))
        Assert.Equal("2 - Lower turret: S1:TH60 S2:EM8 S3:OD35", Shown()(1))
    End Sub

    <Fact>
    Public Sub NewToolCancelledInTheEditorAddsNothing()
        Dim before As Integer = Doc.HostTools.Count
        ' No editing handler is registered here, so the editor is not answered with OK, NewTool
        ' returns False and the document keeps its tool count.
        Assert.False(Grid.Tools.NewTool(EspritConstants.espTechnologyType.espToolLatheTurning, 2, 3))
        Assert.Equal(before, Doc.HostTools.Count)
    End Sub

    <Fact>
    Public Sub EditToolChangesTheDocumentTool()
        OnEdit(Sub(what, item) CType(item, ValvaFen.Technology)("7").Value = "Finishing 55")
        SelectTools("OD55")
        Click(Grid.mnuEditTool)
        Assert.Equal("Finishing 55", CStr(Value("OD55", 7)))
        Assert.Equal("Finishing 55", CStr(Row("OD55").Cells("Comment").Value))
    End Sub

    ''' <summary>Rename from the cells' menu: the name typed into the opened cell.</summary>
    Private Function RenameTo(ByVal name As String) As List(Of String)
        ' Rename opens a DataGridView inside the grid, its only child of that type, in edit mode.
        ' The new name is typed into its editing control and committed by leaving edit mode, under
        ' a Dialogs scope that records any refusal.
        Click(Grid.mnuRename)
        Dim view As DataGridView = Grid.UltraGrid1.Controls.OfType(Of DataGridView)().Single()
        Assert.True(view.IsCurrentCellInEditMode)
        view.EditingControl.Text = name
        Using d As New Dialogs(DialogResult.OK)
            Grid.UltraGrid1.PerformAction(UltraGridAction.ExitEditMode)
            Return d.Shown
        End Using
    End Function

    <Fact>
    Public Sub RenameRefusesAnIdInUseAndStationTurretAndSetupOpenTheHostsPages()
        SelectTools("DR10")
        RenameTo("DR12")
        Assert.Equal({"OD55", "GR3", "DR12", "TH60", "EM8"}, DocToolIds())
        SelectTools("GR3")
        ' OD55 is already taken, so the rename is refused with an "already exists" message and
        ' every ID stays as it was.
        Assert.Contains(RenameTo("OD55"), Function(m) m.Contains("already exists"))
        Assert.Equal({"OD55", "GR3", "DR12", "TH60", "EM8"}, DocToolIds())

        Dim pages As New List(Of String)
        ' Each page opened is recorded by its name, plus the station or turret name where the item
        ' is one of those.
        OnEdit(Sub(what, item) pages.Add(what & If(TypeOf item Is Esprit.Station, " " & CType(item, Esprit.Station).Name, If(TypeOf item Is Esprit.Turret, " " & CType(item, Esprit.Turret).Name, ""))))
        SelectTools("EM8")
        Click(Grid.mnuEditStation)
        ' The setup changed: the tab read the tools again, so the tool is selected again.
        SelectTools("EM8")
        Click(Grid.mnuEditTurret)
        Click(Grid.mnueditmachinesetup)
        Assert.Equal({"Station S2", "Turret Lower turret", "MachineSetup"}, pages)
    End Sub

    <Fact>
    Public Sub DeleteKeepsToolsInUseAndDeleteUnusedRemovesTheRest()
        ' OD55 is used by an operation, so it is kept and named in a message, while DR10 is
        ' deleted. Delete unused then removes TH60 and EM8, and their stations stay in the grid as
        ' empty entries.
        SelectTools("OD55", "DR10")
        Dim messages As List(Of String) = Click(Grid.mnuDelete)
        Assert.Contains(messages, Function(m) m.Contains("OD55"))
        Assert.Equal({"OD55", "GR3", "TH60", "EM8"}, DocToolIds())
        Click(Grid.mnuDeleteUnused)
        Assert.Equal({"OD55", "GR3"}, DocToolIds())
        Assert.Equal({"1 - Upper turret: S1:OD55 S2:GR3 S3: S4:", "2 - Lower turret: S1: S2: S3:"}, Shown())
        ' A tool the host deletes afterwards leaves the grid too.
        Doc.HostTools.Remove("GR3")
        Assert.Equal("1 - Upper turret: S1:OD55 S2: S3: S4:", Shown()(0))
    End Sub

    <Fact>
    Public Sub MoveToAndCopyToPutTheToolsOnAnotherStation()
        SelectTools("DR10")
        ' The move menu is opened first so that its turret and station submenus are built; the
        ' target is picked by text, the lower turret's S3, and the tool's parameters 856 and 857
        ' become 2 and 3.
        Click(Grid.mnuMoveTo)
        Dim target As ToolStripMenuItem = Grid.mnuMoveTo.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("Lower")).DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("S3"))
        target.PerformClick()
        Assert.Equal({2, 3}, {CInt(Value("DR10", 856)), CInt(Value("DR10", 857))})
        SelectTools("EM8")
        ' A copy gets a new ID with a suffix, "EM8 (1)", and goes to the upper turret's S4, while
        ' the original stays at lower S2.
        Click(Grid.mnuCopyTo)
        Dim copyTarget As ToolStripMenuItem = Grid.mnuCopyTo.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("Upper")).DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("S4"))
        copyTarget.PerformClick()
        Assert.Equal({1, 4}, {CInt(Value("EM8 (1)", 856)), CInt(Value("EM8 (1)", 857))})
        Assert.Equal("1 - Upper turret: S1:OD55 S2:GR3 S3: S4:EM8 (1)", Shown()(0))
        Assert.Equal("2 - Lower turret: S1:TH60 S2:EM8 S3:DR10", Shown()(1))
    End Sub

    <Fact>
    Public Sub CopyAndPasteAddsACopyUnderANewId()
        SelectTools("DR10")
        ' Copying puts the tool on the clipboard as an .etl file in a file-drop list, and Paste
        ' reads it back from there.
        Click(Grid.mnuCopyTool)
        Assert.Equal(".etl", Path.GetExtension(Clipboard.GetFileDropList()(0)))
        ' The pasted tool exists: the dialog offers to copy it under a free ID.
        Click(Grid.mnuPaste, onWindow:=Sub(f) Press(f, "Copy as"))
        Assert.Equal({"OD55", "GR3", "DR10", "TH60", "EM8", "DR10(1)"}, DocToolIds())
        Assert.Equal({1, 3}, {CInt(Value("DR10(1)", 856)), CInt(Value("DR10(1)", 857))})
    End Sub

    <Fact>
    Public Sub PastingAnExistingToolReplacesItWhenSoAnswered()
        SelectTools("DR10")
        Click(Grid.mnuCopyTool)
        ' The comment changes after the copy. The replacing paste restores "Drill 10", so the
        ' clipboard file holds the values from the time of copying.
        DocTool("DR10")("7").Value = "Drill 10 worn"
        Click(Grid.mnuPaste, onWindow:=Sub(f) Press(f, "Replace tool"))
        Assert.Equal({"OD55", "GR3", "DR10", "TH60", "EM8"}, DocToolIds())
        Assert.Equal("Drill 10", CStr(Value("DR10", 7)))
        Assert.Equal("Drill 10", CStr(Row("DR10").Cells("Comment").Value))
    End Sub

    <Fact>
    Public Sub PastingKeepsEveryExistingToolWhenSoAnsweredAndAddsTheOthers()
        ' Both tools are copied, then EM8, which no operation uses, is deleted. With the dialog's
        ' check box ticked and Keep pressed, the existing DR10 is kept and EM8 is added back,
        ' leaving the original five IDs.
        SelectTools("DR10", "EM8")
        Click(Grid.mnuCopyTool)
        SelectTools("EM8")
        Click(Grid.mnuDelete)
        Click(Grid.mnuPaste, onWindow:=Sub(f)
                                           CType(f, frmCustomMessage).CheckBox1.Checked = True
                                           Press(f, "Keep tool")
                                       End Sub)
        Assert.Equal({"OD55", "GR3", "DR10", "TH60", "EM8"}, DocToolIds())
    End Sub

    <Fact>
    Public Sub SaveAndOpenAToolFile()
        Dim etl As String = TempFile("tools.etl")
        SelectTools("TH60", "EM8")
        ' The save dialog is answered with the temp path, so the file holds only the two selected
        ' tools; opening it after deleting them brings both back to their lower-turret stations.
        Click(Grid.mnuFileSave, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, etl))
        Assert.True(File.Exists(etl))
        SelectTools("TH60", "EM8")
        Click(Grid.mnuDelete)
        Assert.Equal({"OD55", "GR3", "DR10"}, DocToolIds())
        Click(Grid.mnuFileOpen, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, etl))
        Assert.Equal({"OD55", "GR3", "DR10", "TH60", "EM8"}, DocToolIds())
        Assert.Equal("2 - Lower turret: S1:TH60 S2:EM8 S3:", Shown()(1))
    End Sub

    <Fact>
    Public Sub RenumberNumbersTheToolsInGridOrder()
        ' Start 10 and step 5 give the five tools 10, 15, 20, 25 and 30 in grid order, which here
        ' matches document order; both parameter 101 and parameter 121 receive the number.
        Click(Grid.mnuRenumber, onWindow:=Sub(f)
                                              Dim r As frmRenumber = CType(f, frmRenumber)
                                              r.NumericUpDownStart.Value = 10
                                              r.NumericUpDownIncrement.Value = 5
                                              r.ButtonOK.PerformClick()
                                          End Sub)
        Assert.Equal({10, 15, 20, 25, 30}, DocToolIds().Select(Function(t) CInt(Value(t, 101))).ToArray())
        Assert.Equal({10, 15, 20, 25, 30}, DocToolIds().Select(Function(t) CInt(Value(t, 121))).ToArray())
    End Sub

    <Fact>
    Public Sub SortPutsTheDocumentsToolsInTheGridsOrderAndKeepsTheSortState()
        ' The document's tools are first put in reverse order. Sorting the grid ascending by tool
        ' number rewrites the document in the grid's order, and the sort is stored as
        ' "column|direction".
        Doc.HostTools.Reorder(New Object() {"EM8", "TH60", "DR10", "GR3", "OD55"})
        ClickHeader("ToolNumber", Grid.MenuItemSortAscending)
        Assert.Equal({"OD55", "GR3", "DR10", "TH60", "EM8"}, DocToolIds())
        Assert.Equal("ToolNumber|ASCENDING", File.ReadAllText(Grid.SettingsFile).Trim())
    End Sub

    <Fact>
    Public Sub ExportWritesTheRowsAsCommaOrTabSeparatedText()
        Dim csv As String = TempFile("grid.csv")
        ' The extension chosen in the save dialog sets the separator: .csv gives comma-separated
        ' values and .txt gives tab-separated ones, both with every value in quotes. The sample
        ' exports as eight lines.
        ClickHeader("ToolID", Grid.MenuItemExportGrid, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, csv))
        Dim lines As String() = File.ReadAllLines(csv)
        Assert.Equal(8, lines.Length)
        Assert.Contains("""Tool ID""", lines(0).Split(","c))
        Assert.Contains(lines, Function(l) l.Contains("""DR10""") AndAlso l.Contains("""Drill 10"""))
        ' The Diameter column: a drill's diameter (103), a turning tool's nose radius (437).
        Dim diameter As Integer = Array.IndexOf(lines(0).Split(","c), """Diameter""")
        Assert.Equal({"""10""", """0.8"""}, {"DR10", "OD55"}.Select(Function(t) lines.Single(Function(l) l.Contains("""" & t & """")).Split(","c)(diameter)))
        Assert.Equal({10.0, 0.8}, {CDbl(Row("DR10").Cells("Diameter").Value), CDbl(Row("OD55").Cells("Diameter").Value)})
        Dim txt As String = TempFile("grid.txt")
        ClickHeader("ToolID", Grid.MenuItemExportGrid, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, txt))
        Assert.Contains("""Tool ID""", File.ReadAllLines(txt)(0).Split(CChar(vbTab)))
    End Sub

    <Fact>
    Public Sub PrintSendsTheGridToThePrinter()
        Dim pages As Integer = 0
        ' Pages are counted through the print document the grid creates, since its PrintPage
        ' handler is only added in InitializePrint; the print dialog is answered with OK.
        AddHandler Grid.UltraGrid1.InitializePrint, Sub(s, e) AddHandler e.PrintDocument.PrintPage, Sub(d, p) pages += 1
        Click(Grid.mnuPrint, onWindow:=Sub(f) Press(f, "OK"))
        Assert.Equal(1, pages)
    End Sub

    <Fact>
    Public Sub ColumnsZoomAndColoursAreCustomizedAndKept()
        ' Removing a column hides it and records "Comment|" in the lathe column settings.
        ' Resetting the columns asks for confirmation, answered with Yes, and unhides it.
        ClickHeader("Comment", Grid.MenuItemRemoveThisColumn)
        Assert.True(Grid.UltraGrid1.DisplayLayout.Bands(0).Columns("Comment").Hidden)
        Assert.Contains("Comment|", Commands.AddInApp.Settings.ColumnSettingsLathe)
        ClickHeader("ToolID", Grid.MenuItemResetColumns, DialogResult.Yes)
        Assert.False(Grid.UltraGrid1.DisplayLayout.Bands(0).Columns("Comment").Hidden)
        ClickHeader("ToolID", Grid.MenuItemZoom200)
        Assert.Equal(200, Commands.AddInApp.Settings.Zoom)
        Click(Grid.mnuOptions, onWindow:=Sub(f)
                                             CType(f, FrmOptions).CheckBoxGridLines.Checked = False
                                             Press(f, "OK")
                                         End Sub)
        ' The tab is disposed here, before the class's own Dispose runs, so that the zoom and
        ' grid-line settings are written to the registry key before it is read.
        Tab.Dispose()
        Dim key As RegistryKey = Registry.CurrentUser.OpenSubKey(SettingsKey)
        Assert.False(CBool(key.GetValue("ShowGridLines")))
        Assert.Equal("200", CStr(key.GetValue("Zoom")))
    End Sub

    <Fact>
    Public Sub SimulateAndNCCodeTakeTheOperationsOfTheSelectedTools()
        Dim simulated As New List(Of String)
        ' Each simulated operation is recorded by name. Only Groove, which uses GR3, is played,
        ' and afterwards every toolbar item is enabled again.
        AddHandler Doc.HostSimulation.OnSimulateOperation, Sub(op) simulated.Add(CType(op, Esprit.Operation).Name)
        SelectTools("GR3")
        Click(Grid.mnuSimulate)
        Assert.Equal({"Groove"}, simulated)
        Assert.True(Grid.ToolStrip1.Items.Cast(Of ToolStripItem)().All(Function(i) i.Enabled))
        ' The NC file is written to the host's temp directory under the document's name; it is
        ' deleted first so the text read comes from this run, holding only OD55's Turn outside.
        Dim nc As String = Path.Combine(CType(App, Esprit.IDualApplication).TempDir, Doc.Name & ".nc")
        File.Delete(nc)
        SelectTools("OD55")
        Click(Grid.mnuNCCode)
        Dim code As String = File.ReadAllText(nc)
        Assert.Contains("Turn outside", code)
        Assert.DoesNotContain("Groove", code)
    End Sub

    <Fact>
    Public Sub SuppressHideGroupAndRebuildTheOperationsOfTheSelectedTools()
        Dim groove As Esprit.Operation = Doc.HostOperations.ToArray().Single(Function(o) o.Name = "Groove")
        Dim turn As Esprit.Operation = Doc.HostOperations.ToArray().Single(Function(o) o.Name = "Turn outside")
        SelectTools("GR3")
        ' Suppress and hide act only on the operations of the selected GR3; Turn outside, which
        ' uses OD55, stays unsuppressed.
        Click(Grid.mnuSuppressOps)
        Click(Grid.mnuHideOps)
        Assert.True(groove.Suppress)
        Assert.False(groove.Visible)
        Assert.False(turn.Suppress)
        SelectTools("GR3", "OD55")
        Click(Grid.mnuGroupOps)
        ' A suppressed operation is not grouped, nor rebuilt.
        Assert.True(turn.Grouped)
        Assert.False(groove.Grouped)
        ' Both operations are marked as needing a rebuild, so the check can tell which of them the
        ' rebuild actually handled.
        CType(turn, CamHost.HostOperation).NeedsRebuild = True
        CType(groove, CamHost.HostOperation).NeedsRebuild = True
        SelectTools("GR3", "OD55")
        Click(Grid.mnuRebuildOps)
        Assert.False(CType(turn, CamHost.HostOperation).NeedsRebuild)
        Assert.True(CType(groove, CamHost.HostOperation).NeedsRebuild)
        SelectTools("GR3")
        Click(Grid.mnuUnSuppressOps)
        Click(Grid.mnuShowOps)
        Assert.False(groove.Suppress)
        Assert.True(groove.Visible)
    End Sub

    <Fact>
    Public Sub CleanUpKBToolsShowsHiddenToolsInUseAndRemovesTheUnused()
        For Each id As String In {"OD55", "EM8"}
            ' OD55 and EM8 get the reserved hidden-technology property, and after the refresh
            ' their stations show empty.
            CType(DocTool(id).CustomProperties, EspritProperties.CustomProperties).AddByEnumeration(EspritProperties.espReservedCustomPropertyType.espListHiddenTechnology)
        Next
        Click(Grid.mnuRefresh)
        Assert.Equal({"1 - Upper turret: S1: S2:GR3 S3:DR10 S4:", "2 - Lower turret: S1:TH60 S2: S3:"}, Shown())
        ' The clean-up keeps the hidden OD55, which an operation uses, and shows it again, while
        ' the unused hidden EM8 is removed from the document.
        App.HostAddIn.Run(App.HostAddIn.Commands.Single(Function(c) c.Value = "CleanUpKBTools").Key)
        Assert.Equal({"OD55", "GR3", "DR10", "TH60"}, DocToolIds())
        Assert.Contains("S1:OD55", Shown()(0))
    End Sub

    ''' <summary>
    ''' A mill tool in a new group of the knowledge base with its tool ID, comment, turret and
    ''' station, written through 010's cutting-tool DataSet; its knowledge-base id.
    ''' </summary>
    Private Function SeedMillTool(ByVal toolId As String, ByVal comment As String, ByVal station As Integer) As Guid
        ' Writes one mill tool straight into the knowledge base: a tool row for the mill cutting
        ' cycle, its parameters stored as text by code, with turret 1 and the given station, and a
        ' new group linked to it through an index row. UpdateAll saves everything, and the tool's
        ' new Guid is returned.
        Dim type As EspritConstants.espTechnologyType = CType(KBMDALTests.MillToolType, EspritConstants.espTechnologyType)
        Dim ds As New BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools()
        ds.FillAll(True)
        Dim row As BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools.tblCuttingToolRow = ds.tblCuttingTool.AddtblCuttingToolRow(Guid.NewGuid(), ds.tblESPCuttingCycle.FindById(type))
        For Each p As KeyValuePair(Of Integer, String) In {New KeyValuePair(Of Integer, String)(110, CStr(CInt(EspritConstants.espToolType.espTTypeMill))), New KeyValuePair(Of Integer, String)(498, toolId),
                                                             New KeyValuePair(Of Integer, String)(7, comment), New KeyValuePair(Of Integer, String)(856, "1"), New KeyValuePair(Of Integer, String)(857, CStr(station))}
            ds.tblCuttingToolParameter.AddtblCuttingToolParameterRow(p.Value, p.Key, row)
        Next
        Dim group As BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools.tblCuttingToolGroupRow = ds.tblCuttingToolGroup.AddtblCuttingToolGroupRow(Guid.NewGuid(), "", "Tools " & toolId)
        Dim member As BRIVORIO.KBMDAL.DataSets.CuttingTools.dsCuttingTools.tblCuttingToolGroupIndexRow = ds.tblCuttingToolGroupIndex.NewtblCuttingToolGroupIndexRow()
        member.ToolGroupId = group.Id
        member.ToolId = row.Id
        ds.tblCuttingToolGroupIndex.AddtblCuttingToolGroupIndexRow(member)
        ds.UpdateAll(True, False)
        Return row.Id
    End Function

    Private Shared Function KBTool(ByVal id As Guid) As BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool
        Dim tools As New BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTools()
        tools.Fill(id)
        ' Nothing when the knowledge base holds no tool with that id.
        Return If(tools.Count = 0, Nothing, tools(0))
    End Function

    ''' <summary>A parameter's value as the knowledge base holds it.</summary>
    Private Shared Function KBValue(ByVal id As Guid, ByVal clCode As Integer) As String
        ' A parameterised query on the tool id and code; Nothing when the tool has no such
        ' parameter.
        Dim rows As DataTable = KnowledgeBase.Query("SELECT fldValue_tblCuttingToolParameter FROM tblCuttingToolParameter WHERE fldfkCuttingToolId_tblCuttingToolParameter = @Id AND fldCLFileCode_tblCuttingToolParameter = @Code",
                                                    New SqlClient.SqlParameter("@Id", id), New SqlClient.SqlParameter("@Code", clCode))
        Return If(rows.Rows.Count = 0, Nothing, CStr(rows.Rows(0)(0)))
    End Function

    Private Function DocToolDatabaseId(ByVal toolId As String) As Guid
        ' The knowledge-base id the document tool is linked to; Guid.Empty when it has no link.
        Return BRIVORIO.KBMDAL.TechnologyUtilities.Tooling.GetToolDatabaseId(DocTool(toolId))
    End Function

    <Fact>
    Public Sub ToolsChosenInTheCuttingToolManagerAreAddedWithTheirKnowledgeBaseId()
        Dim id As Guid = SeedMillTool("KB-EM6", "End mill 6 from the knowledge base", 4)
        ' The host refuses the cutting-tool interface option: the knowledge-base commands are off.
        Assert.False(Grid.ToolStripButtonKnowledgebase.Enabled)
        ' The refresh leaves the knowledge-base menu disabled as well, not only the toolbar
        ' button.
        Click(Grid.mnuRefresh)
        Assert.False(Grid.mnuKnowledgbase.Enabled)
        Try
            Click(Grid.mnuCYBERIOCuttingToolManager)
            Assert.Contains(Application.OpenForms.Cast(Of Form)(), Function(f) f.GetType().Name = "frmCuttingTools")
            ' The manager's "add to document" button hands its selected tools on.
            Dim manager As Object = GetType(Tools).GetProperty("m_KBToolSelector", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(Grid.Tools)
            manager.GetType().GetMethod("m_frmCuttingTools_OnAddToolsToEsprit_ButtonClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(manager, {New List(Of BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingTool) From {KBTool(id)}})
        Finally
            For Each f As Form In Application.OpenForms.Cast(Of Form)().Where(Function(w) w.GetType().Name = "frmCuttingTools").ToList()
                f.Dispose()
            Next
        End Try
        ' The added tool takes its comment and station from the knowledge base, is linked to the
        ' seeded id, and its row counts as a valid database tool.
        Assert.Equal("End mill 6 from the knowledge base", CStr(Value("KB-EM6", 7)))
        Assert.Equal(id, DocToolDatabaseId("KB-EM6"))
        Assert.Equal("1 - Upper turret: S1:OD55 S2:GR3 S3:DR10 S4:KB-EM6", Shown()(0))
        Assert.True(CType(Row("KB-EM6").ListObject, Tool).ValidDatabaseTool)
    End Sub

    <Fact>
    Public Sub LinkedToolsAreReadBackFromTheKnowledgeBase()
        Dim id As Guid = SeedMillTool("EM8", "End mill 8 as the knowledge base has it", 2)
        ' The document's EM8 is linked to the seeded tool; the refresh lets the row check the
        ' link, and a refresh from the knowledge base copies the comment over.
        BRIVORIO.KBMDAL.TechnologyUtilities.Tooling.SetToolDatabaseId(id, DocTool("EM8"))
        Click(Grid.mnuRefresh)
        Assert.True(CType(Row("EM8").ListObject, Tool).ValidDatabaseTool)
        SelectTools("EM8")
        Click(Grid.mnuRefreshSelectedToolsFromCYBERIO)
        Assert.Equal("End mill 8 as the knowledge base has it", CStr(Value("EM8", 7)))
        ' The tool stays where the document has it.
        Assert.Equal({2, 2}, {CInt(Value("EM8", 856)), CInt(Value("EM8", 857))})
    End Sub

    <Fact>
    Public Sub SavingUpdatingAndDeletingInTheKnowledgeBaseStayBehindItsLicence()
        ' The seeded group gives the add-to-group dialog something to confirm; even so, without
        ' the licence no TH60 parameter reaches the knowledge base.
        SeedMillTool("KB-GROUP", "", 1)
        SelectTools("TH60")
        Click(Grid.mnuSaveToCYBERIO, onWindow:=Sub(f) If f.GetType().Name = "frmAddToolsToGroup" Then Press(f, "OK"))
        Assert.Equal(0, KnowledgeBase.Query("SELECT * FROM tblCuttingToolParameter WHERE fldCLFileCode_tblCuttingToolParameter = 498 AND fldValue_tblCuttingToolParameter = 'TH60'").Rows.Count)

        Dim id As Guid = SeedMillTool("EM8", "End mill 8", 2)
        BRIVORIO.KBMDAL.TechnologyUtilities.Tooling.SetToolDatabaseId(id, DocTool("EM8"))
        Click(Grid.mnuRefresh)
        DocTool("EM8")("7").Value = "End mill 8, carbide"
        SelectTools("EM8")
        ' Updating throws a "not licensed" error, and the knowledge base keeps the old comment.
        ' Deleting, confirmed with Yes, shows a message, and both the knowledge-base tool and the
        ' document's link remain.
        Assert.Contains("not licensed", Assert.ThrowsAny(Of Exception)(Sub() Click(Grid.mnuUpdateToolInDatabase)).Message)
        Assert.Equal("End mill 8", KBValue(id, 7))
        SelectTools("EM8")
        Assert.NotEmpty(Click(Grid.mnuDeleteFromCYBERIO, DialogResult.Yes))
        Assert.Equal("EM8", KBValue(id, 498))
        Assert.Equal(id, DocToolDatabaseId("EM8"))
    End Sub

    <Fact>
    Public Sub RemovingTheLinkKeepsTheKnowledgeBaseTool()
        Dim id As Guid = SeedMillTool("KB-LINK", "", 1)
        BRIVORIO.KBMDAL.TechnologyUtilities.Tooling.SetToolDatabaseId(id, DocTool("EM8"))
        Click(Grid.mnuRefresh)
        SelectTools("EM8")
        ' Removing the association sets the document's link to Guid.Empty, and the knowledge-base
        ' tool with its tool ID is still there.
        Click(Grid.mnuRemoveCYBERIOAssociation)
        Assert.Equal(Guid.Empty, DocToolDatabaseId("EM8"))
        Assert.Equal("KB-LINK", KBValue(id, 498))
    End Sub

    <Fact>
    Public Sub TheGridFollowsTheDocumentsTools()
        ' A duplicate of DR10 is renamed DR12 and moved to station 4 on the same turret; adding it
        ' to the document makes it appear in the empty S4 without any refresh.
        Dim tech As ValvaFen.Technology = CType(DocTool("DR10").Duplicate(), ValvaFen.Technology)
        tech("498").Value = "DR12"
        tech("857").Value = 4
        Doc.HostTools.Add(tech)
        Assert.Equal("1 - Upper turret: S1:OD55 S2:GR3 S3:DR10 S4:DR12", Shown()(0))
        DocTool("DR12")("7").Value = "Drill 12"
        ' A parameter change only reaches the grid when the host raises the modify event for that
        ' tool and code.
        Doc.HostTools.RaiseModify("DR12", 7, DocTool("DR12"))
        Assert.Equal("Drill 12", CStr(Row("DR12").Cells("Comment").Value))
        Doc.HostTools.Remove("DR12")
        Assert.Equal("1 - Upper turret: S1:OD55 S2:GR3 S3:DR10 S4:", Shown()(0))
        ' While the host simulates, the tab's toolbar is off.
        Dim enabled As Boolean = True
        ' The toolbar state is sampled while each operation is played; after PlayMultiple the
        ' toolbar is enabled again.
        AddHandler Doc.HostSimulation.OnSimulateOperation, Sub(op) enabled = Grid.ToolStrip1.Items(0).Enabled
        Doc.HostSimulation.PlayMultiple(Doc.HostOperations.ToArray())
        Assert.False(enabled)
        Assert.True(Grid.ToolStrip1.Items(0).Enabled)
    End Sub

End Class
