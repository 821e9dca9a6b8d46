Imports System.IO
Imports System.Reflection
Imports System.Runtime.InteropServices
Imports System.Threading
Imports System.Windows.Forms
Imports Microsoft.Win32
Imports BRIVORIO.TALRINIX
Imports BRIVORIO.TALRINIX.Managers
Imports Xunit

' 002: the wire-EDM expert system (program and the dialog the CAM host creates by ProgId), run on the
' master data that the build puts into bin/Data/Technology/DalvoVia/CYBERIO and a user folder of its own.
<Collection("Registry")>
Public Class TalriNixTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each fact, so every test gets its own empty user folder and
    ''' freshly written registry keys. No user database or quality-target file exists until the
    ''' program makes one, and the master data under bin is left as the build put it.
    ''' </summary>
    Private ReadOnly Users As String = TalriNixSetup.NewUserFolder()

    ''' <summary>
    ''' Runs after each fact. Clean drops the program's shared database connection, removes both
    ''' registry trees and deletes this test's folder, so the next test's NewUserFolder starts from
    ''' nothing.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        TalriNixSetup.Clean(Users)
    End Sub

    <Fact>
    Public Sub HostGetsCutRowsOfTheChosenVision5Settings()
        ' Filled on the UI thread and checked afterwards on the test thread. Each entry holds the
        ' section index, then the three values GetValues gives for one cut at positions 3*i, 3*i+1
        ' and 3*i+2.
        Dim rows As New List(Of Double())
        ' The body runs on an STA thread of its own, and any exception there is thrown again here,
        ' so assertions inside the lambda still fail the test.
        TalriNixSetup.OnUiThread(
            Sub()
                ' Created through the ProgId as the host does, so the test reaches the manager
                ' only through its IDalvoViaDB interface.
                Dim manager As IDalvoViaDB = CType(TalriNixSetup.CreateByProgId("TalriNix.DalvoViaDBManager"), IDalvoViaDB)
                ' The handler gets the expert window that LoadExpertSystem shows modally. The
                ' window's lists load in the background after it is shown, so WaitLoaded must
                ' finish before any control is chosen.
                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim main = DirectCast(window, TalvevioExpertMain)
                                                        TalriNixSetup.WaitLoaded(main)
                                                        ' Index 1 of cbControl is VISION-5; index 0 gives
                                                        ' the VISION panel (see the setup test). The longer
                                                        ' pump lets the reload that the change starts finish
                                                        ' before OK.
                                                        main.cbControl.SelectedIndex = 1
                                                        TalriNixSetup.Pump(1500)
                                                        main.btnOK.PerformClick()
                                                        ' The file watcher keeps a thread of its own until
                                                        ' disposed; disposing it after OK keeps that thread
                                                        ' from outliving the test.
                                                        main.FileSystemWatcherAV.Dispose()
                                                    End Sub)
                    ' True once the dialog has been closed with OK and the chosen settings are
                    ' taken over.
                    Assert.True(manager.LoadExpertSystem(DalvoViaEnums.Unit.Metric))
                End Using
                ' Three sections, 0 to 2. GetValueLength gives the number of cuts in a section,
                ' and each cut takes three consecutive slots of GetValues.
                For section As Integer = 0 To 2
                    For i As Integer = 0 To manager.GetValueLength(section) - 1
                        rows.Add(New Double() {section, manager.GetValues(section, 3 * i), manager.GetValues(section, 3 * i + 1), manager.GetValues(section, 3 * i + 2)})
                    Next
                Next
                ' Key 1 of the section's params holds the machine name and its number joined by
                ' ';'.
                Assert.Equal("CUT 1000;512", manager.GetParams(1).GetParamsHashTable()(1))
            End Sub)

        ' Only the cylindrical section of a cylindrical pocket is cut: three cuts of the first cut
        ' setting of CUT 1000 / Cold Die Steel / Br-H 0.2 / height 10 / Ra 1.5.
        Assert.Equal(3, rows.Count)
        ' Only section 1 has cuts. Each row's third value is the step speed that the VISION-5 grid
        ' shows for the same setting (3.492, 7.384, 5.912 in the next test), and the fourth is
        ' that cut's offset.
        Assert.Equal(New Double() {1, 1, 3.492, 0.2111}, rows(0))
        Assert.Equal(New Double() {1, 2, 7.384, 0.1465}, rows(1))
        Assert.Equal(New Double() {1, 2, 5.912, 0.1205}, rows(2))
    End Sub

    <Fact>
    Public Sub SetupListsMachinesMaterialsAndWiresOfTheChosenControlAndDatabase()
        ' WithMain shows the window, runs the loading check at once, waits for the lists, then
        ' runs the body; the watcher and window are disposed even when an assertion fails.
        TalriNixSetup.WithMain(
            Sub(main)
                ' Once the start-up has ended, the settings can be chosen.
                Assert.True(main.pnParameters.Enabled)
                ' Both are disabled during start-up (checked in the loading lambda below) and
                ' enabled once the background load has ended.
                Assert.True(main.cbControl.Enabled)
                ' VISION: the lists of the VISION data file.
                Assert.IsType(Of OldVisionGui)(main.VisionControlPanel.Controls(0))
                ' With VISION (index 0), the panel holds an OldVisionGui and the lists come from
                ' the VISION data file, not the database.
                Assert.Equal({"Aluminum", "Brass", "Cold Die Steel", "Electrolytic Cu"}, TalriNixSetup.Texts(main.cbWorkpieceMaterial))
                Assert.Equal({"Berco Cut 0.20", "Berco Cut 0.25", "Cobra Cut A 0.25"}, TalriNixSetup.Texts(main.cbWireType))

                ' VISION-5: the machines of the master database, each with its own materials and wires.
                main.cbControl.SelectedIndex = 1
                ' A fixed wait that lets the selection's background reload end. The assertions
                ' after it rely on that reload having finished within 800 ms.
                TalriNixSetup.Pump(800)
                Assert.IsType(Of NewVisionGui)(main.VisionControlPanel.Controls(0))
                ' VISION-5 reads its machines from the master database, which holds two.
                Assert.Equal({"CUT 1000", "VERTEX 2/3"}, TalriNixSetup.Texts(main.cbMachines))
                ' lblVersion follows the selected machine: 2.0 for CUT 1000 and 3.1 for VERTEX 2/3
                ' after the switch below.
                Assert.Equal("2.0", main.lblVersion.Text)
                main.cbMachines.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Assert.Equal("3.1", main.lblVersion.Text)
                ' Materials and wires are narrowed to the chosen machine. Compared with the VISION
                ' lists, VERTEX 2/3 has two materials and its own two wires.
                Assert.Equal({"Cold Die Steel", "Electrolytic Cu"}, TalriNixSetup.Texts(main.cbWorkpieceMaterial))
                Assert.Equal({"Berco Cut 0.25", "Cobra Cut A 0.20"}, TalriNixSetup.Texts(main.cbWireType))
                ' The caption shows the wire material and the diameter of the selected wire,
                ' formatted to three decimals.
                Assert.Equal("[ Br-H, 0.250 ]", main.lblWireCaption.Text)

                ' The user database is made from the master on first use.
                Assert.False(File.Exists(Path.Combine(Users, "UDalvoVia-EDM.mdb")))
                ' Index 1 is the user database. The file is checked after both this choice and the
                ' control's reselection below.
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Assert.True(File.Exists(Path.Combine(Users, "UDalvoVia-EDM.mdb")))
            End Sub,
            Sub(loading)
                ' While the start-up fills the lists nothing can be picked: it sets its own defaults.
                Assert.True(loading.PictureBox1.Visible)
                ' Parameters and control stay disabled while the start-up fills the lists, so its
                ' own defaults cannot be overwritten by a pick.
                Assert.False(loading.pnParameters.Enabled)
                Assert.False(loading.cbControl.Enabled)
            End Sub)
    End Sub

    <Fact>
    Public Sub Vision5RowWalksFromPieceHeightToTheCutsOfTheChosenSettings()
        TalriNixSetup.WithMain(
            Sub(main)
                ' VISION-5 and then VERTEX 2/3 are chosen; each choice needs a pump so the
                ' dependent lists and the grid are rebuilt before the next one.
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbMachines.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Dim gui = DirectCast(main.VisionControlPanel.Controls(0), NewVisionGui)
                ' Row 1 of the settings grid is the row whose cells drive the cylindrical offsets
                ' grid read below.
                Dim row As DataGridViewRow = gui.settingsDatagrid.Rows(1)
                ' Items reads the DataItem descriptions bound to a combo cell, so this checks what
                ' the cell offers, not what it shows.
                Assert.Equal({"10", "50"}, TalriNixSetup.Items(row.Cells("clPieceHeight")))
                Assert.Equal({"0.5", "1.2"}, TalriNixSetup.Items(row.Cells("clTolerance")))
                Assert.Equal(New Double() {3.492, 7.384, 5.912}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                ' A higher Ra: the same cut numbers, faster.
                row.Cells("clTolerance").Value = "1.2"
                ' The cell change is handled through the message loop, so the pump lets the row
                ' and the offsets grid be recomputed.
                TalriNixSetup.Pump(500)
                ' Priority and nozzle come from the cut setting chosen for the new Ra, not from
                ' the user.
                Assert.Equal("STANDARD", row.Cells("clTechnologyPriority").Value)
                Assert.Equal("Touching at 4mm", row.Cells("clNozzleType").Value)
                ' Each speed is about 1.1 times the Ra 0.5 value: 3.492 to 3.841, 7.384 to 8.122,
                ' 5.912 to 6.503. The number of cuts stays three.
                Assert.Equal(New Double() {3.841, 8.122, 6.503}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                ' The other cut setting of the same form tolerance (R module) has four cuts.
                Assert.Equal({"None", "R-Module"}, TalriNixSetup.Texts(gui.cbOptionsCyl))
                ' Picking R-Module switches to the other cut setting of the same form tolerance,
                ' which has four cuts instead of three.
                gui.cbOptionsCyl.SelectedIndex = 1
                TalriNixSetup.Pump(500)
                Assert.Equal(New Double() {4.016, 8.492, 6.799, 6.325}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                ' Another piece height has its own tolerances and cuts.
                row.Cells("clPieceHeight").Value = "50"
                TalriNixSetup.Pump(500)
                ' The tolerance list is rebuilt for height 50 and offers only Ra 0.5, so the
                ' earlier 1.2 is no longer a choice.
                Assert.Equal({"0.5"}, TalriNixSetup.Items(row.Cells("clTolerance")))
                ' Compared to four decimals; this is the first cut's offset for the height-50
                ' setting.
                Assert.Equal(0.2121, CDbl(gui.offsetsGridCyl.Rows(0).Cells("Offset").Value), 4)
            End Sub)
    End Sub

    <Fact>
    Public Sub OldVisionRowGivesTheChosenQualityAndOffsets()
        Dim rows As New List(Of Double)
        Dim params As DBParams = Nothing
        TalriNixSetup.WithMain(
            Sub(main)
                ' With the default control (VISION), the panel's first control is the
                ' OldVisionGui, whose grid uses its own column names.
                Dim gui = DirectCast(main.VisionControlPanel.Controls(0), OldVisionGui)
                Dim row As DataGridViewRow = gui.settingsDataGrid.Rows(1)
                Assert.Equal("0.5", row.Cells("clRa").Value)
                row.Cells("clRa").Value = "1.2"
                ' Ra and TKM are set as strings, which is also how the params table keeps them
                ' (keys 5 and 6 below).
                row.Cells("clTkm").Value = "10"

                ' Offsetting the wire path shows the offsets grid: two cuts with their offsets.
                Assert.False(gui.PanelOffsetWirePath.Visible)
                ' The offsets panel appears only when index 1 is chosen for offsetting the wire
                ' path.
                gui.cbOffsetWirePath.SelectedIndex = 1
                TalriNixSetup.Pump(300)
                Assert.True(gui.PanelOffsetWirePath.Visible)
                Dim offsets As DataGridViewRow = gui.offsetsDataGrid.Rows(1)
                ' Row 1 of the offsets grid gets two cuts: a rough offset of 0.21 and one skim
                ' offset of 0.15.
                offsets.Cells("clNumberOfCuts").Value = 2
                offsets.Cells("clRough").Value = 0.21
                offsets.Cells("clSkim1").Value = 0.15
                TalriNixSetup.Pump(300)

                ' OK fills OutputValues2 with the cuts and DefaultData with the chosen parameters.
                ' Both are read before the window is disposed.
                main.btnOK.PerformClick()
                ' Each cut's values are flattened in order, three per cut.
                rows.AddRange(main.OutputValues2.SelectMany(Function(cut) cut.Cast(Of Double)()))
                params = main.DefaultData.CylindricalParams
            End Sub)

        ' Two cuts of three values each. The offset is third in each cut, with zeros before it:
        ' rough 0.21, then skim 0.15.
        Assert.Equal(New Double() {0, 0, 0.21, 0, 0, 0.15}, rows)
        Dim keys As Hashtable = params.GetParamsHashTable()
        ' Keys 5 and 6 keep the Ra and TKM entered above as strings; keys 7 and 23 come from the
        ' row's other settings.
        Assert.Equal("1.2", keys(5))
        Assert.Equal("10", keys(6))
        Assert.Equal("4", keys(7))
        Assert.Equal("1", keys(23))
    End Sub

    <Fact>
    Public Sub QualityTargetIsSavedRestoredAndDeleted()
        ' The user's quality-target file. ReadAllText below needs it to exist already before the
        ' first save.
        Dim file As String = Path.Combine(Users, "UQualityTargetData.xml")
        TalriNixSetup.WithMain(
            Sub(main)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbMachines.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Dim gui = DirectCast(main.VisionControlPanel.Controls(0), NewVisionGui)
                Dim row As DataGridViewRow = gui.settingsDatagrid.Rows(1)
                ' A row with Ra 1.2 is the target to save. Its speeds, 3.841 and on, are checked
                ' again when it is restored.
                row.Cells("clTolerance").Value = "1.2"
                TalriNixSetup.Pump(300)

                ' Saving without a name is refused.
                Using answers As New Dialogs(DialogResult.OK)
                    ' Dialogs records each box it answers as "caption|text". The refusal is the
                    ' only box shown.
                    main.btnSave.PerformClick()
                    TalriNixSetup.Pump(600)
                    Assert.Equal({"DalvoVia Expert System|Enter a quality target name for every active row."}, answers.Shown)
                End Using
                ' The refused save writes no entry to the file.
                Assert.DoesNotContain("QualityTargetNameData", IO.File.ReadAllText(file))

                ' With a name in the active row, Save writes an entry whose name attribute is that
                ' name.
                row.Cells("clQualityTargetName").Value = "fine 1.2"
                main.btnSave.PerformClick()
                TalriNixSetup.Pump(300)
                Assert.Contains("name=""fine 1.2""", IO.File.ReadAllText(file))

                ' Back to the first Ra; the saved target brings its settings back as an existing entry.
                row.Cells("clTolerance").Value = "0.5"
                ' The row goes back to Ra 0.5, so the restore below is seen only if it brings 1.2
                ' back.
                TalriNixSetup.Pump(300)
                ' Source index 1 lists the saved targets. The grid is rebuilt, so the row is
                ' fetched again before it is read.
                main.cbSource.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                row = gui.settingsDatagrid.Rows(1)
                ' FormattedValue gives the shown name rather than the bound value.
                Assert.Equal("fine 1.2", row.Cells("clQualityTargetName").FormattedValue)
                Assert.Equal("1.2", row.Cells("clTolerance").Value)
                ' The saved Ra 1.2 brings back the same three speeds as when it was first chosen.
                Assert.Equal(New Double() {3.841, 8.122, 6.503}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                ' Editing the targets of this machine deletes it.
                Dim listed As String() = Nothing
                ' Edit Quality opens EditQualityTarget modally. The handler notes what is listed
                ' before deleting the first entry and confirming.
                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim editor = DirectCast(window, EditQualityTarget)
                                                        ' Only this machine's targets are listed, here the
                                                        ' single one saved above.
                                                        listed = editor.lbQtdItems.Items.Cast(Of Object)().Select(Function(q) q.ToString()).ToArray()
                                                        editor.lbQtdItems.SelectedIndex = 0
                                                        editor.btnDelete.PerformClick()
                                                        editor.btnOk.PerformClick()
                                                    End Sub)
                    main.btnEditQuality.PerformClick()
                End Using
                Assert.Equal({"fine 1.2"}, listed)
            End Sub)
        ' Read after the window is closed: the delete was written to the user's file.
        Assert.DoesNotContain("fine 1.2", IO.File.ReadAllText(file))
    End Sub

    <Fact>
    Public Sub MaterialAndWireListsAreEditedIntoTheUserCopy()
        TalriNixSetup.WithMain(
            Sub(main)
                ' Editing is disabled while the default database is chosen; switching to the user
                ' database enables it.
                Assert.False(main.btnEditMaterial.Enabled)
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim editor = DirectCast(window, EditItems)
                                                        ' Add mode with a name and a value adds one item to
                                                        ' the list that OK writes to the user copy.
                                                        editor.rbAdd.Checked = True
                                                        editor.txtName.Text = "Titanium"
                                                        editor.txtValue.Text = "0000"
                                                        editor.btnAddNew.PerformClick()
                                                        editor.btnOK.PerformClick()
                                                    End Sub)
                    main.btnEditMaterial.PerformClick()
                End Using
                TalriNixSetup.Pump(500)
                ' The new material is appended after the shipped ones.
                Assert.Equal({"Aluminum", "Brass", "Cold Die Steel", "Electrolytic Cu", "Titanium"}, TalriNixSetup.Texts(main.cbWorkpieceMaterial))

                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim editor = DirectCast(window, EditItems)
                                                        ' A diameter that is no number is not taken.
                                                        editor.rbAdd.Checked = True
                                                        editor.txtName.Text = "SP Wire 0.05"
                                                        editor.txtValue.Text = "thin"
                                                        editor.btnAddNew.PerformClick()
                                                        ' A non-numeric diameter is refused, and the name
                                                        ' stays in the box, so only the value has to be
                                                        ' corrected.
                                                        Assert.Equal("SP Wire 0.05", editor.txtName.Text)
                                                        editor.txtValue.Text = "0.05"
                                                        editor.btnAddNew.PerformClick()
                                                        ' Index 0 is the first listed wire. The shipped list
                                                        ' starts with Berco Cut 0.20, which is why that wire
                                                        ' is the one missing afterwards.
                                                        editor.lslListed.SelectedIndex = 0
                                                        editor.btnRemove.PerformClick()
                                                        editor.btnOK.PerformClick()
                                                    End Sub)
                    main.btnEditWire.PerformClick()
                End Using
                TalriNixSetup.Pump(500)
                ' The list is the shipped wires less the removed one, plus the added wire at the
                ' end.
                Assert.Equal({"Berco Cut 0.25", "Cobra Cut A 0.25", "SP Wire 0.05"}, TalriNixSetup.Texts(main.cbWireType))
            End Sub)
        ' The master list stays as shipped.
        Assert.Equal(3, VisionDataManager.LoadVisionWire(False).Count())
        ' The added material is written to the user's XML with the value as an attribute.
        Assert.Contains("<Material Value=""0000"">Titanium</Material>", File.ReadAllText(Path.Combine(Users, "UDalvoViaData.xml")))
    End Sub

    <Fact>
    Public Sub MachineFileIsImportedRenamedAndDeletedInTheUserDatabase()
        ' A machine file in the user folder: a MACH line with the machine number and version, then
        ' one MAT line per entry.
        Dim machineFile As String = Path.Combine(Users, "classic.dat")
        File.WriteAllLines(machineFile, {
            "MACH=32768,1.4",
            "MAT=1,HEI=20,MAF1=20,DIF1=0.25,MAF2=$,DIF2=0,RUG_RA=0.8,TF=5,PRIOR=2001,CONIC=0,VARIO=1,PALL=0,HEAD=1008,NBS=2,RUG_RA=0.8,TF=5,TKM=8,SPD=5.2,PALL=0,OPTION=1,TINFO=0,NS=1;TOOL=W1;SPD_ALL=4.1;OFS=2050,NS=2;TOOL=W2;SPD_ALL=8.3;OFS=1420",
            "MAT=11,HEI=30,MAF=0,DIF=0.2,RUG_RA=1.2,TF=5,PRIOR=2001,CONIC=0,VARIO=1,PALL=0,HEAD=1008,NBS=1,RUG_RA=1.2,TF=5,TKM=12,SPD=6.0,PALL=0,OPTION=1,TINFO=0,NS=1;TOOL=W1;SPD_ALL=6.6;OFS=1900"})
        Dim database As String = Path.Combine(Users, "UDalvoVia-EDM.mdb")
        Dim proposed As String = Nothing
        Dim afterImport As String() = Nothing
        Dim afterRename As String() = Nothing
        TalriNixSetup.WithMain(
            Sub(main)
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                ' Yes answers any box shown on this thread. Boxes shown by the import worker are
                ' answered through AnswerOtherThreads instead.
                Using New Dialogs(DialogResult.Yes, Sub(window)
                                                         Dim import = DirectCast(window, ImportData)
                                                         ' Setting the file path fills the proposed machine
                                                         ' name and the version label from the file.
                                                         import.txtMachineFile.Text = machineFile
                                                         proposed = import.txtMachineName.Text & " " & import.lblImportVersion.Text
                                                         import.btnImport.PerformClick()
                                                         ' The import runs on a background worker. WaitFor
                                                         ' polls, and each poll answers the worker's message
                                                         ' boxes with OK until the worker is idle.
                                                         Assert.True(SetupFixture.WaitFor(Function() TalriNixSetup.AnswerOtherThreads(DialogResult.OK) AndAlso Not import.BackgroundWorkerImportData.IsBusy))
                                                         TalriNixSetup.Pump(300)
                                                         ' Rows reads the user database directly with SQLite.
                                                         ' Each row joins name, number and version with
                                                         ' spaces.
                                                         afterImport = TalriNixSetup.Rows(database, "SELECT Description || ' ' || ItemValue || ' ' || Version FROM Machines")

                                                         ' Tab 1 holds rename and delete. The tab control is
                                                         ' disabled while either runs and is enabled again
                                                         ' when it ends.
                                                         import.tbOptions.SelectedIndex = 1
                                                         TalriNixSetup.Pump(300)
                                                         ' The imported machine is found by name because its
                                                         ' position among the listed machines is not fixed.
                                                         import.cbMachines.SelectedIndex = TalriNixSetup.Texts(import.cbMachines).ToList().IndexOf("CLASSIC V")
                                                         import.txtUpdatedMachineName.Text = "CLASSIC V2"
                                                         import.btnRename.PerformClick()
                                                         Assert.True(SetupFixture.WaitFor(Function() import.tbOptions.Enabled))
                                                         afterRename = TalriNixSetup.Texts(import.cbMachines)

                                                         ' The renamed machine is deleted. The test waits
                                                         ' again for the tab control to come back before
                                                         ' Cancel closes the dialog.
                                                         import.cbMachines.SelectedIndex = afterRename.ToList().IndexOf("CLASSIC V2")
                                                         import.btnDelete.PerformClick()
                                                         Assert.True(SetupFixture.WaitFor(Function() import.tbOptions.Enabled))
                                                         import.btnCancel.PerformClick()
                                                     End Sub)
                    main.btnAddMachines.PerformClick()
                End Using
            End Sub)

        Assert.Equal("CLASSIC V 1.4", proposed)
        Assert.Contains("CLASSIC V 32768 1.4", afterImport)
        ' Sorted by ordinal so the check does not depend on the combo's order.
        Assert.Equal({"CLASSIC V2", "CUT 1000", "VERTEX 2/3"}, afterRename.OrderBy(Function(name) name, StringComparer.Ordinal))
        ' Deleting takes the machine's whole tree; the master's machines stay.
        Assert.Equal({"CUT 1000", "VERTEX 2/3"}, TalriNixSetup.Rows(database, "SELECT Description FROM Machines ORDER BY Description"))
        ' The master database the build placed next to the assembly.
        Dim master As String = Path.Combine(Path.GetDirectoryName(GetType(DalvoViaDBManager).Assembly.Location), "Data/Technology/DalvoVia/CYBERIO/DalvoVia-EDM.mdb")
        ' Equal row counts in every child table show that the delete removed all rows the import
        ' added and no master rows.
        For Each table As String In {"Workpiece", "Wires", "PieceHeight", "TaperAngle", "CutSettings", "Cuts"}
            Assert.Equal(TalriNixSetup.Rows(master, "SELECT COUNT(*) FROM " & table), TalriNixSetup.Rows(database, "SELECT COUNT(*) FROM " & table))
        Next
        ' No temporary compacted file is left in the user folder.
        Assert.False(File.Exists(Path.Combine(Users, "tempTalvevioCompacted.mdb")))
    End Sub

    <Fact>
    Public Sub ResetCopiesTheMasterOverTheUserDatabase()
        Dim database As String = Path.Combine(Users, "UDalvoVia-EDM.mdb")
        TalriNixSetup.WithMain(
            Sub(main)
                ' Reset is disabled with the default database chosen.
                Assert.False(main.btnReset.Enabled)
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                ' The program's shared connection is closed before the test writes to the same
                ' file with its own connection.
                mGlobalRes.MainDatabaseConnection.Close()
                ' Rows also runs statements that return nothing. Here it removes a machine so the
                ' reset has something to bring back.
                TalriNixSetup.Rows(database, "DELETE FROM Machines WHERE Description = 'CUT 1000'")
                ' Switching the control away and back makes the program reload its machines from
                ' the changed file.
                main.cbControl.SelectedIndex = 0
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Assert.Equal({"VERTEX 2/3"}, TalriNixSetup.Texts(main.cbMachines))

                ' Answering No keeps the user's database.
                Using New Dialogs(DialogResult.No)
                    ' No to the reset question leaves the file untouched.
                    main.btnReset.PerformClick()
                End Using
                Assert.Equal({"VERTEX 2/3"}, TalriNixSetup.Rows(database, "SELECT Description FROM Machines"))

                ' With Yes, the copy runs on a background worker, which may show boxes on its own
                ' thread. The wait answers them until the window is enabled again and the worker
                ' has stopped.
                Using New Dialogs(DialogResult.Yes)
                    main.btnReset.PerformClick()
                    Assert.True(SetupFixture.WaitFor(Function() TalriNixSetup.AnswerOtherThreads(DialogResult.OK) AndAlso main.Enabled AndAlso Not main.BackgroundWorkerResetProc.IsBusy))
                    TalriNixSetup.Pump(800)
                End Using
                ' The master's two machines are back in the user database and in the list.
                Assert.Equal({"CUT 1000", "VERTEX 2/3"}, TalriNixSetup.Texts(main.cbMachines))
            End Sub)
    End Sub

    <Fact>
    Public Sub SettingsPassedInAreSelectedAgainAndAMissingOneIsWarned()
        Dim speeds As New List(Of Double)
        Dim warning As String = Nothing
        TalriNixSetup.OnUiThread(
            Sub()
                ' Settings are passed in the way a host passes them. The window opens with them
                ' selected, and Confirm notes any warning before pressing OK.
                Dim manager As IDalvoViaDB = CType(TalriNixSetup.CreateByProgId("TalriNix.DalvoViaDBManager"), IDalvoViaDB)
                Using New Dialogs(DialogResult.OK, Sub(window) TalriNixSetup.Confirm(DirectCast(window, TalvevioExpertMain), warning))
                    ' The same VISION-5 settings are passed as both the upper and the cylindrical
                    ' section, with wire diameter 0.25.
                    Assert.True(manager.LoadExpertTracking(DalvoViaEnums.ExpertSystemLoadType.Pocket, DalvoViaEnums.ExpertSystemCutType.Cylindrical, DalvoViaEnums.Unit.Metric,
                                                           DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, TalriNixSetup.Vision5Settings("0.25;0"), TalriNixSetup.Vision5Settings("0.25;0"), New DBParams()))
                End Using
                ' An empty string means the warning panel was hidden.
                Assert.Equal(String.Empty, warning)
                ' VERTEX 2/3, Cold Die Steel, Br-H 0.25, height 50, Ra 0.5, R module: four cuts.
                For i As Integer = 0 To manager.GetValueLength(1) - 1
                    ' Only the speed, the second value of each cut, is kept.
                    speeds.Add(manager.GetValues(1, 3 * i + 1))
                Next
                ' Key 28 comes back as passed in, since the setting it names was found.
                Assert.Equal("2", manager.GetParams(1).GetParamsHashTable()(28))

                ' A wire the database does not have: the first wire of the material, and a warning.
                Using New Dialogs(DialogResult.OK, Sub(window) TalriNixSetup.Confirm(DirectCast(window, TalvevioExpertMain), warning))
                    ' Diameter 0.3 is not in the database, so the first wire of the material is
                    ' taken instead.
                    manager.LoadExpertTracking(DalvoViaEnums.ExpertSystemLoadType.Pocket, DalvoViaEnums.ExpertSystemCutType.Cylindrical, DalvoViaEnums.Unit.Metric,
                                               DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, TalriNixSetup.Vision5Settings("0.3;0"), TalriNixSetup.Vision5Settings("0.3;0"), New DBParams())
                End Using
                ' After the fallback, the params hold the first wire's material and diameter.
                Assert.Equal("Br-H;", manager.GetParams(1).GetParamsHashTable()(3))
                Assert.Equal("0.25;0", manager.GetParams(1).GetParamsHashTable()(4))
            End Sub)
        ' The R-module setting at height 50 yields four cuts.
        Assert.Equal(New Double() {3.667, 7.753, 6.208, 5.775}, speeds)
        Assert.Equal("Some of the data passed in were not found; the first entries are used instead.", warning)
    End Sub

    <Fact>
    Public Sub TechnologyTypeCodesAndMachineNamesReadBackAsWritten()
        ' Only the technology type and an old machine name without its number are passed.
        Dim passed As New DBParams()
        passed.Add(DalvoViaEnums.Table.TechnologyType, "3")
        passed.Add(DalvoViaEnums.Table.Machines, "VERTEX")
        Dim data As New DalvoViaDefaultData(passed, New DBParams(), New DBParams())
        ' Type "3" reads as an existing entry, and the mode is user mode.
        Assert.Equal(DalvoViaEnums.UpdateType.ExistingEntry, data.TechnologyType)
        Assert.Equal(DalvoViaEnums.VisionSettingsMode.UserMode, data.ModeType)
        ' An old machine name without its number gets the number of that name.
        Assert.Equal("512", data.MachineIndex)
        ' UpdateChanges writes back into the passed params. Key 20 becomes the integer 3, and key
        ' 1 the name joined with its number.
        data.UpdateChanges(False)
        Assert.Equal(3, passed.GetParamsHashTable()(20))
        Assert.Equal("VERTEX;512", passed.GetParamsHashTable()(1))

        ' Adding the same key again replaces its value, as the 2 read back below shows.
        passed.Add(DalvoViaEnums.Table.TechnologyType, "2")
        data = New DalvoViaDefaultData(passed, New DBParams(), New DBParams())
        ' Type "2" reads as a new entry, with the mode still user mode.
        Assert.Equal(DalvoViaEnums.UpdateType.NewEntry, data.TechnologyType)
        Assert.Equal(DalvoViaEnums.VisionSettingsMode.UserMode, data.ModeType)
        data.UpdateChanges(False)
        Assert.Equal(2, passed.GetParamsHashTable()(20))
    End Sub

    <Fact>
    Public Sub UserDatabaseOfAnOldFormatIsReplacedOnlyWhenTheUserAgrees()
        Dim database As String = Path.Combine(Users, "UDalvoVia-EDM.mdb")
        ' A Machines table without a Version column makes the user file look like an old format.
        TalriNixSetup.Rows(database, "CREATE TABLE Machines (Id TEXT PRIMARY KEY, Description TEXT, ItemValue TEXT, DatasourceId INT)")
        TalriNixSetup.WithMain(
            Sub(main)
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                ' No answers the replace question, which appears as soon as VISION-5 is chosen
                ' with the user database.
                Using answers As New Dialogs(DialogResult.No)
                    main.cbControl.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    Assert.Equal({"DalvoVia Expert System|The user database has an old format. Replace it with the default database?"}, answers.Shown)
                End Using
                ' No: back to the default database, the user's file as it was.
                Assert.Equal(0, main.cbDatabases.SelectedIndex)
                ' An empty result means the Version column is still missing, so the file was kept
                ' as it was.
                Assert.Empty(TalriNixSetup.Rows(database, "SELECT name FROM pragma_table_info('Machines') WHERE name = 'Version'"))

                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                ' Yes replaces the user file with the default database.
                Using New Dialogs(DialogResult.Yes)
                    main.cbControl.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                End Using
                ' The shared connection is closed before the test reads the file.
                mGlobalRes.MainDatabaseConnection.Close()
                Assert.Equal({"Version"}, TalriNixSetup.Rows(database, "SELECT name FROM pragma_table_info('Machines') WHERE name = 'Version'"))
            End Sub)
    End Sub

    <Fact>
    Public Sub MachineImportRefusesABrokenFileAndAsksBeforeOverwriting()
        Dim database As String = Path.Combine(Users, "UDalvoVia-EDM.mdb")
        Dim broken As String = Path.Combine(Users, "broken.dat")
        ' A MAT line with only two fields cannot be read.
        File.WriteAllLines(broken, {"MACH=512,2.1", "MAT=1,HEI=10"})
        Dim existing As String = Path.Combine(Users, "cut1000.dat")
        ' A file with the name and number of a master machine, so importing it raises the
        ' overwrite question.
        File.WriteAllLines(existing, {"MACH=512,2.1",
            "MAT=1,HEI=10,MAF=20,DIF=0.2,RUG_RA=1.5,TF=5,PRIOR=2001,CONIC=0,VARIO=1,PALL=0,HEAD=1008,NBS=1,RUG_RA=1.5,TF=5,TKM=12,SPD=3.5,PALL=0,OPTION=1,TINFO=0,NS=1;TOOL=W1;SPD_ALL=3.5;OFS=2000"})
        Dim messages As New List(Of String)
        TalriNixSetup.WithMain(
            Sub(main)
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Using answers As New Dialogs(DialogResult.No, Sub(window)
                                                                  Dim import = DirectCast(window, ImportData)
                                                                  import.txtMachineFile.Text = broken
                                                                  ' The broken file is entered first and refused with
                                                                  ' a box on this thread. The valid file is entered
                                                                  ' right after.
                                                                  import.txtMachineFile.Text = existing
                                                                  Assert.Equal("CUT 1000", import.txtMachineName.Text)
                                                                  import.btnImport.PerformClick()
                                                                  ' The overwrite question comes from the worker's
                                                                  ' thread and is answered No there, so it is not
                                                                  ' among the boxes recorded here.
                                                                  Assert.True(SetupFixture.WaitFor(Function() TalriNixSetup.AnswerOtherThreads(DialogResult.No) AndAlso Not import.BackgroundWorkerImportData.IsBusy))
                                                                  import.btnCancel.PerformClick()
                                                              End Sub)
                    main.btnAddMachines.PerformClick()
                    ' Shown holds only the boxes answered on this thread.
                    messages.AddRange(answers.Shown)
                End Using
            End Sub)
        Assert.Equal({"DalvoVia Expert System|The machine file could not be read."}, messages)
        ' No to the overwrite question: the machine stays as the master has it.
        Assert.Equal({"1"}, TalriNixSetup.Rows(database, "SELECT COUNT(*) FROM Machines WHERE Description = 'CUT 1000'"))
        Assert.Equal({"2.0"}, TalriNixSetup.Rows(database, "SELECT Version FROM Machines WHERE Description = 'CUT 1000'"))
    End Sub

#Region "Saved quality targets and settings passed in"
    <Fact>
    Public Sub DeletingAQualityTargetKeepsTheCustomCutsOfTheOthers()
        Dim file As String = Path.Combine(Users, "UQualityTargetData.xml")
        ' Builds one VISION-5 target entry of the user file. An empty cuts argument gives a target
        ' without custom cuts.
        Dim entry As Func(Of String, String, String) = Function(name, cuts) "<QualityTargetNameData name=""" & name & """ CutSettingsId="""" Source=""0"" QtId=""" & name & "-id"" Mode=""RequestMode"">" &
            "<Control>VISION-5</Control><MachineName>VERTEX 2/3;16384</MachineName><WorkpieceName>Cold Die Steel</WorkpieceName>" &
            "<WireMaterial>Br-H;</WireMaterial><WireDiameter>0.25;0</WireDiameter><WireName2 /><PieceHeight>50</PieceHeight><Tolerance>0.5</Tolerance>" &
            "<TechnologyPriority>STANDARD</TechnologyPriority><TaperAngle>0</TaperAngle><Variocut>Variocut1</Variocut><SandBlast>No</SandBlast>" &
            "<NozzleType>Touching at 4mm</NozzleType><FormTolerance>5</FormTolerance><Strategy>1</Strategy><SandBlastOutput>0</SandBlastOutput>" &
            "<OptionOutput>1</OptionOutput>" & cuts & "</QualityTargetNameData>"
        ' Two targets of the same machine: the first is plain, the second carries two custom cuts.
        IO.File.WriteAllText(file, "<QualityTargets><OldVision /><NewVision>" & entry("a plain", "") &
            entry("b custom", "<Cuts count=""2""><Cut Spool=""1"" Speed=""3.5"" Offset=""0.21"">0.21</Cut><Cut Spool=""2"" Speed=""7.1"" Offset=""0.15"">0.15</Cut></Cuts>") &
            "</NewVision></QualityTargets>")
        TalriNixSetup.WithMain(
            Sub(main)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbMachines.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim editor = DirectCast(window, EditQualityTarget)
                                                        ' Index 0 is the plain target, the first one in the
                                                        ' file.
                                                        editor.lbQtdItems.SelectedIndex = 0
                                                        editor.btnDelete.PerformClick()
                                                        editor.btnOk.PerformClick()
                                                    End Sub)
                    main.btnEditQuality.PerformClick()
                End Using
            End Sub)
        Dim kept = VisionDataManager.LoadQualityTargetData(False)
        Assert.Equal({"b custom"}, kept.Select(Function(q) q.Name))
        ' The kept target is still marked as having custom cuts, and its spools, speeds and
        ' offsets come back unchanged.
        Assert.True(kept(0).isCustomCut)
        Assert.Equal({"1|3.5|0.21", "2|7.1|0.15"}, kept(0).Cuts.Select(Function(c) c.Spool & "|" & c.Speed & "|" & c.Offset))
    End Sub

    <Fact>
    Public Sub SettingsPassedInWithFewerCutsThanTheSettingGetTheMismatchWarning()
        Dim warning As String = Nothing
        TalriNixSetup.OnUiThread(
            Sub()
                Dim manager As IDalvoViaDB = CType(TalriNixSetup.CreateByProgId("TalriNix.DalvoViaDBManager"), IDalvoViaDB)
                ' The R module setting has four cuts; the settings passed in hold the speeds of three.
                Dim cylindrical As DBParams = TalriNixSetup.Vision5Settings("0.25;0")
                ' Three speeds are passed where the R-module setting has four cuts.
                cylindrical.Feedrates = New Double() {3.667, 7.753, 6.208}
                Using New Dialogs(DialogResult.OK, Sub(window) TalriNixSetup.Confirm(DirectCast(window, TalvevioExpertMain), warning))
                    manager.LoadExpertTracking(DalvoViaEnums.ExpertSystemLoadType.Pocket, DalvoViaEnums.ExpertSystemCutType.Cylindrical, DalvoViaEnums.Unit.Metric,
                                               DalvoViaEnums.DatabaseType.DalvoViaDefaultDatabase, TalriNixSetup.Vision5Settings("0.25;0"), cylindrical, New DBParams())
                End Using
            End Sub)
        Assert.Equal("The cut data differ from the data passed in.", warning)
    End Sub
#End Region

    <Fact>
    Public Sub MachineImportRefusedOnceWritesTheWholeMachineWhenRepeated()
        Dim database As String = Path.Combine(Users, "UDalvoVia-EDM.mdb")
        Dim existing As String = Path.Combine(Users, "cut1000.dat")
        File.WriteAllLines(existing, {"MACH=512,2.1",
            "MAT=1,HEI=10,MAF=20,DIF=0.2,RUG_RA=1.5,TF=5,PRIOR=2001,CONIC=0,VARIO=1,PALL=0,HEAD=1008,NBS=1,RUG_RA=1.5,TF=5,TKM=12,SPD=3.5,PALL=0,OPTION=1,TINFO=0,NS=1;TOOL=W1;SPD_ALL=3.5;OFS=2000"})
        TalriNixSetup.WithMain(
            Sub(main)
                main.cbDatabases.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                main.cbControl.SelectedIndex = 1
                TalriNixSetup.Pump(800)
                Using New Dialogs(DialogResult.No, Sub(window)
                                                        Dim import = DirectCast(window, ImportData)
                                                        ' The same file is imported twice in one dialog. The
                                                        ' first overwrite question is answered No and the
                                                        ' second Yes.
                                                        import.txtMachineFile.Text = existing
                                                        ' No to overwriting, then the same import again with Yes.
                                                        import.btnImport.PerformClick()
                                                        Assert.True(SetupFixture.WaitFor(Function() TalriNixSetup.AnswerOtherThreads(DialogResult.No) AndAlso Not import.BackgroundWorkerImportData.IsBusy))
                                                        TalriNixSetup.Pump(300)
                                                        import.btnImport.PerformClick()
                                                        Assert.True(SetupFixture.WaitFor(Function() TalriNixSetup.AnswerOtherThreads(DialogResult.Yes) AndAlso Not import.BackgroundWorkerImportData.IsBusy))
                                                        TalriNixSetup.Pump(300)
                                                        import.btnCancel.PerformClick()
                                                    End Sub)
                    main.btnAddMachines.PerformClick()
                End Using
            End Sub)
        ' The repeated import wrote the file's version 2.1.
        Assert.Equal({"2.1"}, TalriNixSetup.Rows(database, "SELECT Version FROM Machines WHERE Description = 'CUT 1000'"))
        ' The material and the cut of the imported machine are written too, not only its Machines
        ' row.
        Assert.Equal({"Cold Die Steel"}, TalriNixSetup.Rows(database, "SELECT Description FROM Workpiece WHERE MachineId IN (SELECT Id FROM Machines WHERE Description = 'CUT 1000')"))
        Assert.Equal({"3.5"}, TalriNixSetup.Rows(database, "SELECT StepSpeed FROM Cuts WHERE SpoolNumber = 'W1' AND StepSpeed = 3.5"))
    End Sub

    <Fact>
    Public Sub HostThatPassesNoSettingsGetsTheChosenOnesAndOneWithoutTheFirstIsRefused()
        TalriNixSetup.OnUiThread(
            Sub()
                Dim manager As IDalvoViaDB = CType(TalriNixSetup.CreateByProgId("TalriNix.DalvoViaDBManager"), IDalvoViaDB)
                ' This call takes unit and database from the first settings, so it cannot start without them.
                Assert.False(manager.LoadExpertTracking(Nothing, New DBParams(), New DBParams()))
                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim main = DirectCast(window, TalvevioExpertMain)
                                                        TalriNixSetup.WaitLoaded(main)
                                                        main.cbControl.SelectedIndex = 1
                                                        TalriNixSetup.Pump(1500)
                                                        main.btnOK.PerformClick()
                                                        main.FileSystemWatcherAV.Dispose()
                                                    End Sub)
                    ' The overload with only load type, cut type and unit shows the window with
                    ' its defaults. The handler picks VISION-5 and confirms.
                    Assert.True(manager.LoadExpertTracking(DalvoViaEnums.ExpertSystemLoadType.Pocket, DalvoViaEnums.ExpertSystemCutType.Cylindrical, DalvoViaEnums.Unit.Metric))
                End Using
                ' The default machine CUT 1000 is selected, with three cuts in section 1.
                Assert.Equal("CUT 1000;512", manager.GetParams(1).GetParamsHashTable()(1))
                Assert.Equal(3, manager.GetValueLength(1))
            End Sub)
    End Sub

#Region "Help"
    <Fact>
    Public Sub HelpOpensTheDalvoViaTopicOfTheHostsHelpFileInTheHelpViewer()
        ' The help viewer script is put first on PATH, so pressing Help starts it instead of a
        ' real viewer.
        Using viewer As New HelpViewer()
            TalriNixSetup.WithMain(Sub(main) main.btnHelp.PerformClick())
            ' Waits up to ten seconds for the script to write its arguments; Nothing means it
            ' never ran.
            Dim args As String = viewer.Arguments()
            ' The arguments begin with the install folder and end with the help file's DalvoVia
            ' topic.
            Assert.StartsWith(Path.GetDirectoryName(GetType(DalvoViaDBManager).Assembly.Location), args)
            Assert.EndsWith("esprit.chm::/esprit/topic_EDM_Expert_System_DalvoVia.html", args)
        End Using
    End Sub
#End Region

End Class

Friend Module TalriNixSetup
    ''' <summary>
    ''' The current-user key under which the program finds the folder for its user data.
    ''' </summary>
    Private Const UserKey As String = "SOFTWARE\D.P.Technology\esprit\esprit"

    ''' <summary>The install folder is bin/, where the build put the master data; users get a folder of their own.</summary>
    Function NewUserFolder() As String
        ' Clears anything left from an earlier run. Nothing is passed because there is no folder
        ' to delete yet.
        Clean(Nothing)
        ' The assembly's folder, with a trailing '/', is written as the install path, so the
        ' program finds the master data the build put under bin.
        Dim install As String = Path.GetDirectoryName(GetType(DalvoViaDBManager).Assembly.Location) & "/"
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", install)
        ' A new GUID in the "N" form gives each test a folder name of its own under the temp path.
        Dim users As String = Path.Combine(Path.GetTempPath(), "talrinix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(users)
        Registry.CurrentUser.CreateSubKey(UserKey).SetValue("UserDatabaseData", users)
        Return users
    End Function

    Sub Clean(ByVal users As String)
        ' The program keeps one connection across windows. Dropping it makes the next test open
        ' against its own folder.
        mGlobalRes.MainDatabaseConnection = Nothing
        ' With False, DeleteSubKeyTree does not throw when the key is missing, so cleaning a clean
        ' registry is harmless.
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\D.P.Technology", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\D.P.Technology", False)
        If users IsNot Nothing AndAlso Directory.Exists(users) Then Directory.Delete(users, True)
    End Sub

    ''' <summary>As the host's CreateObject: the class that carries the ProgId.</summary>
    Function CreateByProgId(ByVal progId As String) As Object
        ' Scans the program's assembly for the class whose ProgIdAttribute matches, and creates it
        ' with its parameterless constructor.
        For Each t As Type In GetType(DalvoViaDBManager).Assembly.GetTypes()
            Dim attribute = CType(System.Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute)), ProgIdAttribute)
            If attribute IsNot Nothing AndAlso attribute.Value = progId Then Return Activator.CreateInstance(t)
        Next
        ' No class carries that ProgId; the message names it.
        Throw New InvalidOperationException(progId)
    End Function

    ''' <summary>
    ''' Runs the body on a thread of its own, as a program's UI thread: background work posts its end back
    ''' to this thread (Mono's WinForms context sends it to the first thread that made a control).
    ''' </summary>
    Sub OnUiThread(ByVal body As Action)
        ' An exception on the worker thread cannot reach the caller by itself, so it is kept here
        ' and thrown again after Join.
        Dim failure As Exception = Nothing
        ' The setting is process-wide, so it is saved here and restored after the thread ends.
        Dim autoInstall As Boolean = WindowsFormsSynchronizationContext.AutoInstall
        Dim worker As New Thread(Sub()
                                     ' With AutoInstall off, creating controls on this thread does
                                     ' not install WinForms' own context over the ControlContext
                                     ' set below.
                                     WindowsFormsSynchronizationContext.AutoInstall = False
                                     Using marshal As New Control()
                                         ' Creating the handle ties the control to this thread, so
                                         ' BeginInvoke and Invoke on it run here.
                                         marshal.CreateControl()
                                         ' Work that posts its end to the current context, such as
                                         ' a BackgroundWorker's completion, now comes back to this
                                         ' thread.
                                         SynchronizationContext.SetSynchronizationContext(New ControlContext(marshal))
                                         Try
                                             body()
                                         Catch ex As Exception
                                             failure = ex
                                         End Try
                                     End Using
                                 End Sub)
        ' WinForms windows and dialogs need a single-threaded apartment.
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        WindowsFormsSynchronizationContext.AutoInstall = autoInstall
        ' A new exception is thrown with the original as its inner exception, so the original
        ' stack stays visible.
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    ''' <summary>
    ''' A context that sends all work to the thread that made the given control, through that
    ''' control.
    ''' </summary>
    Private NotInheritable Class ControlContext
        Inherits SynchronizationContext
        Private ReadOnly m_Control As Control
        Public Sub New(ByVal control As Control)
            m_Control = control
        End Sub
        Public Overrides Sub Post(ByVal d As SendOrPostCallback, ByVal state As Object)
            ' Post queues the callback on the control's thread and returns at once; Send below
            ' waits for it to finish.
            m_Control.BeginInvoke(d, state)
        End Sub
        Public Overrides Sub Send(ByVal d As SendOrPostCallback, ByVal state As Object)
            m_Control.Invoke(d, state)
        End Sub
        Public Overrides Function CreateCopy() As SynchronizationContext
            ' One shared instance is returned because it has no state of its own but the control.
            Return Me
        End Function
    End Class

    ''' <summary>
    ''' Runs the message loop for at least the given time, calling DoEvents about every 20 ms;
    ''' Pump(800) gives about 40 rounds.
    ''' </summary>
    Sub Pump(ByVal milliseconds As Integer)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    ''' <summary>The window's lists load in the background once it is shown; the busy picture goes away after.</summary>
    Sub WaitLoaded(ByVal main As TalvevioExpertMain)
        ' The busy picture hides once the lists have loaded. A further pump lets the handlers
        ' queued by that load run.
        Assert.True(WaitFor(Function() Not main.PictureBox1.Visible))
        Pump(300)
    End Sub
    ''' <summary>
    ''' Opens the program's window as Program.Main does, waits for its lists and runs the body on it. The
    ''' window's file watcher keeps a thread of its own until it is disposed, which a test process must do.
    ''' A check given as whileLoading runs on the shown window before its lists have loaded.
    ''' </summary>
    Sub WithMain(ByVal body As Action(Of TalvevioExpertMain), Optional ByVal whileLoading As Action(Of TalvevioExpertMain) = Nothing)
        ' The window is made and shown on the STA thread, as the program's start does, and
        ' everything touching it stays on that thread.
        OnUiThread(Sub()
                       Dim main As New TalvevioExpertMain()
                       Try
                           main.Show()
                           ' The loading check runs right after Show, before the background load
                           ' can end.
                           If whileLoading IsNot Nothing Then whileLoading(main)
                           WaitLoaded(main)
                           body(main)
                       Finally
                           ' The file watcher is disposed before the window, so its thread does
                           ' not outlive the test.
                           main.FileSystemWatcherAV.Dispose()
                           main.Dispose()
                       End Try
                   End Sub)
    End Sub

    Function Texts(ByVal box As ComboBox) As String()
        ' GetItemText applies the box's display settings, so the texts are what the user sees.
        Return box.Items.Cast(Of Object)().Select(Function(item) box.GetItemText(item)).ToArray()
    End Function

    Function Items(ByVal cell As DataGridViewCell) As String()
        ' The combo cell's DataSource is read as a list of DataItem, and each item's Description
        ' is returned.
        Dim box = DirectCast(cell, DataGridViewComboBoxCell)
        Return DirectCast(box.DataSource, IEnumerable).Cast(Of DataItem)().Select(Function(item) item.Description).ToArray()
    End Function

    Function Speeds(ByVal grid As DataGridView) As Double()
        ' The StepSpeed column of each row, in grid order.
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CDbl(r.Cells("StepSpeed").Value)).ToArray()
    End Function
    ''' <summary>Answers the message boxes that background work shows on its own thread; always True.</summary>
    Function AnswerOtherThreads(ByVal answer As DialogResult) As Boolean
        ' The open forms are copied first, because answering one can close it while the loop runs.
        For Each box As Form In Application.OpenForms.Cast(Of Form)().ToList()
            ' InvokeRequired holds only for forms made on another thread. The type name limits
            ' this to message boxes.
            If box.InvokeRequired AndAlso box.GetType().Name = "MessageBoxForm" Then
                Dim shown As Form = box
                ' Setting DialogResult on the box's own thread closes it with that answer.
                shown.BeginInvoke(New MethodInvoker(Sub() shown.DialogResult = answer))
            End If
        Next
        ' Always True, so it can lead an AndAlso in a WaitFor condition: each poll answers again
        ' until the second part holds.
        Return True
    End Function

    ''' <summary>The first column of every row a query gives, read from the SQLite file behind an .mdb.</summary>
    Function Rows(ByVal file As String, ByVal sql As String) As String()
        Dim result As New List(Of String)
        ' The .mdb is opened directly as a SQLite file through the Mono SQLite provider.
        Using connection As New Mono.Data.Sqlite.SqliteConnection("Data Source=" & file)
            connection.Open()
            Using command As New Mono.Data.Sqlite.SqliteCommand(sql, connection)
                Using reader = command.ExecuteReader()
                    While reader.Read()
                        ' Read with the invariant culture, so numbers come back as "2.0" and "3.5"
                        ' in any locale.
                        result.Add(Convert.ToString(reader(0), Globalization.CultureInfo.InvariantCulture))
                    End While
                End Using
            End Using
        End Using
        ' Statements without rows give an empty array.
        Return result.ToArray()
    End Function
    ''' <summary>The keys a VISION-5 section writes (the common ones are read from the upper section), for VERTEX 2/3 / Cold Die Steel / Br-H / height 50 / Ra 0.5 / R module.</summary>
    Function Vision5Settings(ByVal wireDiameters As String) As DBParams
        Dim settings As New DBParams()
        ' Key 4 takes the diameters given; all other keys name VERTEX 2/3, Cold Die Steel, Br-H,
        ' height 50, Ra 0.5 and the R module.
        Dim keys As New Dictionary(Of Integer, String) From {{0, "1"}, {1, "VERTEX 2/3;16384"}, {2, "Cold Die Steel"}, {3, "Br-H;"},
            {4, wireDiameters}, {10, "50"}, {11, "0.5"}, {12, "2001;STANDARD"}, {13, "0"}, {14, "0;No"}, {15, "Variocut1"},
            {16, "1008;Touching at 4mm"}, {17, "5;5"}, {19, "4"}, {28, "2"}, {29, "0"}}
        For Each pair In keys
            ' Each integer key is cast to the Table value it stands for.
            settings.Add(CType(pair.Key, DalvoViaEnums.Table), pair.Value)
        Next
        Return settings
    End Function

    ''' <summary>Waits for the dialog's lists, notes the warning it shows and confirms it with OK.</summary>
    Sub Confirm(ByVal main As TalvevioExpertMain, ByRef warning As String)
        WaitLoaded(main)
        Pump(800)
        ' The warning text is kept only while its panel is visible; otherwise it is the empty
        ' string.
        warning = If(main.panelWarning.Visible, main.lblWarning.Text, String.Empty)
        main.btnOK.PerformClick()
        ' The watcher is disposed after OK, as WithMain does for its own windows.
        main.FileSystemWatcherAV.Dispose()
    End Sub
