Imports System.IO
Imports System.Windows.Forms
Imports BRIVORIO.TechEditor
Imports BRIVORIO.TechEditor.TechControls
Imports CamHost
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The technology editor (023) as the host joins it: the host stand-in's application opens the
''' sample document (stubs/Host/Samples/techeditor.xml) and calls Commands.EditTech and the other
''' entries on its operations' and tools' technologies; the pages are built from the layouts under
''' bin/Data/Technology/TechPageGUI and run 025's rules; the knowledge base is the SQL Server
''' stand-in's.
''' </summary>
Friend Class TechEditorHost
    Implements IDisposable

    Public ReadOnly App As New HostApplication()
    Public ReadOnly Cmds As New Commands()
    Public ReadOnly Exits As New List(Of TechPageExitEventArgs)
    Public ReadOnly UserFolder As String = Path.Combine(Path.GetTempPath(), "techeditor-" & Guid.NewGuid().ToString("N"))
    Private ReadOnly m_Dialogs As Dialogs
    Private ReadOnly m_Tabs As New List(Of Form)

    ''' <param name="OnWindow">What the user does in a dialog window the editor shows.</param>
    Public Sub New(Optional ByVal OnWindow As Action(Of Form) = Nothing, Optional ByVal Answer As DialogResult = DialogResult.OK, Optional ByVal Sample As String = "techeditor.xml")
        KnowledgeBase.Ensure()
        Registry.CurrentUser.DeleteSubKeyTree("Software\D.P.Technology\esprit\ExtensionSettings\EspritTechEditor", False)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/")
        ' What the host's installer writes: its language (English).
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT\Setup").SetValue("LanguageID", 1033)
        Directory.CreateDirectory(UserFolder)
        Registry.CurrentUser.CreateSubKey("SOFTWARE\D.P.Technology\esprit\esprit").SetValue("TechnologyFolder", UserFolder)
        m_Dialogs = New Dialogs(Answer, OnWindow)
        ' The host puts the window of a new tab on its tab area and shows it.
        AddHandler App.HostProjectManager.HostPMTabs.TabAdded,
            Sub(t)
                Dim f As Form = CType(Control.FromHandle(New IntPtr(t.HWND)), Form)
                m_Tabs.Add(f)
                f.Show()
            End Sub
        DocumentFile.Attach(App)
        App.Open(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", Sample)), Type.Missing)
        AddHandler Cmds.OnTechPageExit, Sub(s, e) Exits.Add(CType(e, TechPageExitEventArgs))
    End Sub

    Public ReadOnly Property Doc As HostDocument
        Get
            Return App.HostDocument
        End Get
    End Property

    ''' <summary>The technology of the document's operation of that key.</summary>
    Public Function Op(ByVal key As String) As ValvaFen.Technology
        Return CType(CType(Doc.Operations(key), Esprit.Operation).Technology, ValvaFen.Technology)
    End Function

    Public Function Tool(ByVal id As String) As ValvaFen.Technology
        Return CType(Doc.Tools(id), ValvaFen.Technology)
    End Function

    ''' <summary>The window on the project manager's tab of that caption, or Nothing.</summary>
    Public Function Tab(ByVal caption As String) As Form
        For Each t As HostPMTab In App.HostProjectManager.HostPMTabs
            If t.Caption = caption Then Return CType(Control.FromHandle(New IntPtr(t.HWND)), Form)
        Next
        Return Nothing
    End Function

    ''' <summary>The page control of the parameter of that CL code on the open page.</summary>
    Public Function Item(ByVal clCode As Integer) As BaseTechParameterControl
        For Each c As BaseTechParameterControl In Cmds.TechHandler.TechUserControls
            If c.Parameter1 IsNot Nothing AndAlso c.Parameter1.ClCode = clCode Then Return c
        Next
        Return Nothing
    End Function

    ''' <summary>The message boxes shown so far ("title|text").</summary>
    Public ReadOnly Property Shown As List(Of String)
        Get
            Return m_Dialogs.Shown
        End Get
    End Property

    Public Sub Dispose() Implements IDisposable.Dispose
        m_Dialogs.Dispose()
        For Each f In m_Tabs
            If Not f.IsDisposed Then f.Dispose()
        Next
        App.Quit()
        Registry.CurrentUser.DeleteSubKey("SOFTWARE\D.P.Technology\esprit\esprit", False)
        If Directory.Exists(UserFolder) Then Directory.Delete(UserFolder, True)
    End Sub
End Class

<Collection("Registry")>
Public Class TechEditorTests

    ''' <summary>A host whose Edit properties dialog takes the expression of that moment, then OK.</summary>
    Private Shared Function PropertiesHost(ByVal expression As Func(Of String), Optional ByVal answer As DialogResult = DialogResult.OK) As TechEditorHost
        Return New TechEditorHost(
            Sub(f)
                Dim properties = TryCast(f, ParameterProperties)
                If properties Is Nothing Then Return
                properties.TextBoxExpression.Text = expression()
                properties.DialogResult = DialogResult.OK
            End Sub, answer)
    End Function

#Region "Edit technology in tab or dialog"

    <Fact>
    Public Sub OperationPageInTheTabRunsTheRulesAndKeepsTheValuesOnOK()
        Using H As New TechEditorHost()
            Dim tech = H.Op("19")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 1)
            Assert.NotNull(H.Tab("Contour 1"))
            ' One control per layout item: no compensation hides the first offset.
            Assert.Equal("Contour 1", CType(H.Item(613), TechParameterText).CustomTextBox1.Text)
            Assert.True(tech("225").Hidden)
            Assert.False(H.Item(225).Visible)
            ' The user switches the compensation on: 025's rule shows the offset, half the tool's 10.
            CType(H.Item(245), TechParameterEnum).ParameterEnumComboBox1.SetValue(1)
            Assert.Equal(1, tech("245").Value)
            Assert.False(tech("225").Hidden)
            Assert.Equal(5.0, tech("225").Value)
            Assert.Equal("5.000000", CType(H.Item(225), TechParameterText).CustomTextBox1.Text)
            ' Ctrl+Tab in a field brings up the next tab of the page.
            Dim f = H.Tab("Contour 1")
            CType(H.Item(613), TechParameterText).CustomTextBox1.Focus()
            GetType(frmTechPage).GetMethod("ProcessCmdKey", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).
                Invoke(f, {Message.Create(f.Handle, &H100, New IntPtr(Keys.Tab), IntPtr.Zero), Keys.Control Or Keys.Tab})
            Assert.Equal("General", H.Cmds.TechHandler.TechPage.TabControl.SelectedTab.Key)
            H.Cmds.TechHandler.TechPage.OK()
            Dim e = H.Exits.Single()
            Assert.Equal(TechPageExitEventArgs.DlgExitCode.OK, e.ExitCode)
            Assert.Same(tech, e.Technology)
            Assert.Null(H.Tab("Contour 1"))
            Assert.Equal(1, H.Op("19")("245").Value)
        End Using
    End Sub

    <Fact>
    Public Sub ToolPageAsADialogChangesTheToolOnOK()
        Dim H As TechEditorHost = Nothing
        H = New TechEditorHost(
            Sub(f)
                If Not TypeOf f Is frmTechPage Then Return
                Dim diameter = CType(H.Item(103), TechParameterText).CustomTextBox1
                diameter.Text = "12"
                diameter.ValidateText()
                CType(f, frmTechPage).TechPage.OK()
            End Sub)
        Using H
            Dim tool = H.Tool("EM10")
            Assert.Equal(1, H.Cmds.EditTechModal(H.App, Nothing, tool, 0, espTechEditType.espTechEdit, True, -1))
            Assert.Equal(12.0, tool("103").Value)
            ' No exit event in modal use; the dialog's bounds are kept for the next time.
            Assert.Empty(H.Exits)
            Assert.NotNull(Registry.CurrentUser.OpenSubKey("Software\D.P.Technology\esprit\ExtensionSettings\EspritTechEditor").GetValue("Width"))
        End Using
    End Sub

    <Fact>
    Public Sub CancelClosesThePageWithTheCancelCode()
        Using H As New TechEditorHost()
            H.Cmds.EditTech(H.App, Nothing, H.Op("20"), espTechEditType.espTechEdit, True, 2)
            Assert.NotNull(H.Tab("Drill holes"))
            H.Cmds.TechHandler.TechPage.ExitDialog()
            Assert.Equal(TechPageExitEventArgs.DlgExitCode.Cancel, H.Exits.Single().ExitCode)
            Assert.Null(H.Tab("Drill holes"))
            ' A layout with tabs (the contour's) closes the same way: the pointer enters Cancel (the
            ' toolbar takes the focus from the page's tabs) and clicks.
            H.Cmds.EditTech(H.App, Nothing, H.Op("19"), espTechEditType.espTechEdit, True, 1)
            Dim page = H.Cmds.TechHandler.TechPage
            Assert.True(page.TechPageControl.ShowTabControl)
            Application.DoEvents()
            GetType(ToolStripItem).GetMethod("OnMouseEnter", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(page.ToolStripButtonExit, {EventArgs.Empty})
            page.ToolStripButtonExit.PerformClick()
            Assert.Equal(TechPageExitEventArgs.DlgExitCode.Cancel, H.Exits.Last().ExitCode)
            Assert.Null(H.Tab("Contour 1"))
        End Using
    End Sub

    Private Shared Sub TakeOver(ByVal Technology As Object, ByVal TechEditType As espTechEditType, ByRef Override As Boolean, ByRef ResultCode As Integer)
        Override = True
        ResultCode = 2
    End Sub

    <Fact>
    Public Sub CustomEditorOfTheHostTakesOverWithoutAPage()
        Using H As New TechEditorHost()
            AddHandler CType(H.Doc.TechnologyUtility, ValvaFen.TechnologyUtilityClass).OnEdit, AddressOf TakeOver
            H.Cmds.EditTech(H.App, Nothing, H.Op("19"), espTechEditType.espTechEdit, True, 1)
            Dim e = H.Exits.Single()
            Assert.True(e.UsedCustomEditor)
            Assert.Equal(TechPageExitEventArgs.DlgExitCode.Cancel, e.ExitCode)
            Assert.Null(H.Tab("Contour 1"))
            ' As a dialog too: no page is shown, and the editor's Cancel is returned.
            Assert.Equal(0, H.Cmds.EditTechModal(H.App, Nothing, H.Op("19"), 0, espTechEditType.espTechEdit, True, 1))
            Assert.Equal(2, H.Exits.Count)
        End Using
    End Sub

    <Fact>
    Public Sub MissingTechnologyOrPageLayoutIsReported()
        Using H As New TechEditorHost()
            H.Cmds.EditTech(H.App, Nothing, Nothing, espTechEditType.espTechEdit, True, 1)
            Assert.Equal({"Technology Editor|Technology is null"}, H.Shown)
            Dim tech = CType(H.Doc.TechnologyUtility, ValvaFen.TechnologyUtility).CreateTechnology(espTechnologyType.espTechMillFace, espUnitType.espMetric)
            Dim ex = Assert.Throws(Of FileNotFoundException)(Sub() H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 1))
            Assert.Contains("espTechMillFace_273.xml", ex.Message)
            Assert.Empty(H.Exits)
        End Using
    End Sub

#End Region

#Region "Embed technology page"

    <Fact>
    Public Sub PageForAnotherWindowHoldsTheLayoutItemsAndTheWarmUpLeavesNothingBehind()
        Using H As New TechEditorHost()
            ' As 012 and 018 embed it: their handler on the technology, the page put on their form.
            Dim handler As New DefaultTechHandler(H.Op("20"), True)
            Dim page = H.Cmds.GetTechPage(H.App, handler)
            Using f As New Form()
                f.Controls.Add(page)
                f.Show()
                Assert.Same(handler, H.Cmds.TechHandler)
                Assert.Equal({"Strategy", "General"}, page.TabControl.Tabs.Cast(Of Infragistics.Win.UltraWinTabControl.UltraTab)().Select(Function(t) t.Key).ToArray())
                Assert.Equal("DR6", CType(H.Item(498), TechParameterToolControl).ComboBoxTools.Text)
                Assert.Equal("1000", CType(H.Item(194), TechParameterText).CustomTextBox1.Text)
            End Using
            ' The warm-up builds a pocketing page without an application and drops it.
            Dim warmUp As New Commands()
            warmUp.LoadAssemblies()
            Assert.Null(Commands.AddInApp)
            Assert.Null(warmUp.TechHandler)
        End Using
    End Sub

#End Region

#Region "Apply technology defaults for a caller"

    <Fact>
    Public Sub DefaultsAndRulesAreAppliedToTheCallersTechnology()
        Using H As New TechEditorHost()
            Dim tech = CType(CType(H.Op("19"), ValvaFen.ITechnology).Duplicate(), ValvaFen.Technology)
            tech.Name = "New contour"
            tech("613").Value = ""
            tech("245").Value = 1
            tech("225").Value = 0.0
            H.Cmds.SetDefaultTechnology(H.App, tech, espTechEditType.espTechEdit)
            ' An operation without a name takes the technology's.
            Assert.Equal("New contour", tech("613").Value)
            ' 025's defaults show the offset of the compensation; its rule sets it from the tool.
            H.Cmds.UTechnoDoDefaults(H.App, tech)
            Assert.False(tech("225").Hidden)
            Assert.Equal(0.0, tech("225").Value)
            H.Cmds.UtechnoDoModify(H.App, tech, 245)
            Assert.Equal(5.0, tech("225").Value)
            tech("245").Value = 0
            H.Cmds.UtechnoDoModify(H.App, tech, 245)
            Assert.True(tech("225").Hidden)
            Assert.Empty(H.Shown)
        End Using
    End Sub

#End Region

#Region "Preview curve from surface"

    <Fact>
    Public Sub SplitFacePagePreviewsItsCurveWhileEditedAndRemovesItOnClose()
        Using H As New TechEditorHost(Sample:="surfacecurves.xml")
            H.Cmds.EditTech(H.App, Nothing, H.Op("31"), espTechEditType.espTechEdit, True, 1)
            Assert.NotNull(H.Tab("Split face"))
            ' The list of faces shows the two faces it holds, and opening the page leaves it as it is.
            Dim faces = CType(H.Item(6002), TechGraphicObjectMultiSelect).MultiItemDigitizeControl1
            Assert.Equal({"11", "13"}, faces.Objects.Cast(Of Esprit.IGraphicObject)().Select(Function(f) f.Key).ToArray())
            Assert.Equal("11;13", H.Op("31")("6002").Value)
            ' The parametric curve of the tilted face (Z -10 to 10 over Y 0 to 40) moves to a quarter.
            Dim position = CType(H.Item(6025), TechParameterText).CustomTextBox1
            position.Text = "25"
            position.ValidateText()
            Assert.Equal({"(0, 10, -5) to (60, 10, -5)"}, Drawn(H.Doc))
            ' Where the faces of the list cross the active plane.
            CType(H.Item(6001), TechParameterEnum).ParameterEnumComboBox1.SetValue(2)
            Assert.True(H.Item(6002).Visible)
            Assert.Equal({"(0, 20, 0) to (60, 20, 0)", "(0, 60, 0) to (60, 60, 0)"}, Drawn(H.Doc))
            ' The user takes the second face off the list.
            faces.UltraTree1.SelectedNodes.Clear()
            faces.UltraTree1.Nodes(1).Selected = True
            faces.DeleteSelected()
            Assert.Equal("11", H.Op("31")("6002").Value)
            Assert.Equal({"(0, 20, 0) to (60, 20, 0)"}, Drawn(H.Doc))
            H.Cmds.TechHandler.TechPage.ExitDialog()
            Assert.Empty(Drawn(H.Doc))
        End Using
    End Sub

    ''' <summary>The curves the document draws that are not its objects: the preview.</summary>
    Private Shared Function Drawn(ByVal doc As HostDocument) As String()
        Dim P = Function(pt As Esprit.Point) String.Format(Globalization.CultureInfo.InvariantCulture, "({0:0.###}, {1:0.###}, {2:0.###})", pt.X, pt.Y, pt.Z)
        Return doc.HostVisualAttributes.Cast(Of Esprit.VisualAttribute)().Select(Function(a) a.Object).OfType(Of HostCurve)().
            Select(Function(c) P(c.Extremity(espExtremityType.espExtremityStart)) & " to " & P(c.Extremity(espExtremityType.espExtremityEnd))).ToArray()
    End Function

#End Region

#Region "Pick operation tools"

    <Fact>
    Public Sub ToolPickedFromTheToolTreeIsSetOnTheOperation()
        Using H As New TechEditorHost()
            Dim tech = H.Op("20")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            Dim combo = CType(H.Item(498), TechParameterToolControl).ComboBoxTools
            ' The mill tools only: the turning tool does not suit a drilling operation.
            Assert.Equal({"DR6", "EM10"}, combo.Items.Cast(Of ParameterToolItem)().Select(Function(i) i.ToolId).OrderBy(Function(t) t).ToArray())
            Assert.Equal("DR6", combo.Text)
            ' The user presses the box: the tool tree drops down; its Turrets button shows it by turret and station.
            Dim press = Message.Create(combo.Handle, &H201, IntPtr.Zero, IntPtr.Zero)
            GetType(ParameterToolComboBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {press})
            Application.DoEvents()
            Dim dropDown = EditorHost.Member(Of ToolStripDropDown)(combo, "m_DropDown")
            Dim viewer = CType(EditorHost.Member(Of ParameterToolToolStripHost)(combo, "m_PopupControlHost").Control, ParameterToolViewer)
            Assert.True(dropDown.Visible)
            Assert.True(dropDown.ClientRectangle.Contains(viewer.Bounds), viewer.Bounds.ToString() & " lies outside the drop-down's " & dropDown.ClientRectangle.ToString())
            viewer.ToolStripDropDownButtonViewTurretsStations.PerformClick()
            Dim tree = viewer.UltraTree1
            Dim em10 = tree.GetNodeByKey("1").Nodes("1-1").Nodes.Cast(Of Infragistics.Win.UltraWinTree.UltraTreeNode)().Single()
            Assert.Equal("EM10", em10.Text)
            em10.EnsureVisible()
            Dim spot = New Drawing.Point(em10.Bounds.X + 4, em10.Bounds.Y + em10.Bounds.Height \ 2)
            Assert.True(tree.ClientRectangle.Contains(spot))
            ' A click on it picks it and closes the drop-down.
            For Each name In {"OnMouseDown", "OnMouseUp"}
                GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New MouseEventArgs(MouseButtons.Left, 1, spot.X, spot.Y, 0)})
            Next
            Assert.Equal("EM10", tech("498").Value)
            Assert.Equal("EM10", combo.Text)
            Assert.False(dropDown.Visible)
            ' Again, in the plain list and by the keys: the drop-down leaves the arrows to the tree,
            ' which picks DR6 below EM10.
            GetType(ParameterToolComboBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {press})
            Application.DoEvents()
            viewer.ToolStripDropDownButtonViewStandard.PerformClick()
            Assert.Equal("EM10", tree.ActiveNode.Text)
            Dim down = Message.Create(dropDown.Handle, &H100, New IntPtr(Keys.Down), IntPtr.Zero)
            Assert.NotEqual(PreProcessControlState.MessageProcessed, dropDown.PreProcessControlMessage(down))
            GetType(Control).GetMethod("OnKeyDown", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(tree, {New KeyEventArgs(Keys.Down)})
            Assert.Equal("DR6", tech("498").Value)
        End Using
        ' A pocket's wall finishing tool (1707) names a tool the document lacks: the box shows the
        ' missing-tool entry; a tool picked from the tree is set and the entry goes.
        Using H As New TechEditorHost(Sample:="operations.xml")
            Dim tech = H.Op("23")
            tech("1707").Value = "EM12"
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 3)
            Dim combo = CType(H.Item(1707), TechParameterToolControl).ComboBoxTools
            Assert.Equal("--??????--", combo.Text)
            Dim press = Message.Create(combo.Handle, &H201, IntPtr.Zero, IntPtr.Zero)
            GetType(ParameterToolComboBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {press})
            Application.DoEvents()
            Dim viewer = CType(EditorHost.Member(Of ParameterToolToolStripHost)(combo, "m_PopupControlHost").Control, ParameterToolViewer)
            viewer.ToolStripDropDownButtonViewStandard.PerformClick()
            Dim dr6 = viewer.UltraTree1.Nodes.Cast(Of Infragistics.Win.UltraWinTree.UltraTreeNode)().Single(Function(n) n.Text = "DR6")
            Dim spot = New Drawing.Point(dr6.Bounds.X + 4, dr6.Bounds.Y + dr6.Bounds.Height \ 2)
            For Each name In {"OnMouseDown", "OnMouseUp"}
                GetType(Control).GetMethod(name, Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(viewer.UltraTree1, {New MouseEventArgs(MouseButtons.Left, 1, spot.X, spot.Y, 0)})
            Next
            Assert.Equal("DR6", tech("1707").Value)
            Assert.Equal("DR6", combo.Text)
            Assert.DoesNotContain("--??????--", combo.Items.Cast(Of ParameterToolItem)().Select(Function(i) i.ToolId))
            ' The value names a missing tool again: the list is made anew, and its tree still holds the tools.
            tech("1707").Value = "EM12"
            Assert.Equal("--??????--", combo.Text)
            GetType(ParameterToolComboBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {press})
            Application.DoEvents()
            viewer = CType(EditorHost.Member(Of ParameterToolToolStripHost)(combo, "m_PopupControlHost").Control, ParameterToolViewer)
            Assert.True(EditorHost.Member(Of ToolStripDropDown)(combo, "m_DropDown").Visible)
            Assert.Contains("DR6", viewer.UltraTree1.Nodes.Cast(Of Infragistics.Win.UltraWinTree.UltraTreeNode)().Select(Function(n) n.Text))
        End Using
        ' On a mill-turn machine a tool without a turret is not listed: the contour's EM10 shows as
        ' missing, not as the next tool of the list.
        Using H As New TechEditorHost()
            H.Doc.MachiningType = espMachiningType.espMillTurn
            H.Tool("EM10")("856").Value = 0
            H.Cmds.EditTech(H.App, Nothing, H.Op("19"), espTechEditType.espTechEdit, True, 1)
            Dim combo = CType(H.Item(498), TechParameterToolControl).ComboBoxTools
            Assert.Equal({"--??????--", "DR6"}, combo.Items.Cast(Of ParameterToolItem)().Select(Function(i) i.ToolId).ToArray())
            Assert.Equal("--??????--", combo.Text)
        End Using
    End Sub

    <Fact>
    Public Sub DatabaseToolsNeedTheBrowserAndItsLicence()
        Using H As New TechEditorHost()
            Const BrowserKey As String = "SOFTWARE\CallaNia\BRIVORIO\ExternalDBBrowser\ToolBrowser"
            Registry.LocalMachine.DeleteSubKeyTree(BrowserKey, False)
            H.Cmds.EditTech(H.App, Nothing, H.Op("20"), espTechEditType.espTechEdit, True, 2)
            Dim control = CType(H.Item(498), TechParameterToolControl)
            Assert.True(control.ButtonGetData.Visible)
            ' No browser installed: the default one of the program folder is missing.
            control.OnDigitizeButtonPressed()
            Assert.Equal("Technology Editor|Missing external tool browser dll" & vbNewLine & vbNewLine & AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/prog\BRIVORIO.CYBERIOToolBrowser.dll", H.Shown.Single())
            ' A browser named in the registry: the host's licence option 35 refuses it.
            Registry.LocalMachine.CreateSubKey(BrowserKey).SetValue("Path", GetType(BRIVORIO.ExternalDBBrowser.iExternalBrowser).Assembly.Location)
            control.OnDigitizeButtonPressed()
            Assert.Equal("Technology Editor|This function is not licensed.", H.Shown(1))
            Assert.Equal("DR6", H.Op("20")("498").Value)
            Assert.Equal(2, H.Doc.Tools.Count - 1)
            Registry.LocalMachine.DeleteSubKeyTree(BrowserKey, False)
        End Using
    End Sub

#End Region

#Region "Digitize geometry into parameters"

    <Fact>
    Public Sub TotalDepthIsDigitizedFromAPointBelowTheHoles()
        Using H As New TechEditorHost()
            Dim tech = H.Op("20")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            Dim depth = CType(H.Item(176), ParameterRealDigitize)
            depth.OnDigitizeButtonPressed()
            Dim picks = CType(H.Doc.ActiveSelectionSet, HostSelectionSet)
            ' A segment is no point: the host refuses it and the depth stays.
            Assert.False(picks.Digitize(H.Doc.Segments("3")))
            Assert.Equal(10.0, tech("176").Value)
            ' The bottom point lies 15 below the holes' first point along the plane's normal.
            Assert.True(picks.Digitize(H.Doc.Points("10")))
            Application.DoEvents()
            Assert.Equal(15.0, tech("176").Value)
            Assert.Equal("15.000000", depth.SingleItemDigitizeControl1.ValidatedTextBox1.Text)
            Assert.Empty(H.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub PointPickedIntoAnXYZFieldSetsTheCodesTheTechnologyHolds()
        Dim opened As Integer = 0
        Using H As New TechEditorHost(Sub(f)
                                          If TypeOf f IsNot ParameterProperties Then Return
                                          opened += 1
                                          f.DialogResult = DialogResult.Cancel
                                      End Sub)
            Dim tech = H.Op("20")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            ' An X, Y, Z field whose X code the drilling lacks: Y goes to the start depth, Z to the
            ' total depth.
            Dim gui As New BRIVORIO.TechPageGUI.TechParameterXYZSelect()
            For Each code In {9999, 174, 176}
                gui.Parameters.Add(New BRIVORIO.TechPageGUI.Parameter With {.CLCode = code})
            Next
            Dim xyz As New TechParameterXYZSelect()
            xyz.InitializeControl(H.Cmds.TechHandler, gui)
            xyz.OnDigitizeButtonPressed()
            Assert.True(CType(H.Doc.ActiveSelectionSet, HostSelectionSet).Digitize(H.Doc.Points("10")))
            Assert.Equal(25.0, CDbl(tech("174").Value))
            Assert.Equal(-15.0, CDbl(tech("176").Value))
            Assert.Equal(-1, H.Cmds.TechHandler.CurrentUserModifyClCode)
            ' In expression mode a double-click on a box opens its parameter's properties once.
            H.Cmds.TechHandler.TechEditType = espTechEditType.espTechEditExpression
            gui.Parameters(0).CLCode = 174
            xyz = New TechParameterXYZSelect()
            xyz.InitializeControl(H.Cmds.TechHandler, gui)
            For Each msg In {&H201, &H202, &H203, &H202}
                GetType(TextBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(xyz.XyzDigitizeControl1.ValidatedTextBoxX, {Message.Create(xyz.XyzDigitizeControl1.ValidatedTextBoxX.Handle, msg, New IntPtr(1), New IntPtr(&H50005))})
            Next
            Assert.Equal(1, opened)
        End Using
    End Sub

    <Fact>
    Public Sub EnumBoxLoadedWithAListWithoutPicturesShowsNoPicturesOfTheListBefore()
        Dim tech = CType(New ValvaFen.TechnologyUtility().CreateTechnology(espTechnologyType.espTechnologyMillTool, espUnitType.espMetric), ValvaFen.TechnologyClass)
        Using f As New Form(), combo As New ParameterEnumComboBox With {.ShowIcons = True}
            f.Controls.Add(combo)
            f.Show()
            ' The orientation's values have pictures, the unit's loaded next have none: a press
            ' opens no picture popup of the orientations.
            combo.InitializeControl(Nothing, tech(402), tech, Nothing, 3)
            combo.InitializeControl(Nothing, tech(813), tech, Nothing, 3)
            GetType(ParameterEnumComboBox).GetMethod("WndProc", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(combo, {Message.Create(combo.Handle, &H201, IntPtr.Zero, IntPtr.Zero)})
            Dim popup = EditorHost.Member(Of ToolStripDropDown)(combo, "m_DropDown")
            Assert.True(popup Is Nothing OrElse Not popup.Visible)
        End Using
    End Sub

#End Region

#Region "Edit parameter expressions"

    <Fact>
    Public Sub ExpressionOfThePropertiesDialogIsStoredAndEvaluatedWithinItsLimit()
        Dim expression As String = "2*7.5"
        Using H = PropertiesHost(Function() expression, DialogResult.Yes)
            Dim tech = H.Op("20")
            tech.ProcessExpressionOnEdit = True
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            Dim depth = CType(H.Item(176), ParameterRealDigitize)
            depth.MenuEditProperties()
            Assert.Equal("2*7.5", tech("176").Expression)
            Assert.Equal(15.0, tech("176").Value)
            Assert.Equal("15.000000", depth.SingleItemDigitizeControl1.ValidatedTextBox1.Text)
            ' An expression that does not evaluate is refused, one cut off after an operator too (a
            ' statement ends at its line end): Yes puts back the previous expression and value.
            For Each refused In {"Flutes", "2*"}
                expression = refused
                Dim shown = H.Shown.Count
                depth.MenuEditProperties()
                Assert.Equal(shown + 1, H.Shown.Count)
                Assert.EndsWith("|The expression is not valid." & vbCrLf & vbCrLf & "Put back the previous expression and value?", H.Shown.Last())
                Assert.Equal("2*7.5", tech("176").Expression)
                Assert.Equal(15.0, tech("176").Value)
            Next
            ' Past 250 characters the expression is refused and the value stays.
            expression = "1" & String.Concat(Enumerable.Repeat("+1", 125))
            depth.MenuEditProperties()
            Assert.EndsWith("|The expression is longer than 250 characters.", H.Shown.Last())
            Assert.Equal(15.0, tech("176").Value)
        End Using
    End Sub

    <Fact>
    Public Sub ExpressionTypedIntoANumberFieldIsEvaluatedByTheHostsDefault()
        Using H As New TechEditorHost()
            Dim tech = H.Op("20")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            Dim box = CType(H.Item(176), ParameterRealDigitize).SingleItemDigitizeControl1.ValidatedTextBox1
            Dim leave = Sub(text As String)
                            box.Text = text
                            GetType(Control).GetMethod("OnValidating", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(box, {New System.ComponentModel.CancelEventArgs()})
                        End Sub
            ' The user types an expression and leaves the field: the document's technology
            ' evaluates it rather than storing its text in the number.
            leave("=2*7.5")
            Assert.Equal(15.0, tech("176").Value)
            Assert.Equal("2*7.5", tech("176").Expression)
            ' An expression of an unknown name does not evaluate: the value stays.
            leave("=NoSuchName")
            Assert.Equal(15.0, tech("176").Value)
        End Using
    End Sub

#End Region

#Region "Save or reset against defaults"

    <Fact>
    Public Sub ItemResetsToItsOpeningValueAndTheKnowledgeBaseDefaultWhileSavingNeedsTheLicence()
        Using H As New TechEditorHost()
            KnowledgeBase.Query(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", "techeditor.sql")))
            ' The document's knowledge-base default group, as 012's document settings set it.
            BRIVORIO.Controls.CustomPropUtilities.cyberioTechDefaultId(H.Doc) = New Guid("7e1c0a4d-0001-4d2a-8c3e-000000000001")
            Dim tech = H.Op("20")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            Dim depth = CType(H.Item(176), ParameterRealDigitize)
            depth.SingleItemDigitizeControl1.ValidatedTextBox1.Text = "22"
            Assert.Equal(22.0, tech("176").Value)
            depth.MenuReset()
            Assert.Equal(10.0, tech("176").Value)
            ' The system default is the document's default step of the knowledge base.
            depth.MenuSystemDefault()
            Assert.Equal(12.0, tech("176").Value)
            depth.MenuSetExpToValue()
            Assert.Equal("12", tech("176").Expression)
            ' All to the default step: the step's technology is made in the document's unit, so a
            ' parameter the step does not hold takes its metric default.
            H.Cmds.TechHandler.SytemDefaultAll()
            Assert.Equal(10.0, CDbl(tech("600").Value))
            ' Saving into the knowledge base needs the host's administrator option, which it refuses.
            Dim page = H.Cmds.TechHandler.TechPage
            depth.MenuOpening(page)
            Assert.True(page.ToolStripMenuItemReset.Enabled)
            Assert.False(page.ToolStripMenuItemSaveItemAsDefault.Enabled)
            Assert.False(page.ToolStripMenuItemSaveItemAsStep.Enabled)
            Assert.Empty(H.Shown)
        End Using
    End Sub

#End Region

#Region "Compute speeds and feeds"

    <Fact>
    Public Sub SpeedsAndFeedsOfTheKnowledgeBaseFollowTheTypeOfCutAndTheToolPickedOnThePage()
        Dim expression As String = Nothing
        Using H = PropertiesHost(Function() expression)
            KnowledgeBase.Query(File.ReadAllText(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", "techeditor.sql")))
            Dim tech = H.Op("19")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 1)
            ' The contour's inputs of its tool's diameter and flutes (103, 111) take the tool's by
            ' expressions given in their properties (035 runs them with the operation's tools).
            For Each code In {103, 111}
                expression = "Tool1.Item(""" & code & """).Value"
                H.Item(code).MenuEditProperties()
            Next
            Assert.Equal(10.0, CDbl(tech("103").Value))
            ' A material type of 1 is no knowledge-base id: the rows of any class are asked for.
            tech.AddClCode(334, espTechnologyCodeType.espInteger, "MaterialType").Value = 1
            ' The user asks for the knowledge base's speeds and feeds (025 shows the type of cut)
            ' and picks a type of cut of its list.
            CType(H.Item(1762), TechParameterEnum).ParameterEnumComboBox1.SetValue(-1)
            Assert.True(H.Item(432).Visible)
            Dim cuts = CType(H.Item(432), TechParameterDBControl).ComboBoxDBItems
            cuts.SelectedIndex = cuts.Items.Cast(Of BRIVORIO.Controls.OwnerDrawComboItem)().ToList().FindIndex(Function(i) i.Name = "Side milling")
            ' 100 m/min on a 10 mm cutter: 3183 turns a minute; 0.05 mm a flute on 4 flutes: 636.6
            ' mm a minute in the plane, half of it in Z (the settings' Z factor of 50 %, as the
            ' document sets none).
            Assert.Equal("3183", CType(H.Item(194), TechParameterText).CustomTextBox1.Text)
            Assert.Equal(636.6, CDbl(tech("191").Value), 1)
            Assert.Equal(318.3, CDbl(tech("192").Value), 1)
            ' Another tool of the tool box: its diameter and flutes (6 mm, 2), its speed and feed.
            Dim tools = CType(H.Item(498), TechParameterToolControl).ComboBoxTools
            tools.SelectedItem = tools.Items.Cast(Of ParameterToolItem)().Single(Function(i) i.ToolId = "DR6")
            Assert.Equal(6.0, CDbl(tech("103").Value))
            Assert.Equal(5305, CInt(tech("194").Value))
            Assert.Equal(530.5, CDbl(tech("191").Value), 1)
            Assert.Empty(H.Shown)
        End Using
    End Sub

    <Fact>
    Public Sub SurfaceSpeedTypedOnTheDrillingPageSetsTheSpeedAndFeedOnce()
        Using H As New TechEditorHost()
            Dim tech = H.Op("20")
            ' The page writes back each value a rule sets as it shows it (six decimals); a rule
            ' that answers again would go on without end, so past 50 changes they are refused.
            Dim changes As Integer = -1
            AddHandler CType(tech, ValvaFen.TechnologyClass).OnModify,
                Sub(c As Integer, u As Boolean, t As espTechEditType)
                    If changes >= 0 Then changes += 1
                    If changes > 50 Then Throw New InvalidOperationException("Endless changes")
                End Sub
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 2)
            changes = 0
            ' 45 m/min on the 6 mm drill: 2387 turns a minute; 0.1 mm a turn is 238.7 mm a minute.
            CType(H.Item(418), TechParameterText).CustomTextBox1.Text = "45"
            Assert.Equal(45.0, tech("418").Value)
            Assert.Equal(2387, tech("194").Value)
            Assert.Equal(238.7, CDbl(tech("191").Value), 6)
            Assert.Equal(0.1, CDbl(tech("416").Value), 6)
            Assert.Equal("238.700000", CType(H.Item(191), TechParameterText).CustomTextBox1.Text)
            Assert.Empty(H.Shown)
            ' A feed of 0 is warned about on the row in "Feeds and speeds"; Mono's error provider
            ' puts the row's icon after it among the box's controls. The icon, whose tooltip is the
            ' warning, lies in the box clear of every row (it was laid out as a row of no height,
            ' under its row).
            CType(H.Item(191), TechParameterText).CustomTextBox1.Text = "0"
            Dim row As BaseTechParameterControl = H.Item(191)
            Assert.Equal("The spindle speed or feed rate is zero.", row.FeedbackMessage)
            Dim icon As Control = row.Parent.Controls(row.Parent.Controls.GetChildIndex(row) + 1)
            Assert.True(icon.Visible AndAlso icon.Height > 0)
            Assert.True(row.Parent.ClientRectangle.Contains(icon.Bounds))
            For Each c As Control In row.Parent.Controls
                If c IsNot icon AndAlso c.Visible Then Assert.False(c.Bounds.IntersectsWith(icon.Bounds), c.Name)
            Next
        End Using
    End Sub

#End Region

#Region "Pick EDM cut data"

    <Fact>
    Public Sub CutSettingsOfTheHostsCuttingDatabaseFillTheWireOperationsGrid()
        Using H As New TechEditorHost()
            H.App.Open(Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", "wireedm.xml")), Type.Missing)
            Dim tech = H.Op("8")
            H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 8)
            Dim grid = H.Cmds.TechHandler.TechUserControls.OfType(Of TechEDMCutSettingsGrid)().Single().CutSettingsGrid1
            Assert.Equal(4, grid.DisplayLayout.Bands(0).Columns.Count - 1)
            ' The digitize button of the cuts asks the document's cutting database: a wire
            ' document's mode is not the EDM wizard's.
            H.Item(5011).OnDigitizeButtonPressed()
            Assert.Equal(2, tech("5011").Value)
            Assert.Equal(12, tech("5125").Value)
            Assert.Equal(6.0, CDbl(tech("5138").Value))
            ' The grid shows the cuts of the table: power, feedrate, offset and register of each.
            Dim first = grid.Rows(0).Cells
            Assert.Equal({"12", "2.5", "0.185", "1"}, {1, 2, 3, 4}.Select(Function(c) Convert.ToString(first(c).Value, Globalization.CultureInfo.InvariantCulture)).ToArray())
            Assert.Empty(H.Shown)
        End Using
    End Sub

#End Region

#Region "Open, save or print technology file"

    <Fact>
    Public Sub TechnologyFileIsSavedOpenedIntoThePageAndPrinted()
        Dim file As String = Nothing
        Dim printDialogs As New List(Of String)
        Dim H As TechEditorHost = Nothing
        H = New TechEditorHost(
            Sub(f)
                If TypeOf f Is frmTechPage Then Return
                If f.Text = "Select a process file" Then
                    NCEditApp.AnswerFileDialog(f, file)
                Else
                    ' The print dialog: no printer here, the user cancels.
                    printDialogs.Add(f.Text)
                    f.DialogResult = DialogResult.Cancel
                End If
            End Sub)
        Using H
            Dim tech = H.Op("20")
            ' A caller's handler that takes every value of an opened file (a page of its own opens a
            ' new technology, which takes none).
            Dim handler As New DefaultTechHandler(tech, True) With {.TechEditType = espTechEditType.espTechEditAll}
            H.Cmds.EditTech(H.App, handler, tech, espTechEditType.espTechEditAll, True, 2)
            Dim page = H.Cmds.TechHandler.TechPage
            file = Path.Combine(H.UserFolder, "drill.prc")
            page.Save()
            Assert.Contains("ClCode=""176""", System.IO.File.ReadAllText(file))
            tech("176").Value = 30.0
            page.Open()
            Assert.Equal(10.0, CDbl(tech("176").Value))
            ' A file without a technology is refused and the values stay.
            file = Path.Combine(H.UserFolder, "notes.prc")
            System.IO.File.WriteAllText(file, "<Technologies />")
            tech("176").Value = 30.0
            page.Open()
            Assert.EndsWith("|The file does not hold a technology of this type.", H.Shown.Single())
            Assert.Equal(30.0, CDbl(tech("176").Value))
            page.Print()
            Assert.Equal({"Print"}, printDialogs)
        End Using
    End Sub

    <Fact>
    Public Sub BinaryFileIsReadBackOnlyAsTheTypeAskedFor()
        Dim file As String = Path.GetTempFileName()
        Assert.True(Utilities.SerializeObject(New Version(1, 2), file, True))
        Assert.Equal(New Version(1, 2), Utilities.DeSerializeObject(file, GetType(Version), True))
        Assert.Null(Utilities.DeSerializeObject(file, GetType(Drawing.Point), True))
        System.IO.File.Delete(file)
    End Sub

#End Region

#Region "Arrange page and keep its state"

    <Fact>
    Public Sub CollapsedBoxesAndTheActiveTabAreKeptForTheNextPageOfTheType()
        Using H As New TechEditorHost()
            ' The user's folder of page states, as the setup makes it.
            Directory.CreateDirectory(Path.Combine(H.UserFolder, "LastUserSettings"))
            Assert.Equal("espTechMillDrill_173.xml", Path.GetFileName(H.Cmds.GetXMLFileName(espTechnologyType.espTechMillDrill)))
            Assert.True(H.Cmds.XMLFileExists(espTechnologyType.espTechMillDrill))
            Assert.False(H.Cmds.XMLFileExists(espTechnologyType.espTechMillFace))
            H.Cmds.EditTech(H.App, Nothing, H.Op("20"), espTechEditType.espTechEdit, True, 2)
            Dim page = H.Cmds.TechHandler.TechPage
            Dim box = page.AllControls().OfType(Of TechExpandableGroupBox)().Single()
            Assert.True(box.Expanded)
            page.CollapseAllToolStripMenuItem.PerformClick()
            Assert.False(box.Expanded)
            page.TabControl.SelectedTab = page.TabControl.Tabs("General")
            page.ExitDialog()
            Assert.True(File.Exists(Path.Combine(H.UserFolder, "LastUserSettings", "espTechMillDrill_173_UserState.xml")))
            ' The next drilling page opens on the tab and with the box as the user left them.
            H.Cmds.EditTech(H.App, Nothing, H.Op("20"), espTechEditType.espTechEdit, True, 2)
            page = H.Cmds.TechHandler.TechPage
            Assert.Equal("General", page.TabControl.ActiveTab.Key)
            box = page.AllControls().OfType(Of TechExpandableGroupBox)().Single()
            Assert.False(box.Expanded)
            ' Expand all opens the boxes of the tab shown.
            page.ExpandAllToolStripMenuItem.PerformClick()
            Assert.False(box.Expanded)
            page.TabControl.SelectedTab = page.TabControl.Tabs("Strategy")
            page.ExpandAllToolStripMenuItem.PerformClick()
            Assert.True(box.Expanded)
            page.ExitDialog()
        End Using
    End Sub

#End Region

#Region "Open help or generate help files"

    <Fact>
    Public Sub HelpFilesOfALayoutAreWrittenNextToItAndMissingHelpShowsNothing()
        Dim layout As String = Nothing
        Dim H As TechEditorHost = Nothing
        H = New TechEditorHost(
            Sub(f)
                If f.Text = "Open" OrElse f.Text.Contains("Technology XML") OrElse Not TypeOf f Is frmTechPage Then NCEditApp.AnswerFileDialog(f, layout)
            End Sub)
        Using H
            ' A copy of the drilling layout in the user's folder (the generated files go next to it).
            layout = Path.Combine(H.UserFolder, "espTechMillDrill_173.xml")
            File.Copy(H.Cmds.GetXMLFileName(espTechnologyType.espTechMillDrill), layout)
            H.Cmds.EditTech(H.App, Nothing, H.Op("20"), espTechEditType.espTechEdit, True, 2)
            Dim page = H.Cmds.TechHandler.TechPage
            ' The host's help file is not installed: the page shows nothing.
            page.HelpToolStripButton.PerformClick()
            Assert.Empty(H.Shown)
            page.AutoGenerateHelpFilesToolStripMenuItem.PerformClick()
            Assert.EndsWith("|Finished creating help files", H.Shown.Single())
            Dim strategy = File.ReadAllText(Path.Combine(H.UserFolder, "HelpFiles", "tab_Strategy_espTechMillDrill_173.xml"))
            Assert.Contains("<!DOCTYPE reference PUBLIC ""-//OASIS//DTD DITA Reference//EN""", strategy)
            Assert.Contains("id=""FeedsandSpeeds""", strategy)
            Assert.Contains("conref=""reference/ref_RPM.xml""", strategy)
            Assert.True(File.Exists(Path.Combine(H.UserFolder, "HelpFiles", "tab_General_espTechMillDrill_173.xml")))
        End Using
    End Sub

#End Region

End Class
