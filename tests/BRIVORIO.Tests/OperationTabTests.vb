Imports System.IO
Imports System.Reflection
Imports BRIVORIO.OperationTab
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The Operations tab (017) as the host joins it: the host stand-in's application opens the sample
''' document from its file, Commands.Show(App) puts the tab in the project manager, and the tests
''' drive the tab's grid, menus and dialogs as its user does and check the document.
''' </summary>
<Collection("Registry")>
Public Class OperationTabTests
    Implements IDisposable

    ''' <summary>
    ''' Registry key under HKEY_CURRENT_USER where the tab keeps its settings; the constructor
    ''' deletes it and SavedSetting reads values back from it.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\OperationTab"
    ''' <summary>
    ''' xUnit makes a new instance of the class for each test, so every test gets its own host
    ''' application and document.
    ''' </summary>
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Tab As New Commands()

    ''' <summary>
    ''' Runs before each test. It wipes the saved settings, opens the sample document, shows the tab
    ''' and puts its window on screen. Each test therefore starts from default settings and the
    ''' unchanged sample.
    ''' </summary>
    Public Sub New()
        ' Passing False makes a missing key no error. Without this, column layouts, zoom or
        ' colours saved by one test would carry into the next.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        CamHost.DocumentFile.Attach(App)
        ' The document is open before Show, so the tab lists this document.
        ' RefreshListsTheNewDocumentAndFollowsItsChanges shows that a document opened later needs
        ' Tab.Refresh.
        App.Open(Sample("operations.xml"), Type.Missing)
        Tab.Show(App)
        ' Comes after Show because Window reads the project-manager tab that Show adds.
        ShowWindow()
    End Sub

    ''' <summary>The tab's window on screen, wide enough for all its columns.</summary>
    Private Sub ShowWindow()
        ' The grid's header UI elements, which HeaderRect looks up, exist only once the form is
        ' shown and laid out.
        Window.Show()
        Window.Size = New Size(1600, 600)
        ' Processes pending window messages so the resize and layout take effect before a test
        ' reads element rectangles.
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs after each test. ColumnLayoutZoomAndResetAreKeptInTheSettings also calls it mid-test
    ''' and shows the tab again, so Dispose followed by Show must work.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Tab.Dispose()
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        ' Resolves the name against the folder above the test assembly's base directory.
        ' GetFullPath folds the ".." into an absolute path.
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private ReadOnly Property Doc As CamHost.HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    ''' <summary>
    ''' Maps the HWND of the second project-manager tab back to its WinForms control. If the handle
    ''' belongs to no control in this process, FromHandle gives Nothing and callers such as
    ''' ShowWindow fail on it.
    ''' </summary>
    Private ReadOnly Property Window As Form
        Get
            Return CType(Control.FromHandle(New IntPtr(App.HostProjectManager.HostPMTabs(1).HWND)), Form)
        End Get
    End Property

    Private ReadOnly Property Ops As OpGrid
        Get
            ' Read through Commands.AddInApp on every access, not cached. After the tab is
            ' disposed and shown again, tests reach the grid that is current then.
            Return Commands.AddInApp.PMOpTab.OpGrid
        End Get
    End Property

    Private Function Cell(ByVal row As UltraGridRow, ByVal key As String) As Object
        Return row.Cells(key).Value
    End Function

    ''' <summary>The rows as the grid shows them: operation names, tool rows as "[tool id]".</summary>
    Private Function Rows() As String()
        ' Tool rows are told apart by their IsTool cell. In the sample, the first two rows read
        ' "[FM50]" and "Face top": a tool row stands before each operation that changes tool.
        Return Ops.Grid.Rows.Cast(Of UltraGridRow)().Select(Function(r) If(CBool(Cell(r, "IsTool")), "[" & CStr(Cell(r, "ToolId")) & "]", CStr(Cell(r, "Name")))).ToArray()
    End Function

    Private Function DocumentOrder() As String()
        ' The host's own order of operations, independent of the grid. Tests compare it with
        ' Rows() to check that grid actions reorder the document itself.
        Return Doc.HostOperations.ToArray().Select(Function(o) o.Name).ToArray()
    End Function

    Private Function Row(ByVal name As String) As UltraGridRow
        ' First throws if no row has that name. With duplicate names it returns the topmost row.
        Return Ops.Grid.Rows.Cast(Of UltraGridRow)().First(Function(r) CStr(Cell(r, "Name")) = name)
    End Function

    Private Function Operation(ByVal name As String) As Esprit.Operation
        ' Looks the operation up in the document rather than the grid. Like Row, it throws when
        ' the name is absent.
        Return Doc.HostOperations.ToArray().First(Function(o) o.Name = name)
    End Function

    ''' <summary>Selects rows as the user's clicks do (the grid then groups their operations).</summary>
    Private Sub SelectRows(ByVal ParamArray names As String())
        ' Clearing first makes the call replace the selection instead of adding to it. If a name
        ' is unknown, Row throws after the clear, leaving nothing selected.
        Ops.Grid.Selected.Rows.Clear()
        Ops.Grid.Selected.Rows.AddRange(names.Select(Function(n) Row(n)).ToArray())
    End Sub

    ''' <summary>Opens the menu over the grid and clicks the item, as the user does.</summary>
    Private Function Click(ByVal menu As ContextMenuStrip, ByVal item As ToolStripMenuItem, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onWindow As Action(Of Form) = Nothing) As List(Of String)
        ' The tab's own window is no dialog to answer.
        Using d As New Dialogs(answer, If(onWindow Is Nothing, Nothing, Sub(f) If Not TypeOf f Is frmMain Then onWindow(f)))
            ' Only the cells menu is opened here, so its opening handlers set enabled and checked
            ' states as they would for the user. The header menu is expected to be opened already
            ' by RightClickHeader.
            If menu Is Ops.ContextMenuStripCells Then menu.Show(Ops.Grid, New Point(20, 20))
            item.PerformClick()
            ' OnItemClicked is protected, so reflection calls it. Handlers on the menu's
            ' ItemClicked event then see this item as well as handlers on the item's own Click.
            GetType(ToolStrip).GetMethod("OnItemClicked", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(menu, {New ToolStripItemClickedEventArgs(item)})
            ' Closing the menu lets the next Show open it afresh.
            menu.Close()
            ' Shown is read inside the Using block, before the Dialogs object is disposed. The
            ' entries appear as "caption|text", as the assertions below compare them.
            Return d.Shown
        End Using
    End Function

    ''' <summary>A right click on a column's header opens the header's menu for that column.</summary>
    Private Sub RightClickHeader(ByVal key As String)
        Dim header As UIElementRect = HeaderRect(key)
        ' OnMouseUp is protected and is called by reflection with a right button at the header's
        ' centre. The grid's handler must find the column from that point, so the point has to
        ' fall inside the header.
        GetType(Control).GetMethod("OnMouseUp", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ops.Grid, {New MouseEventArgs(MouseButtons.Right, 1, header.Center.X, header.Center.Y, 0)})
    End Sub

    ''' <summary>
    ''' Holds only the centre point, which is all RightClickHeader needs.
    ''' </summary>
    Private Structure UIElementRect
        Public Center As Point
    End Structure

    Private Function HeaderRect(ByVal key As String) As UIElementRect
        Dim column As UltraGridColumn = Ops.Grid.DisplayLayout.Bands(0).Columns(key)
        ' Lets pending layout run so the UI element tree matches the current columns before it is
        ' searched.
        Application.DoEvents()
        ' GetDescendant returns Nothing for a header with no element on screen, such as a hidden
        ' column. Reading .Rect then throws, so only visible columns can be right-clicked.
        Dim r As Rectangle = Ops.Grid.DisplayLayout.UIElement.GetDescendant(GetType(HeaderUIElement), column).Rect
        ' Integer division gives the centre. For example, a header at X = 100 with Width = 81
        ' yields X = 100 + 40 = 140.
        Return New UIElementRect With {.Center = New Point(r.X + r.Width \ 2, r.Y + r.Height \ 2)}
    End Function

    Private Shared Sub Press(ByVal f As Control, ByVal text As String)
        ' Searches child controls depth first. Ampersand mnemonics are stripped before comparing,
        ' so a button captioned "&OK" matches "OK".
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "") = text Then
                CType(c, Button).PerformClick()
                Return
            End If
            Press(c, text)
        Next
    End Sub

    Private Function SavedSetting(ByVal name As String) As Object
        ' OpenSubKey returns Nothing while the key has not been written, so this throws unless the
        ' tab has saved settings since the constructor deleted them. A missing value name gives
        ' Nothing.
        Return Registry.CurrentUser.OpenSubKey(SettingsKey).GetValue(name)
    End Function

    <Fact>
    Public Sub ShowListsTheOperationsWithTheirToolChanges()
        ' The tab added by Show is the second entry of HostPMTabs.
        Dim pmTab As CamHost.HostPMTab = CType(App.HostProjectManager.HostPMTabs(1), CamHost.HostPMTab)
        Assert.Equal("Operations", pmTab.Caption)
        ' A tool row appears at each tool change, not once per tool. EM10 shows twice because
        ' Pocket uses it again after the drilling tools.
        Assert.Equal({"[FM50]", "Face top", "[EM10]", "Rough contour", "Finish contour", "[SP8]", "Spot holes", "[DR6]", "Drill holes", "[EM10]", "Pocket"}, Rows())

        Dim rough As UltraGridRow = Row("Rough contour")
        Assert.Equal(19, Cell(rough, "OpNumber"))
        Assert.Equal(2, Cell(rough, "ToolNumber"))
        Assert.Equal("Carbide 3 flutes", Cell(rough, "ToolComment"))
        Assert.Equal("End mill 10", Cell(rough, "ToolStyle"))
        Assert.Equal("Contour", Cell(rough, "CycleType"))
        Assert.Equal("G54", Cell(rough, "WCName"))
        Assert.Equal("Roughing", Cell(rough, "Layer"))
        Assert.Equal("Outside contour", Cell(rough, "FeatureName"))
        Assert.Equal("00:05:10", Cell(rough, "sCycleTime"))
        Assert.Equal("Leave 0.2 mm", Cell(rough, "Comment"))
        Assert.True(CBool(Cell(rough, "IsVisible")))
        ' Compared to six decimal places, so small floating-point differences in the angle don't
        ' fail the test.
        Assert.Equal(90.0, CDbl(Cell(Row("Drill holes"), "Angle1")), 6)
        ' Row 0 is the FM50 tool row, so tool rows carry a numeric CycleTime of their own.
        Assert.Equal(8.0, CDbl(Cell(Ops.Grid.Rows(0), "CycleTime")))
        ' Key is an internal column that stays hidden from the user.
        Assert.True(Ops.Grid.DisplayLayout.Bands(0).Columns("Key").Hidden)
    End Sub

    <Fact>
    Public Sub RefreshListsTheNewDocumentAndFollowsItsChanges()
        App.Open(Sample("mill.xml"), Type.Missing)
        ' Opening another document does not by itself change what the grid lists; Refresh makes it
        ' read the new one.
        Tab.Refresh()
        ' Tool rows are filtered out so only operation names are compared.
        Assert.Equal({"Contour 1", "Drill holes"}, Rows().Where(Function(r) Not r.StartsWith("[")).ToArray())

        ' The new document's events reach the grid.
        App.HostDocument.HostOperations.Add(CType(App.HostDocument.HostOperations(1).Technology, ValvaFen.ITechnology).Duplicate(), Nothing, Type.Missing)
        ' Two operations plus the duplicate make three, which shows the tab listens to the newly
        ' opened document's events.
        Assert.Equal(3, Rows().Where(Function(r) Not r.StartsWith("[")).Count())
    End Sub

    <Fact>
    Public Sub AnOperationWhoseTechnologyCannotBeReadIsReportedAndLeftOut()
        ' The operation is added straight in the host, not through a menu, so Dialogs is created
        ' here to catch and answer the report.
        Using d As New Dialogs(DialogResult.OK)
            ' A technology without the comment (CL code 7) that each row shows.
            Doc.HostOperations.Add(New ValvaFen.TechnologyClass(EspritConstants.espTechnologyType.espTechMillDrill, EspritConstants.espUnitType.espMetric), Nothing, Type.Missing)
            ' Exactly one window is reported, naming the missing parameter.
            Assert.Equal({"Operations Tab|The technology has no parameter 7."}, d.Shown)
        End Using
        ' Still the sample's 11 rows: neither the unreadable operation nor a tool row for it was
        ' added.
        Assert.Equal(11, Rows().Length)
    End Sub

    <Fact>
    Public Sub SortingAColumnReordersTheDocumentsOperations()
        ' Opens the header menu for the Name column; the sort items act on that column.
        RightClickHeader("Name")
        Click(Ops.ContextMenuHeader, Ops.MenuItemSortDescending)
        ' The document itself is reordered by name, descending.
        Assert.Equal({"Spot holes", "Rough contour", "Pocket", "Finish contour", "Face top", "Drill holes"}, DocumentOrder())
        ' Tool rows are rebuilt after the sort. Rough contour, Pocket and Finish contour now
        ' follow each other with EM10, so a single [EM10] row leads them.
        Assert.Equal({"[SP8]", "Spot holes", "[EM10]", "Rough contour", "Pocket", "Finish contour", "[FM50]", "Face top", "[DR6]", "Drill holes"}, Rows())
        ' The grid keeps no sort indicator; the order it shows comes from the document.
        Assert.Equal(SortIndicator.None, Ops.Grid.DisplayLayout.Bands(0).Columns("Name").SortIndicator)

        RightClickHeader("sCycleTime")
        Click(Ops.ContextMenuHeader, Ops.MenuItemSortAscending)
        ' Sorting by the cycle-time text reorders the document again, this time ascending.
        Assert.Equal({"Spot holes", "Drill holes", "Face top", "Finish contour", "Pocket", "Rough contour"}, DocumentOrder())
    End Sub

    <Fact>
    Public Sub DroppingRowsMovesTheirOperations()
        SelectRows("Pocket", "Drill holes")
        ' Set by hand because no real drag started from the grid.
        Ops.DragDropInitiatedFromGrid = True
        Dim target As Rectangle = Row("Rough contour").GetUIElement().Rect
        ' DragEventArgs carries screen coordinates. The point lies 20 pixels in from the left and
        ' 2 pixels below the top of Rough contour's row.
        Dim screen As Point = Ops.Grid.PointToScreen(New Point(target.X + 20, target.Y + 2))
        ' The allowed effect is Move and the current effect starts as None, so the Move asserted
        ' below comes from the grid's drag-over handling.
        Dim args As New DragEventArgs(New DataObject(), 0, screen.X, screen.Y, DragDropEffects.Move, DragDropEffects.None)
        GetType(Control).GetMethod("OnDragOver", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ops.Grid, {args})
        Assert.Equal(DragDropEffects.Move, args.Effect)
        GetType(Control).GetMethod("OnDragDrop", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(Ops.Grid, {args})
        ' The dropped operations land before Rough contour in their document order. Drill holes
        ' stays ahead of Pocket even though Pocket was selected first.
        Assert.Equal({"Face top", "Drill holes", "Pocket", "Rough contour", "Finish contour", "Spot holes"}, DocumentOrder())
        ' Tool rows follow the new order: [DR6] before Drill holes, and one [EM10] leading Pocket
        ' and the two contours.
        Assert.Equal({"[FM50]", "Face top", "[DR6]", "Drill holes", "[EM10]", "Pocket", "Rough contour", "Finish contour", "[SP8]", "Spot holes"}, Rows())
    End Sub

    <Fact>
    Public Sub AdvancedSortingSortsOnlyTheSelectionWhenAsked()
        SelectRows("Rough contour", "Spot holes", "Pocket")
        ' The dialog's callback sets the first sort key to Name, picks order entry 0, limits the
        ' sort to the selection and presses OK.
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemAdvancedSorting, onWindow:=
              Sub(f)
                  Dim column As ComboBox = CType(f.Controls("ComboBoxColumn1"), ComboBox)
                  column.SelectedIndex = column.Items.IndexOf("Name")
                  CType(f.Controls("ComboBoxOrder1"), ComboBox).SelectedIndex = 0
                  CType(f, FrmAdvancedSort).CheckBoxSelectionOnly.Checked = True
                  CType(f, FrmAdvancedSort).ButtonOK.PerformClick()
              End Sub)
        ' The three selected operations change places among themselves; the others stay.
        Assert.Equal({"Face top", "Pocket", "Finish contour", "Rough contour", "Drill holes", "Spot holes"}, DocumentOrder())
        ' The first sort column chosen in the dialog is kept in the settings.
        Assert.Equal("Name", SavedSettingAfterDispose("Sort1Column"))
    End Sub

    Private Function SavedSettingAfterDispose(ByVal name As String) As Object
        ' Writes the settings to the registry explicitly before reading the value back.
        Commands.AddInApp.Settings.Save()
        Return SavedSetting(name)
    End Function

    <Fact>
    Public Sub ColumnLayoutZoomAndResetAreKeptInTheSettings()
        RightClickHeader("Layer")
        ' Removes the Layer column, which RightClickHeader picked.
        Click(Ops.ContextMenuHeader, Ops.MenuItemRemoveThisColumn)
        Assert.True(Ops.Grid.DisplayLayout.Bands(0).Columns("Layer").Hidden)
        ' The layout is already in the registry without an explicit Save. The column's entry
        ' begins with its key and a bar.
        Assert.Contains("Layer|", CStr(SavedSetting("ColumnSettingsMilling")))
        Ops.MenuItemZoom200.PerformClick()
        ' Zoom 200 doubles the grid font's point size for row text, compared to one decimal place.
        Assert.Equal(2 * Ops.Grid.Font.SizeInPoints, Ops.Grid.DisplayLayout.Override.RowAppearance.FontData.SizeInPoints, 1)

        ' The tab shown again (another session) keeps the layout and the zoom.
        Tab.Dispose()
        ' Showing the tab again after Dispose stands for a new session; the layout and zoom must
        ' come back from the saved settings.
        Tab.Show(App)
        ShowWindow()
        Assert.True(Ops.Grid.DisplayLayout.Bands(0).Columns("Layer").Hidden)
        Assert.Equal(200, Commands.AddInApp.Settings.Zoom)

        RightClickHeader("Name")
        ' Resetting asks a question first. Answering Yes lets the reset go ahead, and exactly one
        ' window is shown.
        Dim shown As List(Of String) = Click(Ops.ContextMenuHeader, Ops.MenuItemResetColumns, DialogResult.Yes)
        Assert.Single(shown)
        ' The reset brings back the column removed earlier.
        Assert.False(Ops.Grid.DisplayLayout.Bands(0).Columns("Layer").Hidden)
    End Sub

    <Fact>
    Public Sub TheLastVisibleColumnCannotBeRemoved()
        For Each c As UltraGridColumn In Ops.Grid.DisplayLayout.Bands(0).Columns
            ' Every column except Name is hidden directly on the grid, so Name is the last visible
            ' one.
            c.Hidden = c.Key <> "Name"
        Next
        RightClickHeader("Name")
        Dim shown As List(Of String) = Click(Ops.ContextMenuHeader, Ops.MenuItemRemoveThisColumn)
        ' The refusal is reported as a message.
        Assert.Equal({"Operations Tab|At least one column must stay visible."}, shown)
        ' Name stays visible after the refusal.
        Assert.False(Ops.Grid.DisplayLayout.Bands(0).Columns("Name").Hidden)
    End Sub

    <Fact>
    Public Sub ShowToolChangesTakesTheToolRowsAwayAndBack()
        RightClickHeader("Name")
        ' The header menu also holds the tool-change switch. Turned off, the grid lists just the
        ' operations in document order.
        Click(Ops.ContextMenuHeader, Ops.CellsMenuItemShowToolChanges)
        Assert.Equal(DocumentOrder(), Rows())
        ' The item is clicked a second time without reopening the menu, turning tool rows back on
        ' and restoring all 11 rows.
        Click(Ops.ContextMenuHeader, Ops.CellsMenuItemShowToolChanges)
        Assert.Equal(11, Rows().Length)
    End Sub

    <Fact>
    Public Sub OptionsColoursTheToolRows()
        RightClickHeader("Name")
        Click(Ops.ContextMenuHeader, Ops.CellsMenuItemOptions, onWindow:=
              Sub(f)
                  Dim options As FrmOptions = CType(f, FrmOptions)
                  ' Only the colour entry whose key is "ToolRow" is changed.
                  For Each cs As ColorSetting In options.ListBoxDisplayItems.Items
                      If cs.Key = "ToolRow" Then cs.BackColor = Color.Yellow
                  Next
                  ' Grid lines off is expected to leave rows with no border, as the last assertion
                  ' checks.
                  options.CheckBoxGridLines.Checked = False
                  options.ButtonOK.PerformClick()
              End Sub)
        ' Row 0 is the FM50 tool row, so it shows the new back colour.
        Assert.Equal(Color.Yellow.ToArgb(), Ops.Grid.Rows(0).Appearance.BackColor.ToArgb())
        ' A fresh Settings object reads the saved colour, so OK in the options dialog saves it as
        ' well as applying it.
        Assert.Equal(Color.Yellow.ToArgb(), New Settings().ToolRowBackColor.ToArgb())
        Assert.Equal(Infragistics.Win.UIElementBorderStyle.None, Ops.Grid.DisplayLayout.Override.BorderStyleRow)
    End Sub

    <Fact>
    Public Sub PrintSendsTheGridToThePrinter()
        Dim pages As Integer = 0
        Dim name As String = Nothing
        ' The handler records the print document's name and counts its pages. It is attached
        ' before printing starts.
        AddHandler Ops.Grid.InitializePrint, Sub(s, e)
                                                 name = e.PrintDocument.DocumentName
                                                 AddHandler e.PrintDocument.PrintPage, Sub(d, p) pages += 1
                                             End Sub
        RightClickHeader("Name")
        ' Presses OK on the window printing shows.
        Click(Ops.ContextMenuHeader, Ops.MenuItemPrint, onWindow:=Sub(f) Press(f, "OK"))
        ' The 11 rows fit on one page.
        Assert.Equal(1, pages)
        Assert.Equal("Operations", name)
    End Sub

    <Fact>
    Public Sub ExportWritesTheRowsAsCommaOrTabSeparatedText()
        ' The extension chosen in the save dialog decides the separator: comma for .csv and tab
        ' for .txt, as the second export shows.
        Dim csv As String = Path.Combine(Path.GetTempPath(), "p07-export.csv")
        Dim txt As String = Path.ChangeExtension(csv, ".txt")
        RightClickHeader("Name")
        Click(Ops.ContextMenuHeader, Ops.MenuItemExportGrid, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, csv))
        Dim lines As String()() = File.ReadAllLines(csv).Select(Function(l) l.Split(","c)).ToArray()
        ' One header line plus all 11 grid rows, tool rows included.
        Assert.Equal(12, lines.Length)
        ' Header fields are written in double quotes. Splitting on commas is enough here because
        ' no sample value contains a comma.
        Dim name As Integer = Array.IndexOf(lines(0), """Name""")
        Dim tool As Integer = Array.IndexOf(lines(0), """Tool ID""")
        Assert.Equal({"""Rough contour""", """EM10"""}, {lines(4)(name), lines(4)(tool)})
        ' An empty Stock value is still written as a quoted empty field, two quote characters.
        Assert.Equal("""""", lines(4)(Array.IndexOf(lines(0), """Stock""")))

        RightClickHeader("Name")
        Click(Ops.ContextMenuHeader, Ops.MenuItemExportGrid, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, txt))
        ' Reuses the column index found in the CSV header, so both exports must keep the same
        ' column order.
        Assert.Equal("""Rough contour""", File.ReadAllLines(txt)(4).Split(CChar(vbTab))(name))
    End Sub

    <Fact>
    Public Sub ExportDoublesTheQuotesInAValue()
        Dim op As Esprit.Operation = Operation("Rough contour")
        ' A name containing a double quote. Rebuild makes the grid pick up the new name before
        ' exporting.
        op.Name = "Rough 1/2"" contour"
        op.Rebuild()
        Dim csv As String = Path.Combine(Path.GetTempPath(), "p07-quotes.csv")
        RightClickHeader("Name")
        Click(Ops.ContextMenuHeader, Ops.MenuItemExportGrid, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, csv))
        ' With quoted fields on, the parser turns a doubled quote back into one.
        Using parser As New Microsoft.VisualBasic.FileIO.TextFieldParser(csv) With {.HasFieldsEnclosedInQuotes = True}
            parser.SetDelimiters(",")
            Dim header As String() = parser.ReadFields()
            ' Skips the first three data rows; the fourth is Rough contour.
            For i As Integer = 1 To 3
                parser.ReadFields()
            Next
            Dim fields As String() = parser.ReadFields()
            ' Matching field counts show the quote inside the value did not split or merge fields.
            Assert.Equal(header.Length, fields.Length)
            Assert.Equal("Rough 1/2"" contour", fields(Array.IndexOf(header, "Name")))
        End Using
    End Sub

    <Fact>
    Public Sub SelectingRowsGroupsTheirOperations()
        ' Rows(2) is the [EM10] tool row, selected together with two operation rows.
        Ops.Grid.Selected.Rows.AddRange({Row("Face top"), Ops.Grid.Rows(2), Row("Pocket")})
        ' Tool rows leave a selection of operations; the group holds the operations.
        Assert.Equal({"Face top", "Pocket"}, Doc.HostOperations.ToArray().Where(Function(o) o.Grouped).Select(Function(o) o.Name).ToArray())
        ' The tool row drops out of the grid's selection, leaving the two operation rows.
        Assert.Equal(2, Ops.Grid.Selected.Rows.Count)

        ' Inverting selects the four operations not selected before.
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemInvertSelection)
        Assert.Equal({"Rough contour", "Finish contour", "Spot holes", "Drill holes"}, Doc.HostOperations.ToArray().Where(Function(o) o.Grouped).Select(Function(o) o.Name).ToArray())
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemSelectAll)
        ' Select all puts all six operations in the host's group; tool rows add nothing.
        Assert.Equal(6, Doc.HostGroup.Count)

        ' The host's group shows as the grid's selection.
        Doc.HostGroup.Clear()
        ' Grouping an operation in the host selects its row in the grid.
        Operation("Spot holes").Grouped = True
        Assert.Equal({"Spot holes"}, Ops.Grid.Selected.Rows.Cast(Of UltraGridRow)().Select(Function(r) CStr(Cell(r, "Name"))).ToArray())
    End Sub

    <Fact>
    Public Sub GroupByGroupsTheOperationsOfTheSelectedToolOrTechnology()
        Ops.Grid.Selected.Rows.Clear()
        ' Rows(2) is the [EM10] tool row.
        Ops.Grid.Selected.Rows.Add(Ops.Grid.Rows(2))
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemGroupBy)
        ' A tool row groups every operation using that tool, Pocket included, although Pocket sits
        ' under its own [EM10] row.
        Assert.Equal({"Rough contour", "Finish contour", "Pocket"}, Doc.HostOperations.ToArray().Where(Function(o) o.Grouped).Select(Function(o) o.Name).ToArray())

        SelectRows("Spot holes")
        ' With an operation row selected, grouping goes by its technology and here brings in Drill
        ' holes.
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemGroupBy)
        Assert.Equal({"Spot holes", "Drill holes"}, Doc.HostOperations.ToArray().Where(Function(o) o.Grouped).Select(Function(o) o.Name).ToArray())
    End Sub

    <Fact>
    Public Sub CopyAndSaveWriteProcessAndToolFiles()
        SelectRows("Rough contour", "Drill holes")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemCopy)
        ' The copy puts a single file path on the clipboard as a file-drop list.
        Dim copied As String = CType(Clipboard.GetData(DataFormats.FileDrop), String())(0)
        Assert.Equal(".prc", Path.GetExtension(copied))
        Assert.StartsWith(App.TempDir, copied)
        Dim techs As Array = New ValvaFen.TechnologyUtilityClass().OpenProcess(copied)
        ' The process file holds the two selected operations' technologies in selection order.
        Assert.Equal({"Contour", "Drill"}, techs.Cast(Of ValvaFen.ITechnology)().Select(Function(t) t.Name).ToArray())

        Dim etl As String = Path.Combine(Path.GetTempPath(), "p07-tools.etl")
        ' Deleting any earlier file keeps an old file from satisfying the check.
        If File.Exists(etl) Then File.Delete(etl)
        Ops.Grid.Selected.Rows.Clear()
        ' Rows 0 and 5 are the [FM50] and [SP8] tool rows.
        Ops.Grid.Selected.Rows.AddRange({Ops.Grid.Rows(0), Ops.Grid.Rows(5)})
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemSaveTools, onWindow:=Sub(f) NCEditApp.AnswerFileDialog(f, etl))
        Dim tools As Array = New ValvaFen.TechnologyUtilityClass().OpenProcess(etl)
        Assert.Equal({"FM50", "SP8"}, tools.Cast(Of ValvaFen.Tool)().Select(Function(t) t.ToolID).ToArray())
    End Sub

    <Fact>
    Public Sub DeleteRemovesTheOperationsAndToolChangesLeftAlone()
        SelectRows("Spot holes", "Drill holes")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemDelete)
        ' Only the two drilling operations are removed; the rest keep their order.
        Assert.Equal({"Face top", "Rough contour", "Finish contour", "Pocket"}, DocumentOrder())
        ' The [SP8] and [DR6] rows vanish with their last operations.
        Assert.Equal({"[FM50]", "Face top", "[EM10]", "Rough contour", "Finish contour", "Pocket"}, Rows())
        ' The operations are also gone from the host's graphics collection.
        Assert.Equal(4, Doc.HostGraphicsCollection.ToArray().Count(Function(g) TypeOf g Is Esprit.Operation))
    End Sub

    <Fact>
    Public Sub SimulateFramesEachOperationWhileTheHostPlaysIt()
        Dim seen As New List(Of String)
        ' At each operation the host plays, records the name of the single row marked
        ' IsSimulating. Single throws unless exactly one row is framed at that moment.
        AddHandler Doc.HostSimulation.OnSimulateOperation, Sub(op) seen.Add(CStr(Cell(Ops.Grid.Rows.Cast(Of UltraGridRow)().Single(Function(r) CBool(Cell(r, "IsSimulating"))), "Name")))
        SelectRows("Face top", "Pocket")
        ' Pocket is suppressed although it stays selected.
        Operation("Pocket").Suppress = True
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemSimulate)
        ' Suppressed operations are not played; at the end no row is framed and selection works again.
        Assert.Equal({"Face top"}, seen)
        Assert.DoesNotContain(Ops.Grid.Rows.Cast(Of UltraGridRow)(), Function(r) CBool(Cell(r, "IsSimulating")))
        ' After simulating, row selection must work again.
        SelectRows("Spot holes")
        Assert.Equal(1, Ops.Grid.Selected.Rows.Count)
    End Sub

    <Fact>
    Public Sub NCCodePostsTheSelectedOperations()
        SelectRows("Rough contour", "Drill holes")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemNCCode)
        ' The NC file sits in the host's temp directory, named after the document with an .nc
        ' extension.
        Dim nc As String() = File.ReadAllLines(Path.Combine(App.TempDir, Doc.Name & ".nc"))
        ' One N line per selected operation, numbered in steps of 10, each naming the operation,
        ' its technology type and its tool.
        Assert.Equal({"N10 (Rough contour - espTechMillContour1, tool EM10)", "N20 (Drill holes - espTechMillDrill, tool DR6)"}, nc.Where(Function(l) l.StartsWith("N")).ToArray())
        ' The host's output window reports how many operations were posted.
        Assert.Contains("NC code of 2 operation(s)", App.HostOutputWindow.Output.ToString())
    End Sub

    <Fact>
    Public Sub RebuildClearsTheDirtyMarkAndRecalculatesTheStock()
        ' The sample's Pocket starts out needing a rebuild.
        Assert.True(Operation("Pocket").NeedsRebuild)
        SelectRows("Pocket")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemRebuild)
        Assert.False(Operation("Pocket").NeedsRebuild)
        ' Face top was not selected, so it still needs a rebuild: only the selection is rebuilt.
        Assert.True(Operation("Face top").NeedsRebuild)
        Assert.Equal("Complete", Cell(Row("Pocket"), "StockAutomation"))
        ' The progress bar is hidden again once the rebuild ends.
        Assert.False(Ops.UltraProgressBar1.Visible)

        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemRebuildAllDirty)
        Assert.DoesNotContain(Doc.HostOperations.ToArray(), Function(o) o.NeedsRebuild)
        ' After rebuilding all dirty operations, every operation's stock column reads Complete.
        Assert.All(DocumentOrder(), Sub(name) Assert.Equal("Complete", Cell(Row(name), "StockAutomation")))
    End Sub

    <Fact>
    Public Sub SuppressAndHideSetTheOperationsFlags()
        SelectRows("Face top", "Spot holes")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemHide)
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemSuppress)
        Assert.True(Operation("Spot holes").Suppress)
        Assert.False(Operation("Face top").Visible)
        ' The grid's flag columns follow the operations' Suppress and Visible.
        Assert.True(CBool(Cell(Row("Spot holes"), "IsSuppressed")))
        Assert.False(CBool(Cell(Row("Face top"), "IsVisible")))

        ' With every selected operation suppressed, only Unsuppress is offered.
        Ops.ContextMenuStripCells.Show(Ops.Grid, New Point(20, 20))
        Assert.False(Ops.CellsMenuItemSuppress.Enabled)
        Assert.True(Ops.CellsMenuItemUnsuppress.Enabled)
        ' Simulate is disabled too while every selected operation is suppressed.
        Assert.False(Ops.CellsMenuItemSimulate.Enabled)
        Ops.ContextMenuStripCells.Close()

        ' Unsuppress and Show act on the same two selected rows.
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemUnsuppress)
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemShow)
        Assert.False(Operation("Spot holes").Suppress)
        Assert.True(Operation("Face top").Visible)
    End Sub

    <Fact>
    Public Sub BatchModeSwitchesTheHostsBatchMode()
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemBatchMode)
        Assert.True(Doc.HostOperations.BatchMode)
        ' The menu is opened so its check mark is set from the host's current batch mode.
        Ops.ContextMenuStripCells.Show(Ops.Grid, New Point(20, 20))
        Assert.True(Ops.CellsMenuItemBatchMode.Checked)
        Ops.ContextMenuStripCells.Close()
        ' A second click turns batch mode off again.
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemBatchMode)
        Assert.False(Doc.HostOperations.BatchMode)
    End Sub

    <Fact>
    Public Sub EditOpensTheHostsPagesAndKeepsWhatOKReturns()
        Dim pages As New List(Of String)
        Dim answer As Boolean = True
        ' Stands in for the user on each host page: records the page name, writes "edited" into a
        ' technology's parameter 7 (what the grid shows as the comment) and returns answer as the
        ' page's OK or Cancel.
        AddHandler Doc.HostGUI.Editing, Function(what, item)
                                            pages.Add(what)
                                            If TypeOf item Is ValvaFen.ITechnology Then CType(item, ValvaFen.ITechnology)(7).Value = "edited"
                                            Return answer
                                        End Function
        SelectRows("Rough contour")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemEditOp)
        ' With OK, the edited comment reaches the grid.
        Assert.Equal("edited", Cell(Row("Rough contour"), "Comment"))

        answer = False
        SelectRows("Finish contour")
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemEditOp)
        ' With Cancel, the comment stays empty as in the sample.
        Assert.Equal("", Cell(Row("Finish contour"), "Comment"))

        answer = True
        ' Edits the tool of the still-selected Finish contour, which is EM10.
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemEditTool)
        ' The tool comment changes on every row using EM10: Pocket and the [EM10] tool row at
        ' index 2.
        Assert.Equal({"edited", "edited"}, {CStr(Cell(Row("Pocket"), "ToolComment")), CStr(Cell(Ops.Grid.Rows(2), "ToolComment"))})
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemEditMachineSetUp)
        ' Pages opened in order: two technology pages, one tool page and the machine setup.
        Assert.Equal({"Technology", "Technology", "Tool", "MachineSetup"}, pages)
    End Sub

    <Fact>
    Public Sub RenameInTheGridRenamesTheOperationButNotToNothing()
        SelectRows("Pocket")
        ' Pocket is the last operation in the document, so Last finds it under its new name.
        RenameTo("Pocket 12")
        Assert.Equal("Pocket 12", Doc.HostOperations.ToArray().Last().Name)

        SelectRows("Pocket 12")
        ' An empty name is refused, and both the document and the grid keep the previous name.
        RenameTo("")
        Assert.Equal("Pocket 12", Doc.HostOperations.ToArray().Last().Name)
        Assert.Equal("Pocket 12", Cell(Row("Pocket 12"), "Name"))
    End Sub

    Private Sub RenameTo(ByVal name As String)
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemRename)
        ' The edit control is looked up among the grid's child controls. Single throws unless
        ' exactly one DataGridView is there.
        Dim view As DataGridView = Ops.Grid.Controls.OfType(Of DataGridView)().Single()
        Assert.True(view.IsCurrentCellInEditMode)
        view.EditingControl.Text = name
        ' Leaving edit mode commits the typed text.
        Ops.Grid.PerformAction(UltraGridAction.ExitEditMode)
    End Sub

    <Fact>
    Public Sub ChangesMadeInTheHostUpdateTheGrid()
        Dim op As Esprit.Operation = Doc.HostOperations.Add(Operation("Pocket").Technology.Duplicate(), Nothing, Type.Missing)
        ' One row more: the duplicate follows Pocket with the same tool, so no new tool row is
        ' needed.
        Assert.Equal(12, Rows().Length)
        op.Name = "Second pocket"
        op.Rebuild()
        ' The new name shows once the operation is rebuilt.
        Assert.Equal("Second pocket", Rows().Last())

        ' Deleted in the host (its group), reordered there, a tool renamed there.
        Doc.HostGroup.Clear()
        Operation("Spot holes").Grouped = True
        ' Deleting the host's group removes the operation, and its row, from the document.
        Doc.HostGroup.DeleteAll()
        Assert.DoesNotContain("Spot holes", Rows())
        Dim order As Array = {Operation("Pocket"), Operation("Face top")}
        Doc.HostOperations.Reorder(order, 1, True)
        ' The host's reorder is reflected in the grid.
        Assert.Equal("Pocket", Rows()(1))

        Dim tool As ValvaFen.ITechnology = CType(Doc.HostTools.Get("DR6"), ValvaFen.ITechnology)
        tool(7).Value = "Carbide"
        ' The tool is changed in the host and a modify event raised for DR6 and parameter 7.
        Doc.HostTools.RaiseModify("DR6", 7, tool)
        ' The grid takes up the change later, so the test polls until the comment appears, with
        ' 10000 as WaitFor's limit.
        WaitFor(Function() CStr(Cell(Row("Drill holes"), "ToolComment")) = "Carbide", 10000)
        Assert.Equal("Carbide", Cell(Row("Drill holes"), "ToolComment"))
    End Sub

#Region "Edit parent operation"
    <Fact>
    Public Sub ATurningOperationsParentIsEditedOnTheHostsPage()
        Dim pages As New List(Of String)
        ' Sets the technology's comment to "parent" and answers OK on every page.
        AddHandler Doc.HostGUI.Editing, Function(what, item)
                                            pages.Add(what)
                                            CType(item, ValvaFen.ITechnology)(7).Value = "parent"
                                            Return True
                                        End Function
        ' Switches the document to turning, for which the parent-operation item exists.
        Doc.MachiningType = EspritConstants.espMachiningType.espTurning
        SelectRows("Face top")
        Ops.ContextMenuStripCells.Show(Ops.Grid, New Point(20, 20))
        ' Turning documents offer the parent's page, once the operation has a parent.
        Assert.True(Ops.CellsMenuItemEditParentOperation.Available)
        ' Face top has no parent, so the item is shown but disabled.
        Assert.False(Ops.CellsMenuItemEditParentOperation.Enabled)
        Ops.ContextMenuStripCells.Close()

        ' Gives Finish contour a parent through the host's operation type.
        CType(Operation("Finish contour"), CamHost.HostOperation).Parent = Operation("Rough contour")
        SelectRows("Finish contour")
        Ops.ContextMenuStripCells.Show(Ops.Grid, New Point(20, 20))
        ' With a parent, the item is enabled.
        Assert.True(Ops.CellsMenuItemEditParentOperation.Enabled)
        Ops.ContextMenuStripCells.Close()
        Click(Ops.ContextMenuStripCells, Ops.CellsMenuItemEditParentOperation)
        Assert.Equal({"Technology"}, pages)
        ' The edit lands on the parent, Rough contour; the child's comment stays empty.
        Assert.Equal({"parent", ""}, {CStr(Cell(Row("Rough contour"), "Comment")), CStr(Cell(Row("Finish contour"), "Comment"))})
    End Sub
#End Region

#Region "Column chooser"
    <Fact>
    Public Sub TheColumnChooserOffersTheShownColumnsAndHidesAnUncheckedOne()
        Dim offered As New List(Of String)
        RightClickHeader("Name")
        Click(Ops.ContextMenuHeader, Ops.MenuItemColumnChooser, onWindow:=
              Sub(f)
                  ' Collects the keys of all offered columns, unchecks Layer and closes the
                  ' chooser.
                  Dim list As CheckedListBox = CType(f, FrmFieldChooser).CheckedListBox1
                  offered.AddRange(list.Items.Cast(Of FrmFieldChooser.ColumnItem)().Select(Function(i) i.Column.Key))
                  list.SetItemChecked(offered.IndexOf("Layer"), False)
                  f.Close()
              End Sub)
        ' The grid's own columns are not offered; a milling document's tool columns are.
        Assert.Contains("ToolId", offered)
        ' Key and IsTool are internal columns and are not offered.
        Assert.DoesNotContain("Key", offered)
        Assert.DoesNotContain("IsTool", offered)
        ' Unchecking in the chooser hides the column in the grid.
        Assert.True(Ops.Grid.DisplayLayout.Bands(0).Columns("Layer").Hidden)
        ' The saved layout holds an entry for Layer made of its key, a number and -1, each
        ' followed by a bar.
        Assert.Matches("(^|,)Layer\|\d+\|-1\|", CStr(SavedSetting("ColumnSettingsMilling")))
    End Sub
#End Region

End Class
