Imports System.Data.SqlClient
Imports System.IO
Imports System.Text.RegularExpressions
Imports BRIVORIO.ProcessManager
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Xunit
Imports TreeNode = LidorSystems.IntegralUI.Lists.TreeNode

''' <summary>
''' The process manager (018) as the host joins it: the host stand-in's application opens the
''' sample document stubs/Host/Samples/processmanager.xml (its part type and two features with
''' their feature types in the group, a third without one), the knowledge base holds the sample's
''' rows (processmanager.sql), Commands.Show(App) puts the window on a project-manager tab, and
''' the tests use its grid, tree, toolbars and dialogs as its user does.
''' </summary>
<Collection("Registry")>
Public Class ProcessManagerTests
    Implements IDisposable

    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\ProcessManager"
    Private Shared s_Seeded As Boolean
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Cmds As New Commands()

    Public Sub New()
        Seed()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        ' What the host's installer writes: its folder, where the technology editor (023) finds
        ' the page layouts that the technology defaults need.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/")
        CamHost.DocumentFile.Attach(App)
        App.Open(Sample("processmanager.xml"), Type.Missing)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cmds.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    ''' <summary>The sample's rows, written once per test run next to the other tests' rows.</summary>
    Private Shared Sub Seed()
        KnowledgeBase.Ensure()
        If s_Seeded Then Return
        Using kb As New SqlConnection("server=" & KnowledgeBase.Server & ";database=CYBERIO;user id=cyberio;password=test;Encrypt=false")
            kb.Open()
            For Each part As String In Regex.Split(File.ReadAllText(Sample("processmanager.sql")), "^\s*GO\s*$", RegexOptions.Multiline)
                If part.Trim() = "" Then Continue For
                Try
                    Using command As New SqlCommand(part, kb)
                        command.ExecuteNonQuery()
                    End Using
                Catch ex As SqlException When ex.Number = 2627
                End Try
            Next
        End Using
        s_Seeded = True
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private ReadOnly Property Doc As CamHost.HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    Private ReadOnly Property Window As frmPMWindow
        Get
            Return Commands.AddInApp.PMTab.PMWindow
        End Get
    End Property

    ''' <summary>
    ''' Shows the process manager as the host does and lets its window finish its start (it
    ''' fills the grid from a timer half a second after it is made).
    ''' </summary>
    Private Sub ShowProcessManager()
        Cmds.Show(App)
        Window.Show()
        Window.Size = New Size(500, 700)
        Pump(Function() Window.Features IsNot Nothing)
    End Sub

    ''' <summary>Runs the window's messages until the condition holds, at most ten seconds.</summary>
    Private Shared Sub Pump(ByVal condition As Func(Of Boolean))
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return
            Threading.Thread.Sleep(20)
        Loop While watch.ElapsedMilliseconds < 10000
        Throw New TimeoutException("The process manager did not get there in time.")
    End Sub

    Private Function GridNames() As String()
        Return Window.CustomGridFeatures.Rows.Cast(Of UltraGridRow)().Select(Function(r) CType(r.ListObject, FeatureItem).Name).ToArray()
    End Function

    Private Sub ActivateFeature(ByVal name As String)
        Dim row As UltraGridRow = Window.CustomGridFeatures.Rows.Cast(Of UltraGridRow)().First(Function(r) CType(r.ListObject, FeatureItem).Name = name)
        Window.CustomGridFeatures.Selected.Rows.Clear()
        Window.CustomGridFeatures.Selected.Rows.Add(row)
        Window.CustomGridFeatures.ActiveRow = row
        Application.DoEvents()
    End Sub

    ''' <summary>The process tree as lines, steps indented by two spaces.</summary>
    Private Function TreeLines() As String()
        Dim lines As New List(Of String)
        For Each p As TreeNode In Window.ProcessTree1.Nodes
            lines.Add(CType(p.Tag, ProcessItem).Name)
            For Each s As TreeNode In p.Nodes
                lines.Add("  " & CType(s.Tag, ProcessStepItem).Name)
            Next
        Next
        Return lines.ToArray()
    End Function

    Private Function ProcessNode(ByVal name As String) As TreeNode
        Return Window.ProcessTree1.Nodes.Cast(Of TreeNode)().First(Function(n) CType(n.Tag, ProcessItem).Name = name)
    End Function

    <Fact>
    Public Sub ShowPutsTheWindowOnATabAndExitTellsTheHost()
        ShowProcessManager()
        Assert.Equal("Process Manager", App.HostProjectManager.HostPMTabs(1).Caption)
        Assert.True(CBool(Registry.CurrentUser.OpenSubKey(SettingsKey).GetValue("ShowInTab")))
        Dim exits As Integer = 0
        AddHandler Cmds.OnProcessManagerExit, Sub(s, e) exits += 1
        Window.ToolStripButtonExit.PerformClick()
        Assert.Equal(1, exits)
        Assert.Equal(0, App.HostProjectManager.HostPMTabs.Count)
    End Sub

    <Fact>
    Public Sub ListsTheGroupsFeaturesAndTheProcessesOfTheActiveOnesType()
        ShowProcessManager()
        Assert.Equal({"Outside contour", "Holes", "Pocket"}, GridNames())
        Assert.Equal({"Outside contour", "Hole row", ""}, Window.Features.Cast(Of FeatureItem)().Select(Function(f) f.FeatureTypeName).ToArray())
        ActivateFeature("Outside contour")
        Assert.Equal({"Contour in one pass", "  Contour", "Rough and finish contour", "  Rough contour", "  Finish contour"}, TreeLines())
        ActivateFeature("Holes")
        Assert.Equal({"Drill holes", "  Drill"}, TreeLines())
        ' A feature of no type has no processes.
        ActivateFeature("Pocket")
        Assert.Empty(TreeLines())
    End Sub

    <Fact>
    Public Sub ApplyCreatesTheCheckedProcessesStepsAsOperations()
        ShowProcessManager()
        ActivateFeature("Outside contour")
        ProcessNode("Rough and finish contour").Checked = True
        ActivateFeature("Holes")
        ProcessNode("Drill holes").Checked = True
        Assert.Equal({"Rough and finish contour", "Drill holes", ""}, Window.Features.Cast(Of FeatureItem)().Select(Function(f) f.Process).ToArray())
        Dim before As Integer = Doc.Operations.Count
        Window.ToolStripButtonApply.PerformButtonClick()
        Dim ops = Doc.Operations.Cast(Of Esprit.Operation)().Skip(before).ToArray()
        ' The steps in their order, each on its feature, with the step's values.
        Assert.Equal({274, 274, 173}, ops.Select(Function(o) CInt(o.Technology.TechnologyType)).ToArray())
        Assert.Equal({13, 13, 14}, ops.Select(Function(o) CInt(CType(o.Feature, Esprit.GraphicObject).Key)).ToArray())
        Assert.Equal({"4", "5", "12"}, ops.Select(Function(o) CStr(o.Technology.ParameterByClCode(600).Value)).ToArray())
        Assert.Equal("DR6", CStr(ops(2).Technology.ParameterByClCode(498).Value))
    End Sub

End Class
