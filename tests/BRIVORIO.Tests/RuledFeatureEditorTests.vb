Imports System.Windows.Forms
Imports BRIVORIO.Controls
Imports BRIVORIO.RuledFeatureEditor
Imports CamHost
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

' 020: the ruled feature editor as the host starts it (Commands.CreateFeature with the
' application), on the host stand-in's document: chains or faces picked, OK makes the feature
' through the host's feature recognition, faults are listed.
<Collection("Registry")>
Public Class RuledFeatureEditorTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit makes a new instance for each test, so every test gets its own EditorHost and
    ''' Commands, and Dispose releases the host afterwards.
    ''' </summary>
    Private ReadOnly Host As New EditorHost()
    Private ReadOnly Cmds As New Commands()
    Private Const Caption As String = "Ruled feature"

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Dispose()
    End Sub

    ''' <summary>
    ''' Reads the editor out of the tab's private field each time it is used, so it always belongs
    ''' to the tab now captioned "Ruled feature"; after OK or Cancel that tab is gone, as the
    ''' Assert.Null(Host.Tab(Caption)) checks show.
    ''' </summary>
    Private ReadOnly Property Editor As BRIVORIO.RuledFeatureEditor.RuledFeatureEditor
        Get
            Return EditorHost.Member(Of BRIVORIO.RuledFeatureEditor.RuledFeatureEditor)(Host.Tab(Caption), "m_RuledFeatureEditor")
        End Get
    End Property

    ''' <summary>
    ''' The field name is built from the box name, so Box(Of
    ''' SingleItemDigitizeControl)("UpperChain") reads the editor's m_UpperChainDigitizeCtrl.
    ''' </summary>
    Private Function Box(Of T)(ByVal name As String) As T
        Return EditorHost.Member(Of T)(Editor, "m_" & name & "DigitizeCtrl")
    End Function

    ''' <summary>
    ''' DoEvents runs the messages the click queued before the test goes on to check the document
    ''' and the tab.
    ''' </summary>
    Private Sub Press(ByVal button As String)
        EditorHost.Member(Of ToolStripButton)(Host.Tab(Caption), button).PerformClick()
        Application.DoEvents()
    End Sub

    ''' <summary>A closed square curve at that height, from its four segments.</summary>
    Private Function Square(ByVal name As String, ByVal size As Double, ByVal z As Double) As HostCurve
        Dim c As New HostCurve(Host.Doc) With {.Name = name}
        ' Corners run (0,0), (size,0), (size,size), (0,size), all at height z.
        Dim corners = {Host.Doc.HostPoints.Add(0, 0, z), Host.Doc.HostPoints.Add(size, 0, z), Host.Doc.HostPoints.Add(size, size, z), Host.Doc.HostPoints.Add(0, size, z)}
        ' i Mod 4 joins the last corner back to the first and closes the square: for i = 3 the
        ' segment runs from corner 3 to corner 0.
        For i = 0 To 3
            c.Elements.Add(Host.Doc.HostSegments.Add(corners(i), corners((i + 1) Mod 4)))
        Next
        Return Host.Doc.HostCurves.AddItem(c)
    End Function

    <Fact>
    Public Sub FeatureFromTwoCurvesAndAMatchLine()
        ' Lower is 40 by 40 at z 0 and upper is 30 by 30 at z 10, both with a corner on the Z
        ' axis; the match line starts at the origin and points along +Z.
        Dim lower = Square("Lower", 40, 0)
        Dim upper = Square("Upper", 30, 10)
        Dim line = Host.Doc.HostLines.Add(Host.Doc.HostPoints.Add(0, 0, 0), 0, 0, 1)
        ' The group holds upper before lower, yet the asserts below find each curve in its own
        ' chain box, so the editor does not fill the boxes in group order alone.
        For Each o In {upper, lower, line}
            Host.Doc.HostGroup.Add(o, Nothing)
        Next

        Cmds.CreateFeature(Host.App)
        ' A new editor proposes "1 Ruled feature" as the name.
        Assert.Equal("1 Ruled feature", Editor.TextBoxName.Text)
        Assert.Same(upper, Box(Of SingleItemDigitizeControl)("UpperChain").SelectedObject)
        Assert.Same(lower, Box(Of SingleItemDigitizeControl)("LowerChain").SelectedObject)
        Assert.Equal({line}, Box(Of MultiItemDigitizeControl)("MatchLines").Objects)
        ' Combo index 1 gives espRight on the feature and is kept in the user's registry as 2,
        ' which the last assert checks.
        Editor.ComboBoxCuttingSide.SelectedIndex = 1
        Editor.TextBoxName.Text = "Draft wall"
        Press("ToolStripButtonOK")

        Dim f As HostRuledFeature = Host.Doc.HostRuledFeatures.ToArray().Cast(Of HostRuledFeature)().Single()
        Assert.Equal("Draft wall", f.Name)
        Assert.Equal(espOffsetSide.espRight, f.CutSide)
        ' The inputs come as lower chain, upper chain, then match lines, whatever order the group
        ' had.
        Assert.Equal(New Object() {lower, upper, line}, f.Inputs)
        ' A successful OK closes the tab and leaves no selection set behind.
        Assert.Null(Host.Tab(Caption))
        Assert.Equal(0, Host.Doc.HostSelectionSets.Count)
        Assert.Equal(2, CInt(Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit\ExtensionSettings\RuledFeatureEditor").GetValue("CuttingSide")))
    End Sub

    <Fact>
    Public Sub FacesInTheGroupChooseTheSolidModeAndAnEdgeIsPicked()
        ' s carries two faces and edges carries one edge; only their entity types matter here.
        Dim s = Host.Solid(True, EspritSolids.SolidEntityType.espSolidFace, 31, 32)
        Dim edges = Host.Solid(True, EspritSolids.SolidEntityType.espSolidEdge, 41)
        Host.Doc.HostGroup.Add(s.Entities(0), Nothing)
        Host.Doc.HostGroup.Add(s.Entities(1), Nothing)

        Cmds.CreateFeature(Host.App)
        ' With faces in the group the editor opens in the "Solid faces" mode and takes both faces
        ' into its Faces box.
        Assert.Equal("Solid faces", Editor.ComboBoxRecFrom.Text)
        Assert.Equal(New Object() {s.Entities(0), s.Entities(1)}, Box(Of MultiItemDigitizeControl)("Faces").Objects)
        ' BeginSelection makes the lower edge box the target of picks; Host.Pick returns whether
        ' the box accepted the object.
        Box(Of SingleItemDigitizeControl)("LowerEdge").BeginSelection()
        ' A face is not an edge: the host refuses it.
        Assert.False(Host.Pick(s.Entities(0)))
        Assert.True(Host.Pick(edges.Entities(0)))
        Press("ToolStripButtonOK")

        Dim f As HostRuledFeature = Host.Doc.HostRuledFeatures.ToArray().Cast(Of HostRuledFeature)().Single()
        ' Here the inputs are the faces followed by the picked edge.
        Assert.Equal(New Object() {s.Entities(0), s.Entities(1), edges.Entities(0)}, f.Inputs)
        ' The cutting side is never touched in this test, so this is the editor's default side.
        Assert.Equal(espOffsetSide.espLeft, f.CutSide)
    End Sub

    <Fact>
    Public Sub MissingOrUnfitChainsAreListedAndTheEditorStays()
        Dim lower = Square("Lower", 40, 0)
        ' A single segment 9 long at z 5, so this chain is open.
        Dim open As New HostCurve(Host.Doc) With {.Name = "Open"}
        open.Elements.Add(Host.Doc.HostSegments.Add(Host.Doc.HostPoints.Add(0, 0, 5), Host.Doc.HostPoints.Add(9, 0, 5)))
        Host.Doc.HostCurves.AddItem(open)
        Cmds.CreateFeature(Host.App)
        ' Index 0 is the mode whose checks name the lower and upper chains, as the warning below
        ' shows; nothing has been picked yet.
        Editor.ComboBoxRecFrom.SelectedIndex = 0
        Press("ToolStripButtonOK")
        ' Both faults come in one warning, and the editor stays open.
        Assert.Equal({"Ruled feature / Warning|Invalid or missing: Lower chain / Warning|Invalid or missing: Upper chain"}, Host.Windows)

        Box(Of SingleItemDigitizeControl)("LowerChain").BeginSelection()
        Host.Pick(lower)
        Box(Of SingleItemDigitizeControl)("UpperChain").BeginSelection()
        Host.Pick(open)
        Press("ToolStripButtonOK")

        ' Windows(1) is the second message: a closed lower chain and an open upper chain are
        ' refused together, so again no feature is made.
        Assert.Equal("Ruled feature / Warning|One chain is closed and the other is open.", Host.Windows(1))
        Assert.Equal(0, Host.Doc.HostRuledFeatures.Count)
        Assert.NotNull(Host.Tab(Caption))
        ' The command is still in its add/edit state because the editor remains.
        Assert.True(Cmds.InAddEdit(Host.App))
    End Sub

    <Fact>
    Public Sub TabTheHostDoesNotActivateStillHoldsTheEditor()
        ' The host fails to activate the new tab (as while browsing setups).
        AddHandler Host.App.HostProjectManager.HostPMTabs.TabAdded, Sub(t) t.Index = 0
        Cmds.CreateFeature(Host.App)
        Assert.NotNull(Editor)
        Press("ToolStripButtonCancel")
        Assert.False(Cmds.InAddEdit(Host.App))
    End Sub

    <Fact>
    Public Sub CancelOrAnotherCommandClosesTheEditorWithoutAFeature()
        Cmds.CreateFeature(Host.App)
        ' Drawing a polyline may run beside the editor; selecting objects ends it.
        Host.App.RunCommand(espCommands.espCmdPolyline)
        Assert.NotNull(Host.Tab(Caption))
        Host.App.RunCommand(espCommands.espCommandSelect)
        Assert.Null(Host.Tab(Caption))
        Assert.False(Cmds.InAddEdit(Host.App))

        ' Cancel on a fresh editor closes it without a feature and without a leftover selection
        ' set.
        Cmds.CreateFeature(Host.App)
        Press("ToolStripButtonCancel")
        Assert.Null(Host.Tab(Caption))
        Assert.Equal(0, Host.Doc.HostRuledFeatures.Count)
        Assert.Equal(0, Host.Doc.HostSelectionSets.Count)
    End Sub
End Class
