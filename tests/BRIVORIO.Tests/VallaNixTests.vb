Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports BRIVORIO.VallaNix
Imports BRIVORIO.VallaNix.VallaNix.Methods
Imports Xunit

' 038: the Selvotro wire-EDM database (host dialog and program), its data layer and pages.
<Collection("Registry")>
Public Class VallaNixTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test gets its own empty
    ''' temporary user-database folder. NewUserData also points the install-path registry value at
    ''' this bin folder.
    ''' </summary>
    Private ReadOnly UserData As String = EdmFixture.NewUserData()

    ''' <summary>
    ''' Runs after every test, whether it passed or failed. It deletes the folder, resets the
    ''' registry through SetupFixture and finally rethrows any failure a dialog step recorded, so a
    ''' step that failed inside a window still fails the test.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        EdmFixture.Clean(UserData)
    End Sub

    Private Function Host() As Object
        ' The manager is held as Object, so the calls the tests make on it are late-bound, the
        ' same way a host that created it by ProgId would call it.
        Return EdmFixture.CreateByProgId(GetType(SelvotroDBManager).Assembly, "VallaNix.SelvotroDBManager")
    End Function

    <Fact>
    Public Sub HostGetsTheCutsOfTheChosenTolerance()
        Dim manager As Object = Host()
        Dim ok As Boolean
        ' The only step clicks OK on the settings reader as soon as it is shown, so the load uses
        ' whatever machine, wire and tolerance the reader chose by default.
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f) CType(f, SettingsReader).buttonOk.PerformClick()))
            ok = manager.LoadExpertSystem(SelvotroEnums.Unit.Metric)
        End Using

        Assert.True(ok)
        ' The default selection is tolerance TL4, and it yields three cuts.
        Assert.Equal(3, manager.GetValueLength())
        Assert.Equal(New Double() {107, 0, 0.15}, manager.GetDouble(1))
        Assert.Equal(0.14, manager.GetValues(8))
        Dim params As DBParams = manager.GetParams()
        Assert.Equal("Selvotro S-350", params.ItemsName(SelvotroEnums.Table.Machines))
        Assert.Equal("TL4", params.ItemsID(SelvotroEnums.Table.Tolerance))
        Assert.Equal(SelvotroEnums.Unit.Metric, params.UnitType)
    End Sub

    <Fact>
    Public Sub TrackingChoosesTheItemsNamedAgainAndTheStrategyLimitsTheCuts()
        Dim dbp As New DBParams
        ' Select pairs each name with its position, and that position is cast to
        ' SelvotroEnums.Table. So "Selvotro S-350" goes to table 0 and "Skim 1" to table 7, which
        ' relies on the enum listing its tables in exactly this order.
        For Each item In {"Selvotro S-350", "Brass 0.20", "Steel", "Die", "20", "0", "0.005", "Skim 1"}.Select(Function(n, i) New With {n, i})
            dbp.Add(CType(item.i, SelvotroEnums.Table), item.n)
        Next
        ' The unit is not part of the positional list, so it is added under its own table key.
        dbp.Add(SelvotroEnums.Table.Unit, SelvotroEnums.Unit.Metric)
        Dim manager As Object = Host()
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f) CType(f, SettingsReader).buttonOk.PerformClick()))
            Assert.True(manager.LoadExpertTracking(dbp))
        End Using

        ' Tolerance 0.005 holds four cuts; the strategy "Skim 1" cuts the first two.
        Assert.Equal(2, manager.GetValueLength())
        Assert.Equal(New Double() {110, 0, 0}, manager.GetDouble(0))
        Assert.Equal(New Double() {112, 0, 0.14}, manager.GetDouble(1))
        ' The tracked tolerance was given by its name "0.005" and comes back as its ID TL2.
        Assert.Equal("TL2", CType(manager.GetParams(), DBParams).ItemsID(SelvotroEnums.Table.Tolerance))
    End Sub

    <Fact>
    Public Sub OkWithoutCutsWarnsAndKeepsTheDialogOpen()
        Dim manager As Object = Host()
        Dim ok As Boolean = True
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                     Dim reader As SettingsReader = CType(f, SettingsReader)
                                                     ' Changing the wire makes the reader recompute its
                                                     ' cut list before OK is pressed.
                                                     reader.cbWire.SelectedIndex = 1 ' Brass 0.25: its material has no machining method
                                                     reader.buttonOk.PerformClick()
                                                     Assert.True(reader.Visible)
                                                     reader.buttonCancel.PerformClick()
                                                 End Sub))
            ok = manager.LoadExpertSystem(SelvotroEnums.Unit.Metric)
            ' d.Shown records each message as "caption|text". Exactly one message appears: the
            ' refused OK, and nothing for the cancel.
            Assert.Equal({"Selvotro Database|There are no cuts for this selection."}, d.Shown)
        End Using
        Assert.False(ok)
        ' After a cancel nothing is loaded. GetValues(0) then answers 0.0 instead of throwing for
        ' an index past the end.
        Assert.Equal(0, manager.GetValueLength())
        Assert.Equal(0.0, manager.GetValues(0))
    End Sub

    <Fact>
    Public Sub NewMaterialAddedInTheCustomDatabaseIsSaved()
        Using d As New Dialogs(DialogResult.Yes, Steps(AddressOf AddCopper))
            ' The reader works on the user-defined Metric database, which is the copy in the test
            ' folder, not the master database.
            Using reader As New SettingsReader(SelvotroEnums.Unit.Metric, Nothing, SelvotroEnums.DatabaseType.UserDefinedDatabase)
                reader.ShowDialog()
                ' The combo lists Copper once the reader's ShowDialog has returned, so the
                ' reader's material list already contains the row added through the data manager.
                Assert.Contains("Copper", reader.cbMaterial.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("MaterialDescription"))))
            End Using
        End Using
        ' Copper is stored in the user copy linked to wire W1. The master database is not the one
        ' checked.
        Assert.Equal("W1", EdmFixture.Query(Path.Combine(UserData, "USelvotro-Metric.mdb"), "SELECT WireID FROM [Material Type] WHERE MaterialDescription = 'Copper'"))
    End Sub

    ''' <summary>
    ''' Runs for each form the test shows. The add click on the reader opens the data manager, and
    ''' the reader is cancelled afterwards. On the data manager, the entered copper is saved and the
    ''' window is closed with OK.
    ''' </summary>
    Private Sub AddCopper(ByVal f As Form)
        If TypeOf f Is SettingsReader Then
            CType(f, SettingsReader).btnAddMaterial.PerformClick()
            CType(f, SettingsReader).buttonCancel.PerformClick()
        ElseIf TypeOf f Is DataManager Then
            CopperEntered(f).ButtonUpdate.PerformClick()
            f.DialogResult = DialogResult.OK
        End If
    End Sub

    Private Function CopperEntered(ByVal f As Form) As AddItem
        ' Single throws unless the selection panel holds exactly one AddItem page, so a missing or
        ' doubled page fails fast instead of clicking the wrong control.
        Dim page As AddItem = f.Controls.Find("panelSelection", True)(0).Controls.OfType(Of AddItem)().Single()
        page.RadioButtonNew.Checked = True
        page.TextBoxNewItemName.Text = "Copper"
        ' ButtonAdd has to put the new name into the available list first, because setting
        ' SelectedItem to a value the list does not hold selects nothing.
        page.ButtonAdd.PerformClick()
        page.listBoxAvailableItems.SelectedItem = "Copper"
        page.UltraButtonAdd.PerformClick()
        ' The page comes back with the copper entered but not yet saved. The caller decides when
        ' ButtonUpdate is clicked.
        Return page
    End Function

    <Fact>
    Public Sub AddThatTheLockedDatabaseRefusesIsShownAndTheDialogStaysLocked()
        Dim db As String = Path.Combine(UserData, "USelvotro-Metric.mdb")
        Dim okAfterFailure As Boolean = True
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                     If TypeOf f Is SettingsReader Then
                                                         CType(f, SettingsReader).btnAddMaterial.PerformClick()
                                                         CType(f, SettingsReader).buttonCancel.PerformClick()
                                                     ElseIf TypeOf f Is DataManager Then
                                                         Dim page As AddItem = CopperEntered(f)
                                                         ' The save runs only while another connection holds
                                                         ' the write lock, so the update fails. The lock is
                                                         ' released as soon as this block ends.
                                                         Using EdmFixture.Lock(db)
                                                             page.ButtonUpdate.PerformClick()
                                                         End Using
                                                         ' This is read after the failed save: OK must stay
                                                         ' disabled, because the change is still pending.
                                                         okAfterFailure = f.Controls.Find("buttonOk", True)(0).Enabled
                                                         page.ButtonCancel.PerformClick()
                                                         f.Close()
                                                     End If
                                                 End Sub))
            Using reader As New SettingsReader(SelvotroEnums.Unit.Metric, Nothing, SelvotroEnums.DatabaseType.UserDefinedDatabase)
                reader.ShowDialog()
            End Using
            ' SQLite reports a busy file as "database is locked", and the dialog passes that text
            ' on to the user.
            Assert.Contains(d.Shown, Function(m) m.Contains("database is locked"))
        End Using
        Assert.False(okAfterFailure)
        ' No copper row exists. ExecuteScalar gives Nothing, which Query turns into "".
        Assert.Equal("", EdmFixture.Query(db, "SELECT WireID FROM [Material Type] WHERE MaterialDescription = 'Copper'"))
    End Sub

    <Fact>
    Public Sub EditItemRenamesEveryRowOfTheName()
        Dim op As New Operations(SelvotroEnums.Unit.Metric, SelvotroEnums.DatabaseType.UserDefinedDatabase)
        ' Operations.conn is shared, and the test opens it itself. The dialog pages below use it
        ' through the shared SettingsReader.Op.
        Operations.conn.Open()
        SettingsReader.Op = op
        Dim data As New BRIVORIO.VallaNix.VallaNix.Data.WorkPieceMaterialData
        data.GlobalDv = op.LoadByName(data.TableName, data.ColumnDescription)
        ' The global view and the local view are the same object here, so edits made through one
        ' are seen through the other.
        data.LocalDv = data.GlobalDv
        data.ItemName = "Brass 0.20"
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                     Dim page As EditItem = SteelRenamed(f)
                                                     ' A pending rename locks the dialog until it is saved or dropped.
                                                     Assert.False(f.Controls.Find("buttonOk", True)(0).Enabled)
                                                     page.ButtonUpdate.PerformClick()
                                                     Assert.True(f.Controls.Find("buttonOk", True)(0).Enabled)
                                                     f.DialogResult = DialogResult.OK
                                                 End Sub))
            ' `Call` lets the new DataManager's ShowDialog be used as a statement without keeping
            ' the form in a variable.
            Call New DataManager(data).ShowDialog()
        End Using
        Operations.conn.Close()
        Dim db As String = Path.Combine(UserData, "USelvotro-Metric.mdb")
        ' The test database holds two rows named Steel. Both are renamed, not only the one that
        ' was picked.
        Assert.Equal("2", EdmFixture.Query(db, "SELECT COUNT(*) FROM [Material Type] WHERE MaterialDescription = 'Tool steel'"))
        Assert.Equal("0", EdmFixture.Query(db, "SELECT COUNT(*) FROM [Material Type] WHERE MaterialDescription = 'Steel'"))
    End Sub

    Private Function SteelRenamed(ByVal f As Form) As EditItem
        Dim tree As TreeView = CType(f.Controls.Find("treeView1", True)(0), TreeView)
        ' The second child of the first tree node is the node that opens the edit page in
        ' panelSelection.
        tree.SelectedNode = tree.Nodes(0).Nodes(1)
        Dim page As EditItem = f.Controls.Find("panelSelection", True)(0).Controls.OfType(Of EditItem)().Single()
        ' Pick is used instead of setting SelectedItem, because the list is bound to rows.
        EdmFixture.Pick(page.ListBox1, "Steel")
        page.Controls.Find("textBoxNewName", True)(0).Text = "Tool steel"
        ' Apply only stages the rename, which is why OK is disabled until ButtonUpdate saves it.
        page.ButtonApply.PerformClick()
        Return page
    End Function

    <Fact>
    Public Sub RenameThatTheLockedDatabaseRefusesIsShown()
        Dim op As New Operations(SelvotroEnums.Unit.Metric, SelvotroEnums.DatabaseType.UserDefinedDatabase)
        Operations.conn.Open()
        SettingsReader.Op = op
        Dim data As New BRIVORIO.VallaNix.VallaNix.Data.WorkPieceMaterialData
        data.GlobalDv = op.LoadByName(data.TableName, data.ColumnDescription)
        data.LocalDv = data.GlobalDv
        Dim db As String = Path.Combine(UserData, "USelvotro-Metric.mdb")
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                     Dim page As EditItem = SteelRenamed(f)
                                                     Using EdmFixture.Lock(db)
                                                         page.ButtonUpdate.PerformClick()
                                                     End Using
                                                     f.Close()
                                                 End Sub))
            Call New DataManager(data).ShowDialog()
            ' The refusal is shown under the "Selvotro Database Warning" caption, and its text
            ' contains SQLite's lock message.
            Assert.Contains(d.Shown, Function(m) m.StartsWith("Selvotro Database Warning|") AndAlso m.Contains("database is locked"))
        End Using
        Operations.conn.Close()
        ' Both Steel rows keep their name, so the failed save wrote neither of them.
        Assert.Equal("2", EdmFixture.Query(db, "SELECT COUNT(*) FROM [Material Type] WHERE MaterialDescription = 'Steel'"))
    End Sub

    <Fact>
    Public Sub CutsItemsBuildsNumberedCutsOfTheTolerance()
        ' The form is built for tolerance TL9, and every cut row it creates carries that ID.
        Dim form As New CutsItems("TL9")
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                     form.DataGridView1.Rows.Add(120.0, 0.2)
                                                     form.DataGridView1.Rows.Add(122.0, 0.15)
                                                     form.ButtonOk.PerformClick()
                                                 End Sub))
            form.ShowDialog()
        End Using

        Assert.Equal(DialogResult.OK, form.DialogResult)
        ' Select with an empty filter and the sort "CutNumber" returns all rows in cut order. The
        ' assertions below therefore do not depend on the order rows are stored in.
        Dim rows As DataRow() = form.CurrentDt.Select("", "CutNumber")
        Assert.Equal(2, rows.Length)
        ' Cuts are numbered from 0 in the order they were entered in the grid, so the second grid
        ' row becomes cut 1.
        Assert.Equal({"0", "1"}, rows.Select(Function(r) CStr(r("CutNumber"))))
        Assert.Equal({0.2, 0.15}, rows.Select(Function(r) CDbl(r("Offset"))))
        Assert.Equal("TL9", rows(1)("ToleranceID"))
        ' TolHt maps each CutID to a cut name. With two rows the names are Rough and then Skim 1.
        Assert.Equal({"Rough", "Skim 1"}, rows.Select(Function(r) CStr(form.TolHt(r("CutID")))))
        Assert.Equal("Standard Cuts", form.Im.CurrentTableName)
    End Sub

    <Fact>
    Public Sub ResetCopiesTheDefaultDatabaseOverTheCustomOneOfTheChosenUnit()
        Dim op As New Operations(SelvotroEnums.Unit.Metric, SelvotroEnums.DatabaseType.UserDefinedDatabase)
        SettingsReader.Op = op
        Dim db As String = Path.Combine(UserData, "USelvotro-Metric.mdb")
        ' All machines are deleted first, so the restored count shows that the reset copied the
        ' database.
        EdmFixture.Query(db, "DELETE FROM [Machines]")
        Dim creator As New DatabaseCreator(New UnitManager(SelvotroEnums.Unit.Metric, SelvotroEnums.DatabaseType.UserDefinedDatabase))
        Assert.Equal("Metric", creator.LabelUnit.Text)
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                      creator.ButtonReset.PerformClick()
                                                      creator.ButtonOk.PerformClick()
                                                  End Sub))
            Assert.Equal(DialogResult.OK, creator.ShowDialog())
            ' Exactly one message is shown during the reset and OK.
            Assert.Single(d.Shown)
        End Using
        ' The default database holds two machines.
        Assert.Equal("2", EdmFixture.Query(db, "SELECT COUNT(*) FROM [Machines]"))
        ' Only the database of the chosen unit is replaced, and no Inch copy is made.
        Assert.False(File.Exists(Path.Combine(UserData, "USelvotro-Inch.mdb")))
    End Sub

    <Fact>
    Public Sub OperationsCopiesTheUserDatabaseOnceAndLoadsByParent()
        Dim db As String = Path.Combine(UserData, "USelvotro-Inch.mdb")
        Dim op As New Operations(SelvotroEnums.Unit.Inch, SelvotroEnums.DatabaseType.UserDefinedDatabase)
        ' Building Operations already copies the user database into the folder.
        Assert.True(File.Exists(db))
        EdmFixture.Query(db, "DELETE FROM [Angle]")
        ' A second Operations for the same unit leaves the existing file in place. The emptied
        ' Angle table stays empty, so the copy happens only once.
        op = New Operations(SelvotroEnums.Unit.Inch, SelvotroEnums.DatabaseType.UserDefinedDatabase)
        Operations.conn.Open()
        Assert.Equal(0, op.LoadAllByName("Angle").Count)
        Assert.Equal(2, op.LoadAllByName("Machines").Count)
        ' LoadById answers True when rows are found and fills WireKey with them, here two wires of
        ' machine M1. It answers False when no row has the given ID.
        Assert.True(op.LoadById("Wire Types", "MachineID", "M1"))
        Assert.Equal(2, op.WireKey.Rows.Count)
        Assert.False(op.LoadById("Wire Types", "MachineID", "none"))
        ' Tolerance TL2 has four cuts, the same four that the "Skim 1" strategy cuts down to two
        ' in the tracking test.
        Assert.Equal(4, op.GetCutsCountByToleranceId("Standard Cuts", "ToleranceID", "TL2"))
        Assert.Equal("MM1", op.LoadSparamById("Machining Method", "MachiningMethodDescription", "MaterialID", "T1", "die"))
        ' Thickness stored 0.8, 0.2, 1.6, 0.4 comes back in natural order.
        op.LoadById("Workpiece Thickness", "MachiningMethodID", "MM1")
        Assert.Equal({"0.2", "0.4", "0.8", "1.6"}, op.ThicknessKey.NaturalSort("WorkpieceThicknessDescription").Cast(Of DataRowView).Select(Function(r) CStr(r("WorkpieceThicknessDescription"))))
        Operations.conn.Close()
    End Sub

    <Fact>
    Public Sub UpdateDatabaseWritesChangesAndMarksRowsItCannotFind()
        Dim op As New Operations(SelvotroEnums.Unit.Metric, SelvotroEnums.DatabaseType.UserDefinedDatabase)
        Operations.conn.Open()
        SettingsReader.Op = op
        Dim machines As DataTable = op.LoadAllByNameEdit("Machines").Table
        ' The row values follow the table's column order: ID, description, data source.
        Dim added As DataRow = machines.Rows.Add("M3", "Selvotro S-800", 2)
        machines.Select("MachineID = 'M1'")(0)("MachineDescription") = "Selvotro S-360"
        machines.Select("MachineID = 'M2'")(0).Delete()
        ' A row without an ID cannot be located in the file, so the save below leaves it pending.
        Dim stale As DataRow = machines.Rows.Add(Nothing, "No id", 2)
        ' One call writes the add, the change and the delete. Rows that were written are accepted,
        ' so the added row ends up Unchanged.
        Operations.UpdateDatabase(machines)
        ' A row changed behind the loaded copy is not found again and keeps its change pending.
        Dim other As DataTable = op.LoadAllByNameEdit("Machines").Table
        ' This change made outside the loaded copy means that copy's M3 no longer matches the
        ' stored row. Its save then finds no row to update and marks the row with a RowError
        ' instead of throwing.
        EdmFixture.Query(Path.Combine(UserData, "USelvotro-Metric.mdb"), "UPDATE [Machines] SET DataSourceID = 9 WHERE MachineID = 'M3'")
        other.Select("MachineID = 'M3'")(0)("MachineDescription") = "Changed"
        Operations.UpdateDatabase(other)
        ' A row that the database refuses (its id is stored already) stops the save, and the caller is told.
        Dim twice As DataTable = op.LoadAllByNameEdit("Machines").Table
        twice.Rows.Add("M1", "Selvotro S-900", 2)
        ' The duplicate ID breaks the table's UNIQUE constraint, and that error is thrown to the
        ' caller instead of being marked on the row.
        Assert.Contains("UNIQUE", Assert.ThrowsAny(Of Exception)(Function() Operations.UpdateDatabase(twice)).Message)
        Operations.conn.Close()

        Dim db As String = Path.Combine(UserData, "USelvotro-Metric.mdb")
        ' group_concat joins the names in MachineID order. M2 is gone, "Changed" never reached the
        ' file, and the row without an ID was not written.
        Assert.Equal("Selvotro S-360;Selvotro S-800", EdmFixture.Query(db, "SELECT group_concat(MachineDescription, ';') FROM (SELECT MachineDescription FROM [Machines] ORDER BY MachineID)"))
        Assert.Equal(DataRowState.Unchanged, added.RowState)
        Assert.Equal(DataRowState.Added, stale.RowState)
        Assert.Equal("Update attempt failed", other.Select("MachineID = 'M3'")(0).RowError)
    End Sub