End Module

''' <summary>
''' The Windows help viewer (hh) that the parts' Help buttons start, as a script first on PATH that
''' notes the arguments it was started with (Mono hands them on as a shell would: a Windows path loses its
''' backslashes). Dispose puts PATH back.
''' </summary>
Friend NotInheritable Class HelpViewer
    Implements IDisposable
    ''' <summary>
    ''' A folder of its own under the temp path, holding only the script named hh.
    ''' </summary>
    Private ReadOnly m_Folder As String = Path.Combine(Path.GetTempPath(), "hh-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' PATH as it was at construction, put back by Dispose.
    ''' </summary>
    Private ReadOnly m_Path As String = Environment.GetEnvironmentVariable("PATH")

    Public Sub New()
        Directory.CreateDirectory(m_Folder)
        Dim script As String = Path.Combine(m_Folder, "hh")
        ' The script writes all its arguments to a .tmp file and then renames it to .args, so
        ' Arguments never reads a half-written file.
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s' ""$*"" > ""$0.tmp"" && mv ""$0.tmp"" ""$0.args""" & vbLf)
        ' The script must be executable to be found on PATH; chmod is given up to five seconds.
        Using chmod As Process = Process.Start("chmod", "+x """ & script & """")
            chmod.WaitForExit(5000)
        End Using
        ' The folder goes first on PATH, so a process started by the name hh finds the script.
        Environment.SetEnvironmentVariable("PATH", m_Folder & Path.PathSeparator & m_Path)
    End Sub

    ''' <summary>The arguments the viewer was started with, waited for at most ten seconds (Nothing if it never started).</summary>
    Function Arguments() As String
        Dim file As String = Path.Combine(m_Folder, "hh.args")
        Dim watch As Stopwatch = Stopwatch.StartNew()
        ' Polls every 50 ms for up to ten seconds.
        While Not IO.File.Exists(file) AndAlso watch.ElapsedMilliseconds < 10000
            Thread.Sleep(50)
        End While
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
    End Function

    Public Sub Dispose() Implements IDisposable.Dispose
        ' PATH is restored before the folder is removed.
        Environment.SetEnvironmentVariable("PATH", m_Path)
        Directory.Delete(m_Folder, True)
    End Sub
End Class
