Imports System.IO
Imports BRIVORIO.TechPageGUI
Imports EspritConstants
Imports Xunit

' The page layout model (033) as the technology editor (023) uses it: the shipped layouts in the
' install folder's Data/Technology/TechPageGUI, layouts generated from the host stand-in's
' technologies, and the page state kept per technology type.
Public Class TechPageGUITests
    Implements IDisposable

    ''' <summary>
    ''' Each test instance gets its own temp folder, named by a GUID in "N" format (32 hex digits,
    ''' no dashes), so saved copies, generated pages and page state from one test never meet those
    ''' of another.
    ''' </summary>
    Private ReadOnly Folder As String = Path.Combine(Path.GetTempPath(), "techpagegui-" & Guid.NewGuid().ToString("N"))
    ''' <summary>
    ''' Shipped layouts are read from the test's base directory, so the build has to place
    ''' Data/Technology/TechPageGUI next to the test assembly.
    ''' </summary>
    Private ReadOnly Shipped As String = Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Data", "Technology", "TechPageGUI")

    Public Sub New()
        ' xUnit builds a new instance for every Fact, so this runs once before each test.
        Directory.CreateDirectory(Folder)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        ' The recursive delete also removes the defaults and pages subfolders that the generation
        ' test creates.
        Directory.Delete(Folder, True)
    End Sub

    <Fact>
    Public Sub LayoutIsOpenedAndSavedAgainUnchanged()
        Dim ti = TechInfo.OpenTechInfo(TechInfo.GetFileName(Shipped, espTechnologyType.espTechMillDrill))
        Assert.Equal(espTechnologyType.espTechMillDrill, ti.TechType)
        Dim saved = Path.Combine(Folder, "copy.xml")
        TechInfo.SaveTechInfo(ti, saved)
        Dim again = TechInfo.OpenTechInfo(saved)
        ' Group names must come back in the same order after one save and reopen.
        Assert.Equal(ti.Groups.Cast(Of Group)().Select(Function(g) g.Name), again.Groups.Cast(Of Group)().Select(Function(g) g.Name))
        ' GetGUIInfo's CL codes must match, in order, the parameters of the reopened layout walked
        ' group by group: a group's own items first, then each subgroup's items.
        Assert.Equal(TechInfo.GetGUIInfo(Shipped, espTechnologyType.espTechMillDrill).Select(Function(i) i.ClCode),
                     again.Groups.Cast(Of Group)().SelectMany(Function(g) g.GuiItems.Cast(Of GuiItem)().Concat(g.SubGroups.Cast(Of SubGroup)().SelectMany(Function(s) s.GuiItems.Cast(Of GuiItem)()))).SelectMany(Function(i) i.Parameters.Cast(Of Parameter)()).Select(Function(p) p.CLCode))
        ' A missing file is an error; an unreadable one gives no layout.
        Assert.Throws(Of FileNotFoundException)(Function() TechInfo.OpenTechInfo(Path.Combine(Folder, "none.xml")))
        File.WriteAllText(Path.Combine(Folder, "bad.xml"), "not a layout")
        ' Unreadable content gives Nothing instead of an exception, unlike the missing file above.
        Assert.Null(TechInfo.OpenTechInfo(Path.Combine(Folder, "bad.xml")))
    End Sub

    <Fact>
    Public Sub DefaultLayoutsAreGeneratedPerTypeFromTheHostsTechnologies()
        ' The host's default swarf technology (a type above 501), placed by its parameters' groups and subgroups.
        Dim defaults = ValvaFen.TechnologyUtilityClass.DefaultsFolder
        ' DefaultsFolder is shared state, so its old value is kept and restored in the Finally;
        ' otherwise later tests would read this test's defaults.
        ValvaFen.TechnologyUtilityClass.DefaultsFolder = Path.Combine(Folder, "defaults")
        Directory.CreateDirectory(ValvaFen.TechnologyUtilityClass.DefaultsFolder)
        ' There are three parameters: one in group Strategy, one in Strategy's subgroup Feeds, and
        ' one with no group at all.
        File.WriteAllText(Path.Combine(ValvaFen.TechnologyUtilityClass.DefaultsFolder, "espTechMill5xSwarf_inch.prc"),
            "<Technologies><Technology Type=""502"" Unit=""70"" Name=""Swarf"">" &
            "<Parameter ClCode=""613"" Name=""Name"" CodeType=""3"" Source=""0"" Group=""Strategy"" Value=""Swarf"" />" &
            "<Parameter ClCode=""194"" Name=""RPM"" CodeType=""1"" Source=""0"" Group=""Strategy"" SubGroup=""Feeds"" Value=""1000"" />" &
            "<Parameter ClCode=""7"" Name=""Comment"" CodeType=""3"" Source=""0"" Value="""" /></Technology></Technologies>")
        Try
            TechInfo.CreateAllTechInfos(Path.Combine(Folder, "pages"))
        Finally
            ' Restored even when generation throws.
            ValvaFen.TechnologyUtilityClass.DefaultsFolder = defaults
        End Try
        Dim pages = Path.Combine(Folder, "pages")
        Dim swarf = TechInfo.OpenTechInfo(TechInfo.GetFileName(pages, espTechnologyType.espTechMill5xSwarf))
        Assert.Equal(espTechnologyType.espTechMill5xSwarf, swarf.TechType)
        ' The ungrouped Comment parameter is placed in a group named Unknown, and each item with
        ' no subgroup has an empty subgroup name.
        Assert.Equal({"Strategy|", "Strategy|Feeds", "Unknown|"}, TechInfo.GetGUIInfo(pages, espTechnologyType.espTechMill5xSwarf).Select(Function(i) i.Group & "|" & i.SubGroup).ToArray())
        ' Types up to 501 get no layout; a type without parameters gets an empty one.
        Assert.Empty(Directory.GetFiles(pages).Where(Function(f) CInt(Path.GetFileNameWithoutExtension(f).Split("_"c).Last()) <= 501))
        ' Here an empty list is returned, not Nothing, so a file was written for this type;
        ' compare a folder without the file at GetGUIInfo(Folder, …) in LayoutMetadataIsQueried.
        Assert.Empty(TechInfo.GetGUIInfo(pages, espTechnologyType.espTechLatheMill5xSwarf))
    End Sub

    <Fact>
    Public Sub PageStateIsSavedAndAppliedToTheLayout()
        Dim ti = TechInfo.OpenTechInfo(TechInfo.GetFileName(Shipped, espTechnologyType.espTechMillDrill))
        ' These are the layout's own subgroup objects, so a later SetPageStateInfo changes what
        ' this list sees.
        Dim subGroups = ti.Groups.Cast(Of Group)().SelectMany(Function(g) g.SubGroups.Cast(Of SubGroup)()).ToList()
        Assert.NotEmpty(subGroups)
        ' No saved state: the layout stays as it is.
        PageStateInfo.SetPageStateInfo(Folder, ti)
        ' Folder holds no page state yet, so every shipped subgroup stays expanded.
        Assert.True(subGroups.All(Function(s) s.Expanded))
        ' The state is stored per technology type: the active group, the width 420, and the IDs of
        ' the subgroups to collapse.
        PageStateInfo.SavePageState(Folder, ti.TechType, "Strategy", 420, New List(Of String) From {subGroups(0).ID.ToString()})
        PageStateInfo.SetPageStateInfo(Folder, ti)
        ' Only the listed subgroup is collapsed; the others keep their expanded state.
        Assert.False(subGroups(0).Expanded)
        Assert.True(subGroups.Skip(1).All(Function(s) s.Expanded))
        Assert.Equal(420, ti.Width)
        Assert.Equal("Strategy", ti.ActiveGroup)
    End Sub

    <Fact>
    Public Sub LayoutMetadataIsQueried()
        Dim placed = TechInfo.GetGUIInfo(Shipped, espTechnologyType.espTechMillDrill)
        ' Items of a group come before its subgroups' and carry no subgroup name.
        Assert.Equal(("Strategy", "", 613), (placed(0).Group, placed(0).SubGroup, placed(0).CLCode))
        ' Parameter 194 sits in the shipped subgroup FeedsandSpeeds.
        Assert.Contains(placed, Function(i) i.SubGroup = "FeedsandSpeeds" AndAlso i.ClCode = 194)
        Assert.Null(TechInfo.GetGUIInfo(Folder, espTechnologyType.espTechMillDrill))
        Dim ti = TechInfo.OpenTechInfo(TechInfo.GetFileName(Shipped, espTechnologyType.espTechMillDrill))
        ' The help topic is the technology type's numeric value.
        Assert.Equal(CInt(espTechnologyType.espTechMillDrill), ti.GetHelpTopicID())
        ' In this example the space and slash are dropped, the digits become the words One and
        ' Two, and the prefix XML_ is added.
        Assert.Equal("XML_FeedOneTwo", Utilities.GetResourceIdFromName("Feed 1/2"))
        ' A hyphen is dropped as well, so names differing only by it share one resource ID.
        Assert.Equal(Utilities.GetResourceIdFromName("A-B"), Utilities.GetResourceIdFromName("AB"))
    End Sub
End Class
