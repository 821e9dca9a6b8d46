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

    Private ReadOnly Users As String = TalriNixSetup.NewUserFolder()

    Public Sub Dispose() Implements IDisposable.Dispose
        TalriNixSetup.Clean(Users)
    End Sub

    <Fact>
    Public Sub HostGetsCutRowsOfTheChosenVision5Settings()
        Dim rows As New List(Of Double())
        TalriNixSetup.OnUiThread(
            Sub()
                Dim manager As IDalvoViaDB = CType(TalriNixSetup.CreateByProgId("TalriNix.DalvoViaDBManager"), IDalvoViaDB)
                Using New Dialogs(DialogResult.OK, Sub(window)
                                                        Dim main = DirectCast(window, TalvevioExpertMain)
                                                        TalriNixSetup.WaitLoaded(main)
                                                        main.cbControl.SelectedIndex = 1
                                                        TalriNixSetup.Pump(1500)
                                                        main.btnOK.PerformClick()
                                                    End Sub)
                    Assert.True(manager.LoadExpertSystem(DalvoViaEnums.Unit.Metric))
                End Using
                For section As Integer = 0 To 2
                    For i As Integer = 0 To manager.GetValueLength(section) - 1
                        rows.Add(New Double() {section, manager.GetValues(section, 3 * i), manager.GetValues(section, 3 * i + 1), manager.GetValues(section, 3 * i + 2)})
                    Next
                Next
                Assert.Equal("CUT 1000;512", manager.GetParams(1).GetParamsHashTable()(1))
            End Sub)

        ' Only the cylindrical section of a cylindrical pocket is cut: three cuts of the first cut
        ' setting of CUT 1000 / Cold Die Steel / Br-H 0.2 / height 10 / Ra 1.5.
        Assert.Equal(3, rows.Count)
        Assert.Equal(New Double() {1, 1, 3.492, 0.2111}, rows(0))
        Assert.Equal(New Double() {1, 2, 7.384, 0.1465}, rows(1))
        Assert.Equal(New Double() {1, 2, 5.912, 0.1205}, rows(2))
    End Sub

    <Fact>
    Public Sub SetupListsMachinesMaterialsAndWiresOfTheChosenControlAndDatabase()
        TalriNixSetup.OnUiThread(
            Sub()
                Using main As TalvevioExpertMain = TalriNixSetup.OpenMain()
                    ' VISION: the lists of the VISION data file.
                    Assert.IsType(Of OldVisionGui)(main.VisionControlPanel.Controls(0))
                    Assert.Equal({"Aluminum", "Brass", "Cold Die Steel", "Electrolytic Cu"}, TalriNixSetup.Texts(main.cbWorkpieceMaterial))
                    Assert.Equal({"Berco Cut 0.20", "Berco Cut 0.25", "Cobra Cut A 0.25"}, TalriNixSetup.Texts(main.cbWireType))

                    ' VISION-5: the machines of the master database, each with its own materials and wires.
                    main.cbControl.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    Assert.IsType(Of NewVisionGui)(main.VisionControlPanel.Controls(0))
                    Assert.Equal({"CUT 1000", "VERTEX 2/3"}, TalriNixSetup.Texts(main.cbMachines))
                    Assert.Equal("2.0", main.lblVersion.Text)
                    main.cbMachines.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    Assert.Equal("3.1", main.lblVersion.Text)
                    Assert.Equal({"Cold Die Steel", "Electrolytic Cu"}, TalriNixSetup.Texts(main.cbWorkpieceMaterial))
                    Assert.Equal({"Berco Cut 0.25", "Cobra Cut A 0.20"}, TalriNixSetup.Texts(main.cbWireType))
                    Assert.Equal("[ Br-H, 0.250 ]", main.lblWireCaption.Text)

                    ' The user database is made from the master on first use.
                    Assert.False(File.Exists(Path.Combine(Users, "UDalvoVia-EDM.mdb")))
                    main.cbDatabases.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    main.cbControl.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    Assert.True(File.Exists(Path.Combine(Users, "UDalvoVia-EDM.mdb")))
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub Vision5RowWalksFromPieceHeightToTheCutsOfTheChosenSettings()
        TalriNixSetup.OnUiThread(
            Sub()
                Using main As TalvevioExpertMain = TalriNixSetup.OpenMain()
                    main.cbControl.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    main.cbMachines.SelectedIndex = 1
                    TalriNixSetup.Pump(800)
                    Dim gui = DirectCast(main.VisionControlPanel.Controls(0), NewVisionGui)
                    Dim row As DataGridViewRow = gui.settingsDatagrid.Rows(1)
                    Assert.Equal({"10", "50"}, TalriNixSetup.Items(row.Cells("clPieceHeight")))
                    Assert.Equal({"0.5", "1.2"}, TalriNixSetup.Items(row.Cells("clTolerance")))
                    Assert.Equal(New Double() {3.492, 7.384, 5.912}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                    ' A higher Ra: the same cut numbers, faster.
                    row.Cells("clTolerance").Value = "1.2"
                    TalriNixSetup.Pump(500)
                    Assert.Equal("STANDARD", row.Cells("clTechnologyPriority").Value)
                    Assert.Equal("Touching at 4mm", row.Cells("clNozzleType").Value)
                    Assert.Equal(New Double() {3.841, 8.122, 6.503}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                    ' The other cut setting of the same form tolerance (R module) has four cuts.
                    Assert.Equal({"None", "R-Module"}, TalriNixSetup.Texts(gui.cbOptionsCyl))
                    gui.cbOptionsCyl.SelectedIndex = 1
                    TalriNixSetup.Pump(500)
                    Assert.Equal(New Double() {4.016, 8.492, 6.799, 6.325}, TalriNixSetup.Speeds(gui.offsetsGridCyl))

                    ' Another piece height has its own tolerances and cuts.
                    row.Cells("clPieceHeight").Value = "50"
                    TalriNixSetup.Pump(500)
                    Assert.Equal({"0.5"}, TalriNixSetup.Items(row.Cells("clTolerance")))
                    Assert.Equal(0.2121, CDbl(gui.offsetsGridCyl.Rows(0).Cells("Offset").Value), 4)
                End Using
            End Sub)
    End Sub

    <Fact>
    Public Sub OldVisionRowGivesTheChosenQualityAndOffsets()
        Dim rows As New List(Of Double)
        Dim params As DBParams = Nothing
        TalriNixSetup.OnUiThread(
            Sub()
                Using main As TalvevioExpertMain = TalriNixSetup.OpenMain()
                    Dim gui = DirectCast(main.VisionControlPanel.Controls(0), OldVisionGui)
                    Dim row As DataGridViewRow = gui.settingsDataGrid.Rows(1)
                    Assert.Equal("0.5", row.Cells("clRa").Value)
                    row.Cells("clRa").Value = "1.2"
                    row.Cells("clTkm").Value = "10"

                    ' Offsetting the wire path shows the offsets grid: two cuts with their offsets.
                    Assert.False(gui.PanelOffsetWirePath.Visible)
                    gui.cbOffsetWirePath.SelectedIndex = 1
                    TalriNixSetup.Pump(300)
                    Assert.True(gui.PanelOffsetWirePath.Visible)
                    Dim offsets As DataGridViewRow = gui.offsetsDataGrid.Rows(1)
                    offsets.Cells("clNumberOfCuts").Value = 2
                    offsets.Cells("clRough").Value = 0.21
                    offsets.Cells("clSkim1").Value = 0.15
                    TalriNixSetup.Pump(300)

                    main.btnOK.PerformClick()
                    rows.AddRange(main.OutputValues2.SelectMany(Function(cut) cut.Cast(Of Double)()))
                    params = main.DefaultData.CylindricalParams
                End Using
            End Sub)

        Assert.Equal(New Double() {0, 0, 0.21, 0, 0, 0.15}, rows)
        Dim keys As Hashtable = params.GetParamsHashTable()
        Assert.Equal("1.2", keys(5))
        Assert.Equal("10", keys(6))
        Assert.Equal("4", keys(7))
        Assert.Equal("1", keys(23))
    End Sub

End Class

Friend Module TalriNixSetup
    Private Const UserKey As String = "SOFTWARE\D.P.Technology\esprit\esprit"

    ''' <summary>The install folder is bin/, where the build put the master data; users get a folder of their own.</summary>
    Function NewUserFolder() As String
        Clean(Nothing)
        Dim install As String = Path.GetDirectoryName(GetType(DalvoViaDBManager).Assembly.Location) & "/"
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", install)
        Dim users As String = Path.Combine(Path.GetTempPath(), "talrinix-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(users)
        Registry.CurrentUser.CreateSubKey(UserKey).SetValue("UserDatabaseData", users)
        Return users
    End Function

    Sub Clean(ByVal users As String)
        mGlobalRes.MainDatabaseConnection = Nothing
        Registry.CurrentUser.DeleteSubKeyTree("SOFTWARE\D.P.Technology", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\D.P.Technology", False)
        If users IsNot Nothing AndAlso Directory.Exists(users) Then Directory.Delete(users, True)
    End Sub

    ''' <summary>As the host's CreateObject: the class that carries the ProgId.</summary>
    Function CreateByProgId(ByVal progId As String) As Object
        For Each t As Type In GetType(DalvoViaDBManager).Assembly.GetTypes()
            Dim attribute = CType(System.Attribute.GetCustomAttribute(t, GetType(ProgIdAttribute)), ProgIdAttribute)
            If attribute IsNot Nothing AndAlso attribute.Value = progId Then Return Activator.CreateInstance(t)
        Next
        Throw New InvalidOperationException(progId)
    End Function

    ''' <summary>
    ''' Runs the body on a thread of its own, as a program's UI thread: background work posts its end back
    ''' to this thread (Mono's WinForms context sends it to the first thread that made a control).
    ''' </summary>
    Sub OnUiThread(ByVal body As Action)
        Dim failure As Exception = Nothing
        Dim autoInstall As Boolean = WindowsFormsSynchronizationContext.AutoInstall
        Dim worker As New Thread(Sub()
                                     WindowsFormsSynchronizationContext.AutoInstall = False
                                     Using marshal As New Control()
                                         marshal.CreateControl()
                                         SynchronizationContext.SetSynchronizationContext(New ControlContext(marshal))
                                         Try
                                             body()
                                         Catch ex As Exception
                                             failure = ex
                                         End Try
                                     End Using
                                 End Sub)
        worker.SetApartmentState(ApartmentState.STA)
        worker.Start()
        worker.Join()
        WindowsFormsSynchronizationContext.AutoInstall = autoInstall
        If failure IsNot Nothing Then Throw New Exception(failure.Message, failure)
    End Sub

    Private NotInheritable Class ControlContext
        Inherits SynchronizationContext
        Private ReadOnly m_Control As Control
        Public Sub New(ByVal control As Control)
            m_Control = control
        End Sub
        Public Overrides Sub Post(ByVal d As SendOrPostCallback, ByVal state As Object)
            m_Control.BeginInvoke(d, state)
        End Sub
        Public Overrides Sub Send(ByVal d As SendOrPostCallback, ByVal state As Object)
            m_Control.Invoke(d, state)
        End Sub
        Public Overrides Function CreateCopy() As SynchronizationContext
            Return Me
        End Function
    End Class

    Sub Pump(ByVal milliseconds As Integer)
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While watch.ElapsedMilliseconds < milliseconds
            Application.DoEvents()
            Thread.Sleep(20)
        End While
    End Sub

    Function WaitFor(ByVal condition As Func(Of Boolean), Optional ByVal milliseconds As Integer = 20000) As Boolean
        Dim watch As Stopwatch = Stopwatch.StartNew()
        While Not condition()
            If watch.ElapsedMilliseconds > milliseconds Then Return False
            Application.DoEvents()
            Thread.Sleep(20)
        End While
        Return True
    End Function

    ''' <summary>The window's lists load in the background once it is shown; the busy picture goes away after.</summary>
    Sub WaitLoaded(ByVal main As TalvevioExpertMain)
        Assert.True(WaitFor(Function() Not main.PictureBox1.Visible))
        Pump(300)
    End Sub
    ''' <summary>Opens the program's window as Program.Main does and waits for its lists.</summary>
    Function OpenMain() As TalvevioExpertMain
        Dim main As New TalvevioExpertMain()
        main.Show()
        WaitLoaded(main)
        Return main
    End Function

    Function Texts(ByVal box As ComboBox) As String()
        Return box.Items.Cast(Of Object)().Select(Function(item) box.GetItemText(item)).ToArray()
    End Function

    Function Items(ByVal cell As DataGridViewCell) As String()
        Dim box = DirectCast(cell, DataGridViewComboBoxCell)
        Return DirectCast(box.DataSource, IEnumerable).Cast(Of DataItem)().Select(Function(item) item.Description).ToArray()
    End Function

    Function Speeds(ByVal grid As DataGridView) As Double()
        Return grid.Rows.Cast(Of DataGridViewRow)().Select(Function(r) CDbl(r.Cells("StepSpeed").Value)).ToArray()
    End Function
End Module
