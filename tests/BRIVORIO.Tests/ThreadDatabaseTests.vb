Imports System.IO
Imports System.Reflection
Imports BRIVORIO.ThreadDatabase
Imports BRIVORIO.ThreadLayer.Data
Imports Xunit
Imports Entity = BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity

' 057: the thread database dialog the CAM host creates by ProgId (thread and allowance tables, the
' custom tables' editor, the reset) over 047's tables.
<Collection("Registry")>
Public Class ThreadDatabaseTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own user databases folder, so custom tables saved by one test never show
    ''' in another; the class belongs to xUnit's "Registry" collection, whose tests do not run in
    ''' parallel with each other.
    ''' </summary>
    Private ReadOnly UserData As String = ThreadDatabaseFixture.NewUserData()

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The test's folder is handed to EdmFixture.Clean once the test ends.
        EdmFixture.Clean(UserData)
    End Sub

    <Fact>
    Public Sub HostGetsLeadDiametersAndDepthOfTheThreadLessItsAllowance()
        ' Typed as Object, so the calls below are bound late by name, as the host's calls to the
        ' ProgId object are.
        Dim manager As Object = ThreadDatabaseFixture.Host()
        Dim ok As Boolean
        ' The Dialogs scope is given OK as its answer to message boxes and the guarded handler for
        ' each window shown; d.Shown afterwards lists the messages that appeared.
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                ' The metric dialog on the default database opens on ISO Metric Coarse.
                Assert.Equal("ISO Metric Coarse", m.ComboBoxThreads.Text)
                ThreadDatabaseFixture.ClickRow(m.DataGridViewThreads, "M10 x 1.5")
                ' Index 1 is the 6g table, and its grid then lists only the row belonging to the
                ' thread clicked above.
                m.ComboBoxAllowances.SelectedIndex = 1
                Assert.Equal({"M10 x 1.5 6g"}, ThreadDatabaseFixture.Designations(m.DataGridViewAllowances))
                ThreadDatabaseFixture.ClickRow(m.DataGridViewAllowances, "M10 x 1.5 6g")
                ' Import closes the modal dialog with the chosen thread and allowance, which lets
                ' LoadExpertSystem return.
                m.ButtonImport.PerformClick()
            End Sub)))
            ok = manager.LoadExpertSystem(ThreadEnums.Unit.Metric)
            ' A clean import shows no message box.
            Assert.Empty(d.Shown)
        End Using
        ' Check rethrows any failure raised inside the window handler, which would otherwise be
        ' lost in the modal loop.
        EdmFixture.Check()

        Assert.True(ok)
        Assert.Equal(4, manager.GetValueLength())
        ' The four values are lead, major, minor and depth; depth = (9.968 − 8.127696) / 2 =
        ' 0.920152.
        Dim values As Double() = manager.GetDouble()
        ' Lead, major and minor diameter less the 6g allowance, depth = (major - minor) / 2.
        Assert.Equal({1.5, 9.968, 8.127696, 0.920152}, values.Select(Function(v) Math.Round(v, 6)))
        ' GetValues(2) reads the same list by index, here the minor diameter.
        Assert.Equal(8.127696, CDbl(manager.GetValues(2)), 6)
        ' Threads and allowances come back as IDs ("MC10", "G6C10") rather than designations; the
        ' tables come back by name and the database type as its enum number in text.
        Dim p As ThreadDBParams = manager.GetParams()
        Assert.Equal("ISO Metric Coarse", p.ItemsName(Entity.ThreadTableAttr))
        Assert.Equal("MC10", p.ItemsName(Entity.ThreadAttr))
        Assert.Equal("6g", p.ItemsName(Entity.AllowanceTableAttr))
        Assert.Equal("G6C10", p.ItemsName(Entity.AllowanceAttr))
        Assert.Equal(CStr(CInt(ThreadEnums.DatabaseType.mDefault)), p.ItemsName(Entity.DatabaseTypeAttr))
    End Sub

    <Fact>
    Public Sub ProgramShowsTheMetricTablesOfTheDefaultDatabase()
        ' Observations are collected inside the handler and asserted after the dialog closes, so a
        ' mismatch shows the whole list at once.
        Dim seen As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                seen.Add(m.ComboBoxDatabases.Text & "|" & m.ComboBoxThreads.Text & "|" & String.Join(",", ThreadDatabaseFixture.Designations(m.DataGridViewThreads)))
                ' Only the designation and metric columns are visible in the metric view.
                seen.Add(String.Join(",", m.DataGridViewThreads.Columns.Cast(Of DataGridViewColumn)().Where(Function(c) c.Visible).Select(Function(c) c.Name & "=" & c.HeaderText)))
                ' On the default database, editing and reset are disabled, and so is Import while
                ' nothing has been picked.
                seen.Add(m.ButtonReset.Enabled & "|" & m.ButtonAddEditThreads.Enabled & "|" & m.ButtonImport.Enabled)
                m.ButtonCancel.PerformClick()
            End Sub)))
            ' Launcher.Main opens the same dialog as a standalone program.
            Launcher.Main()
            Assert.Empty(d.Shown)
        End Using
        EdmFixture.Check()
        Assert.Equal({"Default database|ISO Metric Coarse|M6 x 1,M8 x 1.25,M10 x 1.5,M12 x 1.75,M16 x 2,M20 x 2.5",
                      "Designation=Designation,NominalDiameterMetric=Nominal diameter,LeadMetric=Lead,ETMajorDiameterMetric=Major diameter (external),ETMinorDiameterMetric=Minor diameter (external)",
                      "False|False|False"}, seen)
    End Sub

    ''' <summary>The choices an earlier run handed back, as the host keeps them: metric, default database, filters on.</summary>
    Private Shared Function EarlierChoices(ByVal typeOfWork As ThreadEnums.TypeOfWork, ByVal allowanceTable As String, ByVal thread As String) As ThreadDBParams
        ' Rebuilds the parameter set a host keeps between runs, so LoadExpertTracking opens on
        ' those choices.
        Dim dbp As New ThreadDBParams
        dbp.AddIntValue(Entity.UnitAttr, ThreadEnums.Unit.Metric)
        dbp.AddIntValue(Entity.DatabaseTypeAttr, ThreadEnums.DatabaseType.mDefault)
        dbp.AddIntValue(Entity.ToW, typeOfWork)
        dbp.AddStringValue(Entity.ThreadTableAttr, "ISO Metric Coarse")
        dbp.AddStringValue(Entity.AllowanceTableAttr, allowanceTable)
        dbp.AddStringValue(Entity.ThreadAttr, thread)
        ' The allowance name is empty, so the dialog has no allowance row to preselect.
        dbp.AddStringValue(Entity.AllowanceAttr, "")
        ' "1" keeps the thread and allowance filters switched on.
        dbp.AddStringValue(Entity.ThreadFilterAttr, "1")
        dbp.AddStringValue(Entity.AllowanceFilterAttr, "1")
        Return dbp
    End Function

    <Fact>
    Public Sub FilterShowsTheThreadsAroundThePartDiameter()
        Dim dbp As ThreadDBParams = EarlierChoices(ThreadEnums.TypeOfWork.OD, "6g", "")
        ' Outside work gives the part's major diameter and −1 for the minor; the inside-thread
        ' test below does the reverse.
        dbp.AddDoubleValue(Entity.MajorDiamValue, 11)
        dbp.AddDoubleValue(Entity.MinorDiamValue, -1)
        Dim seen As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                seen.Add(String.Join(",", ThreadDatabaseFixture.Designations(m.DataGridViewThreads)))
                ' The first click turns the filter off and shows all six threads; the second turns
                ' it on again, so the saved filter value stays "1".
                m.ButtonFilterThreads.PerformClick()
                seen.Add(String.Join(",", ThreadDatabaseFixture.Designations(m.DataGridViewThreads)))
                m.ButtonFilterThreads.PerformClick()
                ' Clicking a thread fills the allowance grid with that thread's 6g row only.
                ThreadDatabaseFixture.ClickRow(m.DataGridViewThreads, "M12 x 1.75")
                seen.Add(String.Join(",", ThreadDatabaseFixture.Designations(m.DataGridViewAllowances)))
                m.ButtonCancel.PerformClick()
            End Sub)))
            ' Cancel makes LoadExpertTracking return False, yet dbp still records the thread
            ' clicked last (MC12 below).
            Assert.False(ThreadDatabaseFixture.Host().LoadExpertTracking(dbp))
        End Using
        EdmFixture.Check()
        ' 11 mm lies between M10 and M12; without the filter all six show; the allowances follow the thread.
        Assert.Equal({"M10 x 1.5,M12 x 1.75", "M6 x 1,M8 x 1.25,M10 x 1.5,M12 x 1.75,M16 x 2,M20 x 2.5", "M12 x 1.75 6g"}, seen)
        Assert.Equal("MC12", dbp.ItemsName(Entity.ThreadAttr))
        Assert.Equal("1", dbp.ItemsName(Entity.ThreadFilterAttr))
    End Sub

    <Fact>
    Public Sub InsideThreadIsMilledOnItsMinorDiameterAndGetsTheAllowanceAdded()
        ' Inside work uses the 6G table, and the dialog has to be given the inside minor diameter.
        Dim dbp As ThreadDBParams = EarlierChoices(ThreadEnums.TypeOfWork.ID, "6G", "")
        dbp.AddDoubleValue(Entity.MajorDiamValue, -1)
        dbp.AddDoubleValue(Entity.MinorDiamValue, 10.2)
        Dim manager As Object = ThreadDatabaseFixture.Host()
        Dim seen As New List(Of String)
        Dim ok As Boolean
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                seen.Add(String.Join(",", ThreadDatabaseFixture.Designations(m.DataGridViewThreads)))
                seen.Add(String.Join(",", m.ComboBoxAllowances.Items.Cast(Of DataTable)().Select(Function(t) t.TableName)))
                ThreadDatabaseFixture.ClickRow(m.DataGridViewThreads, "M12 x 1.75")
                ThreadDatabaseFixture.ClickRow(m.DataGridViewAllowances, "M12 x 1.75 6G")
                m.ButtonImport.PerformClick()
            End Sub)))
            ' After Import, dbp carries the new choices and GetDouble holds the picked values.
            ok = manager.LoadExpertTracking(dbp)
        End Using
        EdmFixture.Check()
        Assert.True(ok)
        ' The inside minor diameters around 10.2 mm are M12's and M16's; only the inside allowance table is offered.
        Assert.Equal({"M12 x 1.75,M16 x 2", "6G"}, seen)
        ' For inside threads the allowance is added, so the major diameter 12.034 exceeds the
        ' nominal 12; depth = (12.034 − 10.139569) / 2 ≈ 0.947216.
        Assert.Equal({1.75, 12.034, 10.139569, 0.947216}, CType(manager.GetDouble(), Double()).Select(Function(v) Math.Round(v, 6)))
    End Sub

    <Fact>
    Public Sub FormOpenedForMillingOffersOnlyTheInsideAllowances()
        Dim seen As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                seen.Add(String.Join(",", m.ComboBoxAllowances.Items.Cast(Of DataTable)().Select(Function(t) t.TableName)))
                m.ButtonCancel.PerformClick()
            End Sub)))
            ' A form built directly for milling on the thread-cutting database offers only the
            ' inside table 6G.
            Using f As New MainThreadDatabaseForm(ThreadEnums.Unit.Metric, ThreadEnums.DatabaseType.ThreadCutting, ThreadEnums.TypeOfWork.MILLING)
                f.ShowDialog()
            End Using
            ' Params with no earlier choices open the dialog for turning, after a milling one as in a new process.
            Dim host As Object = ThreadDatabaseFixture.Host()
            ' A parameter set with no earlier choices opens the dialog for turning, which offers
            ' both 2A and 6g.
            host.LoadExpertTracking(New ThreadDBParams)
            ' Clearing Launcher.mOp drops what the earlier call left behind; the third entry of
            ' seen shows both calls list the same tables.
            Launcher.mOp = Nothing
            host.LoadExpertTracking(New ThreadDBParams)
        End Using
        EdmFixture.Check()
        Assert.Equal({"6G", "2A,6g", "2A,6g"}, seen)
    End Sub

    <Fact>
    Public Sub SavedThreadOutsideTheFilterTurnsTheFilterOff()
        ' The saved thread MC6 (M6 x 1) lies far from the 11 mm part diameter, so the filter would
        ' hide it.
        Dim dbp As ThreadDBParams = EarlierChoices(ThreadEnums.TypeOfWork.OD, "6g", "MC6")
        dbp.AddDoubleValue(Entity.MajorDiamValue, 11)
        dbp.AddDoubleValue(Entity.MinorDiamValue, -1)
        Dim seen As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, ThreadDatabaseFixture.Guard(ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
            Sub(m)
                ' All six threads are listed and M6 x 1 is still selected, so the saved choice
                ' wins over the filter.
                seen.Add(ThreadDatabaseFixture.Designations(m.DataGridViewThreads).Length & "|" & CStr(m.DataGridViewThreads.SelectedRows(0).Cells("Designation").Value))
                m.ButtonImport.PerformClick()
            End Sub)))
            Assert.True(ThreadDatabaseFixture.Host().LoadExpertTracking(dbp))
        End Using
        EdmFixture.Check()
        Assert.Equal({"6|M6 x 1"}, seen)
        ' The filter turned off is handed back as "0".
        Assert.Equal("0", dbp.ItemsName(Entity.ThreadFilterAttr))
    End Sub

    <Fact>
    Public Sub CustomThreadTablesAreAddedRenamedRemovedAndSaved()
        Dim seen As New List(Of String)
        ' Yes answers the save question, so the edited tables are written to the user folder.
        Using d As New Dialogs(DialogResult.Yes, ThreadDatabaseFixture.Guard(
            ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
                Sub(m)
                    Assert.False(m.ButtonAddEditThreads.Enabled)
                    ' Index 1 picks the custom database; Add/Edit is only enabled there, and
                    ' thread table index 2 is UNC.
                    m.ComboBoxDatabases.SelectedIndex = 1
                    m.ComboBoxThreads.SelectedIndex = 2
                    m.ButtonAddEditThreads.PerformClick()
                    ' After the editor closes, the main window lists the saved custom tables.
                    seen.Add(String.Join(",", m.ComboBoxThreads.Items.Cast(Of DataTable)().Select(Function(t) t.TableName)))
                    m.ButtonCancel.PerformClick()
                End Sub),
            ThreadDatabaseFixture.[On](Of AddEditForm)(
                Sub(a)
                    Dim list As ListBox = a.mThreadTask.ListBoxThreads
                    ' The editor opens on the table chosen in the main window.
                    seen.Add(CType(a.DataGridViewEntities.DataSource, DataTable).TableName)
                    ' New opens the AddItemForm handler: the first name is already taken, which
                    ' raises the error below, and the second is accepted.
                    a.mThreadTask.ButtonNewThreadForm.PerformClick()
                    ' The new table is selected and empty, and OK stays disabled until Update
                    ' saves it.
                    seen.Add(list.Text & "|" & a.DataGridViewEntities.Rows.Cast(Of DataGridViewRow)().Count(Function(r) Not r.IsNewRow) & "|" & a.ButtonOK.Enabled)
                    ThreadDatabaseFixture.ClickItem(list, "UNC")
                    ' Edit opens the EditItemForm handler, which renames UNC to Unified coarse.
                    a.mThreadTask.ButtonEdit.PerformClick()
                    ThreadDatabaseFixture.ClickItem(list, "ISO Metric Fine")
                    a.mThreadTask.ButtonRemove.PerformClick()
                    ' Update asks whether to save, and Yes writes the file; only then does OK
                    ' apply.
                    a.ButtonUpdate.PerformClick()
                    a.ButtonOK.PerformClick()
                End Sub),
            ThreadDatabaseFixture.[On](Of AddItemForm)(
                Sub(f)
                    f.TextBoxItemName.Text = "ISO Metric Coarse"
                    f.ButtonOK.PerformClick()
                    f.TextBoxItemName.Text = "Shop threads"
                    f.ButtonOK.PerformClick()
                End Sub),
            ThreadDatabaseFixture.[On](Of EditItemForm)(
                Sub(f)
                    f.TextBoxNewName.Text = "Unified coarse"
                    f.ButtonOK.PerformClick()
                End Sub)))
            ThreadDatabaseFixture.Host().LoadExpertSystem(ThreadEnums.Unit.Metric)
            ' The same name twice is refused; the update asks first.
            Assert.Equal({"Thread Database Error|A table of this name already exists.",
                          "Thread Database Message|Save the changed tables?" & Environment.NewLine & "Yes saves them, No discards the changes, Cancel goes back to editing."}, d.Shown)
        End Using
        EdmFixture.Check()
        ' The editor opens on the table chosen; the new table is empty and has to be saved before OK; the main window lists the saved tables.
        Assert.Equal({"UNC", "Shop threads|0|False", "ISO Metric Coarse,Shop threads,Unified coarse"}, seen)
        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(UserData, "UThreadTables.xml"), XmlReadMode.ReadSchema)
        Assert.Equal({"ISO Metric Coarse", "Shop threads", "Unified coarse"}, saved.Tables.Cast(Of DataTable)().Select(Function(t) t.TableName).OrderBy(Function(n) n))
        ' A new table gets the same columns as an existing one.
        Assert.Equal(saved.Tables("ISO Metric Coarse").Columns.Count, saved.Tables("Shop threads").Columns.Count)
        ' The renamed table keeps all the rows it had under its old name.
        Assert.Equal(4, saved.Tables("Unified coarse").Rows.Count)
    End Sub

    <Fact>
    Public Sub AllowanceRowsAreAddedEditedDeletedAndSaved()
        Using d As New Dialogs(DialogResult.Yes, ThreadDatabaseFixture.Guard(
            ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
                Sub(m)
                    m.ComboBoxDatabases.SelectedIndex = 1
                    m.ButtonAddEditAllowances.PerformClick()
                    m.ButtonCancel.PerformClick()
                End Sub),
            ThreadDatabaseFixture.[On](Of AddEditForm)(
                Sub(a)
                    Dim list As ListBox = a.mAllowanceTask.ListBoxAllowances
                    ThreadDatabaseFixture.ClickItem(list, "6G")
                    ' Index 1 of the type of work is outside; every row then carries OD, as
                    ' asserted below.
                    a.mAllowanceTask.ComboBoxTypeOfWork.SelectedIndex = 1
                    Dim grid As DataGridView = a.DataGridViewEntities
                    Dim rows = grid.Rows.Cast(Of DataGridViewRow)()
                    ' 0.0508 mm is 0.002 in (0.0508 / 25.4); the save has to fill that inch twin.
                    rows.Single(Function(r) CStr(r.Cells("Designation").Value) = "M10 x 1.5 6G").Cells("MajorDiameterMetric").Value = 0.0508
                    Dim gone As DataGridViewRow = rows.Single(Function(r) CStr(r.Cells("Designation").Value) = "M20 x 1.5 6G")
                    grid.ClearSelection()
                    gone.Selected = True
                    ' ProcessDeleteKey is protected, so it is called by reflection to delete the
                    ' selected row as the Delete key would.
                    GetType(DataGridView).GetMethod("ProcessDeleteKey", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {Keys.Delete})
                    ' The new row is added through the table's view, outside the grid's edit row,
                    ' so it gets no typed defaults from the grid.
                    Dim added As DataRowView = CType(grid.DataSource, DataTable).DefaultView.AddNew()
                    added("Designation") = "M14 x 1.5 6G"
                    added("NominalDiameterMetric") = 14
                    added("LeadMetric") = 1.5
                    added.EndEdit()
                    a.ButtonUpdate.PerformClick()
                    a.ButtonOK.PerformClick()
                End Sub)))
            ThreadDatabaseFixture.Host().LoadExpertSystem(ThreadEnums.Unit.Metric)
        End Using
        EdmFixture.Check()
        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(UserData, "UAllowanceTables.xml"), XmlReadMode.ReadSchema)
        Dim table As DataTable = saved.Tables("6G")
        Dim row = Function(designation As String) table.Select("Designation = '" & designation & "'")
        ' An edited metric value brings its inch twin along; a new row gets an ID, the table's type of work (switched to outside) and zeros.
        Assert.Equal(0.002, CDbl(row("M10 x 1.5 6G")(0)("MajorDiameterInch")), 6)
        Assert.Empty(row("M20 x 1.5 6G"))
        Dim n As DataRow = row("M14 x 1.5 6G").Single()
        Assert.Equal({"OD"}, table.Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("TypeOfWork"))).Distinct())
        Assert.True(Guid.TryParse(CStr(n("ID")), Nothing))
        ' The metric inputs are converted: 14 / 25.4 ≈ 0.551181 in and 1.5 / 25.4 ≈ 0.059055 in;
        ' diameters never entered are 0 in both units.
        Assert.Equal({14 / 25.4, 1.5 / 25.4, 0, 0}, {"NominalDiameterInch", "LeadInch", "MajorDiameterMetric", "MinorDiameterInch"}.Select(Function(c) CDbl(n(c))))
        ' One row deleted and one added.
        Assert.Equal(11, table.Rows.Count)
    End Sub

    <Fact>
    Public Sub InchValueOfAThreadRowBringsItsMetricTwin()
        Using d As New Dialogs(DialogResult.Yes, ThreadDatabaseFixture.Guard(
            ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
                Sub(m)
                    m.ComboBoxDatabases.SelectedIndex = 1
                    ' The editor opens first; after it closes, the same handler picks M6 x 1 from
                    ' the reloaded custom table and imports it.
                    m.ButtonAddEditThreads.PerformClick()
                    ThreadDatabaseFixture.ClickRow(m.DataGridViewThreads, "M6 x 1")
                    m.ButtonImport.PerformClick()
                End Sub),
            ThreadDatabaseFixture.[On](Of AddEditForm)(
                Sub(a)
                    ' Index 0 switches to inch, which shows the inch columns and hides the metric
                    ' ones.
                    a.ComboBoxUnit.SelectedIndex = 0
                    Assert.True(a.DataGridViewEntities.Columns("LeadInch").Visible)
                    Assert.False(a.DataGridViewEntities.Columns("LeadMetric").Visible)
                    Dim m6 As DataGridViewRow = a.DataGridViewEntities.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("Designation").Value) = "M6 x 1")
                    m6.Cells("LeadInch").Value = 0.05
                    ' 0.25 in must be saved as 6.35 mm (0.25 × 25.4).
                    m6.Cells("ITMajorDiameterInch").Value = 0.25
                    a.ButtonUpdate.PerformClick()
                    a.ButtonOK.PerformClick()
                End Sub)))
            Dim manager As Object = ThreadDatabaseFixture.Host()
            manager.LoadExpertSystem(ThreadEnums.Unit.Metric)
            ' The main window reads the saved custom table: the lead is 0.05 in = 1.27 mm.
            Assert.Equal(1.27, CDbl(manager.GetValues(0)), 6)
        End Using
        EdmFixture.Check()
        Dim saved As New DataSet
        saved.ReadXml(Path.Combine(UserData, "UThreadTables.xml"), XmlReadMode.ReadSchema)
        Assert.Equal(6.35, CDbl(saved.Tables("ISO Metric Coarse").Select("Designation = 'M6 x 1'")(0)("ITMajorDiameterMetric")), 6)
    End Sub

    <Fact>
    Public Sub ResetRecreatesOnlyTheChosenCustomTablesAndOnlyOnYes()
        ' Custom tables are written straight into this test's user folder without UNC and 2A, so
        ' the reset has something to restore.
        Dim op As New BRIVORIO.ThreadLayer.Procedures.ThreadOperations(ThreadEnums.DatabaseType.mCustom, ThreadEnums.Unit.Metric, ThreadEnums.TypeOfWork.OD)
        op.InitDatabaseFiles()
        op.SetUserData(ThreadEnums.Unit.Metric)
        op.edsThreads.Tables.Remove("UNC")
        op.edsAllowances.Tables.Remove("2A")
        op.UpdateDatabases(True, Entity.ThreadEntity)
        op.UpdateDatabases(True, Entity.AllowanceEntity)
        ' Both answers run on the same files, so the Yes pass also starts without UNC, since the
        ' No pass changed nothing.
        For Each answer In {DialogResult.No, DialogResult.Yes}
            Dim seen As New List(Of String)
            Using d As New Dialogs(answer, ThreadDatabaseFixture.Guard(
                ThreadDatabaseFixture.[On](Of MainThreadDatabaseForm)(
                    Sub(m)
                        m.ComboBoxDatabases.SelectedIndex = 1
                        m.ButtonReset.PerformClick()
                        seen.Add(String.Join(",", m.ComboBoxThreads.Items.Cast(Of DataTable)().Select(Function(t) t.TableName)))
                        seen.Add(String.Join(",", m.ComboBoxAllowances.Items.Cast(Of DataTable)().Select(Function(t) t.TableName)))
                        m.ButtonCancel.PerformClick()
                    End Sub),
                ThreadDatabaseFixture.[On](Of ResetForm)(
                    Sub(r)
                        ' Only thread tables are chosen for reset.
                        r.RadioButtonResetThread.Checked = True
                        r.ButtonOK.PerformClick()
                    End Sub)))
                ThreadDatabaseFixture.Host().LoadExpertSystem(ThreadEnums.Unit.Metric)
                ' The warning appears whichever answer is then given.
                Assert.Equal({"Thread Database Warning|The chosen custom tables will be replaced by the default ones. Continue?"}, d.Shown)
            End Using
            EdmFixture.Check()
            ' Only the thread tables are reset: the allowance table removed by the user stays away.
            If answer = DialogResult.No Then
                Assert.Equal({"ISO Metric Coarse,ISO Metric Fine", "6g"}, seen)
            Else
                Assert.Equal({"ISO Metric Coarse,ISO Metric Fine,UNC", "6g"}, seen)
            End If
        Next
    End Sub

