Imports System.IO
Imports System.Reflection
Imports BRIVORIO.Fanuc_Pages
Imports BRIVORIO.Fanuc_Pages.Fanuc_Pages.Methods
Imports Xunit

' 009: the Fanuc EDM database program, its data layer and the standard cuts editor.
<Collection("Registry")>
Public Class FanucPagesTests
    Implements IDisposable

    ''' <summary>
    ''' Each test has its own folder from EdmFixture.NewUserData, passed to EdmFixture.Clean in
    ''' Dispose.
    ''' </summary>
    Private ReadOnly UserData As String = EdmFixture.NewUserData()
    ''' <summary>
    ''' The custom metric database that the tests query after the program saves.
    ''' </summary>
    Private ReadOnly UserDb As String = Path.Combine(UserData, "UFanuc-EDM_Metric.mdb")

    Public Sub Dispose() Implements IDisposable.Dispose
        EdmFixture.Clean(UserData)
    End Sub

    Private Shared Function Cuts(ByVal reader As SettingsReader) As String
        ' Cuts lists only the EPAC value of each cut in the grid's view, joined by spaces.
        Return String.Join(" ", CType(reader.DataGridViewCuts.DataSource, DataView).Cast(Of DataRowView).Select(Function(r) r("EPAC").ToString()))
    End Function

    <Fact>
    Public Sub ProgramShowsTheCutsOfTheChosenConditions()
        Dim shown As New List(Of String)
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           shown.Add(reader.cbCuttingConditions.Text & ": " & Cuts(reader))
                                                           ' Choosing three cuts narrows the conditions to
                                                           ' those with three cuts, so the shown condition
                                                           ' becomes Fine finish with three EPACs.
                                                           EdmFixture.Pick(reader.cbNumberOfCuts, "3")
                                                           shown.Add(reader.cbCuttingConditions.Text & ": " & Cuts(reader))
                                                           ' Standard is the other three-cut condition, and its
                                                           ' cuts replace the previous ones in the grid.
                                                           EdmFixture.Pick(reader.cbCuttingConditions, "Standard")
                                                           shown.Add(reader.cbCuttingConditions.Text & ": " & Cuts(reader))
                                                           reader.ButtonCuts.PerformClick()
                                                           ' Cuts on the default database only shows the
                                                           ' message asserted below, so OK then ends the
                                                           ' program.
                                                           reader.buttonOk.PerformClick()
                                                       End Sub))
            FanucDatabaseStartUp.Main()
            Assert.Equal({"Fanuc EDM Database|The default database can't be changed. Choose the custom database to edit the cuts."}, d.Shown)
        End Using
        ' Each entry pairs the condition shown with its cuts' EPACs, read after each pick.
        Assert.Equal({"Rough and finish: 201 251", "Fine finish: 201 252 262", "Standard: 202 253 263"}, shown)
    End Sub

    <Fact>
    Public Sub CutsOfNewConditionsAreSavedInTheCustomDatabase()
        ' Making Operations first creates the user copy, so its CC1 cuts can be deleted before the
        ' form opens it.
        Dim copy As New Operations(FanucEnums.Unit.Metric, FanucEnums.DatabaseType.UserDefinedDatabase)
        ' With CC1 emptied, the custom database shows no cuts (asserted below), and the editor
        ' starts blank.
        EdmFixture.Query(UserDb, "DELETE FROM [Standard Cuts] WHERE CuttingConditionsID = 'CC1'")
        Dim saved As String = ""
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           If TypeOf f Is SettingsReader Then
                                                               Dim reader As SettingsReader = CType(f, SettingsReader)
                                                               reader.cbDatabase.SelectedIndex = FanucEnums.DatabaseType.UserDefinedDatabase
                                                               Assert.Equal("", Cuts(reader))
                                                               reader.ButtonCuts.PerformClick()
                                                               ' Read after the editor closed: the grid now lists
                                                               ' the two new cuts.
                                                               saved = Cuts(reader)
                                                               reader.buttonOk.PerformClick()
                                                           Else
                                                               Dim form As CutsItems = CType(f, CutsItems)
                                                               ' Only EPAC is given for each new cut.
                                                               form.DataGridView1.Rows.Add(301.0)
                                                               form.DataGridView1.Rows.Add(351.0)
                                                               ' The row check runs once after both rows, so the
                                                               ' editor sees the count reached before OK.
                                                               Validate(form)
                                                               form.ButtonOk.PerformClick()
                                                           End If
                                                       End Sub))
            Call New SettingsReader().ShowDialog()
        End Using
        Assert.Equal("301 351", saved)
        ' Both cuts are stored under CC1 in the file, not only shown in the grid.
        Assert.Equal("2", EdmFixture.Query(UserDb, "SELECT COUNT(*) FROM [Standard Cuts] WHERE CuttingConditionsID = 'CC1'"))
    End Sub

    ''' <summary>The grid's check of the row the user leaves (Mono raises it on mouse and keys only).</summary>
    Private Shared Sub Validate(ByVal form As CutsItems)
        ' RowValidated is raised for the row at index Count - 2.
        GetType(DataGridView).GetMethod("OnRowValidated", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(form.DataGridView1, {New DataGridViewCellEventArgs(0, form.DataGridView1.Rows.Count - 2)})
    End Sub

    <Fact>
    Public Sub OkWaitsForTheNumberOfCutsAndMoreAreLeftOut()
        ' The editor for condition CC9 expects two cuts.
        Dim enough As New CutsItems("CC9", 2)
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           enough.DataGridView1.Rows.Add(201.0)
                                                           Validate(enough)
                                                           ' After one validated row, OK stays disabled; after
                                                           ' the second, the count is met and OK is enabled.
                                                           Assert.False(enough.ButtonOk.Enabled)
                                                           enough.DataGridView1.Rows.Add(251.0)
                                                           Validate(enough)
                                                           Assert.True(enough.ButtonOk.Enabled)
                                                           enough.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, enough.ShowDialog())
            ' Exactly the expected count gives no message.
            Assert.Empty(d.Shown)
        End Using
        ' Cuts are numbered from 0 in the order added, and each takes the editor's condition id.
        Assert.Equal({"0:201:CC9", "1:251:CC9"}, enough.CurrentDt.Rows.Cast(Of DataRow).Select(Function(r) r("CutNumber").ToString() & ":" & r("EPAC").ToString() & ":" & r("CuttingConditionsID").ToString()))
        ' Strategy names follow the numbers, as in the Generic EDM editor.
        Assert.Equal({"Rough", "Skim 1"}, enough.CurrentDt.Rows.Cast(Of DataRow).Select(Function(r) CStr(enough.TolHt(r("CutID")))))

        ' With one cut expected, the second row is over the count.
        Dim tooMany As New CutsItems("CC9", 1)
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           tooMany.DataGridView1.Rows.Add(201.0)
                                                           tooMany.DataGridView1.Rows.Add(251.0)
                                                           Validate(tooMany)
                                                           tooMany.ButtonOk.PerformClick()
                                                       End Sub))
            Assert.Equal(DialogResult.OK, tooMany.ShowDialog())
            ' Going over the count shows one message, and OK still closes the dialog.
            Assert.Single(d.Shown)
        End Using
        ' Only the first cut is kept; the extra one is left out.
        Assert.Equal(1, tooMany.CurrentDt.Rows.Count)
    End Sub

    <Fact>
    Public Sub OperationsFiltersConditionsByTheirCountOfCuts()
        Dim op As New Operations(FanucEnums.Unit.Metric, FanucEnums.DatabaseType.UserDefinedDatabase)
        Assert.True(File.Exists(UserDb))
        Operations.conn.Open()
        SettingsReader.Op = op
        ' An empty count gives every condition, four here. A count of "3" gives the two three-cut
        ' conditions, and "1" gives one.
        Assert.Equal(4, op.LoadByName("Cutting Conditions", "CuttingConditionsDescription", "").Count)
        Assert.Equal({"Fine finish", "Standard"}, op.LoadByName("Cutting Conditions", "CuttingConditionsDescription", "3").Cast(Of DataRowView).Select(Function(r) CStr(r(0))).OrderBy(Function(n) n))
        Assert.Equal(1, Operations.LoadTableByName("Cutting Conditions", "CuttingConditionsDescription", "1").Count)
        ' A count that is no number loads nothing.
        Assert.Null(Operations.LoadTableByName("Cutting Conditions", "CuttingConditionsDescription", "three"))
        Assert.Null(op.LoadByName("Cutting Conditions", "CuttingConditionsDescription", "three"))
        ' CC2 has three stored cuts, which LoadById puts into CutsKey.
        Assert.True(op.LoadById("Standard Cuts", "CuttingConditionsID", "CC2"))
        Assert.Equal(3, op.CutsKey.Rows.Count)
        Assert.Equal(2, op.LoadAllByName("Wire Types").Count)

        Dim stored As DataTable = op.LoadAllByNameEdit("Standard Cuts").Table
        stored.Select("CutID = 'C9'")(0)("EPAC") = 206
        stored.Select("CutID = 'C1'")(0).Delete()
        ' One UpdateDatabase call writes both changes: the new EPAC of C9 and the deletion of C1.
        Operations.UpdateDatabase(stored)
        ' A cut whose id is taken already is refused, and the user is told.
        stored.Rows.Add("C9", "CC2", "4", 210, 0, 2)
        Using d As New Dialogs(DialogResult.OK)
            Operations.UpdateDatabase(stored)
            ' The message title is this program's title; only one message is shown for the refused
            ' row.
            Assert.StartsWith("Fanuc EDM Database|", Assert.Single(d.Shown))
        End Using
        ' The connection is closed before the file is read back to check what was written.
        Operations.conn.Close()
        Assert.Equal("206", EdmFixture.Query(UserDb, "SELECT EPAC FROM [Standard Cuts] WHERE CutID = 'C9'"))
        ' C1 is gone from the file, and C9 holds 206, not the refused row's 210.
        Assert.Equal("0", EdmFixture.Query(UserDb, "SELECT COUNT(*) FROM [Standard Cuts] WHERE CutID = 'C1'"))
    End Sub

End Class
