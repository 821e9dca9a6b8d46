Imports System.Windows.Forms
Imports BRIVORIO.Controls
Imports BRIVORIO.KnittedSurfaceEditor
Imports CamHost
Imports Microsoft.Win32
Imports Xunit

' 013: the knitted surface editor as the host starts it (Commands.CreateKnittedSurface... with
' the application), on the host stand-in's document: faces and vertices from the group or picked,
' OK knits the surface through the host's feature recognition.
<Collection("Registry")>
Public Class KnittedSurfaceEditorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance of this class for each test, so every test starts with a fresh
    ''' host and document, and Dispose releases it.
    ''' </summary>
    Private ReadOnly Host As New EditorHost()
    Private ReadOnly Cmds As New Commands()
    Private ReadOnly Patch As HostSolid
    Private ReadOnly Corners As HostSolid
    Private Const Caption As String = "Knitted surface"

    Public Sub New()
        ' Patch holds three faces with ids 51 to 53 and Corners holds four vertices with ids 61 to
        ' 64. The radial test relies on these ids: Corners.Entities(2) is shown as "Vertex (63)".
        Patch = Host.Solid(False, EspritSolids.SolidEntityType.espSolidFace, 51, 52, 53)
        Corners = Host.Solid(False, EspritSolids.SolidEntityType.espSolidVertex, 61, 62, 63, 64)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Dispose()
    End Sub

    Private ReadOnly Property Editor As BRIVORIO.KnittedSurfaceEditor.KnittedSurfaceEditor
        Get
            ' Reads the editor from the private field of the tab with this caption. After OK or
            ' Exit closes the tab, Host.Tab returns Nothing.
            Return EditorHost.Member(Of BRIVORIO.KnittedSurfaceEditor.KnittedSurfaceEditor)(Host.Tab(Caption), "m_KnittedSurfaceEditor")
        End Get
    End Property

    Private Sub Press(ByVal button As String)
        EditorHost.Member(Of ToolStripButton)(Host.Tab(Caption), button).PerformClick()
        ' Lets queued window messages run, so the click's effects are done before the next
        ' assertion.
        Application.DoEvents()
    End Sub

    Private Function Surfaces() As HostSurface()
        Return Host.Doc.HostSurfaces.ToArray()
    End Function

    <Fact>
    Public Sub FourBorderSurfaceFromTheGroupsFacesAndCorners()
        ' The group holds two faces, four vertices and one plain point. The editor should take
        ' only the faces and vertices and leave out the point, as the next two assertions check.
        For Each o In {Patch.Entities(0), Patch.Entities(1), Corners.Entities(0), Corners.Entities(1), Corners.Entities(2), Corners.Entities(3), Host.Doc.HostPoints.Add(0, 0, 0)}
            Host.Doc.HostGroup.Add(o, Nothing)
        Next

        Cmds.CreateKnittedSurface4Borders(Host.App)
        Assert.Equal(New Object() {Patch.Entities(0), Patch.Entities(1)}, Editor.MultiItemDigitizeControlFaces.Objects)
        Assert.Equal(4, Editor.MultiItemDigitizeControlVertices.Objects.Length)
        ' Faces are picked first; a third face joins them.
        Assert.True(Host.Pick(Patch.Entities(2)))
        ' This tolerance must also reach the registry, which the last assertion reads back as
        ' ToleranceMetric.
        Editor.ValidatedTextBoxTolerance.Text = "0.05"
        Press("ToolStripButton1")

        Dim s As HostSurface = Surfaces().Single()
        ' Three faces are the two from the group plus the picked one; the four vertices all come
        ' from the group.
        Assert.Equal("knitted (4 borders) from 3 faces, 4 vertices", s.Origin)
        Assert.Null(Host.Tab(Caption))
        ' Closing the editor must leave no visual attributes behind in the document.
        Assert.Equal(0, Host.Doc.HostVisualAttributes.Count)
        Assert.Equal(0.05, CDbl(Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit\ExtensionSettings\KnittedSurfaceEditor").GetValue("ToleranceMetric")), 6)
    End Sub

    <Fact>
    Public Sub TabTheHostDoesNotActivateStillHoldsTheEditor()
        ' The host fails to activate the new tab (as while browsing setups).
        AddHandler Host.App.HostProjectManager.HostPMTabs.TabAdded, Sub(t) t.Index = 0
        ' The tab is added with index 0, so the editor must still be found and closed through its
        ' own tab.
        Cmds.CreateKnittedSurface3Borders(Host.App)
        Assert.NotNull(Editor)
        Press("ToolStripButtonExit")
        Assert.False(Cmds.InAddEdit(Host.App))
    End Sub

    <Fact>
    Public Sub VertexCountsAreCheckedByTheEditorAndByTheHost()
        Cmds.CreateKnittedSurface3Borders(Host.App)
        ' Before any BeginSelection, picks go to the faces control.
        Host.Pick(Patch.Entities(0))
        Editor.MultiItemDigitizeControlVertices.BeginSelection()
        ' A face is not a vertex: the host refuses it.
        Assert.False(Host.Pick(Patch.Entities(1)))
        Host.Pick(Corners.Entities(0), Corners.Entities(1))
        Press("ToolStripButton1")
        ' With two of three vertices picked, OK shows this message and builds no surface.
        Assert.Equal({"Knitted surface editor|Pick 3 vertices."}, Host.Shown)
        Press("ToolStripButtonExit")
        Assert.Empty(Surfaces())
        ' Exit after a refused OK still ends add/edit mode.
        Assert.False(Cmds.InAddEdit(Host.App))

        ' Four borders: the editor wants the 4 corners before the host is called.
        Cmds.CreateKnittedSurface4Borders(Host.App)
        Host.Pick(Patch.Entities(0))
        Editor.MultiItemDigitizeControlVertices.BeginSelection()
        Host.Pick(Corners.Entities(0), Corners.Entities(1))
        Press("ToolStripButton1")
        ' Index 1 is used because the first part's message is still in Host.Shown.
        Assert.Equal("Knitted surface editor|Pick the 4 corner vertices.", Host.Shown(1))
        Assert.Empty(Surfaces())
        ' A refused OK keeps the editor open, so add/edit mode continues.
        Assert.True(Cmds.InAddEdit(Host.App))
    End Sub

    <Fact>
    Public Sub RadialSurfaceFromItsStartVertex()
        ' A single group vertex becomes the radial start vertex.
        Host.Doc.HostGroup.Add(Corners.Entities(2), Nothing)
        Cmds.CreateKnittedSurfaceRadialSurface(Host.App)
        Assert.Equal("Vertex (63)", Editor.SingleItemDigitizeControl1.Text)
        Host.Pick(Patch.Entities(0), Patch.Entities(1))
        Press("ToolStripButton1")
        Assert.Equal("knitted (radial) from 2 faces, 1 vertex", Surfaces().Single().Origin)
    End Sub

    <Fact>
    Public Sub MidSurfaceNeedsFacesOnBothSides()
        ' These two faces, ids 71 and 72, form the second side.
        Dim other = Host.Solid(False, EspritSolids.SolidEntityType.espSolidFace, 71, 72)
        Cmds.CreateKnittedSurfaceMidSurface(Host.App)
        Host.Pick(Patch.Entities(0), Patch.Entities(1))
        Press("ToolStripButton1")
        ' OK with only the first side picked is refused, and no surface is added.
        Assert.Contains("Error - No faces on the second side.", Host.Shown.Single())
        Assert.Empty(Surfaces())

        Editor.MultiItemDigitizeControlsurface2.BeginSelection()
        Host.Pick(other.Entities(0), other.Entities(1))
        Press("ToolStripButton1")
        Assert.Equal("knitted (mid-surface) from 2 faces, 0 vertices", Surfaces().Single().Origin)
        ' The four inputs are the two faces of each side.
        Assert.Equal(4, Surfaces().Single().Inputs.Count)
    End Sub

#Region "Closed surface"
    <Fact>
    Public Sub ClosedSurfaceTakesTwoOfTheGroupsVertices()
        For Each o In {Corners.Entities(0), Corners.Entities(1), Corners.Entities(2)}
            Host.Doc.HostGroup.Add(o, Nothing)
        Next
        Cmds.CreateKnittedSurfaceClosedSurface(Host.App)
        ' The group holds three vertices, but the closed surface takes only the first two.
        Assert.Equal(New Object() {Corners.Entities(0), Corners.Entities(1)}, Editor.MultiItemDigitizeControlVertices.Objects)
        Host.Pick(Patch.Entities(0), Patch.Entities(1))
        Press("ToolStripButton1")
        Assert.Equal("knitted (closed) from 2 faces, 2 vertices", Surfaces().Single().Origin)
        Assert.False(Cmds.InAddEdit(Host.App))
    End Sub
#End Region
End Class
