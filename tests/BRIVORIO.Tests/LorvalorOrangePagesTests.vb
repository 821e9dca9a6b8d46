Imports System.IO
Imports BRIVORIO.LorvalorOrange_Pages
Imports BRIVORIO.LorvalorOrange_Pages.Methods
Imports BRIVORIO.LorvalorOrange_Pages.Methods.LorvalorOrangeEnums
Imports Xunit

' 003: the LorvalorOrange pages the host creates by ProgId; their sequences come from the maker's
' library through P/Invoke (its stand-in, stubs/CTX050TechnoAccess, answers from its data file).
<Collection("Registry")>
Public Class LorvalorOrangePagesTests

    ''' <summary>
    ''' The manager is created from its ProgId in the pages assembly and held as Object. The calls
    ''' below therefore go late-bound, as the host makes them.
    ''' </summary>
    Private Function Host() As Object
        Return EdmFixture.CreateByProgId(GetType(LorvalorOrangeDBManager).Assembly, "LorvalorOrange_Pages.LorvalorOrangeDBManager")
    End Function

    ''' <summary>
    ''' Single throws unless exactly one listed sequence has the label. ValidateChildren runs the
    ''' form's validation, so the height text is checked as if the user had left the field.
    ''' </summary>
    Private Shared Sub Choose(ByVal f As SettingsReader, ByVal sequence As String, ByVal height As String)
        f.cbSequence.SelectedItem = f.cbSequence.Items.Cast(Of Data.SequenceData)().Single(Function(s) s.Label = sequence)
        f.txtHeight.Text = height
        f.ValidateChildren()
    End Sub

    <Fact>
    Public Sub HostGetsTheCutsOfTheChosenSequenceAndHeight()
        Dim manager As Object = Host()
        Dim ok As Boolean
        ' The lambda receives the dialog once it is shown, picks the sequence and height, and
        ' clicks OK. LoadExpertSystem returns after that.
        Using d As New Dialogs(DialogResult.OK, Sub(f)
                                                    Choose(CType(f, SettingsReader), "A25 Ra1.6 3 cuts", "60")
                                                    CType(f, SettingsReader).btnOK.PerformClick()
                                                End Sub)
            ok = manager.LoadExpertSystem(Unit.Metric)
        End Using

        Assert.True(ok)
        ' The chosen sequence has three cuts. Each GetDouble row holds three values, compared
        ' exactly, while GetValues is compared to six decimal places.
        Assert.Equal(3, manager.GetValueLength())
        ' Above 50 mm the rough cut is the library's second setting of order 1.
        Assert.Equal(New Double() {14, 1.8, 0.188}, manager.GetDouble(0))
        Assert.Equal(0.128, manager.GetValues(8), 6)
        Dim params As DBParams = manager.GetParams()
        ' The params hand back the chosen names by table. Strategy comes back as "Skim 2" even
        ' though this test never picks one.
        Assert.Equal("A25 Ra1.6 3 cuts", params.ItemsName(Table.Sequence))
        Assert.Equal("60", params.ItemsName(Table.Height))
        Assert.Equal("Skim 2", params.ItemsName(Table.Strategy))
        Assert.Equal(Unit.Metric, params.UnitType)
    End Sub

    <Fact>
    Public Sub TrackingChoosesTheSequenceAgainAndTheStrategyLimitsTheCuts()
        ' The params are filled as an earlier run would hand them back. LoadExpertTracking reopens
        ' the dialog on these choices, so clicking OK without changes keeps them.
        Dim dbp As New DBParams
        dbp.Add(Table.Sequence, "C20 Ra0.8 4 cuts")
        dbp.Add(Table.Height, "1")
        dbp.Add(Table.Strategy, "Skim 1")
        Dim manager As Object = Host()
        Using d As New Dialogs(DialogResult.OK, Sub(f) CType(f, SettingsReader).btnOK.PerformClick())
            Assert.True(manager.LoadExpertTracking(Unit.Inch, dbp))
        End Using

        ' Inch pages: 1 in is 25.4 mm, and speeds and offsets come back in inches.
        Assert.Equal(2, manager.GetValueLength())
        ' Skim 1 gives two of the four cuts. Each inch value is the metric value divided by 25.4,
        ' for example 2.4 / 25.4 ≈ 0.0945 and 0.154 / 25.4 ≈ 0.00606.
        Assert.Equal(New Double() {10, 2.4 / 25.4, 0.154 / 25.4}, manager.GetDouble(0))
        Assert.Equal(5.0, manager.GetDouble(1)(0))
    End Sub

    <Fact>
    Public Sub HeightOutsideTheSequenceIsRefusedAndOkAsksForCuts()
        ' The reader is built directly, without the manager, so the test can check its messages
        ' and OutputValues itself.
        Dim reader As New SettingsReader(Unit.Metric)
        ' Validating height 75 against the C20 sequence shows the first message and the height is
        ' not kept. OK then asks for a sequence and height, and Cancel closes the dialog.
        Using d As New Dialogs(DialogResult.OK, Sub(f)
                                                    Choose(reader, "C20 Ra0.8 4 cuts", "75")
                                                    reader.btnOK.PerformClick()
                                                    reader.btnCancel.PerformClick()
                                                End Sub)
            Assert.Equal(DialogResult.Cancel, reader.ShowDialog())
            Assert.Equal({"LorvalorOrange database|The height is outside the range of the sequence.",
                          "LorvalorOrange database|Choose a sequence and a height first."}, d.Shown)
        End Using
        ' A cancelled dialog leaves no output values.
        Assert.Null(reader.OutputValues)
    End Sub

    <Fact>
    Public Sub SequenceListHoldsTheLibrarySequencesByWireAndMaterial()
        ' Index 0 of seqList and wireList is the "[ -- Undefined -- ]" placeholder, so library
        ' entries start at 1; seqList(3) is therefore the C20 sequence.
        Dim ops As New Operations
        Assert.True(ops.GetSequenceList())

        Assert.Equal({"[ -- Undefined -- ]", "A25 Ra1.6 3 cuts", "A25 Ra3.2 1 cut", "C20 Ra0.8 4 cuts"}, ops.seqList.Select(Function(s) s.Label))
        Dim fine As Data.SequenceData = ops.seqList(3)
        Assert.Equal(0.8, fine.Ra, 6)
        Assert.Equal(60.0, fine.cutList(0).Hmax, 6)
        Assert.Equal("AC Brass 0.20", fine.WireName)
        Assert.Equal({"[ -- Undefined -- ]", "AC Cut 0.25", "AC Brass 0.20"}, ops.wireList.Select(Function(w) w.Name))
        Assert.Equal(0.2, ops.wireList(2).Diameter)
        Assert.Equal({"A", "C"}, ops.MaterialNameList)
        ' The "*" sequence is read but listed under neither its wire nor its material.
        Assert.Equal(2, CType(ops.workpieceHashTable("A"), IList).Count)
    End Sub

    <Fact>
    Public Sub SequenceListAskedAgainListsEachSequenceOnce()
        Dim ops As New Operations
        ops.GetSequenceList()
        ' A second call rebuilds the lists rather than appending. Each sequence, wire and material
        ' appears once, and material "A" still holds two sequences.
        Assert.True(ops.GetSequenceList())

        Assert.Equal({"[ -- Undefined -- ]", "A25 Ra1.6 3 cuts", "A25 Ra3.2 1 cut", "C20 Ra0.8 4 cuts"}, ops.seqList.Select(Function(s) s.Label))
        Assert.Equal({"[ -- Undefined -- ]", "AC Cut 0.25", "AC Brass 0.20"}, ops.wireList.Select(Function(w) w.Name))
        Assert.Equal({"A", "C"}, ops.MaterialNameList)
        Assert.Equal(2, CType(ops.workpieceHashTable("A"), IList).Count)
    End Sub

    <Fact>
    Public Sub SequenceCutsAreReadForTheHeightOnly()
        Dim ops As New Operations
        ' The height is given in metres: 0.02 m becomes a cuts height of 20 mm, read with settings
        ' 101 to 103.
        Assert.True(ops.GetSequence("A25 Ra1.6 3 cuts", 0.02))
        Assert.Equal(20.0, ops.cuts.Height, 6)
        Assert.Equal({101, 102, 103}, ops.cuts.CutList.Select(Function(c) c.Number))
        Dim rough As Data.CutSetting = ops.cuts.CutList(0)
        Assert.Equal(0.182, rough.OffsetO, 6)
        Assert.Equal(12.0, rough.Pm, 6)
        Assert.Equal(3.0, rough.Speed, 6)
        Assert.Equal("25", rough.Wire.Code)

        ' No setting of the sequence holds 0.5 m: the call fails and leaves the cuts as they were.
        Assert.False(ops.GetSequence("A25 Ra1.6 3 cuts", 0.5))
        Assert.Equal(20.0, ops.cuts.Height, 6)

        ' Where the user's culture writes a decimal comma, the library's numbers read the same.
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Using New SettingsReader(Unit.Metric)
        End Using
        ' de-DE writes "0,182" for 0.182, yet 0.03 m still gives 30 mm and offset 0.182. The
        ' library numbers are therefore not parsed with the thread's culture.
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
        Try
            Assert.True(ops.GetSequence("A25 Ra1.6 3 cuts", 0.03))
            Assert.Equal(30.0, ops.cuts.Height, 6)
            Assert.Equal(0.182, ops.cuts.CutList(0).OffsetO, 6)
        Finally
            ' The culture is restored in Finally so a failed assertion does not leave de-DE for
            ' the tests that follow.
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

    <Fact>
    Public Sub CutListFileIsWrittenAndReadBack()
        ' A GUID in the name keeps runs from sharing a file, and the Finally block removes it.
        Dim file As String = Path.Combine(Path.GetTempPath(), "cuts" & Guid.NewGuid().ToString("N") & ".xml")
        Try
            Dim params As New DBParams
            params.Add(Table.Sequence, "A25 Ra1.6 3 cuts")
            params.Add(Table.Wires, "AC Cut 0.25")
            params.Add(Table.Height, "30")
            params.Add(Table.Strategy, "Rough")
            Dim cuts As New List(Of LorvalorOrangeCutData) From {
                New LorvalorOrangeCutData With {.CutName = "Rough", .CutNumber = 1, .Setting = 101, .Power = 12, .Feedrate = 3, .Offset = 0.182, .Hmin = 1, .Hmax = 50}}
            Dim ops As New Operations
            ops.SaveCutsToFile(file, params, cuts)

            Dim read As New DBParams
            ' LoadCutsFromFile fills the DBParams it is given with the saved names and returns the
            ' cuts.
            Dim back As List(Of LorvalorOrangeCutData) = ops.LoadCutsFromFile(file, read)
            Assert.Equal("A25 Ra1.6 3 cuts", read.ItemsName(Table.Sequence))
            Assert.Equal("AC Cut 0.25", read.ItemsName(Table.Wires))
            Assert.Equal("30", read.ItemsName(Table.Height))
            Dim cut As LorvalorOrangeCutData = Assert.Single(back)
            Assert.Equal({"Rough", "1", "101", "12", "3", "0.182", "1", "50"},
                         {cut.CutName, cut.CutNumber.ToString, cut.Setting.ToString, cut.Power.ToString, cut.Feedrate.ToString, cut.Offset.ToString, cut.Hmin.ToString, cut.Hmax.ToString})

            ' A Power value that is not a number makes the whole read fail. It returns an empty
            ' list and shows one message.
            IO.File.WriteAllText(file, "<SequenceCuts SequenceName=""x""><Cut Name=""Rough""><Power>high</Power></Cut></SequenceCuts>")
            Using d As New Dialogs(DialogResult.OK)
                Assert.Empty(ops.LoadCutsFromFile(file, read))
                Assert.Equal({"LorvalorOrange database|The cut list file could not be read."}, d.Shown)
            End Using

            ' A file of another kind is not overwritten, and the user is told the cuts were not saved.
            IO.File.WriteAllText(file, "<Other/>")
            Using d As New Dialogs(DialogResult.OK)
                ops.SaveCutsToFile(file, params, cuts)
                Assert.StartsWith("LorvalorOrange database|", Assert.Single(d.Shown))
            End Using
            ' The foreign file keeps its text, so the save refused before writing anything.
            Assert.Equal("<Other/>", IO.File.ReadAllText(file))
        Finally
            IO.File.Delete(file)
        End Try
    End Sub
End Class