#Region "Program start"
    <Fact>
    Public Sub ProgramShowsTheInchCutsOfTheDefaultDatabaseAndOkEndsIt()
        Dim shown As String = Nothing
        Dim closedByOk As Boolean
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                     Dim reader As SettingsReader = CType(f, SettingsReader)
                                                     Try
                                                         ' The unit, the database and the EPAC value of each
                                                         ' cut are read before OK is pressed, because OK may
                                                         ' dispose the reader.
                                                         shown = reader.cbUnit.Text & "|" & reader.cbDatabase.Text & "|" & String.Join(" ", CType(reader.DataGridViewCuts.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("EPAC").ToString()))
                                                         reader.buttonOk.PerformClick()
                                                         ' OK counts as ending the program when it either
                                                         ' disposed the window or hid it.
                                                         closedByOk = reader.IsDisposed OrElse Not reader.Visible
                                                     Finally
                                                         ' The program's window is not modal: whatever is left open is closed here, so the test ends.
                                                         If Not reader.IsDisposed AndAlso reader.Visible Then reader.Close()
                                                     End Try
                                                 End Sub))
            ' Main shows the settings reader, and the step above answers it.
            SelvotroDatabaseStartUp.Main()
        End Using
        ' With no choice made, the program starts on Inch and the default database and shows three
        ' cuts.
        Assert.Equal("Inch|Default database|105 107 109", shown)
        Assert.True(closedByOk)
    End Sub
