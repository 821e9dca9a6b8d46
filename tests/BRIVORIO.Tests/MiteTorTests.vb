Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports Microsoft.Win32
Imports BRIVORIO.MiteTor
Imports BRIVORIO.MiteTor.Methods
Imports Xunit
Imports Table = BRIVORIO.MiteTor.DordatraEnums.Table

' 022: the Dordatra wire-EDM expert system the CAM host creates by ProgId (its dialog, the lookup
' pages, the cuts editor, the user database reset) and the import of controller condition files.
<Collection("Registry")>
Public Class MiteTorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets a fresh user databases folder
    ''' here, and Dispose removes it.
    ''' </summary>
    Private ReadOnly UserData As String = MiteTorFixture.NewUserData()

    ''' <summary>
    ''' Clean closes the shared connection and deletes the folder and registry values this test set.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        MiteTorFixture.Clean(UserData)
    End Sub

    <Fact>
    Public Sub HostGetsCutValuesAndNcStringsOfTheFirstEntries()
        Dim manager As Object = MiteTorFixture.Host()
        Dim ok As Boolean
        ' OnReader waits until the dialog's lists are loaded and then clicks OK. With no earlier
        ' choice, the load takes the first entries and says so once.
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(Sub(r) r.buttonOk.PerformClick()))
            ok = manager.LoadExpertSystem(DordatraEnums.Unit.Metric)
            Assert.Equal({"Dordatra Database Message|No complete earlier choice was handed over: the first entries are chosen."}, d.Shown)
        End Using
        ' A failure inside the dialog handler only closes the dialog, so it is raised here to fail
        ' the test.
        MiteTorFixture.Rethrow()

        Assert.True(ok)
        Assert.Equal(2, manager.GetValueLength())
        ' The first entries give two cuts, each as three values in millimetres.
        Assert.Equal(New Double() {0, 2.2, 0.2}, manager.GetDouble(0))
        Assert.Equal(New Double() {0, 5.3, 0.15}, manager.GetDouble(1))
        Dim p As DBParams = manager.GetParams()
        ' ImputData joins the chosen entries with commas, with the diameter as "d0.25", the
        ' thickness as "40mm" and the finish as "3.5umRy".
        Assert.Equal("FW-1,Oil,d0.25,BS,Steel,40mm,Die,Close,3.5umRy", p.ItemsName(Table.ImputData))
        Assert.Equal("QAIC(2,1,1,2,30,50,0,0,5,0,1)", p.ItemsName(Table.QAIC))
        ' No SFCC text is produced on this first-entries run.
        Assert.Equal("", p.ItemsName(Table.SFCC))
        Assert.Equal("0.3,0.3,6,6,0.1,0.1,9,9,1,1,1,1,1,0", p.ItemsName(Table.CutSettings))
        ' The three comment lines are fixed-width texts in parentheses, so the padding spaces are
        ' part of the expected value.
        Assert.Equal("(     Dice :  0.30  0.30 ! Ps   9.0   9.0 !         Resi.:          1 )", p.ItemsName(Table.Comments1))
        Assert.Equal("(   Nozzle :   6.0   6.0 ! Up   1.0   1.0 ! Taper Offset :    0.00000 )", p.ItemsName(Table.Comments2))
        Assert.Equal("( Distance :   0.1   0.1 ! Dn   1.0   1.0 ! )", p.ItemsName(Table.Comments3))
        Assert.Equal("np-fw1-oil-close", p.ItemsID(Table.NozzlePosition))
        Assert.Equal(DordatraEnums.Unit.Metric, p.UnitType)
    End Sub

    ''' <summary>The choices of an earlier run, handed back by the host: inch, custom database, SFCC on.</summary>
    Private Shared Function EarlierChoices() As DBParams
        Dim dbp As New DBParams
        ' Each name goes under the Table value equal to its position. "FW-1" is table 0 and the
        ' last "2" is table 9, so the array order must follow the Table order of the lookup
        ' tables.
        For Each item In {"FW-1", "Water", "0.25", "BS", "Steel", "20", "Die", "Close", "1.2", "2"}.Select(Function(n, i) New With {n, i})
            dbp.Add(CType(item.i, Table), item.n)
        Next
        ' With these values the results come back in inch and the database type is the
        ' user-defined one, as the tracking test asserts.
        dbp.Add(Table.Unit, "0")
        dbp.Add(Table.Database, "1")
        dbp.Add(Table.OutputSFCC, "0")
        Return dbp
    End Function

    <Fact>
    Public Sub TrackingRestoresTheEarlierChoicesAndGivesInchValuesSfccAndCuts()
        Dim manager As Object = MiteTorFixture.Host()
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(Sub(r) r.buttonOk.PerformClick()))
            ' The handed-over choices are complete, so no message is shown.
            Assert.True(manager.LoadExpertTracking(EarlierChoices()))
            Assert.Empty(d.Shown)
        End Using
        MiteTorFixture.Rethrow()

        ' Ry 1.2 has four cuts; strategy 2 (Skim 2) takes the first three, in inch (feedrate and offset / 25.4).
        Assert.Equal(3, manager.GetValueLength())
        ' The feedrate and offset are the metric cut values divided by 25.4.
        Assert.Equal(New Double() {0, 0.12301, 0.00736}, manager.GetDouble(0))
        Dim p As DBParams = manager.GetParams()
        ' In inch, ImputData shows the 0.25 mm wire as "d0.01" (0.25 / 25.4 ≈ 0.0098) and 20 mm as
        ' "0.79in" (20 / 25.4 ≈ 0.787).
        Assert.Equal("FW-1,Water,d0.01,BS,Steel,0.79in,Die,Close,1.2umRy", p.ItemsName(Table.ImputData))
        Assert.Equal("SFCC21030020", p.ItemsName(Table.SFCC))
        Assert.Equal("cs-close-1.2-4-3", p.ItemsID(Table.Strategy))
        Assert.Equal(DordatraEnums.DatabaseType.UserDefinedDatabase, p.DatabaseType)
        ' Choosing the custom database creates the metric user database file in the test's folder.
        Assert.True(File.Exists(Path.Combine(UserData, "UDordatra-EDM_Metric.mdb")))
        Dim cuts As Cuts = manager.GetCuts()
        Assert.Equal(3, cuts.Count)
        ' The three handed cuts keep their order, with ON values 8, 6 and 4.
        Assert.Equal({8, 6, 4}, Enumerable.Range(0, 3).Select(Function(i) cuts.Item(i).cdON))
        Assert.Equal(35.0, cuts.Item(1).cdSV)
    End Sub

    <Fact>
    Public Sub CancelKeepsTheCallersParameters()
        Dim manager As Object = MiteTorFixture.Host()
        Dim dbp As DBParams = EarlierChoices()
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(Sub(r) r.buttonCancel.PerformClick()))
            ' Cancel returns False and hands nothing back. The caller's object is returned
            ' unchanged, there are no cuts, and value 0 reads as 0.
            Assert.False(manager.LoadExpertTracking(dbp))
        End Using
        MiteTorFixture.Rethrow()
        Assert.Same(dbp, manager.GetParams())
        Assert.Null(dbp.ItemsName(Table.ImputData))
        Assert.Null(manager.GetCuts())
        Assert.Equal(0.0, manager.GetValues(0))
    End Sub

    ''' <summary>FW-1, Water, 0.25, BS, Steel (then 20, Die, Close): surface finishes 1.2 and 2.0.</summary>
    Private Shared Sub ChooseTwentyMillimetreDie(ByVal r As SettingsReader)
        ' Each change refills the dependent combos, so the order must follow the chain of fluid,
        ' then diameter, then material.
        MiteTorFixture.Find(Of ComboBox)(r, "cbMachiningFluid").SelectedIndex = 1
        MiteTorFixture.Find(Of ComboBox)(r, "cbWireDiameter").SelectedIndex = 1
        MiteTorFixture.Find(Of ComboBox)(r, "cbWorkpieceMaterial").SelectedIndex = 1
    End Sub

    <Fact>
    Public Sub CutCountAndPrecisionPickTheCutSettingsOfTheSurfaceFinish()
        Dim manager As Object = MiteTorFixture.Host()
        ' The dialog state is recorded during the handler and asserted only after the dialog has
        ' closed.
        Dim seen As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(
            Sub(r)
                ChooseTwentyMillimetreDie(r)
                MiteTorFixture.Find(Of ComboBox)(r, "cbSurfaceFinish").SelectedIndex = 1
                Dim counts As ComboBox = MiteTorFixture.Find(Of ComboBox)(r, "cbCutsCount")
                seen.Add(String.Join(" ", counts.Items.Cast(Of Object)().Select(Function(i) counts.GetItemText(i))))
                ' Count 3 has precisions 1 and 2 (1 chosen); a click on column 2 takes precision 2.
                seen.Add(String.Join(" ", Enumerable.Range(0, 10).Where(Function(c) Not r.DataGridViewPrecision.Columns(c).ReadOnly)))
                ' ClickCell takes the column first, so this is column 1 (precision 2) of row 1.
                ' The feedrate then shows "4".
                MiteTorFixture.ClickCell(r.DataGridViewPrecision, 1, 1)
                seen.Add(r.txtFeedrate.Text)
                ' Count 4 has precision 2 only.
                counts.SelectedIndex = 1
                seen.Add(String.Join(" ", Enumerable.Range(0, 10).Where(Function(c) Not r.DataGridViewPrecision.Columns(c).ReadOnly)))
                r.buttonOk.PerformClick()
            End Sub))
            manager.LoadExpertSystem(DordatraEnums.Unit.Metric)
        End Using
        MiteTorFixture.Rethrow()

        ' The recorded states are: cut counts 3 and 4, editable precision columns 0 and 1,
        ' feedrate 4, and then only column 1 for count 4.
        Assert.Equal({"3 4", "0 1", "4", "1"}, seen)
        Assert.Equal(4, manager.GetValueLength())
        Dim p As DBParams = manager.GetParams()
        Assert.Equal("cs-close-2-4-2", p.ItemsID(Table.Strategy))
        Assert.Equal("FW-1,Water,d0.25,BS,Steel,20mm,Die,Close,2umRy", p.ItemsName(Table.ImputData))
    End Sub

    <Fact>
    Public Sub RoughStrategyHandsOnlyTheFirstCut()
        Dim manager As Object = MiteTorFixture.Host()
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(
            Sub(r)
                ' Strategy index 0 is Rough, which hands over only the first cut.
                MiteTorFixture.Find(Of ComboBox)(r, "cbStrategy").SelectedIndex = 0
                r.buttonOk.PerformClick()
            End Sub))
            manager.LoadExpertSystem(DordatraEnums.Unit.Metric)
        End Using
        MiteTorFixture.Rethrow()

        Assert.Equal(1, manager.GetValueLength())
        Assert.Equal(New Double() {0, 2.2, 0.2}, manager.GetDouble(0))
        Assert.Equal("1", CType(manager.GetParams(), DBParams).ItemsName(Table.Cuts))
    End Sub

    <Fact>
    Public Sub AddingBelowABlankEntryIsRefused()
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(
            Sub(r)
                ' Steel of the Water/0.25/BS wire has thicknesses; Carbide has none, so its thickness is blank.
                ChooseTwentyMillimetreDie(r)
                ' Carbide has no thickness under this wire, so the machining type combo shows the
                ' blank entry.
                MiteTorFixture.Find(Of ComboBox)(r, "cbWorkpieceMaterial").SelectedIndex = 0
                Assert.Equal("[----- blank -----]", MiteTorFixture.Find(Of ComboBox)(r, "cbMachiningType").Text)
                ' Adding a machining type under a blank thickness is refused, and so is adding
                ' cuts without a surface finish.
                r.btnAddMachiningType.PerformClick()
                r.ButtonAddCuts.PerformClick()
                ' After the refusals, OK cannot hand over cuts: either it is disabled or the
                ' offset grid is empty.
                Assert.False(r.buttonOk.Enabled AndAlso r.DataGridViewOffset.RowCount <> 0)
                r.buttonCancel.PerformClick()
            End Sub))
            ' The dialog was cancelled, so the load returns False.
            Assert.False(MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric))
            ' Skip(1) drops the first-entries message that a load without earlier choices shows,
            ' as the first test checks.
            Assert.Equal({"Dordatra Database Warning|Choose a thickness first.", "Dordatra Database Warning|Choose a surface finish first."}, d.Shown.Skip(1))
        End Using
        MiteTorFixture.Rethrow()
    End Sub

    <Fact>
    Public Sub WorkpieceAddedToTheCustomDatabaseIsSavedAndListed()
        Dim listed As String = ""
        ' DialogResult.Yes answers the save confirmations. The second lambda handles the
        ' DataManager window that the add button opens.
        Using d As New Dialogs(DialogResult.Yes, MiteTorFixture.OnReader(
            Sub(r)
                ' Index 1 of the database combo is the custom database, so the edits go to the
                ' user database file.
                MiteTorFixture.Find(Of ComboBox)(r, "cbDatabases").SelectedIndex = 1
                r.btnAddWorkpieceMaterial.PerformClick()
                listed = String.Join(" ", MiteTorFixture.Texts(MiteTorFixture.Find(Of ComboBox)(r, "cbWorkpieceMaterial")))
                r.buttonCancel.PerformClick()
            End Sub,
            Sub(f)
                ' The add page shows the parent entry, the BS wire, in its first text box.
                Dim page As AddItem = CType(f, DataManager).aei
                Assert.Equal("BS", page.textBox1.Text)
                ' A new entry under an existing name is refused; an existing entry of the table is taken.
                page.RadioButtonNew.Checked = True
                page.TextBoxNewItemName.Text = "Steel"
                page.ButtonAdd.PerformClick()
                page.RadioButtonExitingItem.Checked = True
                page.listBoxAvailableItems.SelectedItem = "Carbide"
                ' Carbide is taken from the entries already in the table. ButtonUpdate then asks
                ' to save, and the Yes answer writes it.
                page.UltraButtonAdd.PerformClick()
                page.ButtonUpdate.PerformClick()
                CType(f, DataManager).buttonOk.PerformClick()
            End Sub))
            MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric)
            Assert.Equal({"Dordatra Database Warning|This item is already in the list.", "Dordatra Database Warning|Save the changes to the database?"}, d.Shown.Skip(1))
        End Using
        MiteTorFixture.Rethrow()

        Assert.Equal("Carbide Steel", listed)
        ' SQLite's || joins the columns into one text. The new Carbide row sits under the same
        ' wire as Steel.
        Assert.Equal("Carbide|3|2", MiteTorFixture.Query(UserData, "SELECT Description || '|' || DataIndex || '|' || DatasourceId FROM Workpiece WHERE WireId = 'w-fw1-oil-bs' AND Description = 'Carbide'"))
    End Sub

    <Fact>
    Public Sub CutEditedInTheCutsDialogIsSaved()
        Dim onValues As String = ""
        Using d As New Dialogs(DialogResult.Yes, MiteTorFixture.OnReader(
            Sub(r)
                MiteTorFixture.Find(Of ComboBox)(r, "cbDatabases").SelectedIndex = 1
                r.ButtonAddCuts.PerformClick()
                ' The grid is read after the cuts editor closed, so it shows the edited second ON
                ' value.
                onValues = String.Join(" ", r.DataGridViewCutData.Rows.Cast(Of DataGridViewRow)().Select(Function(row) row.Cells("ON").Value))
                r.buttonCancel.PerformClick()
            End Sub,
            Sub(f)
                Dim editor As CutsItems = CType(f, CutsItems)
                Assert.Equal({"Rough", "Skim 1"}, MiteTorFixture.Texts(editor.ComboBoxStrategy))
                ' The ON value of the second cut is set to 7. OK then asks to save the cuts, and
                ' Yes writes it.
                editor.DataGridViewCuts.Rows(1).Cells("ON").Value = 7
                editor.ButtonOk.PerformClick()
            End Sub))
            MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric)
            Assert.Equal({"Dordatra Database Warning|Save the cuts to the database?"}, d.Shown.Skip(1))
        End Using
        MiteTorFixture.Rethrow()

        Assert.Equal("8 7", onValues)
        Assert.Equal("7", MiteTorFixture.Query(UserData, "SELECT [ON] FROM Cuts WHERE Id = 'cs-oil-3.5-2-1-c1'"))
    End Sub

    <Fact>
    Public Sub SavingEditedCutsKeepsTheOtherAicRowsOfTheCutSettings()
        Using d As New Dialogs(DialogResult.Yes, MiteTorFixture.OnReader(
            Sub(r)
                Dim databases As ComboBox = MiteTorFixture.Find(Of ComboBox)(r, "cbDatabases")
                databases.SelectedIndex = 1
                ' A second Aic row for the same cut settings is inserted straight into the file.
                ' Switching the database away and back reloads the dialog's data, so the edit
                ' starts from both rows.
                MiteTorFixture.Query(UserData, "INSERT INTO Aic VALUES ('aic-cs-oil-3.5-2-1-b', '1', '2', '30', '60', '0', '0', '5', '0', '1', 2, 'cs-oil-3.5-2-1')")
                databases.SelectedIndex = 0
                databases.SelectedIndex = 1
                r.ButtonAddCuts.PerformClick()
                r.buttonCancel.PerformClick()
            End Sub,
            Sub(f)
                Dim editor As CutsItems = CType(f, CutsItems)
                editor.DataGridViewCuts.Rows(1).Cells("ON").Value = 7
                editor.ButtonOk.PerformClick()
            End Sub))
            MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric)
        End Using
        MiteTorFixture.Rethrow()

        Assert.Equal("7", MiteTorFixture.Query(UserData, "SELECT [ON] FROM Cuts WHERE Id = 'cs-oil-3.5-2-1-c1'"))
        ' Both Aic rows of the cut settings are still there after the edited cuts are saved.
        Assert.Equal("2", MiteTorFixture.Query(UserData, "SELECT COUNT(*) FROM Aic WHERE CutSettingsId = 'cs-oil-3.5-2-1'"))
    End Sub

    <Fact>
    Public Sub ResetCopiesTheMasterOverTheUserDatabase()
        Using d As New Dialogs(DialogResult.Yes, MiteTorFixture.OnReader(
            Sub(r)
                MiteTorFixture.Find(Of ComboBox)(r, "cbDatabases").SelectedIndex = 1
                ' The FW-1 machine is removed from the user database so the reset has something to
                ' restore.
                MiteTorFixture.Query(UserData, "DELETE FROM Machine WHERE Id = 'mc-fw1'")
                ' After the reset, the machine combo lists FW-1 again, read from the copied
                ' master.
                r.ButtonCreateReset.PerformClick()
                Assert.Equal("FW-1", MiteTorFixture.Find(Of ComboBox)(r, "cbMachine").Text)
                r.buttonCancel.PerformClick()
            End Sub,
            Sub(f)
                Dim creator As DatabaseCreator = CType(f, DatabaseCreator)
                ' The creator names the unit of the database it will replace.
                Assert.Equal("Metric", creator.LabelUnit.Text)
                creator.ButtonReset.PerformClick()
                creator.ButtonOk.PerformClick()
            End Sub))
            MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric)
            Assert.Equal({"Dordatra Database Warning|The user database of this unit is replaced by the master database. Continue?"}, d.Shown.Skip(1))
        End Using
        MiteTorFixture.Rethrow()
        ' The master's three machines are back in the user database.
        Assert.Equal("3", MiteTorFixture.Query(UserData, "SELECT COUNT(*) FROM Machine"))
    End Sub

    <Fact>
    Public Sub ControllerFilesAreImportedIntoTheUserDatabase()
        ' The import folder lies under the test's user folder, so Dispose removes it too.
        Dim dir As String = Path.Combine(UserData, "import")
        Directory.CreateDirectory(dir)
        Dim write = Function(name As String, lines As String()) As String
                        File.WriteAllLines(Path.Combine(dir, name), lines)
                        Return Path.Combine(dir, name)
                    End Function
        ImportExportEntities.MsgFileName = write("MSG.TXT", {"STEEL CARBIDE", "10 20", "DIE PUNCH", "CLOSE OPEN", "1 2", "BS ZN", "0.20 0.25", "WATER OIL"})
        ' settings (work, thickness, type, nozzle, condition, wire, diameter, fluid), AIC, condition
        ImportExportEntities.MenuFileName = write("MENU.TXT", {"000100000010AIC01C00001", "010011001001AIC02C00002"})
        ' Each condition line gives its id, Ry and cut count, followed by one line per cut. C00001
        ' has two cut lines and C00002 has one.
        ImportExportEntities.ConditionFileName = write("COND.TXT", {
            "C00001 2.5 2 0.3 0.3 6.0 6.0 0.1 0.1 9.0 9.0 1.0 1.0 1.0 1.0 1.5 0.00012",
            "0 008 012 2215 110 260 040 9 0040 0 000 2000 020 100 000 120 0.180 6.0 4.2 4.6 90 12.0",
            "1 006 016 1915 100 240 035.5 8.5 0050 0 000 2000 020 100 000 120 0 1 0.130 3.0 7.0 7.6 80 10.0",
            "C00002 1.2 1 0.3 0.3 6.0 6.0 0.1 0.1 9.0 9.0 1.0 1.0 1.0 1.0 1.0 0.0",
            "0 007 013 2000 100 250 030 7 0030 0 000 2000 020 100 000 120 0.190 2.0 3.0 3.4 85 11.0"})
        ImportExportEntities.AicFileName = write("AIC.TXT", {"AIC01 1 2 30 50 0 0 5 0 1"})
        ImportExportEntities.MemoFileName = write("MEMO.TXT", {"C0000121 FINE"})
        ImportExportEntities.MainMachineName = "FW-9"
        ' The user database is made from the master when the data layer first opens it.
        Dim op As New Operations(DordatraEnums.Unit.Metric, DordatraEnums.DatabaseType.UserDefinedDatabase)

        ' The control id given here is stored on the imported machine.
        Dim import As New ImportOperations("ctl-cnc")
        import.ProcessOperations()

        Dim q = Function(sql As String) MiteTorFixture.Query(UserData, sql)
        Assert.Equal("ctl-cnc", q("SELECT ControlId FROM Machine WHERE Description = 'FW-9'"))
        ' The joins follow the tables from machine down to nozzle position, checking the WATER
        ' branch that MSG.TXT and the first menu line describe.
        Assert.Equal("WATER|0.25|BS|STEEL|20.0|DIE|CLOSE", q("SELECT f.Description || '|' || d.Description || '|' || w.Description || '|' || p.Description || '|' || t.Description || '|' || m.Description || '|' || n.Description " &
            "FROM Machine c JOIN MachiningFluid f ON f.MachineId = c.Id JOIN WireDiameter d ON d.MachiningFluidId = f.Id JOIN Wire w ON w.WireDiameterId = d.Id JOIN Workpiece p ON p.WireId = w.Id " &
            "JOIN Thickness t ON t.WorkpieceId = p.Id JOIN MachiningType m ON m.ThicknessId = t.Id JOIN NozzlePosition n ON n.MachiningTypeId = m.Id WHERE c.Description = 'FW-9' AND f.Description = 'WATER'"))
        ' The memo gives condition C00001 precision 3 and SFCC digit 1; C00002 has no memo line.
        Assert.Equal("2.5|2|3|1|0.00012", q("SELECT Ry || '|' || CutsCount || '|' || Precision || '|' || SFCCDigit || '|' || TaperOffset FROM CutSettings WHERE Ry = 2.5"))
        ' C00002 has no memo line, so its precision stays 0.
        Assert.Equal("0", q("SELECT Precision FROM CutSettings WHERE Ry = 1.2 AND DatasourceId = 1 AND UpperDice = 0.3 AND Resistance = 1"))
        ' SV became a Double column, so 35.5 is kept; the short cut line has no PC and SK.
        Assert.Equal("Double", q("SELECT type FROM pragma_table_info('Cuts') WHERE name = 'SV'"))
        ' The rows are ordered by CutNumber. The first cut line has 22 fields, so its PC and SK
        ' are 0; the second has 24, giving PC 0 and SK 1.
        Assert.Equal("40.0|0|0;35.5|0|1", q("SELECT group_concat(SV || '|' || PC || '|' || SK, ';') FROM (SELECT * FROM Cuts c JOIN CutSettings s ON c.CutSettingsId = s.Id WHERE s.Ry = 2.5 ORDER BY CutNumber)"))
        ' The first menu line ties C00001 (Ry 2.5) to AIC01, whose third parameter is 30.
        Assert.Equal("30", q("SELECT a.Param3 FROM Aic a JOIN CutSettings s ON a.CutSettingsId = s.Id WHERE s.Ry = 2.5"))
        ' AIC02, named by the second menu line, is not in AIC.TXT, so its third parameter is 0.
        Assert.Equal("0", q("SELECT a.Param3 FROM Aic a JOIN CutSettings s ON a.CutSettingsId = s.Id WHERE s.Ry = 1.2 AND s.Resistance = 1 AND s.Precision = 0"))
        ' Compacted: the file was written anew, without free pages.
        Assert.Equal("0", q("PRAGMA freelist_count"))
        ' A machine whose id is stored already is refused, and the user is told.
        Dim machines As DataTable = ImportExportEntities.MainDataset.Tables("Machine").Copy()
        ' The first row is copied as a new row, so its id appears twice.
        machines.Rows.Add(machines.Rows(0).ItemArray)
        Dim tools As New DatabaseTools(DordatraEnums.Unit.Metric)
        ' UpdateDatabase works on the shared connection, which is opened here and closed after the
        ' check.
        DatabaseTools.Conn.Open()
        Using d As New Dialogs(DialogResult.OK)
            DatabaseTools.UpdateDatabase(machines)
            ' SQLite's UNIQUE constraint rejects the repeated id, and the error text reaches the
            ' user as a message.
            Assert.Contains(d.Shown, Function(m) m.StartsWith("Dordatra Database Message|") AndAlso m.Contains("UNIQUE"))
        End Using
        DatabaseTools.Conn.Close()
    End Sub

    <Fact>
    Public Sub CustomDatabaseWithoutAUserFolderIsReported()
        ' Removing the user databases folder value leaves the custom database choice, Database
        ' "1", with nowhere to create its file.
        Registry.CurrentUser.OpenSubKey("SOFTWARE\D.P.Technology\esprit\esprit", True).DeleteValue("UserDatabaseData")
        Dim dbp As DBParams = EarlierChoices()
        Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(Sub(r) r.buttonCancel.PerformClick()))
            MiteTorFixture.Host().LoadExpertTracking(dbp)
            Assert.Equal({"Dordatra Database Message|The user databases folder is not set, so the user database can't be created."}, d.Shown)
        End Using
        MiteTorFixture.Rethrow()
    End Sub

