Imports System.IO
Imports System.Reflection
Imports BRIVORIO.ToolTab
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The Tools tab (050) as the host joins it: the host stand-in's application opens the lathe sample
''' (two turrets, five tools, two operations) from its file, Commands.Show(App) puts the tab in the
''' project manager, and the tests use the tab's grid, menus and dialogs as its user does and check
''' the document. Tool rows look up their knowledge-base link, so the knowledge base is set up first.
''' </summary>
<Collection("Registry")>
Public Class ToolTabTests
    Implements IDisposable

    Private Const SettingsKey As String = "Software\CallaNia\esprit\ExtensionSettings\ToolTab"
    Private ReadOnly App As New CamHost.HostApplication()
    Private ReadOnly Tab As New Commands()

    Public Sub New()
        KnowledgeBase.Ensure()
        Registry.CurrentUser.DeleteSubKeyTree(SettingsKey, False)
        CamHost.DocumentFile.Attach(App)
        App.Open(Sample("tooltab.xml"), Type.Missing)
        File.Delete(CType(App, Esprit.IDualApplication).TempDir & "User\ESPRIT.ToolTab\Settings.txt")
        ' Another test's file list on the clipboard (a string array) is one Mono cannot read back.
        Clipboard.Clear()
        Tab.Show(App)
        Window.Show()
        Window.Size = New Size(900, 600)
        Application.DoEvents()
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        Tab.Dispose()
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private ReadOnly Property Doc As CamHost.HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    Private ReadOnly Property Window As Form
        Get
            Return CType(Control.FromHandle(New IntPtr(App.HostProjectManager.HostPMTabs(1).HWND)), Form)
        End Get
    End Property

    Private ReadOnly Property Grid As ToolGrid
        Get
            Return Commands.AddInApp.ToolTab.ToolGrid
        End Get
    End Property

    ''' <summary>The grid as shown: per turret group its rows as "station:tool id" ("S4:" when empty).</summary>
    Private Function Shown() As String()
        Application.DoEvents()
        Dim lines As New List(Of String)
        For Each g As UltraGridGroupByRow In Grid.UltraGrid1.Rows
            lines.Add(CStr(g.Value) & ": " & String.Join(" ", g.Rows.Cast(Of UltraGridRow)().Select(Function(r) CStr(r.Cells("StationName").Value) & ":" & CStr(r.Cells("ToolID").Value))))
        Next
        Return lines.ToArray()
    End Function

    Private Function Row(ByVal toolId As String) As UltraGridRow
        For Each g As UltraGridGroupByRow In Grid.UltraGrid1.Rows
            For Each r As UltraGridRow In g.Rows
                If CStr(r.Cells("ToolID").Value) = toolId Then Return r
            Next
        Next
        Throw New InvalidOperationException("no row of " & toolId)
    End Function

    Private Function DocTool(ByVal toolId As String) As ValvaFen.Technology
        Return CType(Doc.HostTools(toolId), ValvaFen.Technology)
    End Function

    Private Function DocToolIds() As String()
        Return Doc.HostTools.ToArray().Select(Function(t) CStr(CType(t, ValvaFen.Technology)("498").Value)).ToArray()
    End Function

    Private Function Value(ByVal toolId As String, ByVal clCode As Integer) As Object
        Return DocTool(toolId)(CStr(clCode)).Value
    End Function

    Private Sub SelectTools(ByVal ParamArray toolIds As String())
        Grid.UltraGrid1.Selected.Rows.Clear()
        Grid.UltraGrid1.Selected.Rows.AddRange(toolIds.Select(Function(t) Row(t)).ToArray())
    End Sub

    ''' <summary>Opens the cells' menu over the grid and clicks the item, as the user does.</summary>
    Private Function Click(ByVal item As ToolStripItem, Optional ByVal answer As DialogResult = DialogResult.OK, Optional ByVal onWindow As Action(Of Form) = Nothing) As List(Of String)
        Using d As New Dialogs(answer, If(onWindow Is Nothing, Nothing, Sub(f) If Not TypeOf f Is frmMain Then onWindow(f)))
            Grid.ContextMenu.Show(Grid.UltraGrid1, New Point(20, 20))
            Application.DoEvents()
            item.PerformClick()
            Grid.ContextMenu.Close()
            Return d.Shown
        End Using
    End Function

    Private Shared Sub Press(ByVal f As Control, ByVal text As String)
        For Each c As Control In f.Controls
            If TypeOf c Is Button AndAlso c.Text.Replace("&", "").StartsWith(text) Then
                CType(c, Button).PerformClick()
                Return
            End If
            Press(c, text)
        Next
    End Sub

    ''' <summary>The host's editing page answers OK after doing what the test does to the copy.</summary>
    Private Sub OnEdit(ByVal edit As Action(Of String, Object))
        AddHandler Doc.HostGUI.Editing, Function(what As String, item As Object)
                                            edit(what, item)
                                            Return True
                                        End Function
    End Sub

    <Fact>
    Public Sub ShowListsTheToolsByTurretAndStationAndTheHostCommandRefreshesThem()
        Assert.Equal({"1 - Upper turret: S1:OD55 S2:GR3 S3:DR10 S4:", "2 - Lower turret: S1:TH60 S2:EM8 S3:"}, Shown())
        Assert.Equal("Tools", App.HostProjectManager.HostPMTabs(1).Caption)
        ' A change the document reports to no one shows after the host's RefreshTools command.
        DocTool("DR10")("7").Value = "Drill 10 long"
        Assert.NotEqual("Drill 10 long", CStr(Row("DR10").Cells("Comment").Value))
        App.HostAddIn.Run(App.HostAddIn.Commands.Single(Function(c) c.Value = "RefreshTools").Key)
        Assert.Equal("Drill 10 long", CStr(Row("DR10").Cells("Comment").Value))
    End Sub

    <Fact>
    Public Sub NewToolIsAddedAtTheSelectedStationBehindTheLicence()
        ' The host refuses the option to create tools: the add-tool button and menu stay hidden.
        Assert.False(Grid.ToolStripSplitButtonAddtool.Visible)
        Assert.False(Grid.mnuNew.Visible)
        OnEdit(Sub(what, item) CType(item, ValvaFen.Technology)("498").Value = "OD35")
        SelectTools("TH60")
        Assert.True(Grid.Tools.NewTool(EspritConstants.espTechnologyType.espToolLatheTurning, 2, 3))
        Assert.Equal(2, CInt(Value("OD35", 856)))
        Assert.Equal(3, CInt(Value("OD35", 857)))
        Assert.Equal("2 - Lower turret: S1:TH60 S2:EM8 S3:OD35", Shown()(1))
    End Sub

    <Fact>
    Public Sub NewToolCancelledInTheEditorAddsNothing()
        Dim before As Integer = Doc.HostTools.Count
        Assert.False(Grid.Tools.NewTool(EspritConstants.espTechnologyType.espToolLatheTurning, 2, 3))
        Assert.Equal(before, Doc.HostTools.Count)
    End Sub

    <Fact>
    Public Sub EditToolChangesTheDocumentTool()
        OnEdit(Sub(what, item) CType(item, ValvaFen.Technology)("7").Value = "Finishing 55")
        SelectTools("OD55")
        Click(Grid.mnuEditTool)
        Assert.Equal("Finishing 55", CStr(Value("OD55", 7)))
        Assert.Equal("Finishing 55", CStr(Row("OD55").Cells("Comment").Value))
    End Sub

    <Fact>
    Public Sub DeleteKeepsToolsInUseAndDeleteUnusedRemovesTheRest()
        SelectTools("OD55", "DR10")
        Dim messages As List(Of String) = Click(Grid.mnuDelete)
        Assert.Contains(messages, Function(m) m.Contains("OD55"))
        Assert.Equal({"OD55", "GR3", "TH60", "EM8"}, DocToolIds())
        Click(Grid.mnuDeleteUnused)
        Assert.Equal({"OD55", "GR3"}, DocToolIds())
        Assert.Equal({"1 - Upper turret: S1:OD55 S2:GR3 S3: S4:", "2 - Lower turret: S1: S2: S3:"}, Shown())
    End Sub

    <Fact>
    Public Sub MoveToAndCopyToPutTheToolsOnAnotherStation()
        SelectTools("DR10")
        Click(Grid.mnuMoveTo)
        Dim target As ToolStripMenuItem = Grid.mnuMoveTo.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("Lower")).DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("S3"))
        target.PerformClick()
        Assert.Equal({2, 3}, {CInt(Value("DR10", 856)), CInt(Value("DR10", 857))})
        SelectTools("EM8")
        Click(Grid.mnuCopyTo)
        Dim copyTarget As ToolStripMenuItem = Grid.mnuCopyTo.DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("Upper")).DropDownItems.OfType(Of ToolStripMenuItem)().Single(Function(m) m.Text.Contains("S4"))
        copyTarget.PerformClick()
        Assert.Equal({1, 4}, {CInt(Value("EM8 (1)", 856)), CInt(Value("EM8 (1)", 857))})
        Assert.Equal("1 - Upper turret: S1:OD55 S2:GR3 S3: S4:EM8 (1)", Shown()(0))
        Assert.Equal("2 - Lower turret: S1:TH60 S2:EM8 S3:DR10", Shown()(1))
    End Sub

End Class
