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

    ''' <summary>
    ''' Per-user registry key where the window keeps its options, such as ShowInTab, MRU and the
    ''' process folders. It is deleted in the constructor and in Dispose, so each test starts from
    ''' the defaults and leaves none behind.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\ProcessManager"
    ''' <summary>
    ''' Shared, so it outlives the separate instance that xUnit makes for each test: the sample's
    ''' rows are written at most once per test process.
    ''' </summary>
    Private Shared s_Seeded As Boolean
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Cmds As New Commands()

    ''' <summary>
    ''' Order matters: the rows are seeded before anything reads the knowledge base, and the
    ''' settings are cleared before Show reads them. The document is attached and opened last, so
    ''' the window finds the sample's features when it starts.
    ''' </summary>
    Public Sub New()
        Seed()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        ' What the host's installer writes: its folder, where the technology editor (023) finds
        ' the page layouts that the technology defaults need.
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/")
        ' The application is attached before Open, and the point wizard tests use the same order.
        CamHost.DocumentFile.Attach(App)
        ' Type.Missing leaves out the optional COM argument.
        App.Open(Sample("processmanager.xml"), Type.Missing)
    End Sub

    ''' <summary>
    ''' Disposing Cmds first lets the window write its settings before the key is deleted. Some
    ''' tests dispose Cmds themselves to read those settings, so here it is disposed a second time.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Cmds.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    ''' <summary>The sample's rows, written once per test run next to the other tests' rows.</summary>
    Private Shared Sub Seed()
        ' Runs on every call, before the flag is checked, so each test first calls
        ' KnowledgeBase.Ensure.
        KnowledgeBase.Ensure()
        If s_Seeded Then Return
        Using kb As New SqlConnection("server=" & KnowledgeBase.Server & ";database=CYBERIO;user id=cyberio;password=test;Encrypt=false")
            kb.Open()
            ' SqlCommand does not understand the GO batch separator, so the script is cut at every
            ' line that holds only GO. Multiline makes ^ and $ match at each line, so "A" GO "B"
            ' on three lines gives the pieces "A" and "B" with their line breaks.
            For Each part As String In Regex.Split(File.ReadAllText(Sample("processmanager.sql")), "^\s*GO\s*$", RegexOptions.Multiline)
                ' Blank pieces, such as the one after a final GO, are skipped, since a command
                ' with empty text cannot be executed.
                If part.Trim() = "" Then Continue For
                ' SQL Server error 2627 is a duplicate-key violation. Rows that an earlier run
                ' already inserted are left as they are, and any other SQL error still fails the
                ' test.
                Try
                    Using command As New SqlCommand(part, kb)
                        command.ExecuteNonQuery()
                    End Using
                Catch ex As SqlException When ex.Number = 2627
                End Try
            Next
        End Using
        ' Set only after every batch has run. If an exception escapes, the next test seeds again.
        s_Seeded = True
    End Sub

    ''' <summary>
    ''' Resolved from the test output folder one level up into stubs/Host/Samples; GetFullPath
    ''' removes the "..".
    ''' </summary>
    Private Shared Function Sample(ByVal name As String) As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private ReadOnly Property Doc As CamHost.HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    ''' <summary>
    ''' Read through the shared Commands.AddInApp, so it is only valid once Cmds.Show has run.
    ''' </summary>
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
        ' Show builds the window, and Window.Show makes it visible. The fixed size gives every run
        ' the same layout, which the drag test needs when it looks for empty space below the
        ' tree's last node.
        Cmds.Show(App)
        Window.Show()
        Window.Size = New Size(500, 700)
        ' Waits until the timer has filled Features, since the grid and the tree are empty before
        ' that.
        Pump(Function() Window.Features IsNot Nothing)
    End Sub

    ''' <summary>Runs the window's messages until the condition holds, at most ten seconds.</summary>
    Private Shared Sub Pump(ByVal condition As Func(Of Boolean))
        ' The stopwatch bounds the whole wait. The condition is checked after each DoEvents, so
        ' timer ticks and posted messages run first.
        Dim watch As Stopwatch = Stopwatch.StartNew()
        Do
            Application.DoEvents()
            If condition() Then Return
            ' A short sleep between passes, so the loop does not spin while waiting for the
            ' half-second timer.
            Threading.Thread.Sleep(20)
        Loop While watch.ElapsedMilliseconds < 10000
        ' Reached only when the condition never held within ten seconds of pumping.
        Throw New TimeoutException("The process manager did not get there in time.")
    End Sub

    ''' <summary>
    ''' Names come from the FeatureItem bound to each grid row, in grid order. They reflect what the
    ''' grid lists now, not the whole group.
    ''' </summary>
    Private Function GridNames() As String()
        Return Window.CustomGridFeatures.Rows.Cast(Of UltraGridRow)().Select(Function(r) CType(r.ListObject, FeatureItem).Name).ToArray()
    End Function

    Private Sub ActivateFeature(ByVal name As String)
        ' First throws if no row has that name. The caller must pass a name that is shown.
        Dim row As UltraGridRow = Window.CustomGridFeatures.Rows.Cast(Of UltraGridRow)().First(Function(r) CType(r.ListObject, FeatureItem).Name = name)
        ' The selection is replaced, not extended. ActiveRow is then set, and the tests rely on
        ' that change to put the feature's processes in the tree.
        Window.CustomGridFeatures.Selected.Rows.Clear()
        Window.CustomGridFeatures.Selected.Rows.Add(row)
        Window.CustomGridFeatures.ActiveRow = row
        ' Lets the handlers of the selection and active-row change run before the caller reads the
        ' tree.
        Application.DoEvents()
    End Sub

    ''' <summary>The process tree as lines, steps indented by two spaces.</summary>
    Private Function TreeLines() As String()
        Dim lines As New List(Of String)
        ' Only two levels are read: processes at the top, their steps below. A node whose Tag is
        ' of another type would make the cast fail.
        For Each p As TreeNode In Window.ProcessTree1.Nodes
            lines.Add(CType(p.Tag, ProcessItem).Name)
            For Each s As TreeNode In p.Nodes
                lines.Add("  " & CType(s.Tag, ProcessStepItem).Name)
            Next
        Next
        Return lines.ToArray()
    End Function

    Private Function ProcessNode(ByVal name As String) As TreeNode
        ' Searches only the processes the tree shows for the active feature, and throws if none
        ' has that name.
        Return Window.ProcessTree1.Nodes.Cast(Of TreeNode)().First(Function(n) CType(n.Tag, ProcessItem).Name = name)
    End Function


    ''' <summary>The technology editor (023) that the process tree opens a step's page with.</summary>
    Private ReadOnly Property TechEditor As BRIVORIO.TechEditor.Commands
        Get
            ' The private field m_TechEditor is read by reflection. If the field is renamed,
            ' GetField returns Nothing and this property fails with a NullReferenceException.
            Return CType(GetType(ProcessTree).GetField("m_TechEditor", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).GetValue(Window.ProcessTree1), BRIVORIO.TechEditor.Commands)
        End Get
    End Property

    ''' <summary>
    ''' Called with no nodes, it just clears the selection.
    ''' </summary>
    Private Sub SelectNodes(ByVal ParamArray nodes() As TreeNode)
        Window.ProcessTree1.SelectedNodes.Clear()
        For Each n As TreeNode In nodes
            Window.ProcessTree1.SelectedNodes.Add(n)
        Next
    End Sub

    Private Function PickSet() As Esprit.SelectionSet
        ' The selection set that the process manager keeps under its own name in the document.
        Return Doc.SelectionSets("ProcessManager")
    End Function

    <Fact>
    Public Sub ShowPutsTheWindowOnATabAndExitTellsTheHost()
        ShowProcessManager()
        ' After Show the tab collection holds a single tab, and it is read at index 1, so the
        ' collection counts from 1.
        Assert.Equal("Process Manager", App.HostProjectManager.HostPMTabs(1).Caption)
        ' Show records in the settings that the window was put on a tab.
        Assert.True(CBool(Registry.CurrentUser.OpenSubKey(SettingsKey).GetValue("ShowInTab")))
        Dim exits As Integer = 0
        AddHandler Cmds.OnProcessManagerExit, Sub(s, e) exits += 1
        ' The exit button must raise OnProcessManagerExit exactly once and remove its tab from the
        ' project manager.
        Window.ToolStripButtonExit.PerformClick()
        Assert.Equal(1, exits)
        Assert.Equal(0, App.HostProjectManager.HostPMTabs.Count)
    End Sub

    <Fact>
    Public Sub ListsTheGroupsFeaturesAndTheProcessesOfTheActiveOnesType()
        ShowProcessManager()
        ' The grid lists the group's features in order. The third, Pocket, has no feature type and
        ' shows an empty type name.
        Assert.Equal({"Outside contour", "Holes", "Pocket"}, GridNames())
        Assert.Equal({"Outside contour", "Hole row", ""}, Window.Features.Cast(Of FeatureItem)().Select(Function(f) f.FeatureTypeName).ToArray())
        ActivateFeature("Outside contour")
        ' Each process is followed by its steps, indented, as TreeLines writes them.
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
        ' Checking a process node makes it the process of the active feature, as the next
        ' assertions show for both features.
        ProcessNode("Rough and finish contour").Checked = True
        ActivateFeature("Holes")
        ProcessNode("Drill holes").Checked = True
        Assert.Equal({"Rough and finish contour", "Drill holes", ""}, Window.Features.Cast(Of FeatureItem)().Select(Function(f) f.Process).ToArray())
        ' Lets the grid repaint its Process column before the cells are read.
        Application.DoEvents()
        Assert.Equal({"Rough and finish contour", "Drill holes", ""}, Window.CustomGridFeatures.Rows.Cast(Of UltraGridRow)().Select(Function(r) CStr(r.Cells("Process").Text)).ToArray())
        Dim before As Integer = Doc.Operations.Count
        Window.ToolStripButtonApply.PerformButtonClick()
        ' Only the operations that Apply added are kept, in the order they were created.
        Dim ops = Doc.Operations.Cast(Of Esprit.Operation)().Skip(before).ToArray()
        ' The steps in their order, each on its feature, with the step's values.
        Assert.Equal({274, 274, 173}, ops.Select(Function(o) CInt(o.Technology.TechnologyType)).ToArray())
        Assert.Equal({13, 13, 14}, ops.Select(Function(o) CInt(CType(o.Feature, Esprit.GraphicObject).Key)).ToArray())
        Assert.Equal({"4", "5", "12"}, ops.Select(Function(o) CStr(o.Technology.ParameterByClCode(600).Value)).ToArray())
        Assert.Equal("DR6", CStr(ops(2).Technology.ParameterByClCode(498).Value))
    End Sub

    <Fact>
    Public Sub RemovedFeaturesLeaveThePickSetAndPicksAndRefreshBringThemBack()
        ShowProcessManager()
        ActivateFeature("Pocket")
        ' Deleting a feature removes it from the grid and from the process manager's selection
        ' set. Chain 15 is the Pocket.
        Window.Fea_ToolStrip_Delete.PerformClick()
        Assert.Equal({"Outside contour", "Holes"}, GridNames())
        Assert.False(CType(PickSet(), CamHost.HostSelectionSet).Contains(Doc.FeatureChains("15")))
        ' The process manager's set is the document's active one: what the user picks is listed.
        Assert.Same(PickSet(), Doc.ActiveSelectionSet)
        ' Adding to the set from outside the window lists the feature again, so the grid follows
        ' the set's changes.
        PickSet().Add(Doc.FeatureChains("15"), Nothing)
        Assert.Equal({"Outside contour", "Holes", "Pocket"}, GridNames())
        ' Removing point feature 14 drops Holes from the grid in the same way.
        PickSet().Remove(Doc.FeaturePtops("14"))
        Assert.Equal({"Outside contour", "Pocket"}, GridNames())
        ' Refresh lists the group again.
        Window.Fea_ToolStrip_RefreshAll.PerformClick()
        Assert.Equal({"Outside contour", "Holes", "Pocket"}, GridNames())
    End Sub

    <Fact>
    Public Sub NewFeatureTypeNamesTheFeatureAndAKnownTypesSaveIsRefusedWithoutTheLicence()
        ShowProcessManager()
        ActivateFeature("Pocket")
        ' The callback ignores every form that is not the feature-type dialog. That dialog is
        ' filled in and closed with its own OK button.
        Using answers As New Dialogs(DialogResult.OK, Sub(f)
                                                          Dim d = TryCast(f, frmEditFeatureType)
                                                          If d Is Nothing Then Return
                                                          d.TextBoxName.Text = "Round pocket"
                                                          d.TextBoxExpression.Text = "True"
                                                          d.ButtonOK.PerformClick()
                                                      End Sub)
            Window.Fea_ToolStrip_NewFeaType.PerformClick()
        End Using
        ' Index 2 is the Pocket, the third feature in grid order.
        Dim pocket As FeatureItem = Window.Features(2)
        Assert.Equal("Round pocket", pocket.FeatureTypeName)
        ' A type the knowledge base does not hold yet is kept unsaved.
        Assert.True(pocket.Dirty)
        ' The new type lives only in memory: no row of that name exists in the knowledge base.
        Assert.Equal(0, KnowledgeBase.Query("SELECT * FROM tblFeatureType WHERE fldName_tblFeatureType = 'Round pocket'").Rows.Count)
        ' A known type is saved over its row, which the licence refuses: the stored name stays.
        Dim contour As FeatureItem = Window.Features(0)
        ' The stored type is renamed only in memory and marked dirty, so that saving it writes
        ' over its row.
        contour.CYBERIOFeatureType.Name = "Renamed contour"
        contour.Dirty = True
        Using answers As New Dialogs(DialogResult.OK)
            ' ThrowsAny is used because the refusal is only checked as some exception, not a given
            ' type.
            Assert.ThrowsAny(Of Exception)(Function() contour.SaveFeatureTypeToCYBERIO())
        End Using
        ' The row, found by its identifier, still holds the sample's name.
        Assert.Equal("Outside contour", CStr(KnowledgeBase.Query("SELECT fldName_tblFeatureType FROM tblFeatureType WHERE fldpkNameIdentifierID_tblFeatureType = '5a1c0d3e-0000-4000-8000-000000000011'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub NewProcessFromItsDialogIsTheFeaturesChosenProcess()
        ShowProcessManager()
        ActivateFeature("Pocket")
        ' Only the process dialog is answered, with a name and its OK button.
        Using answers As New Dialogs(DialogResult.OK, Sub(f)
                                                          Dim d = TryCast(f, frmAddEditProcessItem)
                                                          If d Is Nothing Then Return
                                                          d.TextBoxName.Text = "Circle pocket"
                                                          d.ButtonOK.PerformClick()
                                                      End Sub)
            Window.Proc_ToolStrip_NewProcess.PerformClick()
        End Using
        Assert.Equal({"Circle pocket"}, TreeLines())
        ' The new process becomes the chosen process of the active feature.
        Assert.Equal("Circle pocket", Window.Features(2).Process)
        ' Cancel makes none.
        Using answers As New Dialogs(DialogResult.OK, Sub(f)
                                                          Dim d = TryCast(f, frmAddEditProcessItem)
                                                          ' Cancel on the same dialog adds no node, so the
                                                          ' tree keeps its single process.
                                                          If d IsNot Nothing Then d.ButtonCancel.PerformClick()
                                                      End Sub)
            Window.Proc_ToolStrip_NewProcess.PerformClick()
        End Using
        Assert.Equal({"Circle pocket"}, TreeLines())
    End Sub

    <Fact>
    Public Sub AddStepMenusStayBehindTheOptionsAndANewStepComesFromItsPage()
        ShowProcessManager()
        ' The host refuses every option: no technology is offered, in any machining mode.
        Assert.All(Window.Proc_ToolStrip_ProcSteps.DropDownItems.Cast(Of ToolStripItem)(), Sub(i) Assert.Empty(CType(i, ToolStripMenuItem).DropDownItems))
        ' After switching to turning, every top-level item of the menu is hidden.
        Doc.MachiningMode = EspritConstants.espMachiningMode.espMachiningModeTurning
        Assert.All(Window.Proc_ToolStrip_ProcSteps.DropDownItems.Cast(Of ToolStripItem)(), Sub(i) Assert.False(i.Available))
        ' A technology as a menu item would give it: its page opens, OK adds the step.
        ActivateFeature("Pocket")
        Using answers As New Dialogs(DialogResult.OK)
            ' AddNewTechnology is called directly with the same type as the drill step in the
            ' sample. Pressing the page's OK adds the step, and no message may be shown.
            Window.ProcessTree1.AddNewTechnology(173)
            TechEditor.TechHandler.TechPage.OK()
            Assert.Empty(answers.Shown)
        End Using
        ' Pocket had no processes, so adding the step also makes one process to hold it.
        Assert.Equal(1, Window.Features(2).ProcessItems.Count)
        Assert.Equal(173, CInt(Window.Features(2).ProcessItems(0).ProcessStepItems.Single().Technology.TechnologyType))
    End Sub

    <Fact>
    Public Sub EditStepKeepsThePagesValuesOnOKAndRestoresThemOnCancel()
        ShowProcessManager()
        ActivateFeature("Holes")
        Dim drill As TreeNode = ProcessNode("Drill holes").Nodes(0)
        Dim stepItem As ProcessStepItem = CType(drill.Tag, ProcessStepItem)
        SelectNodes(drill)
        ' The test changes the step's own technology while the page is open. Closing the page with
        ' ExitDialog restores the value the step had before.
        Window.Proc_ToolStrip_Edit.PerformClick()
        stepItem.Technology.ParameterByClCode(600).Value = 20.0
        TechEditor.TechHandler.TechPage.ExitDialog()
        Assert.Equal("12", CStr(stepItem.Technology.ParameterByClCode(600).Value))
        Window.Proc_ToolStrip_Edit.PerformClick()
        ' The page edits EditTechnology. Only OK carries its value back into the step and marks
        ' the step dirty.
        TechEditor.TechHandler.EditTechnology.ParameterByClCode(600).Value = 15.0
        TechEditor.TechHandler.TechPage.OK()
        ' The step is read from the tree again rather than reused, so the check holds even if OK
        ' leaves a new object in the node.
        stepItem = CType(ProcessNode("Drill holes").Nodes(0).Tag, ProcessStepItem)
        Assert.Equal(15.0, CDbl(stepItem.Technology.ParameterByClCode(600).Value))
        Assert.True(stepItem.Dirty)
    End Sub

    <Fact>
    Public Sub StepsAreSavedToAProcessFileAndOpenedAsANewProcess()
        ShowProcessManager()
        ActivateFeature("Outside contour")
        Dim rough As TreeNode = ProcessNode("Rough and finish contour")
        SelectNodes(rough.Nodes(0), rough.Nodes(1))
        ' A unique temp name, so runs never share a file; it is deleted in Finally.
        Dim file As String = Path.Combine(Path.GetTempPath(), "pm-test-" & Guid.NewGuid().ToString("N") & ".prc")
        Try
            ' Save writes the two selected steps. Open then adds them under a new process named
            ' "From file".
            Window.ProcessTree1.Save(file)
            Assert.True(IO.File.Exists(file))
            SelectNodes()
            Window.ProcessTree1.Open(file, "From file")
            ' Opened steps are named after their technology, not their former step names. The
            ' lines after "From file" are its two steps.
            Assert.Equal({"  espTechMillContour1", "  espTechMillContour1"}, TreeLines().SkipWhile(Function(l) l <> "From file").Skip(1).Take(2).ToArray())
            Assert.Equal("4", CStr(CType(ProcessNode("From file").Nodes(0).Tag, ProcessStepItem).Technology.ParameterByClCode(600).Value))
            ' The folders are kept for the next dialogs, in the registry once the window closes.
            Cmds.Dispose()
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(SettingsKey)
                Assert.Equal(Path.GetDirectoryName(file), CStr(key.GetValue("OpenProcessFolder")))
                Assert.Equal(Path.GetDirectoryName(file), CStr(key.GetValue("SaveProcessFolder")))
            End Using
        Finally
            IO.File.Delete(file)
        End Try
    End Sub

    <Fact>
    Public Sub StepsMoveAndAreDeletedAfterTheQuestion()
        ShowProcessManager()
        ActivateFeature("Outside contour")
        Dim rough As TreeNode = ProcessNode("Rough and finish contour")
        SelectNodes(rough.Nodes(1))
        ' MoveUp on the second step swaps the process's two steps.
        Window.ProcessTree1.MoveUp()
        Assert.Equal({"Finish contour", "Rough contour"}, CType(rough.Tag, ProcessItem).ProcessStepItems.Select(Function(i) i.Name).ToArray())
        ' Dragged over the empty space below the last node, the step has nowhere to go.
        Dim tree As ProcessTree = Window.ProcessTree1
        ' A point 5 pixels above the bottom of the client area. The window's fixed size leaves it
        ' below the last node, and the next assertion checks this.
        Dim below As Point = New Point(5, tree.ClientSize.Height - 5)
        Assert.Null(tree.GetNodeAt(below))
        Dim onScreen As Point = tree.PointToScreen(below)
        Dim drag As New DragEventArgs(New DataObject(tree.SelectedNodes), 0, onScreen.X, onScreen.Y, DragDropEffects.All, DragDropEffects.Move)
        ' OnDragOver is protected, so it is invoked by reflection. The event starts at Move, and
        ' the handler must lower it to None where there is no target.
        GetType(Control).GetMethod("OnDragOver", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {drag})
        Assert.Equal(DragDropEffects.None, drag.Effect)
        SelectNodes(ProcessNode("Rough and finish contour").Nodes(0))
        ' No: nothing goes. Yes, then No for the knowledge base: only from the tree.
        Using answers As New Dialogs(DialogResult.No)
            Window.Proc_ToolStrip_Delete.PerformClick()
            Assert.Single(answers.Shown)
        End Using
        Assert.Equal(2, ProcessNode("Rough and finish contour").Nodes.Count)
        Using answers As New Dialogs(DialogResult.Yes)
            Window.Proc_ToolStrip_Delete.PerformClick()
        End Using
        Assert.Equal({"Rough contour"}, CType(ProcessNode("Rough and finish contour").Tag, ProcessItem).ProcessStepItems.Select(Function(i) i.Name).ToArray())
        ' Dropped on another process's node, the step goes at its end: with Ctrl a copy, then moved.
        Dim target As TreeNode = ProcessNode("Contour in one pass")
        ' The WinForms node under the IntegralUI node is found by its Tag. Its bounds give a
        ' screen point 5 pixels in from the row's left, at half its height.
        Dim row As Windows.Forms.TreeNode = CType(tree, Windows.Forms.TreeView).Nodes.Cast(Of Windows.Forms.TreeNode)().First(Function(r) r.Tag Is target)
        onScreen = tree.PointToScreen(New Point(row.Bounds.X + 5, row.Bounds.Y + row.Bounds.Height \ 2))
        Dim roughStep As ProcessStepItem = CType(ProcessNode("Rough and finish contour").Nodes(0).Tag, ProcessStepItem)
        ' In DragEventArgs.KeyState, 8 is the Ctrl bit. The first pass copies the step and the
        ' second, with no keys, moves it. After the copy the original is still first in its
        ' process, so reselecting it moves that same object.
        For Each keys As Integer In {8, 0}
            SelectNodes(ProcessNode("Rough and finish contour").Nodes(0))
            ' The effect starts at None, so it is OnDragOver that decides copy or move before
            ' OnDragDrop acts.
            drag = New DragEventArgs(New DataObject(tree.SelectedNodes), keys, onScreen.X, onScreen.Y, DragDropEffects.All, DragDropEffects.None)
            GetType(Control).GetMethod("OnDragOver", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {drag})
            GetType(Control).GetMethod("OnDragDrop", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {drag})
        Next
        Dim one As ProcessItem = CType(target.Tag, ProcessItem)
        Assert.Equal({"Contour", "Rough contour", "Rough contour"}, one.ProcessStepItems.Select(Function(i) i.Name).ToArray())
        Assert.Empty(CType(ProcessNode("Rough and finish contour").Tag, ProcessItem).ProcessStepItems)
        ' The moved step is the same object and keeps its identifier. The copy gets a new
        ' identifier and is tied to the target by both ProcessId and Parent.
        Assert.Same(roughStep, one.ProcessStepItems(2))
        Assert.Equal(New Guid("5a1c0d3e-0000-4000-8000-000000000041"), roughStep.Id)
        Dim copied As ProcessStepItem = one.ProcessStepItems(1)
        Assert.NotEqual(roughStep.Id, copied.Id)
        Assert.Equal(one.Id, copied.CYBERIOProcessStep.ProcessId)
        Assert.Same(one, copied.Parent)
        ' The copy carries the technology values of the step it came from.
        Assert.Equal("4", CStr(copied.Technology.Item("600").Value))
        ' The moved step, deleted, leaves the process it went to.
        SelectNodes(target.Nodes(2))
        Using answers As New Dialogs(DialogResult.Yes)
            Window.Proc_ToolStrip_Delete.PerformClick()
        End Using
        Assert.Equal({"Contour", "Rough contour"}, one.ProcessStepItems.Select(Function(i) i.Name).ToArray())
    End Sub

    <Fact>
    Public Sub SavingProcessesToTheKnowledgeBaseIsRefusedWithoutRights()
        ShowProcessManager()
        ActivateFeature("Outside contour")
        ' The process is renamed through its edit dialog, then saving is attempted while every
        ' other message is answered OK.
        SelectNodes(ProcessNode("Contour in one pass"))
        Using answers As New Dialogs(DialogResult.OK, Sub(f)
                                                          Dim d = TryCast(f, frmAddEditProcessItem)
                                                          If d Is Nothing Then Return
                                                          d.TextBoxName.Text = "Contour renamed"
                                                          d.ButtonOK.PerformClick()
                                                      End Sub)
            Window.Proc_ToolStrip_Edit.PerformClick()
            Window.Proc_ToolStrip_SaveCYBERIOChanges.PerformClick()
        End Using
        ' With the knowledge base's security switched off nobody holds the right to update a
        ' process: it stays as edited and unsaved.
        Assert.True(CType(ProcessNode("Contour renamed").Tag, ProcessItem).Dirty)
        ' The row, found by its identifier, keeps the old name.
        Assert.Equal("Contour in one pass", CStr(KnowledgeBase.Query("SELECT fldName_tblProcess FROM tblProcess WHERE fldpkNameIdentifierID_tblProcess = '5a1c0d3e-0000-4000-8000-000000000032'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub ShownAsAFloatingWindowWhenTheSettingSaysSo()
        ' ShowInTab of 0, written before Show, makes a floating topmost window instead of a tab.
        Registry.CurrentUser.CreateSubKey(SettingsKey).SetValue("ShowInTab", 0)
        ShowProcessManager()
        Assert.Equal(0, App.HostProjectManager.HostPMTabs.Count)
        Assert.True(Window.TopMost)
        Assert.Equal("Process Manager", Window.Text)
        Assert.Equal({"Outside contour", "Holes", "Pocket"}, GridNames())
    End Sub

    <Fact>
    Public Sub RecentProcessFilesKeepTheirOrderFromOneSessionToTheNext()
        ' Two empty files that exist while the window reads the list. The Finally block deletes
        ' them whatever the outcome.
        Dim newest As String = Path.Combine(Path.GetTempPath(), "pm-test-" & Guid.NewGuid().ToString("N") & ".prc")
        Dim older As String = Path.Combine(Path.GetTempPath(), "pm-test-" & Guid.NewGuid().ToString("N") & ".prc")
        Try
            IO.File.WriteAllText(newest, "")
            IO.File.WriteAllText(older, "")
            ' The MRU value joins the paths with "|", newest first.
            Registry.CurrentUser.CreateSubKey(SettingsKey).SetValue("MRU", newest & "|" & older)
            ShowProcessManager()
            Assert.Equal({newest, older}, Window.Proc_ToolStrip_Open.DropDownItems.Cast(Of ToolStripItem)().Select(Function(i) i.Text).ToArray())
            ' Disposing writes the list back in the same order.
            Cmds.Dispose()
            Using key As RegistryKey = Registry.CurrentUser.OpenSubKey(SettingsKey)
                Assert.Equal(newest & "|" & older, CStr(key.GetValue("MRU")))
            End Using
        Finally
            IO.File.Delete(newest)
            IO.File.Delete(older)
        End Try
    End Sub

    <Fact>
    Public Sub TheKeyValuesUnderTheKnowledgeBasePropertyAreTheFeaturesValues()
        ' As the knowledge-base extension (058) writes them: CYBERIO_Key{key id} holding the value's id.
        Dim kb As EspritProperties.CustomProperties = CType(Doc.FeatureChains("13").CustomProperties.ItemByEnumeration(EspritProperties.espReservedCustomPropertyType.espCPFreeForm1), EspritProperties.CustomProperties)
        ' The property name carries the key identifier in braces and its value carries the value
        ' identifier. GetValueIds must return that value as a Guid.
        kb.Add("CYBERIO_Key{5a1c0d3e-0000-4000-8000-0000000000f1}", "Material", EspritConstants.espPropertyType.espPropertyTypeString, "5a1c0d3e-0000-4000-8000-0000000000f2")
        ShowProcessManager()
        Dim contour As FeatureItem = Window.Features.Cast(Of FeatureItem)().First(Function(f) f.Name = "Outside contour")
        Assert.Equal({New Guid("5a1c0d3e-0000-4000-8000-0000000000f2")}, contour.GetValueIds())
    End Sub

    <Fact>
    Public Sub ApplyToAllPutsTheProcessOnEveryFeatureOfTheSameKind()
        ShowProcessManager()
        ActivateFeature("Outside contour")
        SelectNodes(ProcessNode("Contour in one pass"))
        ' Apply to all gives the selected process to every feature of the same kind as the active
        ' one.
        Window.Proc_ToolStrip_ApplyToAll.PerformClick()
        ' The pocket is a chain too; the holes are not.
        Assert.Equal({"Contour in one pass", "", "Contour in one pass"}, Window.Features.Cast(Of FeatureItem)().Select(Function(f) f.Process).ToArray())
        Dim before As Integer = Doc.Operations.Count
        Window.ToolStripButtonApply.PerformButtonClick()
        ' Operations are made only on chains 13 and 15; point feature 14 gets none.
        Assert.Equal({13, 15}, Doc.Operations.Cast(Of Esprit.Operation)().Skip(before).Select(Function(o) CInt(CType(o.Feature, Esprit.GraphicObject).Key)).ToArray())
    End Sub

    <Fact>
    Public Sub ACopiedProcessIsPastedWithItsStepsUnderAFreeName()
        ShowProcessManager()
        ActivateFeature("Outside contour")
        SelectNodes(ProcessNode("Rough and finish contour"))
        Window.ToolStripMenuItemCopy.PerformClick()
        ' Pasted with the holes selected too: each feature's process gets steps of its own.
        Window.CustomGridFeatures.Selected.Rows.Add(Window.CustomGridFeatures.Rows(1))
        Window.ToolStripMenuItemPaste.PerformClick()
        ' The name is taken, so the pasted process is named with "(1)" added.
        Assert.Equal({"Rough and finish contour(1)", "  espTechMillContour1", "  espTechMillContour1"}, TreeLines().SkipWhile(Function(l) l <> "Rough and finish contour(1)").Take(3).ToArray())
        ' The last process of each of the first two features is the pasted one.
        Dim pasted As ProcessItem() = Window.Features.Cast(Of FeatureItem)().Take(2).Select(Function(f) f.ProcessItems.Cast(Of ProcessItem)().Last()).ToArray()
        Assert.Equal({"Rough and finish contour(1)", "Rough and finish contour(1)"}, pasted.Select(Function(p) p.Name).ToArray())
        ' Every pasted step points at its own process through ProcessId and Parent, and each
        ' feature gets its own step objects.
        Assert.All(pasted, Sub(p) Assert.All(p.ProcessStepItems, Sub(s) Assert.Equal({p.Id, p.Id}, {s.CYBERIOProcessStep.ProcessId, s.Parent.Id})))
        Assert.NotSame(pasted(0).ProcessStepItems(0), pasted(1).ProcessStepItems(0))
        ' The steps keep the copied steps' technologies.
        Assert.Equal({"EM10 4", "EM10 5"}, pasted(1).ProcessStepItems.Select(Function(s) s.ToolId & " " & CStr(s.Technology.Item("600").Value)).ToArray())
    End Sub

    <Fact>
    Public Sub WithTheRightsToSaveTheKnowledgeBasesLicenceRefusesTheSteps()
        ShowProcessManager()
        Dim user As String = BRIVORIO.KBMDAL.Database.SecurityUtilities.GetUsername()
        Dim ds As New BRIVORIO.KBMDAL.DataSets.Security.dsSecurity()
        ds.FillAll(True)
        ' Earlier rows for the current user are deleted, so the user is left with a single row
        ' that grants All rights in the process knowledge-base manager.
        For Each row As BRIVORIO.KBMDAL.DataSets.Security.dsSecurity.tblDatabaseUsersRow In ds.tblDatabaseUsers.Select("UserName = '" & user & "'")
            row.Delete()
        Next
        ds.tblDatabaseUsers.AddtblDatabaseUsersRow(user, ds.tblDatabaseRights.FindById(BRIVORIO.KBMDAL.Database.SecurityUtilities.UserPermission.All), ds.tblApplication.FindById(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager))
        ds.UpdateAll(True, False)
        ' Security is switched on only for this test. The Finally block switches it off again, and
        ' the other tests run with it off.
        BRIVORIO.KBMDAL.Database.SecurityUtilities.SetSecurityStatus(True)
        Try
            ActivateFeature("Holes")
            Dim drill As TreeNode = ProcessNode("Drill holes").Nodes(0)
            ' The step is forced dirty so that saving tries to write it.
            CType(drill.Tag, ProcessStepItem).Dirty = True
            SelectNodes(drill)
            Using answers As New Dialogs(DialogResult.OK)
                Window.Proc_ToolStrip_SaveCYBERIOChanges.PerformClick()
                ' The refusal shows at least one message, and the step stays dirty.
                Assert.NotEmpty(answers.Shown)
            End Using
            Assert.True(CType(drill.Tag, ProcessStepItem).Dirty)
        Finally
            BRIVORIO.KBMDAL.Database.SecurityUtilities.SetSecurityStatus(False)
        End Try
    End Sub

    <Fact>
    Public Sub TheProcessDialogCountsWhatTheRuleMayStillTakeAndWritesOnlyOnOK()
        Dim process As New ProcessItem(New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process(Guid.NewGuid(), "Pocket", "", 71, "True", Guid.Empty, New List(Of Guid)))
        ' With True the dialog titles itself Edit Process.
        Using dialog As New frmAddEditProcessItem(process, True)
            dialog.Show()
            Assert.Equal("Edit Process", dialog.Text)
            ' The counter is 250 minus the rule's length: "True" gives 246, and 260 characters
            ' give -10.
            Assert.StartsWith("246 ", dialog.LabelMaxChars.Text)
            dialog.TextBoxExpression.Text = New String("x"c, 260)
            Assert.StartsWith("-10 ", dialog.LabelMaxChars.Text)
            ' A negative count colours the label LightCoral.
            Assert.Equal(Color.LightCoral, dialog.LabelMaxChars.BackColor)
            dialog.TextBoxName.Text = "Round pocket"
            ' Reset restores every field from the process. That includes the rule, which is why
            ' "True" is written on OK and the long text is not.
            dialog.ButtonReset.PerformClick()
            Assert.Equal("Pocket", dialog.TextBoxName.Text)
            dialog.TextBoxName.Text = "Round pocket"
            dialog.TextBoxDescription.Text = "Two passes"
            dialog.ButtonOK.PerformClick()
        End Using
        ' Only OK writes the name, description and rule into the process.
        Assert.Equal({"Round pocket", "Two passes", "True"}, {process.Name, process.CYBERIOProcess.Description, process.CYBERIOProcess.RecognitionRule})
    End Sub

End Class
