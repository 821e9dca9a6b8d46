Imports System.IO
Imports BRIVORIO.AlviLia
Imports BRIVORIO.AlviLia.AlviLia.Methods
Imports Xunit

' 052: the Fenrilia wire-EDM database the host opens by ProgId, and the reset of its custom databases.
<Collection("Registry")>
Public Class AlviLiaTests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance holds the path that EdmFixture.NewUserData returns, and the .mdb names
    ''' checked below are looked up under it. xUnit builds a new instance for every test and calls
    ''' Dispose after it, so each test's path goes to EdmFixture.Clean once.
    ''' </summary>
    Private ReadOnly UserData As String = EdmFixture.NewUserData()

    Public Sub Dispose() Implements IDisposable.Dispose
        EdmFixture.Clean(UserData)
    End Sub

    ''' <summary>
    ''' Returned As Object, so every call on the manager below is late-bound by name, as from a host
    ''' that knows only the ProgId.
    ''' </summary>
    Private Function Host() As Object
        Return EdmFixture.CreateByProgId(GetType(FenriliaDBManager).Assembly, "Alvilia.FenriliaDBManager")
    End Function

    <Fact>
    Public Sub HostGetsTheCutsOfTheStrategy()
        Dim manager As Object = Host()
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           EdmFixture.Pick(reader.cbStrategy, "Skim 1")
                                                           reader.buttonOk.PerformClick()
                                                       End Sub))
            Assert.True(manager.LoadExpertSystem(FenriliaEnums.Unit.MetricUSA))
        End Using
        ' With "Skim 1" picked, the manager holds two entries. Entry 1 gives the doubles 122, 7
        ' and 0.155 and the value 5.0, and GetParams reports tolerance id TL2 and the MetricUSA
        ' unit passed to LoadExpertSystem.
        Assert.Equal(2, manager.GetValueLength())
        Assert.Equal(New Double() {122, 7, 0.155}, manager.GetDouble(1))
        Assert.Equal(5.0, manager.GetValues(1))
        Dim params As DBParams = manager.GetParams()
        Assert.Equal("TL2", params.ItemsID(FenriliaEnums.Table.Tolerance))
        Assert.Equal("Skim 1", params.ItemsName(FenriliaEnums.Table.Strategy))
        Assert.Equal(FenriliaEnums.Unit.MetricUSA, params.UnitType)
    End Sub

    <Fact>
    Public Sub TrackingOpensTheNamedItemsInTheInchCustomDatabase()
        Dim dbp As New DBParams
        dbp.Add(FenriliaEnums.Table.Tolerance, "0.0004")
        dbp.Add(FenriliaEnums.Table.Unit, FenriliaEnums.Unit.Inch)
        dbp.Add(FenriliaEnums.Table.Database, FenriliaEnums.DatabaseType.UserDefinedDatabase)
        Dim manager As Object = Host()
        ' Only OK is pressed here because the settings come from dbp (tolerance "0.0004", Inch,
        ' user-defined database). The load is expected to leave UFenrilia-EDM_Inch.mdb in UserData
        ' with three entries.
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f) CType(f, SettingsReader).buttonOk.PerformClick()))
            Assert.True(manager.LoadExpertTracking(dbp))
        End Using
        Assert.True(File.Exists(Path.Combine(UserData, "UFenrilia-EDM_Inch.mdb")))
        Assert.Equal(3, manager.GetValueLength())
        Assert.Equal(New Double() {124, 0.3543, 0.0053}, manager.GetDouble(2))
    End Sub

    <Fact>
    Public Sub OkWithoutCutsWarnsAndCancelReturnsFalse()
        Dim manager As Object = Host()
        Using d As New Dialogs(DialogResult.OK, Steps(Sub(f)
                                                           Dim reader As SettingsReader = CType(f, SettingsReader)
                                                           EdmFixture.Pick(reader.cbMaterial, "Titanium")
                                                           Assert.Equal("[----- blank -----]", reader.cbTolerance.Text)
                                                           ' OK with a blank tolerance records the no-cuts
                                                           ' message in d.Shown as "title|text", and the form
                                                           ' then takes Cancel, which makes LoadExpertSystem
                                                           ' return False.
                                                           reader.buttonOk.PerformClick()
                                                           reader.buttonCancel.PerformClick()
                                                       End Sub))
            Assert.False(manager.LoadExpertSystem(FenriliaEnums.Unit.Metric))
            Assert.Equal({"Fenrilia Database|There are no cuts for this selection."}, d.Shown)
        End Using
        ' After the cancelled load, entry 0 reads as 0.0.
        Assert.Equal(0.0, manager.GetValues(0))
    End Sub

    <Fact>
    Public Sub ResetCopiesTheDefaultDatabaseOfEachUnit()
        ' SettingsReader.Op is shared state, set before any DatabaseCreator is built. The Registry
        ' collection keeps xUnit from running these tests alongside other tests of that
        ' collection.
        SettingsReader.Op = New Operations(FenriliaEnums.Unit.Metric, FenriliaEnums.DatabaseType.UserDefinedDatabase)
        Dim usa As String = Path.Combine(UserData, "UFenrilia-EDM_Metric_USA.mdb")
        For Each unit As FenriliaEnums.Unit In {FenriliaEnums.Unit.Metric, FenriliaEnums.Unit.MetricUSA}
            Dim creator As New DatabaseCreator(New UnitManager(unit, FenriliaEnums.DatabaseType.UserDefinedDatabase))
            ' Yes answers the replace-with-default warning that ButtonReset raises, and ButtonOk
            ' then closes the dialog with OK. Only Metric and Metric (USA) are reset, so
            ' afterwards the USA file has 3 wire types and no Inch file exists.
            Using d As New Dialogs(DialogResult.Yes, Steps(Sub(f)
                                                                creator.ButtonReset.PerformClick()
                                                                creator.ButtonOk.PerformClick()
                                                            End Sub))
                Assert.Equal(DialogResult.OK, creator.ShowDialog())
                Assert.Equal({"Fenrilia Database Warning|The custom database will be replaced by the default database. Continue?"}, d.Shown)
            End Using
            Assert.Equal(If(unit = FenriliaEnums.Unit.Metric, "Metric", "Metric (USA)"), creator.LabelUnit.Text)
        Next
        Assert.Equal("3", EdmFixture.Query(usa, "SELECT COUNT(*) FROM [Wire Types]"))
        Assert.False(File.Exists(Path.Combine(UserData, "UFenrilia-EDM_Inch.mdb")))
    End Sub

    <Fact>
    Public Sub NaturalSortOrdersNumbersByValue()
        Dim table As New DataTable("Material Thickness")
        table.Columns.Add("MatThicknessDescription", GetType(String))
        For Each value As String In {"12.5", "3", "100", "25"}
            table.Rows.Add(value)
        Next
        ' An ordinal string sort would give 100, 12.5, 25, 3, while NaturalSort orders these
        ' numbers by value. ConvertString turns "1.5" into the Double 1.5 but returns "1,5 mm"
        ' unchanged as text.
        Assert.Equal({"3", "12.5", "25", "100"}, NaturalSort(table, "MatThicknessDescription").Cast(Of DataRowView).Select(Function(r) CStr(r(0))))
        Assert.Equal(1.5, ConvertString("1.5"))
        Assert.Equal("1,5 mm", ConvertString("1,5 mm"))
    End Sub

End Class
