Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.PointWizardext
Imports CamHost
Imports Microsoft.Win32
Imports Xunit

' 049: the point wizard as the host starts it (Commands.Show with the application) on the host
' stand-in's empty document stubs/Host/Samples/points.xml: a point file chosen in the open dialog
' and previewed, its points added to the document (optionally as a point feature), the options
' kept in the registry, and the COM class that reads the files.
<Collection("Registry")>
Public Class PointWizardTests
    Implements IDisposable

    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\PointWizard"
    Private ReadOnly App As New HostApplication()
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "pointwizard-tests-" & Guid.NewGuid().ToString("N"))

    Public Sub New()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        Directory.CreateDirectory(Folder)
        DocumentFile.Attach(App)
        App.Open(Sample("points.xml"), Type.Missing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' A window still busy answers its close with a message.
        Using New Dialogs(DialogResult.OK)
            For Each w As Form In Application.OpenForms.OfType(Of FrmImport)().ToList()
                w.Close()
                w.Dispose()
            Next
        End Using
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        Directory.Delete(Folder, True)
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    ''' <summary>The host starts the add-in: its import window.</summary>
    Private Function Open() As FrmImport
        Call New Commands().Show(App)
        Application.DoEvents()
        Return Application.OpenForms.OfType(Of FrmImport)().Single()
    End Function

    ''' <summary>The user opens the file dialog with the window's button and chooses the file.</summary>
    Private Shared Sub Choose(ByVal w As FrmImport, ByVal file As String)
        Using New Dialogs(DialogResult.Cancel, Sub(f) NCEditApp.AnswerFileDialog(f, file))
            w.ButtonGetPointFile.PerformClick()
        End Using
    End Sub

    Private Shared Function Rows(ByVal table As DataTable) As String()
        Return table.Rows.Cast(Of DataRow)().Select(Function(r) String.Join(" ", r.ItemArray.Select(Function(v) If(IsDBNull(v), "-", CStr(v))))).ToArray()
    End Function

    Private Shared Function Preview(ByVal w As FrmImport) As String()
        Return Rows(CType(w.DataGridPreview.DataSource, DataTable))
    End Function

    Private Function DocumentPoints() As String()
        Return App.HostDocument.HostPoints.Cast(Of HostPoint)().Select(Function(p) p.X & "," & p.Y & "," & p.Z).ToArray()
    End Function

    ''' <summary>The user presses Apply; the messages shown are answered OK and handed back.</summary>
    Private Shared Function Apply(ByVal w As FrmImport) As List(Of String)
        Using d As New Dialogs(DialogResult.OK)
            w.ButtonApply.PerformClick()
            Return d.Shown
        End Using
    End Function

    <Fact>
    Public Sub ChosenFileIsPreviewedWithTheDelimiterSetAndTheOptionsAreKept()
        Dim w As FrmImport = Open()
        Choose(w, Sample("points.csv"))
        Assert.Equal(Sample("points.csv"), w.TextBoxPointFile.Text)
        ' Prefixes stripped; the last line has no Z and takes the default Z.
        Assert.Equal({"1 10.5 20 -1", "2 30 20.25 -1", "3 30 40 -2.5", "4 10.5 40 0"}, Preview(w))
        ' Another delimiter reads the file again: the comma is no longer one.
        w.RadioButtonTab.Checked = True
        Assert.Equal("1 10.5,y20,z-1 - 0", Preview(w)(0))
        Choose(w, Sample("points.txt"))
        Assert.Equal({"1 5 5 0", "2 25 5 3", "3 25 15 0", "4 hole 15 0"}, Preview(w))
        w.TextBoxDefaultZ.Text = "2.5"
        w.Close()
        ' Opened again, the window shows the options of the last one.
        Using d As New Dialogs(DialogResult.OK)
            w = Open()
            Assert.Empty(d.Shown)
        End Using
        Assert.True(w.RadioButtonTab.Checked)
        Assert.False(w.RadioButtonComma.Checked)
        Assert.Equal("2.5000", w.TextBoxDefaultZ.Text)
        Assert.Equal(0, Preview(w).Length)
    End Sub

    <Fact>
    Public Sub ExitButtonKeepsTheOptionsAndReleasesTheWindow()
        Dim w As FrmImport = Open()
        w.RadioButtonSemicolon.Checked = True
        w.ButtonExit.PerformClick()
        Assert.True(w.IsDisposed)
        Assert.Null(FrmImport.AddInApp)
        Assert.True(Open().RadioButtonSemicolon.Checked)
    End Sub

    <Fact>
    Public Sub ClosingWhileAFileLoadsIsRefusedAndTheWindowStillWorks()
        Dim w As FrmImport = Open()
        ' The user closes the window while the file chosen loads (the wait cursor shows).
        Dim closeOnce As EventHandler = Nothing
        closeOnce = Sub()
                        RemoveHandler w.CursorChanged, closeOnce
                        w.BeginInvoke(New MethodInvoker(AddressOf w.Close))
                    End Sub
        AddHandler w.CursorChanged, closeOnce
        Choose(w, Sample("points.csv"))
        Assert.False(w.IsDisposed)
        Assert.Equal("1 10.5 20 -1", Preview(w)(0))
    End Sub

    <Fact>
    Public Sub ApplyAddsThePointsInTheHostColoursAndAnOrderedPointFeature()
        Dim file As String = Path.Combine(Folder, "holes.csv")
        IO.File.WriteAllLines(file, {"0,0", "10,10", "1,1"})
        Dim w As FrmImport = Open()
        Choose(w, file)
        w.CheckBoxCreatePtop.Checked = True
        w.CheckBoxOptimizePtop.Checked = True
        Assert.Empty(Apply(w))
        Assert.Equal({"0,0,0", "10,10,0", "1,1,0"}, DocumentPoints())
        Dim colour As UInteger = App.Configuration.ConfigurationPoints.Color
        Assert.All(App.HostDocument.HostPoints.Cast(Of HostPoint)(), Sub(p) Assert.Equal(colour, p.Color))
        ' One point feature of the new points, nearest point next from the first.
        Dim ptop As HostFeaturePtop = App.HostDocument.HostFeaturePtops.Cast(Of HostFeaturePtop)().Single()
        Assert.Equal({"0,0,0", "1,1,0", "10,10,0"}, ptop.Elements.Cast(Of HostPoint)().Select(Function(p) p.X & "," & p.Y & "," & p.Z).ToArray())
        Assert.Equal(App.Configuration.ConfigurationFeaturePtops.Color, ptop.Color)
    End Sub

    <Fact>
    Public Sub ApplyStartsAtTheStartRowAndRefusesRowsPastTheEndOrWithoutAPoint()
        Dim w As FrmImport = Open()
        Choose(w, Sample("points.csv"))
        w.CheckBoxCreatePtop.Checked = True
        w.NumericUpDownStartRow.Value = 5
        Assert.Equal({"Point Wizard|The start row lies after the last point of the file."}, Apply(w))
        Assert.Empty(DocumentPoints())
        Assert.Equal(0, App.HostDocument.HostFeaturePtops.Count)
        w.CheckBoxCreatePtop.Checked = False
        w.NumericUpDownStartRow.Value = 3
        Assert.Empty(Apply(w))
        Assert.Equal({"30,40,-2.5", "10.5,40,0"}, DocumentPoints())
        ' The fourth line of the tab file holds text where X should be: nothing is added.
        w.RadioButtonTab.Checked = True
        Choose(w, Sample("points.txt"))
        w.NumericUpDownStartRow.Value = 1
        Assert.Equal({"Point Wizard|This row holds no point: 4"}, Apply(w))
        Assert.Equal(2, DocumentPoints().Length)
    End Sub

    <Fact>
    Public Sub PointFileRulesOfTheComClass()
        Dim file As String = Path.Combine(Folder, "points.txt")
        IO.File.WriteAllLines(file, {"x1.5 Y2 z3 extra", "X4", "X5 Y6"})
        Dim pts As Points = CType(Activator.CreateInstance(GetType(Points).Assembly.GetTypes().Single(Function(t) Attribute.GetCustomAttributes(t, GetType(Runtime.InteropServices.ProgIdAttribute)).Cast(Of Runtime.InteropServices.ProgIdAttribute)().Any(Function(a) a.Value = "ESPRIT.PointWizardext.Points"))), Points)
        pts.OpenFile(file, " ", "X", "Y", "Z", 7)
        ' Prefixes of any case; a line without Y leaves only its own Y unset.
        Assert.Equal({"1 1.5 2 3", "2 4 - 7", "3 5 6 7"}, Rows(pts.tblPoints))
        Assert.False(pts.tblPoints.DefaultView.AllowEdit)
        ' Each file replaces the points read before; a missing file is an error to the caller.
        IO.File.WriteAllLines(file, {"8 9"})
        pts.OpenFile(file, " ", "X", "Y", "Z", 0)
        Assert.Equal({"1 8 9 0"}, Rows(pts.tblPoints))
        Assert.Throws(Of FileNotFoundException)(Sub() pts.OpenFile(Path.Combine(Folder, "none.txt"), " ", "X", "Y", "Z", 0))
    End Sub
End Class