#Region "Lookup entry removed"
    <Fact>
    Public Sub WorkpieceRemovedFromTheCustomDatabaseLeavesItsList()
        Dim listed As String = ""
        Using d As New Dialogs(DialogResult.Yes, MiteTorFixture.OnReader(
            Sub(r)
                MiteTorFixture.Find(Of ComboBox)(r, "cbDatabases").SelectedIndex = 1
                r.btnAddWorkpieceMaterial.PerformClick()
                listed = String.Join(" ", MiteTorFixture.Texts(MiteTorFixture.Find(Of ComboBox)(r, "cbWorkpieceMaterial")))
                r.buttonCancel.PerformClick()
            End Sub,
            Sub(f)
                Dim page As AddItem = CType(f, DataManager).aei
                ' A database that another program is writing refuses the first save: Steel stays, and the user is told.
                Using EdmFixture.Lock(Path.Combine(UserData, "UDordatra-EDM_Metric.mdb"))
                    page.listBoxCurrentEntry.SelectedIndex = 0
                    page.UltraButtonRemove.PerformClick()
                    page.ButtonUpdate.PerformClick()
                End Using
                Assert.Equal("1", MiteTorFixture.Query(UserData, "SELECT COUNT(*) FROM Workpiece WHERE WireId = 'w-fw1-oil-bs'"))
                page.listBoxCurrentEntry.SelectedIndex = 0
                page.UltraButtonRemove.PerformClick()
                page.ButtonUpdate.PerformClick()
                CType(f, DataManager).buttonOk.PerformClick()
            End Sub))
            MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric)
            Assert.Single(d.Shown, Function(m) m.StartsWith("Dordatra Database Message|") AndAlso m.Contains("locked"))
        End Using
        MiteTorFixture.Rethrow()

        ' With its only workpiece gone, the wire's material combo shows the blank entry.
        Assert.Equal("[----- blank -----]", listed)
        ' The wire's only workpiece, Steel, is deleted from the user database.
        Assert.Equal("0", MiteTorFixture.Query(UserData, "SELECT COUNT(*) FROM Workpiece WHERE WireId = 'w-fw1-oil-bs'"))
    End Sub
