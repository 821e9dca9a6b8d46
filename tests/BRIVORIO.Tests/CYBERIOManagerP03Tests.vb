Imports System.IO
Imports BRIVORIO.CYBERIOManagerUI
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports Xunit

''' <summary>
''' The knowledge-base manager's speeds and feeds, default technology and parts/features/processes
''' windows (012), opened through UIManager as the manager program's switches call it, on the
''' knowledge base of the SQL Server stand-in. Speeds and feeds need no licence and are saved;
''' the other areas stay behind the licence stand-in, which refuses.
''' </summary>
<Collection("Registry")>
Public Class CYBERIOManagerP03Tests

    ''' <summary>
    ''' Eight hex digits taken from a new GUID and added to every seeded name. xUnit builds a new
    ''' instance for each test, so each test gets its own suffix, and its rows can be found by name
    ''' in the shared knowledge base next to rows from other tests and runs.
    ''' </summary>
    Private ReadOnly m_Suffix As String = Guid.NewGuid().ToString("N").Substring(0, 8)

    ''' <summary>
    ''' Runs before every test method, because xUnit constructs the class anew for each one, so the
    ''' knowledge base is prepared before any Seed call.
    ''' </summary>
    Public Sub New()
        KnowledgeBase.Ensure()
    End Sub

    ''' <summary>
    ''' A standard with two classes (Steel, Aluminium), two conditions, Steel annealed linked as a
    ''' material group, one operation, one cutter material and two data rows of that group.
    ''' </summary>
    Private Class Seeded
        ''' <summary>
        ''' Ids of the rows Seed writes. The tests pick combo items with them, look material groups
        ''' up with them, and read data rows back through them.
        ''' </summary>
        Public Standard, Steel, Aluminium, Annealed, Hardened, Operation, Cutter, Group As Guid
    End Class

    ''' <summary>
    ''' Writes rows parents first, each through a collection's Add and then SaveChanges. The
    ''' standard comes first because every later row carries its id. The classes come before the
    ''' conditions. The group id is asked for only after Annealed is linked to Steel. The data rows
    ''' are added to a collection filled for that group, operation and cutter.
    ''' </summary>
    Private Function Seed() As Seeded
        Dim s As New Seeded
        ' A fresh collection is used for each kind of row, so each SaveChanges writes only the
        ' rows added to it here.
        Dim standards As New Standards()
        Dim std As New Standard(Guid.NewGuid(), "ISO " & m_Suffix)
        standards.Add(std)
        standards.SaveChanges()
        s.Standard = std.Id
        Dim classes As New MaterialClasses()
        ' Both classes belong to the new standard. Only Steel gets a condition linked below, which
        ' lets the relation tests tell the two classes apart.
        Dim steel As New MaterialClass(Guid.NewGuid(), "Steel", MaterialClass.SourceType.User, std.Id)
        Dim aluminium As New MaterialClass(Guid.NewGuid(), "Aluminium", MaterialClass.SourceType.User, std.Id)
        classes.Add(steel)
        classes.Add(aluminium)
        classes.SaveChanges()
        s.Steel = steel.Id
        s.Aluminium = aluminium.Id
        ' Filled for the class, so saving the new condition links it to the class as a group.
        Dim ofSteel As New MaterialConditions()
        ofSteel.FillByClass_Standard(steel.Id, std.Id)
        Dim annealed As New MaterialCondition(Guid.NewGuid(), "Annealed", std.Id)
        ofSteel.Add(annealed)
        ofSteel.SaveChanges()
        s.Annealed = annealed.Id
        ' Hardened is added to a collection filled by standard only, so it is saved without a
        ' class link. The membership tests rely on it starting outside Steel, while Annealed
        ' starts inside.
        Dim all As New MaterialConditions()
        all.FillByStandard(std.Id)
        Dim hardened As New MaterialCondition(Guid.NewGuid(), "Hardened", std.Id)
        all.Add(hardened)
        all.SaveChanges()
        s.Hardened = hardened.Id
        Dim operations As New Operations()
        Dim op As New Operation(Guid.NewGuid(), "Face milling", std.Id)
        operations.Add(op)
        operations.SaveChanges()
        s.Operation = op.Id
        Dim cutters As New CutterMaterials()
        Dim carbide As New CutterMaterial(Guid.NewGuid(), "Carbide", std.Id)
        cutters.Add(carbide)
        cutters.SaveChanges()
        s.Cutter = carbide.Id
        ' The group id comes from the class, condition and standard together. The membership tests
        ' below read Guid.Empty for a pair that has no link, so this lookup only gives a usable
        ' group because Annealed was linked to Steel above.
        s.Group = New SpeedFeedUtilities().GetPartMaterialGroupId(steel.Id, annealed.Id, std.Id)
        Dim data As New SpeedFeedDatas()
        ' Filled with the same four keys that DataOf uses later. DataOf therefore reads back these
        ' two rows plus any row a window adds, and the tests count 2 rows before the calculator
        ' adds one and 3 after.
        data.FillByMaterialGroup_Operation_ToolMaterial_Standard(s.Group, op.Id, carbide.Id, std.Id)
        ' Tool diameters 0.5 and 1 inch (12 and 25 mm), depths 0.1 and 0.2 inch (2.5 and 5 mm).
        data.Add(New SpeedFeedData(Guid.NewGuid(), s.Group, op.Id, carbide.Id, 0.1, 2.5, 0.5, 12, 400, 0.004, 0, "small", std.Id, 120, 0.1))
        ' Second row at depth 0.2 with feed 0.006, which is the second point the graph test
        ' expects after the 0.1 row.
        data.Add(New SpeedFeedData(Guid.NewGuid(), s.Group, op.Id, carbide.Id, 0.2, 5, 1, 25, 350, 0.006, 0, "large", std.Id, 105, 0.15))
        data.SaveChanges()
        Return s
    End Function

    ''' <summary>
    ''' Chooses an item of a bound list as a pick in the combo box does: through the list's
    ''' CurrencyManager (Mono's combo box can show no selection while its manager has one).
    ''' </summary>
    Private Shared Sub SelectById(ByVal combo As ComboBox, ByVal id As Guid)
        ' Looks up the CurrencyManager the form's BindingContext holds for the combo's data
        ' source. Moving its Position changes the bound list's current item, which is the change
        ' the window's handlers react to when a user picks an item.
        Dim manager As CurrencyManager = CType(combo.BindingContext(combo.DataSource), CurrencyManager)
        For i As Integer = 0 To manager.Count - 1
            ' Reads each item's Id by late binding, so the helper serves any list whose items have
            ' an Id property. If no item matches, Position stays where it was. If several match,
            ' the last match wins.
            If CType(CallByName(manager.List(i), "Id", CallType.Get), Guid) = id Then manager.Position = i
        Next
        ' Lets queued messages and the handlers the position change set off run before the caller
        ' reads controls that depend on the choice.
        Application.DoEvents()
    End Sub

    Private Shared Function Names(ByVal combo As ComboBox) As String()
        ' Reads the Name property of each item in the order the combo holds them. Tests that do
        ' not rely on that order sort the result first.
        Return combo.Items.Cast(Of Object)().Select(Function(o) CStr(CallByName(o, "Name", CallType.Get))).ToArray()
    End Function

#Region "Speed and feed reference tables"

    <Fact>
    Public Sub SpeedsFeedsWindowListsTheStandardsTablesAndAddsAStandard()
        Dim s As Seeded = Seed()
        ' Each result starts at Nothing or -1, so an assertion fails plainly if the window's
        ' handler never reached the line that sets it.
        Dim classes As String() = Nothing, conditions As String() = Nothing, rows As Integer = -1, shown As String = Nothing
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  ' The standard is chosen first because the class and
                                                  ' condition lists depend on it.
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  ' Read before any class is picked, so it is the text
                                                  ' the class combo shows by itself after its list is
                                                  ' refilled for the standard.
                                                  shown = w.ComboBoxPartMaterialClass.Text
                                                  SelectById(w.ComboBoxPartMaterialClass, s.Steel)
                                                  classes = Names(w.ComboBoxPartMaterialClass)
                                                  ' Read after Steel is chosen, so it holds only the
                                                  ' conditions linked to Steel.
                                                  conditions = Names(w.ComboBoxPartMaterialCondition)
                                                  ' With Steel and its only condition Annealed
                                                  ' current, the grid holds the two rows Seed wrote
                                                  ' for that group.
                                                  rows = w.CustomUltraGrid1.Grid.Rows.Count
                                                  ' Opens frmAddEditStandard, whose handler below
                                                  ' types a name and presses OK. The window is closed
                                                  ' only after that dialog returns.
                                                  w.ButtonAddStandard.PerformClick()
                                                  w.Close()
                                              End Sub)
            driver.OnWindow("frmAddEditStandard", Sub(f)
                                                      Dim d As frmAddEditStandard = CType(f, frmAddEditStandard)
                                                      ' The suffix makes the name unique, so the SQL check
                                                      ' at the end counts only the standard saved here.
                                                      d.TextBoxName.Text = "DIN " & m_Suffix
                                                      d.ButtonOK.PerformClick()
                                                  End Sub)
            ' Visual Basic cannot begin a statement with New, so Call is needed to invoke a method
            ' on a new object without keeping it.
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        ' The combo's order is not asserted, so the names are sorted before they are compared.
        Assert.Equal(New String() {"Aluminium", "Steel"}, classes.OrderBy(Function(n) n).ToArray())
        ' Hardened is missing because Seed saved it without a class link.
        Assert.Equal(New String() {"Annealed"}, conditions)
        ' The standard's classes refilled: the class combo shows the class its list is on.
        Assert.Contains(shown, classes)
        Assert.Equal(2, rows)
        ' Read by SQL: filling all standards asks the licence system about the licensed cut data.
        Assert.Equal(1, KnowledgeBase.Query("SELECT * FROM tblPartMaterialStandard WHERE fldName_tblPartMaterialStandard = @n", New SqlClient.SqlParameter("@n", "DIN " & m_Suffix)).Rows.Count)
    End Sub

    ''' <summary>
    ''' The name dialog of every speed and feed record: OK with an empty name is refused and the
    ''' dialog stays; Cancel leaves the record as it was; OK keeps the name typed.
    ''' </summary>
    <Fact>
    Public Sub RecordNameDialogRefusesAnEmptyNameAndCancelKeepsTheRecord()
        ' The operation has a random standard id and is never saved, so EditOperation works on
        ' this object in memory only.
        Dim op As New Operation(Guid.NewGuid(), "Roughing", Guid.NewGuid())
        Dim ui As New SpeedsFeedsUI()
        Dim edited As Boolean
        Dim stayed As Boolean
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddEditStandard", Sub(f)
                                                      Dim d As frmAddEditStandard = CType(f, frmAddEditStandard)
                                                      ' A name made only of spaces is refused like an
                                                      ' empty one, as the single recorded message shows.
                                                      d.TextBoxName.Text = "  "
                                                      d.ButtonOK.PerformClick()
                                                      ' Read straight after OK. A dialog that had accepted
                                                      ' the name would no longer be visible.
                                                      stayed = d.Visible
                                                      d.TextBoxName.Text = "Finishing"
                                                      ' Finishing is typed before Cancel, so the following
                                                      ' assertions show that Cancel does not pass the
                                                      ' typed name on to the operation.
                                                      d.ButtonCancel.PerformClick()
                                                  End Sub)
            edited = ui.EditOperation(op)
            driver.Check()
            ' Exactly one message is expected: the refusal of the blank name. Cancel adds none.
            ' The messages are read inside the Using block, before the driver is disposed.
            Assert.Equal(New String() {BRIVORIO.CYBERIOManagerUI.My.Resources.Resources.String9}, driver.Messages.ToArray())
        End Using
        Assert.True(stayed)
        Assert.False(edited)
        Assert.Equal("Roughing", op.Name)
        ' The same operation and the same SpeedsFeedsUI are used again, so the rename starts from
        ' the name that Cancel left in place.
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddEditStandard", Sub(f)
                                                      Dim d As frmAddEditStandard = CType(f, frmAddEditStandard)
                                                      d.TextBoxName.Text = "Finishing"
                                                      d.ButtonOK.PerformClick()
                                                  End Sub)
            edited = ui.EditOperation(op)
            driver.Check()
        End Using
        Assert.True(edited)
        Assert.Equal("Finishing", op.Name)
    End Sub

    ''' <summary>
    ''' The class's condition editor lists every condition of the standard; conditions checked
    ''' are linked to the class and conditions unchecked are unlinked when the window saves.
    ''' </summary>
    <Fact>
    Public Sub MaterialConditionsOfAClassAreLinkedAndUnlinkedAsMembers()
        Dim s As Seeded = Seed()
        Dim shown As String = Nothing
        ' Keyed by condition name, it records each row's membership as the editor shows it, before
        ' the test overwrites the check boxes.
        Dim members As New Dictionary(Of String, Boolean)
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  SelectById(w.ComboBoxPartMaterialClass, s.Steel)
                                                  ' Opens the relations editor for the class currently
                                                  ' chosen in the window, which is Steel here.
                                                  w.MenuItemMaterialClassesEditRelations.PerformClick()
                                                  w.Close()
                                              End Sub)
            driver.OnWindow("frmEditPartMatCondRelations", Sub(f)
                                                               Dim d As frmEditPartMatCondRelations = CType(f, frmEditPartMatCondRelations)
                                                               shown = d.TextBoxMatClass.Text
                                                               ' Each grid row is bound to a MaterialCondition, so
                                                               ' ListObject gives the condition's name.
                                                               For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In d.CustomUltraGrid1.Grid.Rows
                                                                   Dim name As String = CType(row.ListObject, MaterialCondition).Name
                                                                   ' Captured before the cell is overwritten, so the
                                                                   ' dictionary holds the state loaded from the
                                                                   ' knowledge base.
                                                                   members(name) = CBool(row.Cells("Member").Value)
                                                                   ' Checks only Hardened, which both links Hardened
                                                                   ' and unlinks Annealed in a single save.
                                                                   row.Cells("Member").Value = (name = "Hardened")
                                                               Next
                                                               d.OK_Button.PerformClick()
                                                           End Sub)
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        ' The editor shows the class it was opened for.
        Assert.Equal("Steel", shown)
        Assert.True(members("Annealed"))
        Assert.False(members("Hardened"))
        Dim utilities As New SpeedFeedUtilities()
        ' A non-empty group for Steel with Hardened shows the link was written.
        Assert.NotEqual(Guid.Empty, utilities.GetPartMaterialGroupId(s.Steel, s.Hardened, s.Standard))
        ' Empty for Steel with Annealed shows that unchecking removed the link Seed made.
        Assert.Equal(Guid.Empty, utilities.GetPartMaterialGroupId(s.Steel, s.Annealed, s.Standard))
    End Sub

    ''' <summary>
    ''' The condition's class editor links the current condition to the classes checked.
    ''' </summary>
    <Fact>
    Public Sub MaterialClassesOfAConditionAreLinkedAsMembers()
        Dim s As Seeded = Seed()
        Dim shown As String = Nothing
        Dim members As New Dictionary(Of String, Boolean)
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  SelectById(w.ComboBoxPartMaterialClass, s.Steel)
                                                  ' Annealed can be chosen only after Steel, because
                                                  ' the condition combo lists just the conditions
                                                  ' linked to the chosen class.
                                                  SelectById(w.ComboBoxPartMaterialCondition, s.Annealed)
                                                  w.MenuItemMaterialConditionsEditRelations.PerformClick()
                                                  w.Close()
                                              End Sub)
            driver.OnWindow("frmEditPartmatClassRelations", Sub(f)
                                                                Dim d As frmEditPartmatClassRelations = CType(f, frmEditPartmatClassRelations)
                                                                shown = d.TextBoxmatCondition.Text
                                                                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In d.CustomUltraGrid1.Grid.Rows
                                                                    ' Each row of this editor is bound to a
                                                                    ' MaterialClass.
                                                                    Dim name As String = CType(row.ListObject, MaterialClass).Name
                                                                    members(name) = CBool(row.Cells("Member").Value)
                                                                    ' Every class is checked, so Aluminium, which starts
                                                                    ' outside, becomes a member. Steel stays one.
                                                                    row.Cells("Member").Value = True
                                                                Next
                                                                d.OK_Button.PerformClick()
                                                            End Sub)
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        Assert.Equal("Annealed", shown)
        ' Steel is checked on opening because Seed linked Annealed to it. Aluminium has no link
        ' yet.
        Assert.True(members("Steel"))
        Assert.False(members("Aluminium"))
        ' A group now exists for Aluminium with Annealed, which was Guid.Empty before the save.
        Assert.NotEqual(Guid.Empty, New SpeedFeedUtilities().GetPartMaterialGroupId(s.Aluminium, s.Annealed, s.Standard))
    End Sub

    ''' <summary>
    ''' The material group editor saves the materials checked while its list is grouped by
    ''' membership.
    ''' </summary>
    <Fact>
    Public Sub MaterialsCheckedInTheGroupedListBecomeMembers()
        Dim s As Seeded = Seed()
        ' Filled by standard before the add, so saving writes the new material under the seeded
        ' standard.
        Dim all As New Materials()
        all.FillByStandard(s.Standard)
        Dim c45 As New Material(Guid.NewGuid(), "C45 " & m_Suffix, 1, s.Standard)
        all.Add(c45)
        all.SaveChanges()
        ' An empty collection is handed to the dialog. The final assertion checks that OK placed
        ' the checked materials in this same object.
        Dim members As New Materials()
        Using driver As New WindowDriver()
            driver.OnWindow("frmEditPartMatGroupRelations", Sub(f)
                                                                Dim d As frmEditPartMatGroupRelations = CType(f, frmEditPartMatGroupRelations)
                                                                ' Grouping first puts the data rows under group-by
                                                                ' rows, so the check below runs on the grouped
                                                                ' layout.
                                                                d.GroupByMemberNonMemberToolStripMenuItem.PerformClick()
                                                                ' GetAllNonGroupByRows returns the data rows beneath
                                                                ' the group headers. Plain Rows would return only
                                                                ' the headers.
                                                                For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In d.CustomUltraGrid1.Grid.Rows.GetAllNonGroupByRows()
                                                                    row.Cells("Member").Value = True
                                                                Next
                                                                d.OK_Button.PerformClick()
                                                            End Sub)
            ' Opened directly rather than through UIManager. Using disposes the dialog once
            ' ShowDialog returns.
            Using d As New frmEditPartMatGroupRelations(members, s.Standard)
                d.ShowDialog()
            End Using
            driver.Check()
        End Using
        ' Find by id succeeds only if the checked C45 row was added to the collection passed in.
        Assert.NotNull(members.Find(c45.Id))
    End Sub

