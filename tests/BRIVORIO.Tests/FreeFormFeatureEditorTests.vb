Imports System.Windows.Forms
Imports BRIVORIO.Controls
Imports BRIVORIO.FreeFormFeatureEditor
Imports CamHost
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

' 061: the free-form feature editor as the host starts it (Commands.CreateFeature / EditFeature
' with the application), on the host stand-in's document; its tab in the project manager, picks
' in the host's view, OK and Cancel.
<Collection("Registry")>
Public Class FreeFormFeatureEditorTests
    Implements IDisposable

    Private ReadOnly Host As New EditorHost()
    Private ReadOnly Cmds As New Commands()
    Private ReadOnly Exits As New List(Of PageExitEventArgs)
    Private Const Caption As String = "Free-form feature"

    Public Sub New()
        AddHandler Cmds.OnPageExit, Sub(s, e) Exits.Add(CType(e, PageExitEventArgs))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Host.Dispose()
    End Sub

    Private ReadOnly Property Editor As FreeFormEditor
        Get
            Return EditorHost.Member(Of FreeFormEditor)(Host.Tab(Caption), "m_FreeFormEditor")
        End Get
    End Property

    Private Function List(ByVal name As String) As MultiItemDigitizeControl
        Return EditorHost.Member(Of MultiItemDigitizeControl)(Editor, "m_" & name & "DigitizeCtrl")
    End Function

    Private Sub Press(ByVal button As String)
        EditorHost.Member(Of ToolStripButton)(Host.Tab(Caption), button).PerformClick()
        Application.DoEvents()
    End Sub

    Private Shared Function Elements(ByVal f As HostFreeFormFeature) As String()
        Return f.Elements.Cast(Of HostFreeFormFeatureElement)().Select(Function(e) e.Type.ToString().Replace("espFreeForm", "") & " " & EspritControlsName(e.Object) & If(e.IsSurfaceNormalReversed, " reversed", "")).ToArray()
    End Function

    Private Shared Function EspritControlsName(ByVal o As Object) As String
        Return BRIVORIO.Controls.Utilities.GetESPRITObjectName(o)
    End Function

    <Fact>
    Public Sub NewFeatureTakesTheGroupAndThePicksOfEachList()
        Dim wall = Host.Surface("Side wall")
        Dim floor = Host.Surface("Floor")
        Dim block = Host.Solid(True, EspritSolids.SolidEntityType.espSolidFace, 11, 12)
        Host.Doc.HostGroup.Add(wall, Nothing)
        Host.Doc.HostGroup.Add(Host.Doc.HostPoints.Add(0, 0, 0), Nothing)
        Dim layer = Host.Doc.HostLayers.Add("Features")
        Host.Doc.ActiveLayer = layer

        Cmds.CreateFeature(Host.App)
        Assert.Equal({wall}, List("Part").Objects)
        Host.Pick(block.Entities(0))
        List("Check").BeginSelection()
        Host.Pick(floor)
        Editor.TextBoxName.Text = "Walls"
        Press("ToolStripButtonOK")

        Dim f As HostFreeFormFeature = Host.Doc.HostFreeFormFeatures.ToArray().Cast(Of HostFreeFormFeature)().Single()
        Assert.Equal("Walls", f.Name)
        Assert.Equal({"PartSurface Surface (" & wall.Key & ")", "PartSurface Face (11)", "CheckSurface Surface (" & floor.Key & ")"}, Elements(f))
        Assert.Same(layer, f.Layer)
        Assert.Same(Host.Doc.ActivePlane, f.Plane)
        Assert.Null(Host.Tab(Caption))
        Assert.Equal(0, Host.Doc.HostSelectionSets.Count)
        Assert.Equal(0, Host.Doc.HostVisualAttributes.Count)
        Dim exitArgs = Exits.Single()
        Assert.True(exitArgs.IsNewObject)
        Assert.Same(f, exitArgs.CurrentObject)
        Assert.Equal(PageExitEventArgs.DlgExitCode.OK, exitArgs.ExitCode)
        Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\CallaNia\esprit\ExtensionSettings\FreeFormFeatureEditor").GetValue("PartHeight"))
    End Sub

    <Fact>
    Public Sub NoPartSurfaceKeepsTheEditorOpenAndCancelLeavesTheDocument()
        Host.Surface("Floor")
        Cmds.CreateFeature(Host.App)
        ' A chain is not a surface: the host refuses the pick.
        Assert.False(Host.Pick(Host.Doc.HostFeatureChains.Add(Nothing)))

        Press("ToolStripButtonOK")
        Assert.Equal({"Free-form feature editor|Pick at least one part surface."}, Host.Shown)
        Assert.NotNull(Host.Tab(Caption))
        Assert.True(Cmds.InAddEdit(Host.App))
        ' A second command while the tab is open opens no other tab.
        Cmds.CreateFeatureBeforeTech(Host.App)
        Assert.Equal(1, Host.App.HostProjectManager.HostPMTabs.Count)

        Press("ToolStripButtonCancel")
        Assert.False(Cmds.InAddEdit(Host.App))
        Assert.Equal(0, Host.Doc.HostFreeFormFeatures.Count)
        Assert.Equal(PageExitEventArgs.DlgExitCode.Cancel, Exits.Single().ExitCode)
        Assert.Null(Host.Doc.ActiveSelectionSet)
    End Sub

    <Fact>
    Public Sub TabTheHostDoesNotActivateStillHoldsTheEditor()
        ' The host fails to activate the new tab (as while browsing setups).
        AddHandler Host.App.HostProjectManager.HostPMTabs.TabAdded, Sub(t) t.Index = 0
        Cmds.CreateFeature(Host.App)
        Assert.NotNull(Editor)
        Press("ToolStripButtonCancel")
        Assert.False(Cmds.InAddEdit(Host.App))
        Assert.Equal(PageExitEventArgs.DlgExitCode.Cancel, Exits.Single().ExitCode)
    End Sub

    <Fact>
    Public Sub EditReplacesTheElementsOfTheGroupedFeature()
        Dim top = Host.Surface("Top")
        Dim floor = Host.Surface("Floor")
        Dim wall = Host.Surface("Wall")
        Dim f As HostFreeFormFeature = Host.Doc.HostFreeFormFeatures.Add()
        f.Name = "Old"
        f.Add(top, espFreeFormElementType.espFreeFormPartSurface).IsSurfaceNormalReversed = True
        f.Add(floor, espFreeFormElementType.espFreeFormStockSurface).IsSurfaceNormalReversed = True
        f.Grouped = True

        Cmds.EditFeature(Host.App)
        Assert.Equal("Old", Editor.TextBoxName.Text)
        Assert.Equal({top}, List("Part").Objects)
        Assert.Equal({floor}, List("Stock").Objects)
        Host.Pick(wall)
        Editor.TextBoxName.Text = "New"
        Press("ToolStripButtonOK")

        Assert.Equal(1, Host.Doc.HostFreeFormFeatures.Count)
        Assert.Equal("New", f.Name)
        Assert.Equal({"PartSurface Surface (" & top.Key & ") reversed", "PartSurface Surface (" & wall.Key & ")", "StockSurface Surface (" & floor.Key & ") reversed"}, Elements(f))
        Assert.False(Exits.Single().IsNewObject)
    End Sub

    <Fact>
    Public Sub PartListMenuReversesTheNormalsOfTheSelectedSurfaces()
        Dim s1 = Host.Surface("Marked reversed")
        CType(s1.CustomProperties, EspritProperties.CustomProperties).Add("FFFIsSurfaceNormalReversed", "", espPropertyType.espPropertyString, True)
        Dim s2 = Host.Surface("Plain")
        Dim sheet = Host.Solid(False, EspritSolids.SolidEntityType.espSolidFace, 21)
        Cmds.CreateFeature(Host.App)
        Host.Pick(s1, s2, sheet.Entities(0))
        Dim part = List("Part")
        part.UltraTree1.SelectedNodes.Clear()
        part.UltraTree1.Nodes(1).Selected = True

        Dim menu As ContextMenuStrip = part.UltraTree1.ContextMenuStrip
        menu.Show(part, 5, 5)
        Application.DoEvents()
        Dim reverse As ToolStripItem = menu.Items("MnuReverseNormalPart")
        Assert.True(reverse.Enabled)
        reverse.PerformClick()
        menu.Close()
        Assert.True(Host.Doc.HostVisualAttributes.Find(s2).W.Reversed)
        Press("ToolStripButtonOK")

        Dim f As HostFreeFormFeature = Host.Doc.HostFreeFormFeatures.ToArray().Cast(Of HostFreeFormFeature)().Single()
        ' The surface marked by its custom property stays reversed (the mark is taken off), the
        ' one reversed from the menu is reversed, a face of a sheet body cannot be.
        Assert.Equal({"PartSurface Surface (" & s1.Key & ") reversed", "PartSurface Surface (" & s2.Key & ") reversed", "PartSurface Face (21)"}, Elements(f))
        Assert.Equal(0, CType(s1.CustomProperties, EspritProperties.CustomProperties).Count)
    End Sub

    <Fact>
    Public Sub HelpIsLookedForInTheInstallFoldersLanguageFolder()
        Dim install As String = IO.Path.Combine(IO.Path.GetTempPath(), "install-" & Guid.NewGuid().ToString("N")) & "/"
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", install)
        Registry.CurrentUser.CreateSubKey("Software\D.P.Technology\ESPRIT\Config").SetValue("LanguageOption", 1)
        Dim help As New BRIVORIO.FreeFormFeatureEditor.IxriRia.EspritHelp("Esprit.chm")
        ' No French help file: the English one is named, and opening it reports it missing.
        Assert.Equal(install & "\Help\1033\Esprit.chm", help.FullHelpPath)
        Assert.Throws(Of IO.FileLoadException)(Sub() help.OpenHelpTopic(Nothing, "10576"))
        IO.Directory.CreateDirectory(install & "Help/1036")
        IO.File.WriteAllText(install & "Help/1036/Esprit.chm", "")
        Assert.Equal(IO.Path.Combine(install, "Help\1036\Esprit.chm"), help.FullHelpPath)
        IO.Directory.Delete(install, True)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\D.P.Technology", False)
    End Sub
End Class