#End Region

#Region "Help"
    <Fact>
    Public Sub HelpOpensTheDordatraTopicOfTheSuitesHelpFileInTheHelpViewer()
        ' The viewer records the arguments of the help launch, so the test can read them once the
        ' dialog has closed.
        Using viewer As New HelpViewer()
            Using d As New Dialogs(DialogResult.OK, MiteTorFixture.OnReader(
                Sub(r)
                    r.buttonHelp.PerformClick()
                    r.buttonCancel.PerformClick()
                End Sub))
                MiteTorFixture.Host().LoadExpertSystem(DordatraEnums.Unit.Metric)
            End Using
            MiteTorFixture.Rethrow()
            Dim args As String = viewer.Arguments()
            ' The help file is taken from the assembly's folder, and the topic follows the file
            ' name after "::".
            Assert.StartsWith(Path.GetDirectoryName(GetType(DordatraDBManager).Assembly.Location), args)
            Assert.EndsWith("brivorio.chm::/brivorio/topic_EDM_Expert_System_Dordatra.html", args)
        End Using
    End Sub
#End Region

End Class

''' <summary>
''' The CAM host's side for 022: bin/ is the install folder (the build put the master databases under
''' Data/Technology/Dordatra/CYBERIO), each test gets a user databases folder of its own.
''' </summary>
Friend Module MiteTorFixture
    ''' <summary>
    ''' This field holds the first exception raised in a dialog handler. Module state outlives each
    ''' test, so NewUserData clears it.
    ''' </summary>
    Private m_Failure As Exception

    Function NewUserData() As String
        ' Earlier registry values are cleared before new ones are set.
        SetupFixture.Clean(Nothing)
        Dim bin As String = Path.GetDirectoryName(GetType(DordatraDBManager).Assembly.Location) & "/"
        ' CurrentPath points at the folder of the assembly, where the build placed the master
        ' databases. It is written with a trailing slash.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", bin)
        ' A GUID-named folder keeps each test's user database apart.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "mitetor-" & Guid.NewGuid().ToString("N"))
        SetupFixture.SetUserPath("UserDatabaseData", dir)
        m_Failure = Nothing
        Return dir
    End Function

    Sub Clean(ByVal dir As String)
        ' The shared connection is closed first so the database file is not held open while its
        ' folder is deleted.
        If Operations.conn IsNot Nothing Then Operations.conn.Close()
        If Directory.Exists(dir) Then Directory.Delete(dir, True)
        SetupFixture.Clean(Nothing)
    End Sub

    ''' <summary>What the host's CreateObject("MiteTor.DordatraDBManager") gives: the class with that ProgId.</summary>
    Function Host() As Object
        ' Single throws unless exactly one type in the assembly has this ProgId.
        Return Activator.CreateInstance(GetType(DordatraDBManager).Assembly.GetTypes().Single(
            Function(t) t.GetCustomAttributes(GetType(ProgIdAttribute), False).Cast(Of ProgIdAttribute)().Any(Function(a) a.Value = "MiteTor.DordatraDBManager")))
    End Function

    ''' <summary>
    ''' A Dialogs window handler that runs body on the dialog once its lists are loaded. A failure closes
    ''' the dialog and is kept for Rethrow.
    ''' </summary>
    Function OnReader(ByVal body As Action(Of SettingsReader), Optional ByVal others As Action(Of Form) = Nothing) As Action(Of Form)
        ' Every form shown goes through this handler. A form other than the settings dialog goes
        ' to others; if others is Nothing, the call throws inside Guarded, which records the error
        ' and closes that form.
        Return Sub(f)
                   Dim reader As SettingsReader = TryCast(f, SettingsReader)
                   If reader Is Nothing Then
                       Guarded(f, Sub() others(f))
                       Return
                   End If
                   ' The timer checks every 100 ms until the dialog reports its lists loaded, so
                   ' body never runs against half-filled combos.
                   Dim timer As New Timer With {.Interval = 100}
                   AddHandler timer.Tick, Sub()
                                              If Not reader.Loaded Then Return
                                              ' The timer is disposed before body runs, so a modal
                                              ' window opened by body cannot let later ticks run
                                              ' body again.
                                              timer.Dispose()
                                              Guarded(reader, Sub() body(reader))
                                          End Sub
                   timer.Start()
               End Sub
    End Function

    Private Sub Guarded(ByVal f As Form, ByVal body As Action)
        Try
            body()
        Catch ex As Exception
            ' Only the first failure is kept. Closing the form lets the waiting ShowDialog return,
            ' so the test goes on to Rethrow.
            If m_Failure Is Nothing Then m_Failure = ex
            f.Close()
        End Try
    End Sub

    Sub Rethrow()
        ' The new exception keeps the original as its inner exception, so its stack trace is not
        ' lost.
        If m_Failure IsNot Nothing Then Throw New Exception(m_Failure.Message, m_Failure)
    End Sub

    ''' <summary>A click on a cell of grid, as the mouse gives it.</summary>
    Sub ClickCell(ByVal grid As DataGridView, ByVal column As Integer, ByVal row As Integer)
        ' Reflection calls the protected OnCellClick, so the grid's CellClick handlers run as they
        ' would on a mouse click.
        GetType(DataGridView).GetMethod("OnCellClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(grid, {New DataGridViewCellEventArgs(column, row)})
    End Sub

    Function Texts(ByVal box As ComboBox) As String()
        ' GetItemText gives each item as the combo displays it.
        Return box.Items.Cast(Of Object)().Select(Function(item) box.GetItemText(item)).ToArray()
    End Function

    ''' <summary>The first value of the answer to sql on the user database, as text.</summary>
    Function Query(ByVal userData As String, ByVal sql As String) As String
        ' The metric user database file is always opened. A new connection per call releases the
        ' file afterwards, and Convert.ToString turns an empty answer, as from INSERT or DELETE,
        ' into "".
        Using c As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & Path.Combine(userData, "UDordatra-EDM_Metric.mdb"))
            c.Open()
            Using cmd As New Mono.Data.Sqlite.SqliteCommand(sql, c)
                Return Convert.ToString(cmd.ExecuteScalar(), Globalization.CultureInfo.InvariantCulture)
            End Using
        End Using
    End Function

    ''' <summary>A control of the dialog by its name (the combos are private fields).</summary>
    Function Find(Of T As Control)(ByVal f As Control, ByVal name As String) As T
        ' Controls.Find also searches nested controls, and Single throws unless exactly one
        ' control has the name.
        Return CType(f.Controls.Find(name, True).Single(), T)
    End Function

End Module
