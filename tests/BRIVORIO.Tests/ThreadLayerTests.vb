Imports System.IO
Imports Microsoft.Win32
Imports BRIVORIO.ThreadLayer.Data
Imports BRIVORIO.ThreadLayer.Procedures
Imports Xunit
Imports Entity = BRIVORIO.ThreadLayer.Data.ThreadEnums.Entity

' 047: the thread and allowance tables behind 057 (master and user files, lists, filters).
<Collection("Registry")>
Public Class ThreadLayerTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own user-data folder, and Dispose cleans that same path, so the
    ''' user copies the custom database writes there do not carry over into the next test.
    ''' </summary>
    Private ReadOnly UserData As String = ThreadDatabaseFixture.NewUserData()

    Public Sub Dispose() Implements IDisposable.Dispose
        EdmFixture.Clean(UserData)
    End Sub

    ''' <summary>
    ''' Always builds metric operations; a test that needs inch changes UnitType afterwards. The
    ''' test fails here unless GetSelectedDatabase succeeds, so every caller gets tables that are
    ''' already loaded.
    ''' </summary>
    Private Shared Function Loaded(ByVal database As ThreadEnums.DatabaseType, ByVal typeOfWork As ThreadEnums.TypeOfWork) As ThreadOperations
        Dim op As New ThreadOperations(database, ThreadEnums.Unit.Metric, typeOfWork)
        op.InitDatabaseFiles()
        Assert.Equal(ThreadEnums.OperationResult.Succeeded, op.GetSelectedDatabase())
        Return op
    End Function

    ''' <summary>
    ''' Reduces a binding list of tables to their names, in list order, so the lists can be compared
    ''' as plain arrays.
    ''' </summary>
    Private Shared Function Names(ByVal list As ThreadingBindingList(Of DataTable)) As String()
        Return list.Select(Function(t) t.TableName).ToArray()
    End Function

    <Fact>
    Public Sub LoadsTheMasterTablesOrACopyOfThemForTheUser()
        ' The default database is read where it is, so no user copy appears in the user-data
        ' folder.
        Dim master As ThreadOperations = Loaded(ThreadEnums.DatabaseType.mDefault, ThreadEnums.TypeOfWork.OD)
        Assert.Equal({"ISO Metric Coarse", "ISO Metric Fine", "UNC"}, Names(master.ThreadsList))
        Assert.False(File.Exists(Path.Combine(UserData, "UThreadTables.xml")))

        ' Choosing the custom database writes user copies of both the thread and the allowance
        ' tables, and the copies hold the master's tables and rows.
        Dim custom As ThreadOperations = Loaded(ThreadEnums.DatabaseType.mCustom, ThreadEnums.TypeOfWork.OD)
        Assert.True(File.Exists(Path.Combine(UserData, "UThreadTables.xml")))
        Assert.True(File.Exists(Path.Combine(UserData, "UAllowanceTables.xml")))
        Assert.Equal(Names(master.ThreadsList), Names(custom.ThreadsList))
        Assert.Equal(6, custom.DsThreads.Tables("ISO Metric Coarse").Rows.Count)
        Assert.Equal(8.159696, CDbl(custom.DsThreads.Tables("ISO Metric Coarse").Select("ID = 'MC10'")(0)("ETMinorDiameterMetric")), 6)
    End Sub

    <Fact>
    Public Sub MissingMasterTablesAreReported()
        ' The current path points at the empty user-data folder, with a slash appended, so the
        ' master files are looked for where there are none.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", UserData & "/")
        Dim op As New ThreadOperations(ThreadEnums.DatabaseType.mDefault, ThreadEnums.Unit.Metric, ThreadEnums.TypeOfWork.OD)
        op.InitDatabaseFiles()
        Using d As New Dialogs(DialogResult.OK)
            Assert.Equal(ThreadEnums.OperationResult.failed, op.GetSelectedDatabase())
            Assert.Equal({"Thread Database Error|The thread database files are missing."}, d.Shown)
        End Using
        Assert.Empty(op.ThreadsList)
    End Sub

    <Fact>
    Public Sub UserTablesAreSavedDiscardedOrResetFromTheMaster()
        ' SetUserData fills the editable set; passing False to UpdateDatabases throws the edit
        ' away, so the removed table is back and there are still three tables.
        Dim op As ThreadOperations = Loaded(ThreadEnums.DatabaseType.mCustom, ThreadEnums.TypeOfWork.OD)
        op.SetUserData(ThreadEnums.Unit.Metric)
        op.edsThreads.Tables.Remove("UNC")
        op.UpdateDatabases(False, Entity.ThreadEntity)
        Assert.Equal(3, op.edsThreads.Tables.Count)

        op.edsThreads.Tables.Remove("UNC")
        ' Passing True keeps the edit: UNC stays gone from the loaded list as well.
        op.UpdateDatabases(True, Entity.ThreadEntity)
        Assert.Equal({"ISO Metric Coarse", "ISO Metric Fine"}, Names(op.ThreadsList))

        ' A reset covers only the kind it names. Resetting allowances leaves the edited thread
        ' list alone, and only the thread reset brings UNC back from the master.
        op.ResetDatabases(ThreadEnums.ResetData.AllowancesReset)
        Assert.Equal({"ISO Metric Coarse", "ISO Metric Fine"}, Names(op.ThreadsList))
        op.ResetDatabases(ThreadEnums.ResetData.ThreadsReset)
        Assert.Equal({"ISO Metric Coarse", "ISO Metric Fine", "UNC"}, Names(op.ThreadsList))
    End Sub

    <Fact>
    Public Sub AllowanceTablesAreListedByTypeOfWork()
        ' Allowance tables are filtered by type of work: OD lists 2A and 6g, and ID lists only 6G.
        Assert.Equal({"2A", "6g"}, Names(Loaded(ThreadEnums.DatabaseType.mDefault, ThreadEnums.TypeOfWork.OD).AllowancesList))
        Dim inside As ThreadOperations = Loaded(ThreadEnums.DatabaseType.mDefault, ThreadEnums.TypeOfWork.ID)
        Assert.Equal({"6G"}, Names(inside.AllowancesList))
        inside.SetUserData(ThreadEnums.Unit.Metric)
        ' The editable list holds all three tables, whatever the type of work. It is sorted
        ' ordinally because its order is not checked, so "6G" sorts before "6g".
        Assert.Equal({"2A", "6G", "6g"}, Names(inside.edAllowancesList).OrderBy(Function(n) n, StringComparer.Ordinal))
        ' Find returns the position in the list: UNC comes third, at index 2, after the two ISO
        ' tables.
        Assert.Equal(2, inside.ThreadsList.Find("TableName", "UNC"))
        ' A user table emptied of all its rows does not stop the load.
        Dim custom As ThreadOperations = Loaded(ThreadEnums.DatabaseType.mCustom, ThreadEnums.TypeOfWork.ID)
        ' Clearing every row of 2A and saving leaves an empty table in the user file, and the ID
        ' list still loads.
        custom.SetUserData(ThreadEnums.Unit.Metric)
        custom.edsAllowances.Tables("2A").Rows.Clear()
        custom.UpdateDatabases(True, Entity.AllowanceEntity)
        Assert.Equal({"6G"}, Names(custom.AllowancesList))
    End Sub

    <Fact>
    Public Sub RowsAroundADiameterAndTheColumnsOfUnitAndTypeOfWork()
        Dim op As ThreadOperations = Loaded(ThreadEnums.DatabaseType.mDefault, ThreadEnums.TypeOfWork.OD)
        ' The grid sits on a form so that it has a binding context and builds its rows from the
        ' table.
        Using f As New Form, grid As New DataGridView
            f.Controls.Add(grid)
            grid.DataSource = op.DsThreads.Tables("ISO Metric Coarse")
            ' Between two rows: their IDs; above all rows: the largest value itself.
            Assert.Equal({"MC10", "MC12"}, op.GetThreadBoundaryValues(grid, 11))
            ' A diameter of 25 lies above every row, so the first value is the largest nominal
            ' diameter, "20", and the second is empty.
            Assert.Equal({"20", ""}, op.GetThreadBoundaryValues(grid, 25))
            ' The first sort is ascending on the nominal diameter, and a second call turns it
            ' descending, which puts M20 at the top.
            op.SortDataGrid(grid)
            Assert.Equal("NominalDiameterMetric", grid.SortedColumn.Name)
            Assert.Equal(SortOrder.Ascending, grid.SortOrder)
            op.SortDataGrid(grid)
            Assert.Equal(SortOrder.Descending, grid.SortOrder)
            Assert.Equal("M20 x 2.5", grid.Rows(0).Cells("Designation").Value)
        End Using
        ' The filter column follows the unit and the type of work: metric OD gives
        ' ETMajorDiameterMetric, and inch ID gives ITMinorDiameterInch.
        Assert.Equal("ETMajorDiameterMetric", op.ParamThreadFilter())
        Assert.Equal("LeadMetric", op.ParamAllowanceFilter(False))
        op.UnitType = ThreadEnums.Unit.Inch
        op.ToW = ThreadEnums.TypeOfWork.ID
        Assert.Equal("ITMinorDiameterInch", op.ParamThreadFilter())
        Assert.Equal({"NominalDiameterInch", "LeadInch", "ITMajorDiameterInch", "ITMinorDiameterInch"}, op.EntityColumnName(Entity.ThreadEntity))
        Assert.Equal({"NominalDiameterInch", "LeadInch", "MajorDiameterInch", "MinorDiameterInch"}, op.EntityColumnName(Entity.AllowanceEntity))
    End Sub

End Class
