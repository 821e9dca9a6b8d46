Imports System.IO
Imports BRIVORIO.EdmGeneric_Pages
Imports BRIVORIO.EdmGeneric_Pages.EdmGeneric_Pages.Methods
Imports Xunit

' 008: the Generic EDM database program, its data layer and the standard cuts editor.
<Collection("Registry")>
Public Class EdmGenericPagesTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets its own folder from EdmFixture.NewUserData, and Dispose passes it to
    ''' EdmFixture.Clean.
    ''' </summary>
    Private ReadOnly UserData As String = EdmFixture.NewUserData()
    ''' <summary>
    ''' This is the custom metric database that the tests expect in that folder; tests read it back
    ''' with EdmFixture.Query after saving.
    ''' </summary>
    Private ReadOnly UserDb As String = Path.Combine(UserData, "UEdmGeneric-EDM_Metric.mdb")

    Public Sub Dispose() Implements IDisposable.Dispose
        EdmFixture.Clean(UserData)
    End Sub

    Private Shared Function Cuts(ByVal reader As SettingsReader) As String
        ' Cuts flattens the cuts grid's DataView into EPAC/Feedrate/Offset entries, joined by
        ' spaces in view order. A DBNull offset prints empty, so "110/4/" is a cut with no offset.
        Return String.Join(" ", CType(reader.DataGridViewCuts.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("EPAC").ToString() & "/" & r("Feedrate").ToString() & "/" & r("Offset").ToString()))
    End Function

    <Fact>
    Public Sub ProgramShowsTheStandardCutsOfTheChosenTolerance()
        Dim shown As New List(Of String)
        ' The lambda drives the program's form once it is shown. Message boxes are answered OK and
        ' recorded as "title|text" in d.Shown.
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           shown.Add(reader.cbTolerance.Text & ": " & Cuts(reader))
                                                           ' Picking tolerance 0.010 reloads the grid: three
                                                           ' cuts instead of four, with smaller offsets (0.14
                                                           ' where 0.005 gave 0.145).
                                                           EdmFixture.Pick(reader.cbTolerance, "0.010")
                                                           shown.Add(reader.cbTolerance.Text & ": " & Cuts(reader))
                                                           ' In inch the second cut shows 0.2559 and 0.0057,
                                                           ' which are the metric 6.5 and 0.145 divided by
                                                           ' 25.4.
                                                           reader.cbUnit.SelectedIndex = EdmGenericEnums.Unit.Inch
                                                           shown.Add(reader.cbThickness.Text & " in: " & Cuts(reader).Split(" "c)(1))
                                                           ' The default database is not edited.
                                                           reader.ButtonCuts.PerformClick()
                                                           ' Pressing Cuts on the default database gives the
                                                           ' message asserted below, and no editor opens, so OK
                                                           ' then closes the program.
                                                           reader.buttonOk.PerformClick()
                                                       End Sub))
            ' Main runs the whole program; its form reaches the lambda above.
            EdmGenericDatabaseStartUp.Main()
            Assert.Equal({"Generic EDM Database|The default database can't be changed. Choose the custom database to edit the cuts."}, d.Shown)
        End Using
        ' The lists are in the order the lambda read the grid: the first tolerance, then 0.010,
        ' then the inch thickness.
        Assert.Equal({"0.005: 110/4/ 112/6.5/0.145 114/8/0.132 116/9/0.125", "0.010: 110/4/ 112/6.5/0.14 114/8/0.128", "0.4 in: 112/0.2559/0.0057"}, shown)
    End Sub

    <Fact>
    Public Sub EditedCutsAreSavedInTheCustomDatabase()
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           If TypeOf f Is SettingsReader Then
                                                               Dim reader As SettingsReader = CType(f, SettingsReader)
                                                               ' On the custom database, Cuts opens the editor, a
                                                               ' CutsItems dialog, which the Else branch handles.
                                                               reader.cbDatabase.SelectedIndex = EdmGenericEnums.DatabaseType.UserDefinedDatabase
                                                               reader.ButtonCuts.PerformClick()
                                                               ' This runs after the editor has closed, so the grid
                                                               ' already shows feed rate 7 for cut 112.
                                                               Assert.Equal("110/4/ 112/7/0.145 114/8/0.132 116/9/0.125", Cuts(reader))
                                                               reader.buttonOk.PerformClick()
                                                           Else
                                                               Dim form As CutsItems = CType(f, CutsItems)
                                                               ' Cut numbers are strings, hence the quoted '1' in
                                                               ' the filter; this row is cut 112.
                                                               form.CurrentDt.Select("CutNumber = '1'")(0)("Feedrate") = 7.0
                                                               form.ButtonOk.PerformClick()
                                                           End If
                                                       End Sub))
            ' The settings form is shown directly here, not through Main.
            Call New SettingsReader().ShowDialog()
        End Using
        ' C5 is the stored id of cut 1 of that tolerance; reading the file proves the edit was
        ' written, not only shown.
        Assert.Equal("7", EdmFixture.Query(UserDb, "SELECT Feedrate FROM [Standard Cuts] WHERE CutID = 'C5'"))
    End Sub

    <Fact>
    Public Sub NewCutsAreNumberedAndTheFirstCarriesNoOffset()
        ' A new editor for tolerance TL9 starts with no rows, so the rows added below are its only
        ' cuts.
        Dim form As New CutsItems("TL9")
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           ' Rows are given in column order: EPAC, feed rate,
                                                           ' offset.
                                                           form.DataGridView1.Rows.Add(120.0, 5.0, 0.2)
                                                           form.DataGridView1.Rows.Add(122.0, 7.5, 0.15)
                                                           ' The strategy list grows with the rows, one name
                                                           ' per cut: Rough for cut 0, then Skim 1.
                                                           Assert.Equal({"Rough", "Skim 1"}, form.ComboBoxStrategy.Items.Cast(Of String))
                                                           form.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, form.ShowDialog())
        End Using
        ' Numbers run from 0 in the order the rows were added, so sorting by CutNumber gives the
        ' same order.
        Dim rows As DataRow() = form.CurrentDt.Select("", "CutNumber")
        Assert.Equal({"0", "1"}, rows.Select(Function(r) CStr(r("CutNumber"))))
        ' The first cut's offset is stored as DBNull, although 0.2 was typed for it.
        Assert.True(IsDBNull(rows(0)("Offset")))
        Assert.Equal({0.15, 7.5}, {CDbl(rows(1)("Offset")), CDbl(rows(1)("Feedrate"))})
        ' TolHt maps each new CutID to the strategy name of its number.
        Assert.Equal({"Rough", "Skim 1"}, rows.Select(Function(r) CStr(form.TolHt(r("CutID")))))
        Assert.Equal("CutNumber", form.Im.CurrentColumnDescription)
    End Sub

    <Fact>
    Public Sub EditingCutsReturnsOnlyTheChangesAndNumbersAddedCutsLast()
        ' The table comes from an editor made without arguments. Each row gives CutID,
        ' ToleranceID, CutNumber, EPAC, Feedrate and Offset, then three more values.
        Dim table As DataTable = New CutsItems().TableCreator()
        table.Rows.Add("C1", "TL1", "0", 110, 4.0, DBNull.Value, 0, 0, 1)
        table.Rows.Add("C2", "TL1", "1", 112, 6.5, 0.14, 0, 0, 1)
        ' AcceptChanges marks both rows Unchanged, so only the edits made in the dialog count as
        ' changes.
        table.AcceptChanges()
        ' The editor works on the table's own default view, so rows added to the table below
        ' appear in its grid.
        Dim form As New CutsItems(table.DefaultView, "TL1")
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           ' Cut 0 takes no offset: clicking its cell says so and locks it.
                                                           form.DataGridView1.CurrentCell = form.DataGridView1.Rows(0).Cells("Offset")
                                                           ' The offset is set before the click, so the click
                                                           ' handler finds a value on cut 0.
                                                           form.DataGridView1.Rows(0).Cells("Offset").Value = 0.3
                                                           ' The protected OnCellClick is called by reflection
                                                           ' to raise CellClick as a mouse click would.
                                                           GetType(DataGridView).GetMethod("OnCellClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(form.DataGridView1, {New DataGridViewCellEventArgs(form.DataGridView1.Rows(0).Cells("Offset").ColumnIndex, 0)})
                                                           Assert.True(form.DataGridView1.Rows(0).Cells("Offset").ReadOnly)
                                                           ' The id, tolerance and number are left empty; the
                                                           ' editor fills them on OK.
                                                           table.Rows.Add(Nothing, Nothing, Nothing, 114, 8.0, 0.13, Nothing, Nothing, Nothing)
                                                           ' A second added cut, deleted before OK, takes no number.
                                                           table.Rows.Add(Nothing, Nothing, Nothing, 116, 9.0, 0.12, Nothing, Nothing, Nothing).Delete()
                                                           form.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, form.ShowDialog())
            Assert.Equal({"Generic EDM Database|The first cut has no offset."}, d.Shown)
        End Using
        ' CurrentDt holds only the changes: the accepted C1 and C2 are absent, which leaves the
        ' one added cut.
        Dim added As DataRow = form.CurrentDt.Rows.Cast(Of DataRow).Single()
        ' The added cut takes a new id, the tolerance and the strategy name of its number.
        Assert.Equal("TL1", added("ToleranceID"))
        Assert.Equal(36, CStr(added("CutID")).Length)
        ' Number 2 follows the existing cuts 0 and 1.
        Assert.Equal("2", added("CutNumber"))
        ' The strategy name is element 2 of SettingsReader.Convert(3), indexed by the new cut
        ' number.
        Assert.Equal(SettingsReader.Convert(3)(CInt(added("CutNumber"))), form.TolHt(added("CutID")))
    End Sub

    <Fact>
    Public Sub ABlankAddedCutDoesNotCancelTheEdits()
        Dim table As DataTable = New CutsItems().TableCreator()
        table.Rows.Add("C1", "TL1", "0", 110, 4.0, DBNull.Value, 0, 0, 1)
        table.AcceptChanges()
        Dim form As New CutsItems(table.DefaultView, "TL1")
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           ' The edit to the accepted C1 happens first. The
                                                           ' added row below has every field empty.
                                                           table.Rows(0)("Feedrate") = 4.5
                                                           table.Rows.Add()
                                                           form.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, form.ShowDialog())
        End Using
        ' The empty row is dropped, and the edit of C1 (4 to 4.5) still comes back.
        Assert.Equal(4.5, form.CurrentDt.Select("CutID = 'C1'")(0)("Feedrate"))
    End Sub

    <Fact>
    Public Sub OperationsOpensTheUserCopyAndLoadsTheGenericTables()
        ' Making Operations for the custom database creates the user copy, as the next assertion
        ' checks.
        Dim op As New Operations(EdmGenericEnums.Unit.Metric, EdmGenericEnums.DatabaseType.UserDefinedDatabase)
        Assert.True(File.Exists(UserDb))
        ' The loads below use the shared connection, which the test opens here and closes only
        ' after the updates.
        Operations.conn.Open()
        SettingsReader.Op = op
        ' Both Machines rows load; the next lines load by one column, with a missing table giving
        ' Nothing rather than an error.
        Assert.Equal(2, op.LoadAllByName("Machines").Count)
        Assert.Equal(2, op.LoadByName("Material Type", "MaterialDescription").Count)
        Assert.Equal(2, Operations.LoadTableByName("Taper", "TaperAngle").Count)
        Assert.Null(Operations.LoadTableByName("Missing", "X"))
        ' LoadById reports success and fills CutsKey, here with the four cuts of TL2.
        Assert.True(op.LoadById("Standard Cuts", "ToleranceID", "TL2"))
        Assert.Equal(4, op.CutsKey.Rows.Count)
        Assert.Equal(2, op.LoadRefreshById("Process", "MaterialID", "T1").Count)
        Assert.Equal("MT2", op.LoadSparamById("Material Thickness", "MatThicknessDescription", "TaperID", "A1", "20"))
        ' An id with no match gives an empty string.
        Assert.Equal("", op.LoadSparamById("Material Thickness", "MatThicknessDescription", "missing"))

        Dim machines As DataTable = op.LoadAllByNameEdit("Machines").Table
        Dim added As DataRow = machines.Rows.Add("M3", "Generic 5-axis", 2)
        machines.Rows.Add("[----- blank -----]", "[----- blank -----]", 0)
        Dim noId As DataRow = machines.Rows.Add(Nothing, "No id", 2)
        ' One UpdateDatabase call writes the table's changes. M3 is stored and becomes Unchanged.
        ' The row without an id gets a row error. The blank marker row is not written.
        Operations.UpdateDatabase(machines)
        ' A machine whose id is taken already is refused, and the user is told.
        machines.Rows.Add("M1", "Taken id", 2)
        Using d As New Dialogs(DialogResult.OK)
            Operations.UpdateDatabase(machines)
            ' The message title is the program's title; the rest of the text comes from the failed
            ' write.
            Assert.StartsWith("Generic EDM Database|", Assert.Single(d.Shown))
        End Using
        Operations.conn.Close()
        Assert.Equal(DataRowState.Unchanged, added.RowState)
        Assert.Equal("Update attempt failed", noId.RowError)
        Assert.Equal("Generic 5-axis", EdmFixture.Query(UserDb, "SELECT MachineDescription FROM [Machines] WHERE MachineID = 'M3'"))
        ' Only M1, M2 and M3 are stored: neither the blank row, the row without an id nor the
        ' second M1 reached the file.
        Assert.Equal("M1,M2,M3", EdmFixture.Query(UserDb, "SELECT group_concat(MachineID) FROM (SELECT MachineID FROM [Machines] ORDER BY MachineID)"))
    End Sub

End Class
