Imports System.IO
Imports System.Threading
Imports BRIVORIO.ReportGeneratorExt
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The report generator (019) as the host joins it: the host stand-in's application opens
''' stubs/Host/Samples/reports.xml and calls Commands.ShowReportGenerator(App). The host refuses the
''' report generator's licence option, as it refuses every option, so the selector window is opened
''' behind that check, on the same application, and driven as its user does. The install folder is
''' bin/ (its Data/ReportGenerator/Templates hold the shipped templates); the user's template and
''' reports folders are the test's own.
''' </summary>
<Collection("Registry")>
Public Class ReportGeneratorTests
    Implements IDisposable

    ''' <summary>
    ''' Per-user registry key holding the selector's settings. Tests write SelectedReport here
    ''' before opening the selector, and read ReportViewer and TrailingDigitsMetric here after the
    ''' options dialog's OK.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\Esprit\ExtensionSettings\ReportGenerator\Settings"
    ''' <summary>
    ''' Each test gets its own application. The constructor opens reports.xml on it, so every test
    ''' starts from that document unless it calls New or Open itself.
    ''' </summary>
    Private ReadOnly App As New CamHost.HostApplication()
    ''' <summary>
    ''' A GUID in "N" form (no hyphens) makes the folder unique to this test instance, so templates,
    ''' reports and scripts of one run never meet another's. Dispose deletes it with everything
    ''' under it.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "reports-tests-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly UserTemplates As String = Path.Combine(Folder, "templates")
    Private ReadOnly ReportsFolder As String = Path.Combine(Folder, "reports")
    ''' <summary>
    ''' Kept so Dispose can dispose the form. Open overwrites it, so only the last selector a test
    ''' opened is disposed there.
    ''' </summary>
    Private Selector As FrmReportSelector
    ''' <summary>bin/, named as the host's installer names its install folder (ending in a separator).</summary>
    Private Shared ReadOnly Install As String = AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/"

    ''' <summary>
    ''' Clean runs first so values another test of the "Registry" collection left behind do not leak
    ''' in. xUnit runs tests of one collection one at a time, so these registry writes cannot
    ''' overlap.
    ''' </summary>
    Public Sub New()
        SetupFixture.Clean(Nothing)
        ' The install path goes to the machine hive with exactly one trailing "/". TrimEnd drops
        ' any trailing slashes before one is added, e.g. "/r/bin/" becomes "/r/bin" and then
        ' "/r/bin/".
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", Install)
        ' Only the templates folder is made. ReportsFolder is left absent, so the report pages the
        ' tests read there come from folders the code under test creates.
        Directory.CreateDirectory(UserTemplates)
        SetupFixture.SetUserPath("ReportTemplates", UserTemplates)
        SetupFixture.SetUserPath("Reports", ReportsFolder)
        CamHost.DocumentFile.Attach(App)
        App.Open(Sample("reports.xml"), Type.Missing)
    End Sub

    ''' <summary>
    ''' Selector is Nothing when a test never calls Open, as in the template-parsing test. Folder
    ''' always exists here because the constructor created UserTemplates beneath it, so the
    ''' recursive delete has something to remove.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Selector IsNot Nothing Then Selector.Dispose()
        SetupFixture.Clean(Nothing)
        Directory.Delete(Folder, True)
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        ' GetFullPath folds the "..", e.g. a base of "/r/bin/" and "reports.xml" give
        ' "/r/stubs/Host/Samples/reports.xml".
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    ''' <summary>The selector shown (its Load lists the templates), with the template of that name selected.</summary>
    Private Function Open(Optional ByVal template As String = Nothing) As FrmReportSelector
        Selector = New FrmReportSelector(App)
        Selector.Show()
        ' DoEvents handles the messages queued by Show before the test reads or changes the list.
        Application.DoEvents()
        If template IsNot Nothing Then
            ' First throws when no item has that name, so a missing template fails the test here
            ' rather than at a later assertion.
            Selector.ListBoxReports.SelectedItem = Selector.ListBoxReports.Items.Cast(Of ReportItem)().First(Function(i) i.Name = template)
        End If
        Return Selector
    End Function

    ''' <summary>Clicks the button, answering OK to each message box; answers the boxes as "caption|text".</summary>
    Private Shared Function Click(ByVal button As Button, Optional ByVal onWindow As Action(Of Form) = Nothing) As List(Of String)
        ' The Dialogs scope is open only while the click runs, and Shown is read before the scope
        ' is disposed.
        Using d As New Dialogs(DialogResult.OK, onWindow)
            button.PerformClick()
            Return d.Shown
        End Using
    End Function

    Private Function Report(ByVal template As String, ByVal page As String) As String
        ' Throws when the generator did not write that page, which fails the calling test.
        Return File.ReadAllText(Path.Combine(ReportsFolder, template, page))
    End Function

    ''' <summary>A program (shell script) that writes its arguments to a file; answers that file.</summary>
    Private Function Program(ByVal script As String) As String
        Dim output As String = script & ".args"
        ' printf '%s|' writes each argument followed by "|". One argument "/a/op.htm" gives
        ' "/a/op.htm|", which callers strip with TrimEnd("|"c).
        File.WriteAllText(script, "#!/bin/sh" & vbLf & "printf '%s|' ""$@"" > '" & output & "'" & vbLf)
        ' Without the execute bit the script could not be started as a program. The wait of at
        ' most ten seconds keeps the test from racing the chmod.
        Dim chmod As Process = Process.Start("chmod", "+x """ & script & """")
        chmod.WaitForExit(10000)
        Return output
    End Function

    ''' <summary>The text of a file that another process writes, waited for at most ten seconds.</summary>
    Private Shared Function WaitForFile(ByVal file As String) As String
        Dim until As Date = Date.Now.AddSeconds(10)
        ' AndAlso binds tighter than OrElse, so the loop ends once the file holds some text or the
        ' deadline passes. Waiting for non-empty text skips the moment when the shell's
        ' redirection has created the file but printf has not yet written to it.
        Do Until IO.File.Exists(file) AndAlso IO.File.ReadAllText(file) <> "" OrElse Date.Now > until
            Thread.Sleep(100)
        Loop
        ' Nothing means the program never wrote the file within the ten seconds. An existing but
        ' still empty file gives "".
        Return If(IO.File.Exists(file), IO.File.ReadAllText(file), Nothing)
    End Function

    <Fact>
    Public Sub HostCallIsRefusedWithoutTheLicenceAndTheSelectorListsTheTemplateFolders()
        Dim shown As New List(Of String)
        ' Any form shown during the host call is recorded and closed. The Assert.Empty(shown)
        ' below then proves that the refusal opened no window after its message box.
        Using d As New Dialogs(DialogResult.OK, Sub(w)
                                                    shown.Add(w.Name)
                                                    w.Close()
                                                End Sub)
            Dim cmds As New Commands()
            cmds.ShowReportGenerator(App)
            cmds.Dispose()
            Assert.Equal({"Report Generator|License is not valid for this option"}, d.Shown)
        End Using
        Assert.Empty(shown)

        ' Behind the check: the install's templates and the user's, the one last used selected.
        Directory.CreateDirectory(Path.Combine(UserTemplates, "Customer sheet"))
        ' Pointing SelectedReport at the user's folder checks that the last-used template is found
        ' among user templates as well as install ones.
        Registry.CurrentUser.CreateSubKey(SettingsKey).SetValue("SelectedReport", Path.Combine(UserTemplates, "Customer sheet"))
        Dim f As FrmReportSelector = Open()
        ' One user folder and the install's three shipped templates.
        Assert.Equal({"Customer sheet", "LatheSetupSheet", "MillSetupSheet", "ToolList"}, f.ListBoxReports.Items.Cast(Of ReportItem)().Select(Function(i) i.Name).ToArray())
        Assert.Equal("Customer sheet", CType(f.ListBoxReports.SelectedItem, ReportItem).Name)
        ' OK is enabled because reports.xml has operations; the next test shows the opposite case.
        Assert.True(f.ButtonOK.Enabled)
    End Sub

    <Fact>
    Public Sub DocumentWithoutOperationsOffersNoReport()
        ' New replaces reports.xml with an empty document, so there are no operations to report on
        ' and every action that needs them is disabled.
        App.[New](Type.Missing)
        Dim f As FrmReportSelector = Open()
        ' This test sets no SelectedReport, and the selection is LatheSetupSheet.
        Assert.Equal("LatheSetupSheet", CType(f.ListBoxReports.SelectedItem, ReportItem).Name)
        Assert.False(f.ButtonOK.Enabled)
        Assert.False(f.ButtonUserTool.Enabled)
        Assert.False(f.MenuItemCreateReports.Enabled)
    End Sub

    <Fact>
    Public Sub CreateWritesTheSetUpSheetWithPicturesAndShowsItInTheViewer()
        Dim viewer As String = Program(Path.Combine(Folder, "viewer"))
        Dim f As FrmReportSelector = Open("LatheSetupSheet")
        ' The viewer is set on the same shared Settings the click reads, after Open.
        FrmReportSelector.AddInApp.Settings.ReportViewer = Path.Combine(Folder, "viewer")
        Assert.Empty(Click(f.ButtonOK))

        Dim dist As String = Path.Combine(ReportsFolder, "LatheSetupSheet")
        ' An ordinal sort puts uppercase before lowercase ('A' 65 < 'O' 79 < 'o' 111). That is why
        ' "Op-9.htm" comes before "opsummary.htm".
        Assert.Equal({"AfterOp7.jpg", "AfterOp8.jpg", "AfterOp9.jpg", "Op-7.htm", "Op-8.htm", "Op-9.htm", "opsummary.htm", "opsummary_PartPic.jpg"},
                     Directory.GetFiles(dist).Select(Function(p) Path.GetFileName(p)).OrderBy(Function(n) n, StringComparer.Ordinal).ToArray())
        Using picture As New Bitmap(Path.Combine(dist, "opsummary_PartPic.jpg"))
            Assert.Equal(New Size(400, 300), picture.Size)
        End Using
        Dim summary As String = Report("LatheSetupSheet", "opsummary.htm")
        Assert.Contains("<h1>reports</h1>", summary)
        Assert.Contains("<img src=""opsummary_PartPic.jpg"">", summary)
        Assert.Contains("<p>Machine Lathe with live tools, program 3000.000, bar diameter 65.000, stock length 120.000.</p>", summary)
        ' Turning and milling sections by the operation's technology; the tool's own number through its ID; a
        ' missing value is the template's N/A text; cycle times of the operations and the document.
        Assert.Contains("<tr><td><a href=""Op-7.htm"">7</a></td><td>Turning: Turn outside</td><td><a href=""Tool-1.htm"">OD55</a></td><td>1.000</td><td>Rough and finish</td><td>00:01:35</td></tr>", summary)
        Assert.Contains("<td>Turning: Center drill</td><td><a href=""Tool-2.htm"">DR10</a></td><td>2.000</td><td>n/a</td>", summary)
        Assert.Contains("<td>Milling: Mill flat</td><td><a href=""Tool-3.htm"">EM12</a></td><td>3.000</td><td>Live tool</td><td>01:00:50</td>", summary)
        Assert.Contains("Cycle time 01:03:05.", summary)
        Dim op9 As String = Report("LatheSetupSheet", "Op-9.htm")
        Assert.Contains("<h1>Operation 9: Mill flat (milling)</h1>", op9)
        Assert.Contains("<p>Depth of cut: 2.00</p>", op9)
        Assert.Contains("<p>Tool EM12 (number 3.000, Tool diameter: 12.000)</p>", op9)
        Assert.Contains("<img src=""AfterOp9.jpg"">", op9)

        ' The viewer gets one argument, the summary page. Both sides turn "/" into "\" so the
        ' check does not depend on which separator the generator writes.
        Assert.Equal(Path.Combine(dist, "opsummary.htm").Replace("/", "\"), WaitForFile(viewer).TrimEnd("|"c).Replace("/", "\"))
        Assert.True(f.ButtonOK.Enabled)
        ' After a run the used template's folder is remembered as SelectedReport, here the
        ' install's LatheSetupSheet.
        Assert.Equal(Path.Combine(Install, "Data", "ReportGenerator", "Templates", "LatheSetupSheet").Replace("/", "\"), FrmReportSelector.AddInApp.Settings.SelectedReport.Replace("/", "\"))
    End Sub

    <Fact>
    Public Sub ACycleTimeRoundedToTheNextMinuteCarriesIntoTheMinutes()
        ' 119.6 s rounds to 120 s. The expected text shows the 60 seconds carried as 00:02:00, not
        ' written as 00:01:60.
        App.Document.Operations.Cast(Of CamHost.HostOperation)().First(Function(o) o.Name = "Turn outside").CycleTime = 119.6
        Dim f As FrmReportSelector = Open("LatheSetupSheet")
        Assert.Empty(Click(f.ButtonOK))
        Assert.Contains("<td>Rough and finish</td><td>00:02:00</td></tr>", Report("LatheSetupSheet", "opsummary.htm"))
    End Sub

    <Fact>
    Public Sub ToolListHasTheToolsInUseUnlessAllAreAsked()
        Dim f As FrmReportSelector = Open("ToolList")
        ' ToolsInUseOnly is on by default (the options test sees its box checked), so GR3, which
        ' no operation uses, gets neither a row nor a Tool-4 page.
        Assert.Empty(Click(f.ButtonOK))
        Dim tools As String = Report("ToolList", "toolsummary.htm")
        Assert.Contains("<tr><td><a href=""Tool-1.htm"">OD55</a></td><td>Turning</td><td>Outside turning 55</td><td>1.000</td><td>-</td><td>CNMG 12</td><td><img src=""toolsummary_Tool-1.jpg""></td></tr>", tools)
        Assert.Contains("<a href=""Tool-3.htm"">EM12</a></td><td>Milling</td>", tools)
        Assert.DoesNotContain("GR3", tools)
        Assert.Contains("<h1>Milling tool EM12</h1>", Report("ToolList", "Tool-3.htm"))
        Assert.False(File.Exists(Path.Combine(ReportsFolder, "ToolList", "Tool-4.htm")))

        FrmReportSelector.AddInApp.Settings.ToolsInUseOnly = False
        ' The second click regenerates into the same ToolList folder, overwriting toolsummary.htm.
        Assert.Empty(Click(f.ButtonOK))
        Assert.Contains("<a href=""Tool-4.htm"">GR3</a></td><td>Turning</td>", Report("ToolList", "toolsummary.htm"))
    End Sub

    <Fact>
    Public Sub MillDocumentGetsItsMachineSetup()
        ' Replaces the reports.xml the constructor opened, so the mill template reads the mill
        ' document's setup.
        App.Open(Sample("mill.xml"), Type.Missing)
        Dim f As FrmReportSelector = Open("MillSetupSheet")
        Assert.Empty(Click(f.ButtonOK))
        Dim summary As String = Report("MillSetupSheet", "opsummary.htm")
        Assert.Contains("Program MILL-001 (1000.000), maximum spindle speed 12000.000", summary)
        Assert.Contains("<tr><td>19</td><td>Contour 1</td><td>EM10</td><td>10.000</td><td>5.00</td></tr>", summary)
    End Sub

    <Fact>
    Public Sub ReportsNeedTheReportsFolderATemplateAndTheLicensedPdfLibrary()
        Dim f As FrmReportSelector = Open()
        Directory.CreateDirectory(Path.Combine(UserTemplates, "Empty"))
        ' Added straight to the list because Load has already filled it. The folder is empty, so
        ' the generator must refuse it before making a reports folder of that name.
        f.ListBoxReports.Items.Add(New ReportItem(Path.Combine(UserTemplates, "Empty")))
        f.ListBoxReports.SelectedItem = f.ListBoxReports.Items.Cast(Of ReportItem)().First(Function(i) i.Name = "Empty")
        Dim boxes As List(Of String) = Click(f.ButtonOK)
        Assert.Equal("Report Generator|The folder " & Path.Combine(UserTemplates, "Empty") & " holds no report template (opsummary.htm, opdetailed.htm, toolsummary.htm or tooldetailed.htm).", Assert.Single(boxes))
        Assert.False(Directory.Exists(Path.Combine(ReportsFolder, "Empty")))

        ' An empty reports path is refused with its own message. The path is set back before the
        ' PDF step below.
        SetupFixture.SetUserPath("Reports", "")
        f.ListBoxReports.SelectedItem = f.ListBoxReports.Items.Cast(Of ReportItem)().First(Function(i) i.Name = "ToolList")
        Assert.Contains("The reports folder is not set", Assert.Single(Click(f.ButtonOK)))

        ' The PDF of the pages: the PDF library refuses its licence key.
        SetupFixture.SetUserPath("Reports", ReportsFolder)
        FrmReportSelector.AddInApp.Settings.CreatePDFFiles = True
        boxes = Click(f.ButtonOK)
        ' The PDF step fails after the pages are written: the HTML stays, no PDF is made, and OK
        ' is enabled again for another try.
        Assert.StartsWith("Report Generator|Error installing redistribution license for AbcPdf engine.", Assert.Single(boxes))
        Assert.True(File.Exists(Path.Combine(ReportsFolder, "ToolList", "toolsummary.htm")))
        Assert.Empty(Directory.GetFiles(Path.Combine(ReportsFolder, "ToolList"), "*.pdf"))
        Assert.True(f.ButtonOK.Enabled)
    End Sub

    <Fact>
    Public Sub UserToolGetsTheDocumentDataAndIsStarted()
        Dim f As FrmReportSelector = Open("LatheSetupSheet")
        ' A program path that does not exist gives one message box, and nothing is started.
        FrmReportSelector.AddInApp.Settings.UserToolProgram = Path.Combine(Folder, "missing-tool")
        Assert.Equal({"Report Generator|The user tool program is not found. Choose it in the options."}, Click(f.ButtonUserTool))

        Dim started As String = Program(Path.Combine(Folder, "tool"))
        FrmReportSelector.AddInApp.Settings.UserToolProgram = Path.Combine(Folder, "tool")
        Assert.Empty(Click(f.ButtonUserTool))
        ' The tool is started only after the data files below are written. It gets the document's
        ' operations, machine setup, tools and general data as XML next to the reports.
        Assert.NotNull(WaitForFile(started))
        Dim dist As String = Path.Combine(ReportsFolder, "LatheSetupSheet")
        Dim ops As New DataSet()
        ops.ReadXml(Path.Combine(dist, "Operations.xml"))
        ' Rows come in the document's operation order.
        Assert.Equal({"Turn outside", "Center drill", "Mill flat"}, ops.Tables("tblOperation").Rows.Cast(Of DataRow)().Select(Function(r) CStr(r("OP_Name"))).ToArray())
        Dim setup As New DataSet()
        setup.ReadXml(Path.Combine(dist, "MachineSetup.xml"))
        Assert.Equal("SHAFT-019", setup.Tables("tblLatheMachineSetUp").Rows(0)("LMSU_ProgramName"))
        Dim tools As New DataSet()
        tools.ReadXml(Path.Combine(dist, "Tools.xml"))
        Assert.Equal(3, tools.Tables("tblTechnology").Rows.Count)
        Assert.True(File.Exists(Path.Combine(dist, "General.xml")))
    End Sub

    <Fact>
    Public Sub OptionsAreKeptOnOkAndLeftOnCancel()
        Dim f As FrmReportSelector = Open()
        ' The options dialog is driven from the window callback. PDF-only stays disabled until
        ' Create PDF is checked.
        Click(f.ButtonOptions, Sub(w)
                                   Dim o As FrmOptions = CType(w, FrmOptions)
                                   Assert.True(o.CheckBoxToolsInUse.Checked)
                                   Assert.False(o.CheckBoxPDFOnly.Enabled)
                                   o.TextBoxViewer.Text = "/usr/bin/viewer"
                                   o.CheckBoxCreatePDF.Checked = True
                                   Assert.True(o.CheckBoxPDFOnly.Enabled)
                                   o.CheckBoxTrailingZeros.Checked = False
                                   o.NumericDigitsMetric.Value = 2
                                   o.ButtonOK.PerformClick()
                               End Sub)
        Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(SettingsKey)
            Assert.Equal("/usr/bin/viewer", key.GetValue("ReportViewer"))
            ' CStr lets the check pass whether the value is stored as a number or as text.
            Assert.Equal("2", CStr(key.GetValue("TrailingDigitsMetric")))
        End Using
        Dim settings As UserSettings = FrmReportSelector.AddInApp.Settings
        Assert.True(settings.CreatePDFFiles)
        settings.SetFormatString()
        ' Trailing zeros off turns the digits into '#', two metric digits give ".##", and the
        ' second section prints negatives in parentheses.
        Assert.Equal("#,###.##;(#,###.##)", settings.FormatString)

        Click(f.ButtonOptions, Sub(w)
                                   Dim o As FrmOptions = CType(w, FrmOptions)
                                   Assert.Equal("/usr/bin/viewer", o.TextBoxViewer.Text)
                                   o.TextBoxViewer.Text = "/elsewhere"
                                   o.ButtonCancel.PerformClick()
                               End Sub)
        ' Cancel leaves the settings as the earlier OK saved them.
        Assert.Equal("/usr/bin/viewer", settings.ReportViewer)
    End Sub

    <Fact>
    Public Sub NumbersFollowTheUnitsDigitsZerosAndParentheses()
        Open()
        Dim settings As UserSettings = FrmReportSelector.AddInApp.Settings
        settings.SetFormatString()
        Assert.Equal("0.000;(0.000)", settings.FormatString)
        ' The second section of "0.000;(0.000)" is used for negatives and prints no minus sign, so
        ' -2.5 gives "(2.500)".
        Assert.Equal("(2.500)", Utilities.FormatNumber(-2.5))
        Assert.Equal("0.000", Utilities.FormatNumber(0.0))
        ' The unit change takes effect only through the next SetFormatString, which then uses the
        ' inch digits (four, as "#,###.####" shows).
        App.Document.SystemUnit = EspritConstants.espUnitType.espInch
        settings.TrailingZeros = False
        settings.NegativeNumbersInParenthesis = False
        settings.SetFormatString()
        Assert.Equal("#,###.####", settings.FormatString)
        ' With "#,###.####", 1234.5 groups the thousands and drops the unused digits.
        Assert.Equal("1,234.5", Utilities.FormatNumber(1234.5))
        Assert.Equal("00:00:59", Utilities.FormatCycleTime(59))
        ' 125 s is 2 min 5 s.
        Assert.Equal("00:02:05", Utilities.FormatCycleTime(125))
    End Sub

    <Fact>
    Public Sub BrowseOpensTheSelectedTemplateFolderInTheFileManager()
        Dim bin As String = Path.Combine(Folder, "bin")
        Directory.CreateDirectory(bin)
        Dim opened As String = Program(Path.Combine(bin, "Explorer"))
        Dim searchPath As String = Environment.GetEnvironmentVariable("PATH")
        ' A script named Explorer is put first on the search path (":" separated) so the browse
        ' command starts it. Finally restores PATH for the tests that follow.
        Environment.SetEnvironmentVariable("PATH", bin & ":" & searchPath)
        Try
            Dim f As FrmReportSelector = Open("ToolList")
            f.MenuItemBrowse.PerformClick()
            Assert.Equal(Path.Combine(Install, "Data", "ReportGenerator", "Templates", "ToolList").Replace("/", "\"), WaitForFile(opened).TrimEnd("|"c).Replace("/", "\"))
        Finally
            Environment.SetEnvironmentVariable("PATH", searchPath)
        End Try
    End Sub

    <Fact>
    Public Sub TemplateSettingsAndSectionsAreCutFromTheBody()
        Dim file As String = Path.Combine(Folder, "opsummary.htm")
        ' Settings lines end in "<br>", and each section sits between BEGIN_ and END_ comment
        ' markers.
        IO.File.WriteAllLines(file, {"<html>", "<!-- BEGIN_SETTINGS -->", "SimulationTolerance=0.2<br>", "CreatePartPicture=0<br>", "PartPictureWidth=1234<br>",
                                     "<!-- END_SETTINGS -->", "OPERATION_SECTIONS", "<!-- BEGIN_MILLINGOP -->", "<p>OP_Name</p>", "<!-- END_MILLINGOP -->", "</html>"})
        Dim t As New ReportTemplate(file)
        Assert.True(t.Exists)
        Assert.Equal("opsummary", t.Name)
        ' Only the given settings are read from the file.
        Assert.Equal(0.2, t.SimulationTolerance)
        Assert.False(t.CreatePartPicture)
        Assert.Equal(1234, t.PartPictureWidth)
        ' Settings not given keep their defaults, but the N/A text without its key is empty.
        Assert.Equal(400, t.PartPictureHeight)
        Assert.True(t.CreateToolingPictures)
        Assert.Equal("", t.NAReplacementString)
        ' Each kept line is rejoined with vbCrLf, whatever line ending WriteAllLines used.
        Assert.Equal("<p>OP_Name</p>" & vbCrLf, t.MillTechBody)
        Assert.Equal("", t.TurningTechBody)
        ' The settings block and the milling section are cut out of the body, and each leaves one
        ' empty line behind.
        Assert.Equal("<html>" & vbCrLf & vbCrLf & "OPERATION_SECTIONS" & vbCrLf & vbCrLf & "</html>" & vbCrLf, t.MainBody)
        ' A template file that is not on the disk is reported through Exists.
        Assert.False(New ReportTemplate(Path.Combine(Folder, "tooldetailed.htm")).Exists)
    End Sub
End Class
