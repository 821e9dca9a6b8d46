Imports System.IO
Imports BRIVORIO.RenviTix
Imports BRIVORIO.RenviTix.RenviTix.Methods
Imports Xunit

' 016: the Norrato wire-EDM database the host opens by ProgId, its data layer and pages.
<Collection("Registry")>
Public Class RenviTixTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own user-data path from the fixture, and the user database file
    ''' lives inside it.
    ''' </summary>
    Private ReadOnly UserData As String = EdmFixture.NewUserData()
    Private ReadOnly UserDb As String = Path.Combine(UserData, "UNorrato-EDM.mdb")

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The fixture removes the per-test user data, database included.
        EdmFixture.Clean(UserData)
    End Sub

    Private Function Host() As Object
        ' The manager is created by ProgId as the host does, and is returned as Object so calls
        ' are late-bound.
        Return EdmFixture.CreateByProgId(GetType(NorratoDBManager).Assembly, "RenviTix.NorratoDBManager")
    End Function

    <Fact>
    Public Sub HostGetsTheCutsOfTheChosenStrategy()
        Dim manager As Object = Host()
        ' The second strategy is chosen, and OK closes the settings form so LoadExpertSystem can
        ' return True.
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           reader.cbStrategy.SelectedIndex = 1
                                                           reader.buttonOk.PerformClick()
                                                       End Sub))
            Assert.True(manager.LoadExpertSystem())
        End Using

        ' That strategy yields one cut, so the value count is 1, and both GetValues(0) and
        ' GetDouble(0) give 3.
        Assert.Equal(1, manager.GetValueLength())
        Assert.Equal(3.0, manager.GetValues(0))
        Assert.Equal(New Double() {3}, manager.GetDouble(0))
        ' The params keep the chosen items per table: the control by its name "Arion CC", and the
        ' surface finish and cut count by their ids SF1 and K2.
        Dim params As DBParams = manager.GetParams()
        Assert.Equal("Arion CC", params.ItemsName(SelnoLia.Table.Control))
        Assert.Equal("SF1", params.ItemsID(SelnoLia.Table.SurfaceFinish))
        Assert.Equal("K2", params.ItemsID(SelnoLia.Table.NumberOfCuts))
    End Sub

    <Fact>
    Public Sub TrackingChoosesTheNamedItemsAgainAndAStepWithoutRowsShowsThePlaceholder()
        ' Only a wire and a material are named; tracking must select these again when the form
        ' opens.
        Dim dbp As New DBParams
        dbp.Add(SelnoLia.Table.Wires, "Brass 0.30")
        dbp.Add(SelnoLia.Table.Materials, "Steel")
        Dim manager As Object = Host()
        Dim names As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           ' These are read before anything is changed, so they
                                                           ' show the choices that follow from the tracked wire
                                                           ' and material.
                                                           names.AddRange({reader.cbTechnology.Text, reader.cbThickness.Text, reader.cbSurfaceFinish.Text})
                                                           ' Another control: its machine has no rows below the wire chain, the chain itself goes on.
                                                           reader.cbControl.SelectedIndex = 1
                                                           ' The machine list is read after the control change,
                                                           ' when it holds the placeholder-free name "FW 1".
                                                           names.Add(reader.cbMachine.Text)
                                                           reader.buttonOk.PerformClick()
                                                       End Sub))
            ' The inch unit passed in here comes back out in the params.
            Assert.True(manager.LoadExpertTracking(SelnoLia.Unit.Inch, SelnoLia.DatabaseType.NorratoDefaultDatabase, dbp))
        End Using
        Assert.Equal({"Standard", "10", "Ra 0.4", "FW 1"}, names)
        Assert.Equal(New Double() {3}, manager.GetDouble(0))
        Assert.Equal(SelnoLia.Unit.Inch, CType(manager.GetParams(), DBParams).myUnit)
    End Sub

    <Fact>
    Public Sub OkWithoutCutsWarnsAndCancelReturnsFalse()
        Dim manager As Object = Host()
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           ' With no process for this material the chain below
                                                           ' it is empty, and the surface finish shows the
                                                           ' placeholder text.
                                                           reader.cbMaterial.SelectedIndex = 1 ' Tungsten carbide: no process
                                                           Assert.Equal("[----- blank -----]", reader.cbSurfaceFinish.Text)
                                                           ' OK with no cuts only warns and leaves the form
                                                           ' open, so Cancel must follow for the call to
                                                           ' return.
                                                           reader.buttonOk.PerformClick()
                                                           reader.buttonCancel.PerformClick()
                                                       End Sub))
            Assert.False(manager.LoadExpertSystem())
            Assert.Equal({"Norrato Database|There are no cuts for this selection."}, d.Shown)
        End Using
        ' No cuts were passed on, so the first value stays 0.0.
        Assert.Equal(0.0, manager.GetValues(0))
    End Sub

    <Fact>
    Public Sub DataManagerAddsAndRemovesItemsAndFindsThem()
        ' Yes answers the save question; the first form is the settings reader and the nested
        ' window is the data manager.
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                            If TypeOf f Is SettingsReader Then
                                                                Dim reader As SettingsReader = CType(f, SettingsReader)
                                                                ' Add opens the data manager, handled in the Else
                                                                ' branch; once it closes, the cleaning list shows
                                                                ' the new entry alongside the two old ones, in that
                                                                ' order.
                                                                reader.btnAddCleaning.PerformClick()
                                                                Assert.Equal({"Flushing", "No flushing", "Wire cleaning"}, reader.cbCleaning.Items.Cast(Of DataRowView).Select(Function(r) CStr(r("CleaningDescription"))))
                                                                reader.buttonCancel.PerformClick()
                                                            Else
                                                                ' The add page is found inside panelSelection, and
                                                                ' its header shows the process the new item belongs
                                                                ' to, "Die".
                                                                Dim page As AddItem = f.Controls.Find("panelSelection", True)(0).Controls.OfType(Of AddItem)().Single()
                                                                Assert.Equal("Die", page.textBox1.Text)
                                                                page.TextBoxNewItemName.Text = "Wire cleaning"
                                                                page.ButtonAdd.PerformClick()
                                                                page.UltraButtonAdd.PerformClick()
                                                                ' Update asks to save, giving the first recorded
                                                                ' message.
                                                                page.ButtonUpdate.PerformClick()
                                                                ' A name already there is refused.
                                                                page.TextBoxNewItemName.Text = "flushing"
                                                                page.ButtonAdd.PerformClick()
                                                                f.DialogResult = DialogResult.OK
                                                            End If
                                                        End Sub))
            Using reader As New SettingsReader(SelnoLia.Unit.Metric, Nothing, SelnoLia.DatabaseType.UserDefinedDatabase)
                reader.ShowDialog()
            End Using
            Assert.Equal({"Norrato Database Warning|Save the changes to the database?", "Norrato Database Warning|This item already exists."}, d.Shown)
        End Using
        ' The new cleaning row is stored under process P1, the id of "Die".
        Assert.Equal("P1", EdmFixture.Query(UserDb, "SELECT ProcessID FROM [Cleaning Type] WHERE CleaningDescription = 'Wire cleaning'"))

        ' Removing it again, and the Search page over the names.
        Dim op As New Operations(SelnoLia.DatabaseType.UserDefinedDatabase)
        ' The connection is shared and opened by the test; the forms use the op assigned to
        ' SettingsReader.Op, and the connection is closed again after the dialog.
        Operations.conn.Open()
        SettingsReader.Op = op
        ' LoadById fills CleaningKey with the rows of P1; LocalDv gets a copy of it, while
        ' GlobalDv holds every name in the table.
        op.LoadById("Cleaning Type", "ProcessID", "P1")
        Dim data As New Data.CleaningData With {.ItemName = "Die", .ItemID = "P1"}
        data.LocalDv = New DataView(op.CleaningKey.Copy())
        data.GlobalDv = op.LoadByName(data.TableName, data.ColumnDescription)
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                            Dim page As AddItem = f.Controls.Find("panelSelection", True)(0).Controls.OfType(Of AddItem)().Single()
                                                            ' The selection is cleared first so that only "Wire
                                                            ' cleaning" is removed.
                                                            page.listBoxCurrentEntry.ClearSelected()
                                                            EdmFixture.Pick(page.listBoxCurrentEntry, "Wire cleaning")
                                                            page.UltraButtonRemove.PerformClick()
                                                            page.ButtonUpdate.PerformClick()
                                                            ' The search matches a part of a name regardless of
                                                            ' case: "FLUSH" finds both "Flushing" and "No
                                                            ' flushing".
                                                            Dim search As New SearchItem(data.GlobalDv, data.LocalDv, "Die")
                                                            search.TextBoxSearch.Text = "FLUSH"
                                                            Assert.Equal({"Flushing", "No flushing"}, search.ListBoxFound.Items.Cast(Of String))
                                                            f.DialogResult = DialogResult.OK
                                                        End Sub))
            Call New DataManager(data).ShowDialog()
        End Using
        Operations.conn.Close()
        ' After Remove and Update the row is gone from the database.
        Assert.Equal("0", EdmFixture.Query(UserDb, "SELECT COUNT(*) FROM [Cleaning Type] WHERE CleaningDescription = 'Wire cleaning'"))
    End Sub

    <Fact>
    Public Sub EditItemRenamesAThicknessAndDeletesAName()
        Dim op As New Operations(SelnoLia.DatabaseType.UserDefinedDatabase)
        Operations.conn.Open()
        SettingsReader.Op = op
        ' Thickness items of the technology "Standard"/TE1; local and global views are the same
        ' view here.
        Dim data As New Data.WorkpieceThicknessData With {.ItemName = "Standard", .ItemID = "TE1"}
        data.GlobalDv = op.LoadByName(data.TableName, data.ColumnDescription)
        data.LocalDv = data.GlobalDv
        ' Renames the thickness "20" to "25".
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f) EditItems(f, "20", "25", True)))
            Call New DataManager(data).ShowDialog()
        End Using
        ' The same page in delete mode, used on the material list to remove "Steel".
        Dim material As New Data.WorkPieceMaterialData With {.ItemName = "Brass 0.25", .ItemID = "W1"}
        material.GlobalDv = op.LoadByName(material.TableName, material.ColumnDescription)
        material.LocalDv = material.GlobalDv
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f) EditItems(f, "Steel", "", False)))
            Call New DataManager(material).ShowDialog()
        End Using
        Operations.conn.Close()
        ' The renamed row keeps its id TH1.
        Assert.Equal("25", EdmFixture.Query(UserDb, "SELECT WorkpieceThicknessDescription FROM [Workpiece Thickness] WHERE WorkpieceThicknessID = 'TH1'"))
        ' After the delete, T2 is the only material id left.
        Assert.Equal("T2", EdmFixture.Query(UserDb, "SELECT group_concat(MaterialID) FROM [Material Type]"))
    End Sub

    ''' <summary>
    ''' Selects the second child of the first tree node, which shows the edit page, then renames or
    ''' deletes the chosen name; Apply disables OK until Update writes the change, and then the
    ''' window closes with OK.
    ''' </summary>
    Private Sub EditItems(ByVal f As Form, ByVal name As String, ByVal newName As String, ByVal rename As Boolean)
        Dim tree As TreeView = CType(f.Controls.Find("treeView1", True)(0), TreeView)
        tree.SelectedNode = tree.Nodes(0).Nodes(1)
        Dim page As EditItem = f.Controls.Find("panelSelection", True)(0).Controls.OfType(Of EditItem)().Single()
        page.RadioButtonEdit.Checked = rename
        page.RadioButton2.Checked = Not rename
        EdmFixture.Pick(page.ListBox1, name)
        If rename Then page.Controls.Find("textBoxNewName", True)(0).Text = newName
        page.ButtonApply.PerformClick()
        Assert.False(f.Controls.Find("buttonOk", True)(0).Enabled)
        page.ButtonUpdate.PerformClick()
        Assert.True(f.Controls.Find("buttonOk", True)(0).Enabled)
        f.DialogResult = DialogResult.OK
    End Sub

    <Fact>
    Public Sub TechnologyTypeDescribesAProcessOrEditsItsRow()
        ' A new technology for process P7; OK stays disabled until some text is typed.
        Dim created As New TechnologyType("P7")
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Assert.False(created.ButtonOk.Enabled)
                                                           created.TextBoxTechValue.Text = "Fine"
                                                           created.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, created.ShowDialog())
        End Using
        Dim row As DataRow = created.CurrentDt.Rows(0)
        ' The new row gets the process id, the typed text, and a DataSourceID of "2".
        Assert.Equal({"P7", "Fine", "2"}, {CStr(row("ProcessID")), CStr(row("TechnologyDescription")), CStr(row("DataSourceID"))})
        Assert.Equal("TechnologyID", created.Im.CurrentColumnID)

        ' Accepting changes on a copy makes its row Unchanged, so the edit below can be seen as
        ' Modified.
        Dim table As DataTable = created.CurrentDt.Copy()
        table.AcceptChanges()
        Dim edited As New TechnologyType("P7", "Fine", table)
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           ' An empty text is refused with a warning.
                                                           edited.ButtonOk.PerformClick()
                                                           edited.TextBoxTechValue.Text = "Extra fine"
                                                           edited.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, edited.ShowDialog())
            Assert.Equal({"Norrato Database Warning|Type the technology first."}, d.Shown)
        End Using
        Assert.Equal(DataRowState.Modified, edited.CurrentDt.Rows(0).RowState)
        Assert.Equal("Extra fine", edited.CurrentDt.Rows(0)("TechnologyDescription"))

        ' Technology... in the main dialog saves the chosen technology's new text.
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           If TypeOf f Is SettingsReader Then
                                                               CType(f, SettingsReader).ButtonTechnology.PerformClick()
                                                               CType(f, SettingsReader).buttonCancel.PerformClick()
                                                           Else
                                                               CType(f, TechnologyType).TextBoxTechValue.Text = "Fine wire"
                                                               CType(f, TechnologyType).ButtonOk.PerformClick()
                                                           End If
                                                       End Sub))
            Using reader As New SettingsReader(SelnoLia.Unit.Metric, Nothing, SelnoLia.DatabaseType.UserDefinedDatabase)
                reader.ShowDialog()
            End Using
            Assert.Empty(d.Shown)
        End Using
        Assert.Equal("1", EdmFixture.Query(UserDb, "SELECT COUNT(*) FROM [Technology Type] WHERE TechnologyDescription = 'Fine wire'"))
    End Sub

    <Fact>
    Public Sub ResetOverwritesTheCustomDatabaseWithTheDefaultOne()
        ' Emptying the Control table shows that Reset copies the default data back in.
        SettingsReader.Op = New Operations(SelnoLia.DatabaseType.UserDefinedDatabase)
        EdmFixture.Query(UserDb, "DELETE FROM [Control]")
        Dim creator As New DatabaseCreator()
        ' The creator proposes the user database's file name.
        Assert.Equal("UNorrato-EDM.mdb", creator.TextBoxDatabase.Text)
        Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                            creator.ButtonReset.PerformClick()
                                                            creator.ButtonOk.PerformClick()
                                                        End Sub))
            creator.ShowDialog()
        End Using
        ' After the reset the Control table holds two rows again.
        Assert.Equal("2", EdmFixture.Query(UserDb, "SELECT COUNT(*) FROM [Control]"))
    End Sub

    <Fact>
    Public Sub OperationsLoadsAndSavesTheNorratoTables()
        Dim op As New Operations(SelnoLia.DatabaseType.UserDefinedDatabase)
        Operations.conn.Open()
        SettingsReader.Op = op
        Assert.Equal(3, op.LoadAllByName("Technology Type").Count)
        ' The loaded key table is the very same object as the shared data set's "Technology Type"
        ' table.
        Assert.Same(op.TechnologyKey, Operations.mainDs.Tables("Technology Type"))
        Assert.True(op.LoadById("Cuts", "SurfaceFinishID", "SF1"))
        Assert.Equal(3, op.CutsKey.Rows.Count)
        Assert.Equal(2, op.LoadByName("Material Type", "MaterialDescription").Count)
        ' Looks up the id of the thickness described as "10" under technology TE3, which is TH3.
        Assert.Equal("TH3", op.LoadSparamById("Workpiece Thickness", "WorkpieceThicknessDescription", "TechnologyID", "TE3", "10"))
        ' The editable view's table is written back directly after the new machine M4 is added.
        Dim machines As DataTable = Operations.LoadAllByNameEdit("Machine Type").Table
        machines.Rows.Add("M4", "Arion 600", "C1", 2)
        DBOperations.UpdateDatabase(machines)
        ' A machine whose id is taken already is refused, and the user is told.
        machines.Rows.Add("M1", "Taken id", "C1", 2)
        Using d As New Dialogs(DialogResult.OK)
            DBOperations.UpdateDatabase(machines)
            Operations.UpdateDatabase(machines)
            Assert.Equal(2, d.Shown.FindAll(Function(s) s.StartsWith("Norrato Database|")).Count)
        End Using
        Operations.conn.Close()
        ' A fresh load after closing the connection finds 4 machines, M4 among them.
        Assert.Equal(4, New DBOperations(SelnoLia.DatabaseType.UserDefinedDatabase).LoadRefreshById("Machine Type", "ControlID", "").Count)
        Assert.Equal("Arion 600", EdmFixture.Query(UserDb, "SELECT MachineDescription FROM [Machine Type] WHERE MachineID = 'M4'"))
    End Sub

    <Fact>
    Public Sub DeletingARowWhoseLastColumnIsEmptyRemovesIt()
        Dim op As New Operations(SelnoLia.DatabaseType.UserDefinedDatabase)
        ' A machine whose last column is NULL, written straight into the database.
        EdmFixture.Query(UserDb, "INSERT INTO [Machine Type] VALUES ('M5','Arion 800','C1',NULL)")
        Operations.conn.Open()
        SettingsReader.Op = op
        Dim machines As DataTable = Operations.LoadAllByNameEdit("Machine Type").Table
        machines.Select("MachineID = 'M5'")(0).Delete()
        ' The delete reaches the database even though the row's last column is empty.
        Operations.UpdateDatabase(machines)
        Operations.conn.Close()
        Assert.Equal("0", EdmFixture.Query(UserDb, "SELECT COUNT(*) FROM [Machine Type] WHERE MachineID = 'M5'"))
    End Sub

End Class