#End Region

End Class

''' <summary>
''' For the wire-EDM database parts: the install folder is this bin folder (the master databases are built
''' into bin/Data/Technology), the user database folder a fresh temporary one; the host's CreateObject by
''' ProgId; a look into a database file.
''' </summary>
Friend Module EdmFixture

    ''' <summary>
    ''' Module-level state that carries one failed step across to the next Steps or Clean. A second
    ''' failure before Check replaces the first.
    ''' </summary>
    Private Failure As Exception

    ''' <summary>
    ''' Wraps the steps a test takes in a window (handed to Dialogs): a failing step closes the open
    ''' windows and is thrown again by the next Steps or Clean, so the test fails instead of waiting on
    ''' a dialog.
    ''' </summary>
    Function Steps(ByVal action As Action(Of Form)) As Action(Of Form)
        ' A failure left over from an earlier step is thrown before a new step is set up.
        Check()
        Return Sub(f)
                   Try
                       action(f)
                   Catch ex As Exception
                       Failure = ex
                       ' The newest windows get Abort first, so nested modal dialogs return from
                       ' the inside out. ToList copies OpenForms, because closing forms changes
                       ' that collection during the loop.
                       For Each open As Form In Application.OpenForms.Cast(Of Form)().Reverse().ToList()
                           open.DialogResult = DialogResult.Abort
                       Next
                   End Try
               End Sub
    End Function

    Sub Check()
        Dim ex As Exception = Failure
        ' Failure is cleared before it is rethrown, so each failure is thrown only once.
        ' ExceptionDispatchInfo keeps the exception's original stack trace.
        Failure = Nothing
        If ex IsNot Nothing Then Runtime.ExceptionServices.ExceptionDispatchInfo.Capture(ex).Throw()
    End Sub

    Function NewUserData() As String
        ' The setup state is reset before new registry values are written.
        SetupFixture.Clean(Nothing)
        ' TrimEnd followed by appending "/" leaves exactly one trailing slash: both "/x/bin" and
        ' "/x/bin/" become "/x/bin/".
        Dim bin As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", bin)
        ' The "N" format gives the folder a name of 32 hex digits with no dashes. The folder is
        ' only named here, not created.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "edm-" & Guid.NewGuid().ToString("N"))
        SetupFixture.SetUserPath("UserDatabaseData", dir)
        Return dir
    End Function

    Sub Clean(ByVal dir As String)
        ' A test that never copied a database leaves no folder behind, so the delete checks for
        ' the folder first.
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        SetupFixture.Clean(Nothing)
        ' Check runs last, so the folder and the registry are cleaned even when a stored step
        ' failure is rethrown.
        Check()
    End Sub

    ''' <summary>What the host's CreateObject(progId) gives (Mono has no COM: the class is found by its ProgId).</summary>
    Function CreateByProgId(ByVal asm As Assembly, ByVal progId As String) As Object
        ' Single throws unless exactly one type in the assembly carries this ProgId. Activator
        ' then needs a public constructor without parameters.
        Return Activator.CreateInstance(asm.GetTypes().Single(Function(t) t.GetCustomAttributes(GetType(ProgIdAttribute), False).Cast(Of ProgIdAttribute)().Any(Function(a) a.Value = progId)))
    End Function

    ''' <summary>Runs one statement on an SQLite database file and gives the first value of its answer as text.</summary>
    ''' <summary>
    ''' Selects the item of a list whose text is text. Mono's FindStringExact misses bound items, and its
    ''' list shows the rows of a BindingList by their type name, so a row's DisplayMember value counts too.
    ''' </summary>
    Sub Pick(ByVal list As ListControl, ByVal text As String)
        ' Only ListBox and ComboBox are handled. Any other ListControl fails the cast.
        Dim items As IList = If(TypeOf list Is ListBox, CType(CType(list, ListBox).Items, IList), CType(CType(list, ComboBox).Items, IList))
        For i As Integer = 0 To items.Count - 1
            Dim row As DataRowView = TryCast(items(i), DataRowView)
            ' The first item whose shown text or DisplayMember column equals the text is selected.
            If list.GetItemText(items(i)) = text OrElse (row IsNot Nothing AndAlso CStr(row(list.DisplayMember)) = text) Then list.SelectedIndex = i : Exit Sub
        Next
        ' A name that is missing from the list fails the test here instead of leaving the old
        ' selection in place.
        Throw New ArgumentException(text & " is not in the list")
    End Sub

    ''' <summary>Another program writing to a database file: it holds the file locked until disposed.</summary>
    Function Lock(ByVal file As String) As IDisposable
        Dim c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
        c.Open()
        ' BEGIN IMMEDIATE takes SQLite's write lock at once, so other connections can still read
        ' but fail to write.
        Using cmd As New Mono.Data.Sqlite.SqliteCommand("BEGIN IMMEDIATE", c)
            cmd.ExecuteNonQuery()
        End Using
        ' The open connection is returned as the IDisposable. Disposing it closes the connection,
        ' which drops the open transaction and releases the lock.
        Return c
    End Function

    Function Query(ByVal file As String, ByVal sql As String) As String
        ' Each call opens its own connection, so the check runs outside any connection held by the
        ' code under test.
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            c.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, c)
                ' ExecuteScalar gives the first column of the first row. Convert.ToString turns a
                ' missing row or a NULL into "", and statements without rows also return "".
                Return Convert.ToString(cmd.ExecuteScalar())
            End Using
        End Using
    End Function

End Module
