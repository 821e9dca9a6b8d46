Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.CadFeatureTree
Imports CamHost
Imports TreeNode = LidorSystems.IntegralUI.Lists.TreeNode
Imports Microsoft.Win32
Imports Xunit

' 051: the CAD feature tree as the host starts it (Commands.Show with the application) on the host
' stand-in's document stubs/Host/Samples/cadfeatures.xml: its tab in the project manager, the
' tree of CAD files and features, the selection shared with the document's group, the CAD file
' links, the planes, work coordinates, points and axes made from features, and its options.
<Collection("Registry")>
Public Class CadFeatureTreeTests
    Implements IDisposable

    ''' <summary>
    ''' The add-in's options are kept under this key; it is deleted before and after each test so
    ''' that saved options never carry into the next test.
    ''' </summary>
    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\CadFeatureTree"
    Private ReadOnly App As New HostApplication()
    ''' <summary>
    ''' Show starts the tree on the application, and Dispose ends the add-in, which writes the
    ''' settings to the key; one test calls Dispose early to read them.
    ''' </summary>
    Private ReadOnly Cmds As New Commands()

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test starts from a cleared key, a freshly
    ''' opened sample document and a newly shown tree.
    ''' </summary>
    Public Sub New()
        ' With False as its second argument, the delete does nothing when the key is absent, as on
        ' a first run.
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        DocumentFile.Attach(App)
        ' The sample is found one folder above the test output folder, under stubs/Host/Samples,
        ' so that folder layout must hold; Type.Missing leaves the second argument unset.
        App.Open(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", "cadfeatures.xml")), Type.Missing)
        Cmds.Show(App)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Cmds.Dispose()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
    End Sub

    Private ReadOnly Property Doc As HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    ''' <summary>
    ''' The tree is reached through the shared Commands.AddInApp, not through Cmds, so it is only
    ''' there after Show has run.
    ''' </summary>
    Private ReadOnly Property Tree As FXTree
        Get
            Return Commands.AddInApp.FXWindow.FXTree1
        End Get
    End Property

    ''' <summary>
    ''' First throws when no node has the text, so a misspelt caption fails at lookup; two nodes are
    ''' captioned bracket, and this returns the first in AllNodes order, the top-level file.
    ''' </summary>
    Private Function Node(ByVal text As String) As TreeNode
        Return Tree.AllNodes.First(Function(n) n.Text = text)
    End Function

    ''' <summary>The tree as indented lines, two spaces a level.</summary>
    Private Function Lines() As String()
        ' For example, Boss-Extrude1 under the inner bracket under the top bracket has depth 2 and
        ' so becomes four spaces and its text.
        Return Tree.AllNodes.Select(Function(n) New String(" "c, 2 * Depth(n)) & n.Text).ToArray()
    End Function

    Private Shared Function Depth(ByVal n As TreeNode) As Integer
        ' The count climbs the parents to a root: a root gives 0, its child 1, and so on.
        Return If(n.Parent Is Nothing, 0, 1 + Depth(n.Parent))
    End Function

    Private Function Face(ByVal tag As Integer) As Object
        ' The search runs over the entities of all solids and returns the first with the tag;
        ' First throws when no entity has it.
        Return Doc.HostSolids.Cast(Of HostSolid)().SelectMany(Function(s) s.Entities).First(Function(e) e.Tag = tag)
    End Function

    ''' <summary>
    ''' The selection is cleared first so it holds exactly this one node; because Node takes the
    ''' first match, Select1 with bracket picks the top-level file.
    ''' </summary>
    Private Function Select1(ByVal text As String) As TreeNode
        Tree.SelectedNodes.Clear()
        Dim n = Node(text)
        Tree.SelectedNodes.Add(n)
        Return n
    End Function

    <Fact>
    Public Sub ShowPutsTheTreeOfCadFilesAndFeaturesOnATab()
        ' The tree's tab is expected at index 1 of the project manager's tabs.
        Assert.Equal("CAD features", App.HostProjectManager.HostPMTabs(1).Caption)
        ' The top-level bracket holds a second bracket, whose five features follow it one level
        ' deeper, and pin sits beside that inner file with its one feature.
        Assert.Equal({"bracket", "  bracket", "    Boss-Extrude1", "    Cut-Extrude1", "    Top Plane", "    Fixture", "    Point1", "    Axis1", "  pin", "    Protrusion 1"}, Lines())
        ' The assembly shows as one; a part by its CAD system, its status read on refresh only.
        Assert.Same(Commands.AddInApp.TreeImages("SW_FileAssembly"), Node("bracket").Image)
        Assert.Same(Commands.AddInApp.TreeImages("SE_File"), Node("pin").Image)
        Tree.RefreshCadFiles()
        Assert.Same(Commands.AddInApp.TreeImages("FileStatusMissing"), Node("pin").Image)
    End Sub

    <Fact>
    Public Sub SelectingFeaturesGroupsTheirFacesAndTheGroupSelectsFeatures()
        ' Grouping face 21 must select only Protrusion 1, the feature that owns it; RemoveAll then
        ' empties the group before the other direction is checked.
        Doc.HostGroup.Add(Face(21), Nothing)
        Assert.Equal({"Protrusion 1"}, Tree.SelectedNodes.Select(Function(n) n.Text).ToArray())
        Doc.HostGroup.RemoveAll()
        ' Selecting Boss-Extrude1 groups faces 11 and 12 but not 13, so a feature's node takes
        ' only that feature's faces.
        Select1("Boss-Extrude1")
        Assert.True(Doc.HostGroup.Contains(Face(11)))
        Assert.True(Doc.HostGroup.Contains(Face(12)))
        Assert.False(Doc.HostGroup.Contains(Face(13)))
        ' A file's node groups its solids, those of its linked files too.
        Tree.SelectedNodes.Clear()
        Tree.SelectedNodes.Add(Node("pin"))
        Assert.True(Doc.HostGroup.Contains(Doc.HostSolids("3")))
    End Sub

    <Fact>
    Public Sub CadFileLinksAreUpdatedRestoredAndDeleted()
        Select1("pin")
        ' Restoring the link sets pin back to unchanged and brings back its CAD-system image in
        ' place of a status image.
        Tree.RestoreSelectedCadFileLink()
        Assert.Equal(EspritConstants.espCadFileStatus.espCadFileStatusUnchanged, CType(Node("pin").Tag, HostCadFile).Status)
        Assert.Same(Commands.AddInApp.TreeImages("SE_File"), Node("pin").Image)
        Select1("bracket")
        ' UpdateCadFile on the top-level file also leaves its status unchanged.
        Tree.UpdateCadFile()
        Assert.Equal(EspritConstants.espCadFileStatus.espCadFileStatusUnchanged, CType(Node("bracket").Tag, HostCadFile).Status)
        Select1("pin")
        Tree.DeleteSelectedCadFile()
        ' Deleting pin removes its line from the tree and also drops it from the document's file
        ' HostCadFiles(1), which keeps one child file.
        Assert.DoesNotContain("  pin", Lines())
        Assert.Equal(1, CType(Doc.HostCadFiles(1), HostCadFile).HostCadFiles.Count)
    End Sub

    <Fact>
    Public Sub PlanesAndWorkCoordinatesAreMadeFromTheirFeatures()
        Select1("Top Plane")
        Tree.CreatePlane()
        Dim plane = CType(Doc.HostPlanes("Top Plane"), HostPlane)
        ' The expected origin is 0,0,25 with U, V and W along X, Y and Z, so Top Plane becomes the
        ' world axes moved 25 up along Z.
        Assert.Equal({0.0, 0.0, 25.0, 1.0, 0.0, 0.0, 0.0, 1.0, 0.0, 0.0, 0.0, 1.0}, {plane.X, plane.Y, plane.Z, plane.Ux, plane.Uy, plane.Uz, plane.Vx, plane.Vy, plane.Vz, plane.Wx, plane.Wy, plane.Wz})
        Tree.ActivatePlane()
        Assert.Same(plane, Doc.ActivePlane)
        ' A second plane of the same name is refused.
        Using answers As New Dialogs(DialogResult.OK)
            Tree.CreatePlane()
            Assert.Single(answers.Shown)
        End Using
        Assert.Equal(1, Doc.HostPlanes.Cast(Of HostPlane)().Count(Function(p) p.Name = "Top Plane"))
        Select1("Fixture")
        Tree.CreateWorkCoordinate()
        Dim wc = CType(Doc.HostWorkCoordinates("Fixture"), HostWorkCoordinate)
        ' The Fixture plane sits at 10,20,0 with U along Y and V along minus X, a quarter turn
        ' about Z.
        Assert.Equal({10.0, 20.0, 0.0, 0.0, 1.0, 0.0, -1.0, 0.0, 0.0}, {wc.HostPlane.X, wc.HostPlane.Y, wc.HostPlane.Z, wc.HostPlane.Ux, wc.HostPlane.Uy, wc.HostPlane.Uz, wc.HostPlane.Vx, wc.HostPlane.Vy, wc.HostPlane.Vz})
    End Sub

    <Fact>
    Public Sub ActivatingAMissingWorkCoordinateAsksFirst()
        Select1("Fixture")
        ' Answering No to the question leaves the document with no work coordinate at all.
        Using New Dialogs(DialogResult.No)
            Tree.ActivateWorkCoordinate()
        End Using
        Assert.Equal(0, Doc.HostWorkCoordinates.Count)
        Dim activated As Object = Nothing
        ' The handler captures what the document reports as newly active; after a Yes this must be
        ' the Fixture work coordinate that was just made.
        AddHandler Doc.OnActiveWorkCoordinateChanged, Sub(w) activated = w
        Using New Dialogs(DialogResult.Yes)
            Tree.ActivateWorkCoordinate()
        End Using
        Assert.Same(Doc.HostWorkCoordinates("Fixture"), activated)
    End Sub

    <Fact>
    Public Sub PointsAndAxesAreMadeFromTheirFeatures()
        Select1("Point1")
        Tree.CreatePoint()
        Select1("Axis1")
        Tree.CreateAxis()
        Dim p = CType(Doc.HostPoints(1), HostPoint)
        Assert.Equal({5.0, 5.0, 0.0}, {p.X, p.Y, p.Z})
        Dim s = CType(Doc.HostSegments(1), HostSegment)
        Assert.Equal({30.0, 20.0, 0.0, 30.0, 20.0, 40.0}, {s.StartPoint.X, s.StartPoint.Y, s.StartPoint.Z, s.EndPoint.X, s.EndPoint.Y, s.EndPoint.Z})
        ' All geometry: the point and the axis again, nothing for the other features.
        Tree.CreateAllGeometry()
        ' One segment comes from CreateAxis and one more from CreateAllGeometry, giving 2; the
        ' other features add no segments.
        Assert.Equal(2, Doc.HostSegments.Count)
    End Sub

    <Fact>
    Public Sub TheTreeIsNavigated()
        ' Select all groups every solid and face. The stand-in's group reports each object it
        ' takes, and the tree follows the reports after the first: it ends with the nodes whose
        ' solids or faces are grouped.
        Tree.SelectAll()
        ' Seven grouped objects are expected from the sample's solids and faces.
        Assert.Equal(7, Doc.HostGroup.Count)
        Dim selected = Tree.SelectedNodes.Select(Function(n) n.Text).ToArray()
        Assert.Equal({"bracket", "pin", "Boss-Extrude1", "Cut-Extrude1", "Protrusion 1"}, selected)
        ' The inverted list names the four features that own no grouped faces, plus a bracket
        ' node; two nodes share that text, so the text alone does not say which bracket it is.
        Tree.InvertSelection()
        Assert.Equal({"bracket", "Top Plane", "Fixture", "Point1", "Axis1"}, Tree.SelectedNodes.Select(Function(n) n.Text).ToArray())
        ' Collapse all on a file with child files collapses those, else the file itself.
        Select1("bracket")
        ' Collapse-all on bracket closes its child file pin but leaves bracket itself open, and
        ' expand-all then reopens pin.
        Tree.PerformCollapseAll()
        Assert.True(Node("bracket").IsExpanded)
        Assert.False(Node("pin").IsExpanded)
        Tree.PerformExpandAll()
        Assert.True(Node("pin").IsExpanded)
    End Sub

    <Fact>
    Public Sub OptionsAreSetResetAndKept()
        ' The callback gets the shown options window, fills it as a user would and clicks OK.
        Using New Dialogs(DialogResult.Yes, Sub(w)
                                                 Dim f = CType(w, FrmOptions)
                                                 f.CheckBoxAutoUpdate.Checked = True
                                                 ' 2 minutes and 30 seconds are entered, and
                                                 ' AutoUpdateSeconds is checked as 30, so the seconds
                                                 ' are kept apart from the minutes.
                                                 f.NumericUpDownMinutes.Value = 2
                                                 f.NumericUpDownSeconds.Value = 30
                                                 f.CheckBoxStatusFileOpen.Checked = True
                                                 f.ButtonOK.PerformClick()
                                             End Sub)
            Tree.SetOptions()
        End Using
        Assert.True(Commands.AddInApp.Settings.AutoUpdate)
        Assert.Equal(30, Commands.AddInApp.Settings.AutoUpdateSeconds)
        Assert.True(Commands.AddInApp.Settings.CheckFileStatusOnOpen)
        ' Reset, after its question, gives the defaults at once.
        Using New Dialogs(DialogResult.Yes, Sub(w)
                                                 Dim f = CType(w, FrmOptions)
                                                 f.ButtonReset.PerformClick()
                                                 ' Cancel comes after Reset, yet the checks below
                                                 ' expect the defaults, so Cancel does not undo a
                                                 ' reset that has already been applied.
                                                 f.ButtonCancel.PerformClick()
                                             End Sub)
            Tree.SetOptions()
        End Using
        Assert.False(Commands.AddInApp.Settings.AutoUpdate)
        Assert.Equal(1, Commands.AddInApp.Settings.AutoUpdateMinutes)
        ' The settings are kept when the add-in ends.
        Cmds.Dispose()
        Using key = Registry.CurrentUser.OpenSubKey(SettingsKey)
            ' AutoUpdate is stored as an integer, 0 after the reset.
            Assert.Equal(0, CInt(key.GetValue("AutoUpdate")))
        End Using
    End Sub

#Region "Auto update"
    <Fact>
    Public Sub TheUpdateTimerReadsTheFilesStatusWhichOpeningLeftUnread()
        ' Opening the document leaves pin with its CAD-system image, because no file status has
        ' been read yet.
        Assert.Same(Commands.AddInApp.TreeImages("SE_File"), Node("pin").Image)
        Using New Dialogs(DialogResult.OK, Sub(w)
                                               Dim f = CType(w, FrmOptions)
                                               f.CheckBoxAutoUpdate.Checked = True
                                               ' 0 minutes and 1 second makes the update run about
                                               ' every second, well within the 5-second wait below.
                                               f.NumericUpDownMinutes.Value = 0
                                               f.NumericUpDownSeconds.Value = 1
                                               f.ButtonOK.PerformClick()
                                           End Sub)
            Tree.SetOptions()
        End Using
        Dim missing As Image = Commands.AddInApp.TreeImages("FileStatusMissing")
        ' DoEvents runs pending window messages so the timer's work can reach the tree while the
        ' test waits; the loop polls every 20 ms and ends once the image changes or 5 seconds
        ' pass.
        Dim limit As Date = Date.Now.AddSeconds(5)
        While Node("pin").Image IsNot missing AndAlso Date.Now < limit
            Application.DoEvents()
            Threading.Thread.Sleep(20)
        End While
        Assert.Same(missing, Node("pin").Image)
    End Sub
#End Region

End Class