End Class

''' <summary>
''' The CAM host's side for 057: bin/ is the install folder (the build put the master tables under
''' Data/Technology/SolidTurn - Thread Database), each test gets a user databases folder of its own.
''' </summary>
Friend Module ThreadDatabaseFixture

    ''' <summary>EdmFixture's install and user folders; the user databases folder exists, as 042's setup makes it.</summary>
    Function NewUserData() As String
        ' The folder EdmFixture names is created here, so the dialog finds an existing user
        ' databases folder.
        Dim dir As String = EdmFixture.NewUserData()
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>What the host's CreateObject("ThreadDatabase.ThreadDBManager") gives.</summary>
    Function Host() As Object
        ' The object is created from this assembly by its ProgId, as the host's CreateObject call
        ' does.
        Return EdmFixture.CreateByProgId(GetType(ThreadDBManager).Assembly, "ThreadDatabase.ThreadDBManager")
    End Function

    ''' <summary>A window handler that runs body on the windows of type T.</summary>
    Function [On](Of T As Form)(ByVal body As Action(Of T)) As Action(Of Form)
        ' Windows of other types are ignored, so several handlers can be combined in Guard and
        ' each acts only on its own form.
        Return Sub(f)
                   If TypeOf f Is T Then body(CType(f, T))
               End Sub
    End Function

    ''' <summary>EdmFixture's steps (a failure ends the dialogs and is thrown by EdmFixture.Check) over several handlers.</summary>
    Function Guard(ByVal ParamArray handlers() As Action(Of Form)) As Action(Of Form)
        ' Every window shown is passed to every handler in turn.
        Return EdmFixture.Steps(Sub(f)
                                    For Each h In handlers
                                        h(f)
                                    Next
                                End Sub)
    End Function

    ''' <summary>The designations of the rows a grid shows.</summary>
    Function Designations(ByVal grid As DataGridView) As String()
        ' The placeholder row a grid shows for adding new rows is skipped.
        Return grid.Rows.Cast(Of DataGridViewRow)().Where(Function(r) Not r.IsNewRow).Select(Function(r) CStr(r.Cells("Designation").Value)).ToArray()
    End Function

    ''' <summary>A click on the item of the given text in a list box, as the mouse gives it.</summary>
    Sub ClickItem(ByVal list As ListBox, ByVal text As String)
        Dim r As Rectangle = list.GetItemRectangle(list.FindStringExact(text))
        ' The point lies 2 pixels inside the item's top-left corner, so it hits that item.
        Dim args As New MouseEventArgs(MouseButtons.Left, 1, r.X + 2, r.Y + 2, 0)
        ' The protected handlers are invoked by reflection in mouse order (down, up, click);
        ' OnClick takes EventArgs, which the MouseEventArgs instance satisfies.
        For Each name In {"OnMouseDown", "OnMouseUp", "OnClick"}
            GetType(ListBox).GetMethod(name, BindingFlags.NonPublic Or BindingFlags.Instance, Nothing, {If(name = "OnClick", GetType(EventArgs), GetType(MouseEventArgs))}, Nothing).Invoke(list, {args})
        Next
    End Sub

    ''' <summary>A click on the row of the given designation, as the mouse gives it: the row is selected, then clicked.</summary>
    Sub ClickRow(ByVal grid As DataGridView, ByVal designation As String)
        ' Single throws unless exactly one row has this designation.
        Dim row As DataGridViewRow = grid.Rows.Cast(Of DataGridViewRow)().Single(Function(r) CStr(r.Cells("Designation").Value) = designation)
        ' Making the cell current selects the row before the click event the form reacts to.
        grid.CurrentCell = row.Cells("Designation")
        ' OnCellClick is protected, so it is raised by reflection with the designation cell's
        ' column and the row's index.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(grid.CurrentCell.ColumnIndex, row.Index)})
    End Sub

End Module