#End Region

#Region "Speed and feed data"

    ''' <summary>
    ''' Builds a fresh collection filled with the seeded keys, so it reads the knowledge base as the
    ''' windows left it rather than any copy held in memory.
    ''' </summary>
    Private Shared Function DataOf(ByVal s As Seeded) As SpeedFeedDatas
        Dim data As New SpeedFeedDatas()
        data.FillByMaterialGroup_Operation_ToolMaterial_Standard(s.Group, s.Operation, s.Cutter, s.Standard)
        Return data
    End Function

    <Fact>
    Public Sub SpeedFeedDataIsAddedThroughTheDataDialog()
        Dim s As Seeded = Seed()
        Dim metricOpen As Boolean, inchOpen As Boolean
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  SelectById(w.ComboBoxPartMaterialClass, s.Steel)
                                                  ' The add command opens frmAddEditSpeedFeedData for
                                                  ' the standard and class chosen just before.
                                                  w.MenuItemSpeedFeedAddnew.PerformClick()
                                                  w.Close()
                                              End Sub)
            driver.OnWindow("frmAddEditSpeedFeedData", Sub(f)
                                                           Dim d As frmAddEditSpeedFeedData = CType(f, frmAddEditSpeedFeedData)
                                                           ' Read before typing, to show which unit's boxes the
                                                           ' window opened for editing.
                                                           inchOpen = d.TextBoxSpeed_Inch.Enabled
                                                           metricOpen = d.TextBoxSpeed_Metric.Enabled
                                                           ' Only inch boxes are filled, since the metric ones
                                                           ' are disabled in this unit.
                                                           d.TextBoxToolDiameter_Inch.Text = "0.75"
                                                           d.TextBoxCutDepth_Inch.Text = "0.15"
                                                           d.TextBoxSpeed_Inch.Text = "380"
                                                           d.TextBoxFeed_Inch.Text = "0.005"
                                                           ' The suffixed note is how the new row is found
                                                           ' afterwards.
                                                           d.TextBoxNote.Text = "added " & m_Suffix
                                                           d.ButtonOK.PerformClick()
                                                       End Sub)
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        ' The speeds and feeds window edits in inch until its unit is changed.
        Assert.True(inchOpen)
        Assert.False(metricOpen)
        ' Single throws if no row, or more than one, carries the note, so it also shows the dialog
        ' added exactly one row.
        Dim added As SpeedFeedData = DataOf(s).Cast(Of SpeedFeedData)().Single(Function(d) d.Note = "added " & m_Suffix)
        Assert.Equal(0.75, added.ToolDiameterInch)
        Assert.Equal(0.15, added.CutDepthInch)
        Assert.Equal(380, added.Speed)
        Assert.Equal(0.005, added.Feed)
    End Sub

    ''' <summary>
    ''' Cancel rolls the row's bound values back and drops the note typed; OK keeps both. With the
    ''' neutral unit both the inch and the metric boxes can be typed in.
    ''' </summary>
    <Fact>
    Public Sub DataDialogCancelRollsBackAndOkKeepsTheValues()
        ' A row that exists only in memory, with random ids. Its metric speed starts at 120 and
        ' its note at "note".
        Dim row As New SpeedFeedData(Guid.NewGuid(), Guid.NewGuid(), Guid.NewGuid(), Guid.NewGuid(), 0.1, 2.5, 0.5, 12, 400, 0.004, 0, "note", Guid.NewGuid(), 120, 0.1)
        Dim ui As New SpeedsFeedsUI()
        Dim edited As Boolean
        Dim bothOpen As Boolean
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddEditSpeedFeedData", Sub(f)
                                                           Dim d As frmAddEditSpeedFeedData = CType(f, frmAddEditSpeedFeedData)
                                                           ' With the neutral unit, both the inch and the
                                                           ' metric speed boxes must be open at once.
                                                           bothOpen = d.TextBoxSpeed_Inch.Enabled AndAlso d.TextBoxSpeed_Metric.Enabled
                                                           d.TextBoxSpeed_Metric.Text = "150"
                                                           ' Forces validation, which is when WinForms bindings
                                                           ' by default write a box's text to the data source.
                                                           ' The 150 can thus reach the row before Cancel, so
                                                           ' 120 afterwards shows a rollback.
                                                           d.ValidateChildren()
                                                           d.TextBoxNote.Text = "changed"
                                                           d.ButtonCancel.PerformClick()
                                                       End Sub)
            ' The neutral unit is passed here. The second call passes Metric, where the metric box
            ' is the one typed into.
            edited = ui.EditSpeedFeedData(UIManager.SpeedFeedCalculationStyle.Milling, UIManager.InputUnit.Neutral, row)
            driver.Check()
        End Using
        Assert.True(bothOpen)
        Assert.False(edited)
        ' Still the constructor's 120, so Cancel undid the validated 150.
        Assert.Equal(120, row.SpeedMetric)
        ' The note typed before Cancel did not reach the row either.
        Assert.Equal("note", row.Note)
        Using driver As New WindowDriver()
            driver.OnWindow("frmAddEditSpeedFeedData", Sub(f)
                                                           Dim d As frmAddEditSpeedFeedData = CType(f, frmAddEditSpeedFeedData)
                                                           d.TextBoxSpeed_Metric.Text = "150"
                                                           d.TextBoxNote.Text = "checked"

                                                           d.ButtonOK.PerformClick()
                                                       End Sub)
            ' Same row object, now edited in metric units and confirmed with OK.
            edited = ui.EditSpeedFeedData(UIManager.SpeedFeedCalculationStyle.Milling, UIManager.InputUnit.Metric, row)
            driver.Check()
        End Using
        Assert.True(edited)
        Assert.Equal(150, row.SpeedMetric)
        Assert.Equal("checked", row.Note)
    End Sub

    ''' <summary>
    ''' The unit chosen in the status bar shows the grid's inch or metric columns; the setting is
    ''' kept for the next opening.
    ''' </summary>
    <Fact>
    Public Sub SpeedFeedGridShowsTheColumnsOfTheChosenUnit()
        Dim s As Seeded = Seed()
        Dim metric As New List(Of Boolean), inch As New List(Of Boolean)
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedsFeeds", Sub(f)
                                                  Dim w As frmSpeedsFeeds = CType(f, frmSpeedsFeeds)
                                                  SelectById(w.ComboBoxStandards, s.Standard)
                                                  ' The columns collection is taken once. Each Hidden
                                                  ' flag is read again after each unit change.
                                                  Dim columns As Infragistics.Win.UltraWinGrid.ColumnsCollection = w.CustomUltraGrid1.Grid.DisplayLayout.Bands(0).Columns
                                                  w.MetricToolStripMenuItem.PerformClick()
                                                  ' Flags are recorded in the order Speed,
                                                  ' SpeedMetric, FeedMetric. The metric unit should
                                                  ' hide only the inch Speed column.
                                                  metric.AddRange(New Boolean() {columns("Speed").Hidden, columns("SpeedMetric").Hidden, columns("FeedMetric").Hidden})
                                                  w.InchToolStripMenuItem.PerformClick()
                                                  ' Inch should show Speed and hide both metric
                                                  ' columns, the reverse of the metric case.
                                                  inch.AddRange(New Boolean() {columns("Speed").Hidden, columns("SpeedMetric").Hidden, columns("FeedMetric").Hidden})
                                                  w.Close()
                                              End Sub)
            Call New UIManager().ShowSpeedsFeedsManager()
            driver.Check()
        End Using
        Assert.Equal(New Boolean() {True, False, False}, metric.ToArray())
        Assert.Equal(New Boolean() {False, True, True}, inch.ToArray())
        ' Read from a new settings object after the window has closed. Inch was the last unit
        ' clicked, so finding it here shows the choice was stored.
        Assert.Equal(UIManager.InputUnit.Inch, CType(New CYBERIOSettings.CYBERIOSpeedFeedManager().Unit, UIManager.InputUnit))
    End Sub

#End Region

#Region "Graph"

    <Fact>
    Public Sub GraphPlotsTheFeedOverTheCutDepth()
        Dim s As Seeded = Seed()
        Dim points As New Dictionary(Of String, Double)
        Using driver As New WindowDriver()
            driver.OnWindow("frmSpeedFeedDatagraph", Sub(f)
                                                         Dim g As frmSpeedFeedDatagraph = CType(f, frmSpeedFeedDatagraph)
                                                         ' The chart is a non-public property of the graph
                                                         ' form, so it is fetched by reflection under the
                                                         ' property name UltraChart3.
                                                         Dim chart As Infragistics.Win.UltraWinChart.UltraChart = CType(GetType(frmSpeedFeedDatagraph).GetProperty("UltraChart3", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(g), Infragistics.Win.UltraWinChart.UltraChart)
                                                         ' The chart is bound to a DataTable, whose columns
                                                         ' carry the plotted points.
                                                         Dim table As DataTable = CType(chart.DataSource, DataTable)
                                                         For Each column As DataColumn In table.Columns
                                                             ' Only columns whose names start with "(" are taken
                                                             ' as points, and each value comes from the table's
                                                             ' first row.
                                                             If column.ColumnName.StartsWith("(") Then points(column.ColumnName) = CDbl(table.Rows(0)(column))
                                                         Next
                                                         g.Close()
                                                     End Sub)
            ' Both seeded rows are passed in the inch unit, giving the two depths 0.1 and 0.2.
            Call New SpeedsFeedsUI().ShowGraph(UIManager.SpeedFeedCalculationStyle.Milling, DataOf(s), UIManager.InputUnit.Inch)
            driver.Check()
        End Using
        ' One point per row, in the order of the cut depth: 0.1 inch feeds 0.004, 0.2 inch 0.006.
        Assert.Equal(New String() {"(1)0.100000", "(2)0.200000"}, points.Keys.ToArray())
        ' The point names pair a 1-based index with the depth to six decimals, as the expected
        ' keys show. The values are the inch feeds of the two seeded rows.
        Assert.Equal(New Double() {0.004, 0.006}, points.Values.ToArray())
    End Sub

#End Region

#Region "Calculator"

    ''' <summary>
    ''' Fills the three inputs both calculator tests use. The max RPM box is cleared, and the RPM
    ''' values these tests expect are plain formula results.
    ''' </summary>
    Private Shared Sub EnterCutting(ByVal w As frmCalculator, ByVal diameter As String, ByVal depth As String, ByVal flutes As String)
        w.TextBoxDiameter.Text = diameter
        w.TextBoxDepthOfCut.Text = depth
        w.TextBoxFlutes.Text = flutes
        w.CheckBoxMaxRPM.Checked = False
    End Sub

    ''' <summary>
    ''' Parses with the current culture. Double.Parse throws on an empty or non-numeric box, which
    ''' fails the test inside the handler.
    ''' </summary>
    Private Shared Function Number(ByVal box As TextBox) As Double
        Return Double.Parse(box.Text, Globalization.CultureInfo.CurrentCulture)
    End Function

    ''' <summary>
    ''' For a 0.5 inch four-flute mill 0.1 deep the KB row gives 400 SFM and 0.004 per tooth:
    ''' RPM = 400 * 12 / (0.5 pi) = 3056, per revolution 4 * 0.004 = 0.016, per minute
    ''' 0.016 * 3056 = 48.896, removal 48.896 * 0.1 * 0.1 = 0.48896. Adding the results writes a row.
    ''' </summary>
    <Fact>
    Public Sub CalculatorComputesFromTheKnowledgeBaseAndAddsTheResults()
        Dim s As Seeded = Seed()
        Dim results As New Dictionary(Of String, Double)
        ' Only the ids of these objects are set and their names are blank. That is enough for the
        ' calculator to find the seeded row, as the 400 and 0.004 below show.
        Dim std As New Standard(s.Standard, "")
        Using driver As New WindowDriver()
            driver.OnWindow("frmCalculator", Sub(f)
                                                 Dim w As frmCalculator = CType(f, frmCalculator)
                                                 ' 0.5 inch and 0.1 deep match the first seeded row
                                                 ' exactly, so the speed and the feed per tooth are
                                                 ' taken from it.
                                                 EnterCutting(w, "0.5", "0.1", "4")
                                                 w.ButtonCalculate.PerformClick()
                                                 results("speed") = Number(w.TextBoxSpeed)
                                                 results("rpm") = Number(w.TextBoxRPM)
                                                 results("tooth") = Number(w.TextBoxFeedIPT)
                                                 results("rev") = Number(w.TextBoxFeedPR)
                                                 results("minute") = Number(w.TextBoxFeedIPM)
                                                 results("removal") = Number(w.TextBoxMRR)
                                                 ' Adds the computed values as a new data row, which
                                                 ' is the third row DataOf counts.
                                                 w.ButtonAddresults.PerformClick()
                                                 w.ButtonExit.PerformClick()
                                             End Sub)
            Call New SpeedsFeedsUI().ShowCalculator(UIManager.SpeedFeedCalculationStyle.Milling, UIManager.InputUnit.Inch,
                                                     std, New MaterialClass(s.Steel, "", MaterialClass.SourceType.User, s.Standard),
                                                     New MaterialCondition(s.Annealed, "", s.Standard), New Operation(s.Operation, "", s.Standard),
                                                     New CutterMaterial(s.Cutter, "", s.Standard))
            driver.Check()
        End Using
        Assert.Equal(400, results("speed"))
        ' 400 × 12 / (0.5 × π) = 4800 / 1.5708 ≈ 3055.77. Exact equality with 3056 means the box
        ' holds that value rounded to a whole number.
        Assert.Equal(3056, results("rpm"))
        ' Feed values are compared to six decimals, since products of doubles such as 0.016 × 3056
        ' need not be exact.
        Assert.Equal(0.004, results("tooth"), 6)
        Assert.Equal(0.016, results("rev"), 6)
        Assert.Equal(48.896, results("minute"), 6)
        Assert.Equal(0.48896, results("removal"), 6)
        ' Two seeded rows plus the one added from the calculator.
        Assert.Equal(3, DataOf(s).Count)
    End Sub

    ''' <summary>
    ''' A speed typed over the result gives the RPM and the feed per minute anew (300 SFM on 0.5
    ''' inch: 2292 RPM, 0.016 * 2292 = 36.672); a diameter that is no number is refused.
    ''' </summary>
    <Fact>
    Public Sub CalculatorRecomputesFromATypedSpeedAndRefusesANonNumber()
        Dim s As Seeded = Seed()
        Dim rpm, minute As Double
        Dim refused As Boolean
        Using driver As New WindowDriver()
            driver.OnWindow("frmCalculator", Sub(f)
                                                 Dim w As frmCalculator = CType(f, frmCalculator)
                                                 EnterCutting(w, "0.5", "0.1", "4")
                                                 w.ButtonCalculate.PerformClick()
                                                 ' Setting Text does not raise Validating, so the
                                                 ' handler is then called by reflection with a new
                                                 ' CancelEventArgs, as it would run when focus leaves
                                                 ' the box.
                                                 w.TextBoxSpeed.Text = "300"
                                                 Dim validate As Reflection.MethodInfo = GetType(frmCalculator).GetMethod("TextBoxSpeed_Validating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
                                                 validate.Invoke(w, New Object() {w.TextBoxSpeed, New ComponentModel.CancelEventArgs()})
                                                 ' 300 × 12 / (0.5 × π) = 3600 / 1.5708 ≈ 2291.8,
                                                 ' rounded to 2292. The feed per revolution stays
                                                 ' 0.016, so per minute 0.016 × 2292 = 36.672.
                                                 rpm = Number(w.TextBoxRPM)
                                                 minute = Number(w.TextBoxFeedIPM)
                                                 ' A text that is not a number, given to the
                                                 ' diameter's own validation handler.
                                                 w.TextBoxDiameter.Text = "half an inch"
                                                 Dim e As New ComponentModel.CancelEventArgs()
                                                 GetType(frmCalculator).GetMethod("TextBoxDiameter_Validating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(w, New Object() {w.TextBoxDiameter, e})
                                                 ' Cancel set by the handler means the value was
                                                 ' refused and focus would stay in the box.
                                                 refused = e.Cancel
                                                 ' A number is put back before Exit, so the window is
                                                 ' left with a valid diameter.
                                                 w.TextBoxDiameter.Text = "0.5"
                                                 w.ButtonExit.PerformClick()
                                             End Sub)
            Call New SpeedsFeedsUI().ShowCalculator(UIManager.SpeedFeedCalculationStyle.Milling, UIManager.InputUnit.Inch,
                                                     New Standard(s.Standard, ""), New MaterialClass(s.Steel, "", MaterialClass.SourceType.User, s.Standard),
                                                     New MaterialCondition(s.Annealed, "", s.Standard), New Operation(s.Operation, "", s.Standard),
                                                     New CutterMaterial(s.Cutter, "", s.Standard))
            driver.Check()
            Assert.True(refused)
            ' Exactly one message starts with the resource text. StartsWith allows the text that
            ' follows it in the message.
            Assert.Single(driver.Messages, Function(m) m.StartsWith(BRIVORIO.CYBERIOManagerUI.My.Resources.Resources.String363))
        End Using
        Assert.Equal(2292, rpm)
        Assert.Equal(36.672, minute, 6)
    End Sub

#End Region

#Region "Default technology"

    ''' <summary>A neutral default technology group with one contour step, written by DataSet.</summary>
    Private Function SeedDefaultGroup() As Guid
        Dim ds As New DataSets.DefaultTechnology.dsDefaultTech()
        ' Loads the tables, lookups included, so the unit and cycle rows below can be found by id.
        ds.FillAll(True)
        ' Passing the neutral unit row makes the group one the window lists when it shows neutral
        ' groups.
        Dim group As DataSets.DefaultTechnology.dsDefaultTech.tblDefaultTechRow = ds.tblDefaultTech.AddtblDefaultTechRow(Guid.NewGuid(), ds.tblESPUnit.FindByID(CInt(Database.DataBaseConstants.SysUnit.Neutral)), "", "Defaults " & m_Suffix)
        ' The step row takes the group row as its parent, so the group has to be added first.
        ds.tblDefaultTechStep.AddtblDefaultTechStepRow(Guid.NewGuid(), group, ds.tblESPCuttingCycle.FindById(CInt(EspritConstants.espTechnologyType.espTechMillContour1)), "Finish contour " & m_Suffix)
        ' Writes the new group and step to the knowledge base in one call.
        ds.UpdateAll(True, False)
        Return group.Id
    End Function

    ''' <summary>
    ''' The window takes a group choice only after its first group fill, which ends by going back
    ''' to the group saved in the settings.
    ''' </summary>
    Private Shared Function GroupsFilled(ByVal w As frmDefaultTechnology) As Boolean
        ' Reads the private m_Initializing field by reflection. The window counts as filled once
        ' that flag is false.
        Return Not CBool(GetType(frmDefaultTechnology).GetField("m_Initializing", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(w))
    End Function

    Private Shared Function StepNames(ByVal w As frmDefaultTechnology) As List(Of String)
        ' Builds a new list on each call, so the WaitFor polls see the grid as it is at that
        ' moment.
        Return w.CustomUltraGridDefaultSteps.Grid.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)().Select(Function(r) CStr(r.Cells("Name").Value)).ToList()
    End Function

    ''' <summary>Makes the seeded step the steps grid's active and selected row.</summary>
    Private Sub SelectStep(ByVal w As frmDefaultTechnology)
        ' First throws if the seeded step is missing, so every caller first waits for it to appear
        ' in the grid.
        Dim stepRow As Infragistics.Win.UltraWinGrid.UltraGridRow = w.CustomUltraGridDefaultSteps.Grid.Rows.Cast(Of Infragistics.Win.UltraWinGrid.UltraGridRow)().First(Function(r) CStr(r.Cells("Name").Value) = "Finish contour " & m_Suffix)
        w.CustomUltraGridDefaultSteps.Grid.ActiveRow = stepRow
        stepRow.Selected = True
    End Sub

    ''' <summary>
    ''' What the host's installer writes: its folder (the page layouts under Data) and language.
    ''' </summary>
    Private Shared Sub RegisterHostInstall()
        ' Points the host's install folder at the test output directory. The path is trimmed of a
        ' trailing slash and given exactly one, so the Data folder beneath it can be found.
        ' Writing to LocalMachine is why these tests share the Registry collection, which xUnit
        ' does not run in parallel with itself.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/")
        ' Sets the language value under the Setup subkey, beside the folder written above.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup").SetValue("LanguageID", 1033)
    End Sub

    ''' <summary>
    ''' The window lists the neutral groups and the chosen group's steps and exports the group as
    ''' XML; a new group is refused by the licence, as saving default technology needs it; a step
    ''' is saved as a process file and edited on the technology editor's page embedded in the
    ''' window, which locks the lists.
    ''' </summary>
    <Fact>
    Public Sub DefaultTechnologyWindowListsExportsRefusesANewGroupAndEditsAStep()
        Dim id As Guid = SeedDefaultGroup()
        ' Temporary export path carrying the suffix. The Finally block deletes it whatever the
        ' outcome.
        Dim xml As String = Path.Combine(Path.GetTempPath(), "kbdefaults-" & m_Suffix & ".xml")
        ' The process file's path, answered to the second file dialog.
        Dim prc As String = Path.Combine(Path.GetTempPath(), "kbdefaults-" & m_Suffix & ".prc")
        Dim asked As New List(Of String)
        Dim groups As String() = Nothing
        Dim steps As New List(Of String)
        Dim shown As Boolean, locked As Boolean, pages As Integer
        RegisterHostInstall()
        Try
            Using driver As New WindowDriver(60)
                driver.OnWindow("frmDefaultTechnology", Sub(f)
                                                            Dim w As frmDefaultTechnology = CType(f, frmDefaultTechnology)
                                                            ' The first group fill must finish before any choice
                                                            ' is made, otherwise the window's return to the
                                                            ' saved group could override the selection below.
                                                            WaitFor(Function() GroupsFilled(w), 10000)
                                                            groups = Names(w.ComboBoxDefaultGroups)
                                                            SelectById(w.ComboBoxDefaultGroups, id)
                                                            ' Steps are loaded after the group changes, so the
                                                            ' test waits until the seeded step appears.
                                                            WaitFor(Function() StepNames(w).Contains("Finish contour " & m_Suffix), 10000)
                                                            steps.AddRange(StepNames(w))
                                                            ' Export opens a file dialog. The DialogForm handler
                                                            ' answers it with the XML path, because it is the
                                                            ' first dialog asked.
                                                            w.MenuItemExport.PerformClick()
                                                            ' Waits for a non-empty file, since the write may
                                                            ' finish after the click returns.
                                                            WaitFor(Function() File.Exists(xml) AndAlso New FileInfo(xml).Length > 0, 10000)
                                                            ' Opens frmAddEditDefaultTech, whose OK is refused
                                                            ' by the licence. The SQL check at the end shows no
                                                            ' such group was written.
                                                            w.ButtonAddDefaultGroup.PerformClick()
                                                            ' The step is edited on the technology editor's page in the window.
                                                            SelectById(w.ComboBoxDefaultGroups, id)
                                                            ' Steps are awaited again before one is picked,
                                                            ' because the refused add ran in between.
                                                            WaitFor(Function() StepNames(w).Contains("Finish contour " & m_Suffix), 10000)
                                                            SelectStep(w)
                                                            ' The selected step is saved as a process file.
                                                            w.MenuItemStepsSavePRC.PerformClick()
                                                            ' The process file must exist before the step is
                                                            ' opened for editing.
                                                            WaitFor(Function() File.Exists(prc), 10000)
                                                            ' Editing embeds the step's technology page in
                                                            ' PanelTechPage. DoEvents lets that take effect
                                                            ' before the panel is read.
                                                            w.MenuItemStepsEdit.PerformClick()
                                                            Application.DoEvents()
                                                            shown = w.PanelTechPage.Visible
                                                            ' Exactly one page is expected in the panel.
                                                            pages = w.PanelTechPage.Controls.OfType(Of BRIVORIO.TechEditor.TechControls.TechPage)().Count()
                                                            ' The groups box is disabled while the page is open.
                                                            locked = Not w.GroupBoxDefaultGroups.Enabled
                                                            w.Close()
                                                        End Sub)
                driver.OnWindow("DialogForm", Sub(f)
                                                  asked.Add(f.Text)
                                                  ' Both the export and the save-as-process dialogs
                                                  ' share the DialogForm name, so the running count
                                                  ' decides the answer: first the XML path, then the
                                                  ' process path. If the two commands were swapped,
                                                  ' the files would swap too.
                                                  WindowDriver.AnswerFileDialog(f, If(asked.Count = 1, xml, prc))
                                              End Sub)
                driver.OnWindow("frmAddEditDefaultTech", Sub(f)
                                                             Dim d As frmAddEditDefaultTech = CType(f, frmAddEditDefaultTech)
                                                             d.TextBoxName.Text = "Refused " & m_Suffix
                                                             ' The first unit in the list is chosen, so the only
                                                             ' thing stopping the save is the licence.
                                                             d.ComboBoxUnit.SelectedIndex = 0
                                                             d.OK_Button.PerformClick()
                                                         End Sub)
                Call New UIManager().ShowDefaultsManager()
                driver.Check()
            End Using
            Assert.Contains("Defaults " & m_Suffix, groups)
            Assert.Equal(New String() {"Finish contour " & m_Suffix}, steps.ToArray())
            Assert.Contains("Defaults " & m_Suffix, File.ReadAllText(xml))
            Assert.Contains("Finish contour " & m_Suffix, File.ReadAllText(xml))
            ' Exactly two file dialogs: export and save-as-process. The refused add opened none.
            Assert.Equal(2, asked.Count)
            Assert.True(File.Exists(prc))
            Assert.True(shown)
            Assert.Equal(1, pages)
            Assert.True(locked)
            ' No group with the refused name reached the table.
            Assert.Equal(0, KnowledgeBase.Query("SELECT * FROM tblDefaultTech WHERE fldName_tblDefaultTech = @n", New SqlClient.SqlParameter("@n", "Refused " & m_Suffix)).Rows.Count)
        Finally
            ' Runs even when an assertion fails, so no temporary files are left behind.
            If File.Exists(xml) Then File.Delete(xml)
            If File.Exists(prc) Then File.Delete(prc)
        End Try
    End Sub

    ''' <summary>
    ''' Leaving a step's technology page takes the page out of the window and unlocks the lists.
    ''' </summary>
    <Fact>
    Public Sub LeavingAStepsPageTakesItOutOfTheWindow()
        Dim id As Guid = SeedDefaultGroup()
        Dim shown As Integer = -1, left As Integer = -1, unlocked As Boolean
        RegisterHostInstall()
        Using driver As New WindowDriver(60)
            driver.OnWindow("frmDefaultTechnology", Sub(f)
                                                        Dim w As frmDefaultTechnology = CType(f, frmDefaultTechnology)
                                                        WaitFor(Function() GroupsFilled(w), 10000)
                                                        SelectById(w.ComboBoxDefaultGroups, id)
                                                        WaitFor(Function() StepNames(w).Contains("Finish contour " & m_Suffix), 10000)
                                                        SelectStep(w)
                                                        w.MenuItemStepsEdit.PerformClick()
                                                        Application.DoEvents()
                                                        ' One control in the panel: the embedded step page.
                                                        shown = w.PanelTechPage.Controls.Count
                                                        ' Leaves the page the way the page itself does,
                                                        ' rather than by closing the window.
                                                        w.PanelTechPage.Controls.OfType(Of BRIVORIO.TechEditor.TechControls.TechPage)().First().ExitDialog()
                                                        Application.DoEvents()
                                                        ' The panel is empty once the page is left.
                                                        left = w.PanelTechPage.Controls.Count
                                                        ' Leaving the page also re-enables the groups box
                                                        ' that editing had disabled.
                                                        unlocked = w.GroupBoxDefaultGroups.Enabled
                                                        w.Close()
                                                    End Sub)
            Call New UIManager().ShowDefaultsManager()
            driver.Check()
        End Using
        Assert.Equal(1, shown)
        Assert.Equal(0, left)
        Assert.True(unlocked)
    End Sub

#End Region

#Region "Parts, features, processes and variables"

    Private Class SeededPart
        ''' <summary>
        ''' Ids SeedPart returns, which the tests pass to the tree's selection methods.
        ''' </summary>
        Public Part, Feature, Key, Shallow, Small As Guid
    End Class

    ''' <summary>
    ''' A part type with one inch chain feature type, its key "Size" with the values Shallow and
    ''' Small, and one feature case of both values with the process "Bore both", written by DataSet
    ''' (saving through the licensed collections is refused).
    ''' </summary>
    Private Function SeedPart() As SeededPart
        Dim p As New SeededPart
        Dim ds As New DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses()
        ' Loads the lookup tables, so the unit row and the feature kind row below can be found.
        ds.FillAll(True)
        ' Rows.Find looks the row up by primary key and returns Nothing if none matches. The same
        ' row is used by both the feature type and the process.
        Dim inch As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblESPUnitRow = CType(ds.tblESPUnit.Rows.Find(70), DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblESPUnitRow)
        ' The part type comes first, since the feature type link below refers to its id.
        Dim part As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblPartTypeRow = ds.tblPartType.AddtblPartTypeRow(Guid.NewGuid(), "", "Housing " & m_Suffix)
        Dim feature As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblFeatureTypeRow = ds.tblFeatureType.AddtblFeatureTypeRow(Guid.NewGuid(), ds.tblESPFeatureType.FindById(6), inch, "True", "", "Bore " & m_Suffix)
        ' The link row is built field by field and then added, joining the part type to the
        ' feature type.
        Dim link As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblFeatureTypeIndexRow = ds.tblFeatureTypeIndex.NewtblFeatureTypeIndexRow()
        link.Id = part.Id
        link.FeatureTypeId = feature.Id
        ds.tblFeatureTypeIndex.AddtblFeatureTypeIndexRow(link)
        Dim key As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblKeyRow = ds.tblKey.AddtblKeyRow(Guid.NewGuid(), "", "Size", "Size")
        ' The key is tied to the feature type through its index row. The test tree shows it under
        ' the feature type.
        ds.tblKeyIndex.AddtblKeyIndexRow(feature, key, 1)
        Dim values As New List(Of Guid)
        For Each name As String In New String() {"Shallow", "Small"}
            Dim value As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblValueRow = ds.tblValue.NewtblValueRow()
            value.Id = Guid.NewGuid()
            value.KeyId = key.Id
            value.Name = name
            ' Priority is 1 for Shallow and 2 for Small, because the count is read before each id
            ' is added.
            value.Priority = values.Count + 1
            value.RecognitionRules = "True"
            ds.tblValue.AddtblValueRow(value)
            values.Add(value.Id)
        Next
        Dim both As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblFeatureCaseRow = ds.tblFeatureCase.AddtblFeatureCaseRow(Guid.NewGuid(), feature)
        ' Both values are indexed to the one feature case, so the case corresponds to the two
        ' values chosen together.
        For Each v As Guid In values
            Dim index As DataSets.PartsFeaturesProcesses.dsPartsFeaturesProcesses.tblValueIndexRow = ds.tblValueIndex.NewtblValueIndexRow()
            index.Id = v
            index.FeatureCaseId = both.FeatureCaseId
            ds.tblValueIndex.AddtblValueIndexRow(index)
        Next
        ' The inner call adds the process row and returns it, and the outer call links that row to
        ' the feature case.
        ds.tblProcessIndex.AddtblProcessIndexRow(ds.tblProcess.AddtblProcessRow(Guid.NewGuid(), "", "True", inch, "Bore both"), both)
        ' Writes every row added above in one call.
        ds.UpdateAll(True, False)
        p.Part = part.Id
        p.Feature = feature.Id
        p.Key = key.Id
        ' The list holds Shallow then Small, in the order of the loop.
        p.Shallow = values(0)
        p.Small = values(1)
        Return p
    End Function

    ''' <summary>Opens the window on the seeded part type with every unit and feature kind shown.</summary>
    Private Shared Sub ShowPart(ByVal w As frmProcessTechnology, ByVal p As SeededPart)
        ' The filters are set before the part type is chosen, so the selection lands in a tree
        ' already filtered to every unit and feature kind.
        w.ToolStripMenuItemUnitNeutral.PerformClick()
        w.ToolStripMenuItemFeatureTypeAny.PerformClick()
        w.ToolStripMenuItemShowByPartType.PerformClick()
        w.PartsFeatures1.SetSelectedPartType(p.Part)
        ' Lets the tree refill before callers read its nodes.
        Application.DoEvents()
    End Sub

    <Fact>
    Public Sub PartTypeTreeListsItsFeatureTypesKeysAndValues()
        Dim p As SeededPart = SeedPart()
        Dim tree As New List(Of String)
        Using driver As New WindowDriver(60)
            driver.OnWindow("frmProcessTechnology", Sub(f)
                                                        Dim w As frmProcessTechnology = CType(f, frmProcessTechnology)
                                                        ShowPart(w, p)
                                                        ' Walks three levels, feature type, then key, then
                                                        ' value, recording each node as a slash-joined path.
                                                        For Each ft As TreeNode In w.PartsFeatures1.MultiSelectTreeView1.Nodes
                                                            tree.Add(ft.Text)
                                                            For Each k As TreeNode In ft.Nodes
                                                                tree.Add(ft.Text & "/" & k.Text)
                                                                For Each v As TreeNode In k.Nodes
                                                                    tree.Add(ft.Text & "/" & k.Text & "/" & v.Text)
                                                                Next
                                                            Next
                                                        Next
                                                        w.Close()
                                                    End Sub)
            Call New UIManager().ShowPartFeatureProcessesManager()
            driver.Check()
        End Using
        Dim bore As String = "Bore " & m_Suffix
        ' Exact order: the feature type, its key, then its values as the tree lists them.
        Assert.Equal(New String() {bore, bore & "/Size", bore & "/Size/Shallow", bore & "/Size/Small"}, tree.ToArray())
    End Sub

    <Fact>
    Public Sub ShowAllWithAFeatureKindListsTheFeatureTypesOfThatKindOfEveryPartType()
        Dim p As SeededPart = SeedPart()
        Dim chains As List(Of String) = Nothing
        Dim points As List(Of String) = Nothing
        Using driver As New WindowDriver(60)
            driver.OnWindow("frmProcessTechnology", Sub(f)
                                                        Dim w As frmProcessTechnology = CType(f, frmProcessTechnology)
                                                        w.ToolStripMenuItemUnitNeutral.PerformClick()
                                                        ' Show All is clicked before the feature kind, so
                                                        ' the kind filter applies across every part type.
                                                        w.ToolStripMenuItemShowAll.PerformClick()
                                                        w.ToolStripMenuItemFeatureTypeChainFeature.PerformClick()
                                                        ' Only top-level nodes, which are the feature types,
                                                        ' are compared.
                                                        chains = w.PartsFeatures1.MultiSelectTreeView1.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
                                                        w.ToolStripMenuItemFeatureTypePtopFeature.PerformClick()
                                                        points = w.PartsFeatures1.MultiSelectTreeView1.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text).ToList()
                                                        w.Close()
                                                    End Sub)
            Call New UIManager().ShowPartFeatureProcessesManager()
            driver.Check()
        End Using
        Assert.Contains("Bore " & m_Suffix, chains)
        ' The seeded feature type appears only under the chain kind, not under the point-to-point
        ' kind.
        Assert.DoesNotContain("Bore " & m_Suffix, points)
    End Sub

    <Fact>
    Public Sub ProcessesOfTheFeatureCaseOfTheChosenValuesAreListed()
        Dim p As SeededPart = SeedPart()
        Dim processes As New List(Of String)
        Using driver As New WindowDriver(60)
            driver.OnWindow("frmProcessTechnology", Sub(f)
                                                        Dim w As frmProcessTechnology = CType(f, frmProcessTechnology)
                                                        ShowPart(w, p)
                                                        ' Selects the feature type with no key and both
                                                        ' value ids as strings. The case holding both values
                                                        ' is the one whose process should be listed.
                                                        w.PartsFeatures1.SetSelectedNodes(p.Feature, Guid.Empty, New Specialized.StringCollection() From {p.Shallow.ToString(), p.Small.ToString()})
                                                        Application.DoEvents()
                                                        For Each n As TreeNode In w.ProcessesBox1.MultiSelectTreeView1.Nodes
                                                            processes.Add(n.Text)
                                                        Next
                                                        w.Close()
                                                    End Sub)
            Call New UIManager().ShowPartFeatureProcessesManager()
            driver.Check()
        End Using
        ' Only the process linked to that feature case.
        Assert.Equal(New String() {"Bore both"}, processes.ToArray())
    End Sub

    ''' <summary>
    ''' The variables grid shows a key's values as rows; a new variable named "name" is refused
    ''' (the grid's own column) and the dialog stays open.
    ''' </summary>
    <Fact>
    Public Sub VariablesGridListsTheKeysValuesAndRefusesTheReservedName()
        Dim p As SeededPart = SeedPart()
        Dim rows As New List(Of String)
        Dim stayed As Boolean
        Using driver As New WindowDriver(60)
            driver.OnWindow("frmProcessTechnology", Sub(f)
                                                        Dim w As frmProcessTechnology = CType(f, frmProcessTechnology)
                                                        ShowPart(w, p)
                                                        ' The variables group is expanded before the key is
                                                        ' chosen.
                                                        w.UltraExpandableGroupBoxVariables.Expanded = True
                                                        ' Selecting the key with no values makes the grid
                                                        ' list the key's values as rows.
                                                        w.PartsFeatures1.SetSelectedNodes(p.Feature, p.Key, Nothing)
                                                        Application.DoEvents()
                                                        For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In w.VariableEditBox1.UltraGrid1.Rows
                                                            rows.Add(CStr(row.Cells("Name").Value))
                                                        Next
                                                        ' Opens frmAddEditVariable for a new variable.
                                                        w.VariableEditBox1.ToolStripMenuItemAddNewVariable.PerformClick()
                                                        w.Close()
                                                    End Sub)
            driver.OnWindow("frmAddEditVariable", Sub(f)
                                                      Dim d As frmAddEditVariable = CType(f, frmAddEditVariable)
                                                      ' Typed as "Name" with a capital letter; the refusal
                                                      ' and the recorded message still follow.
                                                      d.TextBoxName.Text = "Name"
                                                      d.ButtonOK.PerformClick()
                                                      stayed = d.Visible
                                                      ' Cancel closes the dialog, since the refused OK
                                                      ' left it open.
                                                      d.ButtonCancel.PerformClick()
                                                  End Sub)
            Call New UIManager().ShowPartFeatureProcessesManager()
            driver.Check()
            ' Read inside the Using block, while the driver still holds the messages.
            Assert.Contains(BRIVORIO.CYBERIOManagerUI.My.Resources.Resources.String89, driver.Messages)
        End Using
        ' The grid order is not asserted, so the names are sorted before they are compared.
        Assert.Equal(New String() {"Shallow", "Small"}, rows.OrderBy(Function(n) n).ToArray())
        Assert.True(stayed)
    End Sub

    <Fact>
    Public Sub PastingACopiedKeyTellsThatItsSaveIsRefusedByTheLicence()
        Dim p As SeededPart = SeedPart()
        Using driver As New WindowDriver(60)
            driver.OnWindow("frmProcessTechnology", Sub(f)
                                                        Dim w As frmProcessTechnology = CType(f, frmProcessTechnology)
                                                        ShowPart(w, p)
                                                        w.PartsFeatures1.SetSelectedNodes(p.Feature, p.Key, Nothing)
                                                        Application.DoEvents()
                                                        ' Copies through the menu item, then Paste is called
                                                        ' directly on the control.
                                                        w.PartsFeatures1.ToolStripMenuItemFT_Copy.PerformClick()
                                                        w.PartsFeatures1.Paste()
                                                        w.Close()
                                                    End Sub)
            Call New UIManager().ShowPartFeatureProcessesManager()
            driver.Check()
            ' Contains is used because the message can carry more text around the licence string.
            Assert.Contains(driver.Messages, Function(m) m.Contains(Globals.Strings("String60")))
        End Using
    End Sub

#End Region

End Class
