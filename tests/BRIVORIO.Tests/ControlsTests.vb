Imports System.Reflection
Imports System.Windows.Forms
Imports BRIVORIO.Controls
Imports CamHost
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

' 005: the shared controls on a window, bound to the host stand-in's document as the editors bind
' them; the user's picks are what the host does: it adds the picked object to the active
' selection set. In the Registry collection so that its windows never run beside another test's.
<Collection("Registry")>
Public Class ControlsTests
    Implements IDisposable

    ''' <summary>
    ''' Each test gets a fresh application, document and window, and Dispose closes the window, so
    ''' no control carries over from one test to the next.
    ''' </summary>
    Private ReadOnly App As New HostApplication()
    Private ReadOnly Doc As HostDocument = App.HostDocument
    Private ReadOnly Window As New Form With {.Width = 500, .Height = 400}

    Public Sub Dispose() Implements IDisposable.Dispose
        Window.Dispose()
    End Sub

    ''' <summary>Puts the control on the window and shows it.</summary>
    Private Function Place(Of T As Control)(ByVal c As T) As T
        ' Showing the window and pumping messages once creates the control's handle and lays it
        ' out before the test drives it.
        Window.Controls.Add(c)
        Window.Show()
        Application.DoEvents()
        Return c
    End Function

    ''' <summary>The user picks an object in the host's view while a selection set is active.</summary>
    Private Sub Pick(ByVal obj As Object)
        ' The pick goes through Doc.ActiveSelectionSet, so it lands in whichever control last made
        ' its own set the active one.
        Doc.ActiveSelectionSet.Add(obj, Nothing)
    End Sub

    ''' <summary>
    ''' This mask allows points only and is passed to InitializeControl of the digitize controls; it
    ''' also yields the prompt Select Point.
    ''' </summary>
    Private Shared ReadOnly PointMask As espDigitizeType() = {espDigitizeType.espPoint}

    <Fact>
    Public Sub GroupBoxCollapsesToItsTitleAndExpandsBack()
        ' The height of 150 is the expanded height that the box must return to after collapsing.
        Dim box As ExpandableGroupBox = Place(New ExpandableGroupBox With {.Caption = "Part", .Height = 150})
        Dim changes As Integer
        AddHandler box.AfterExpandedStateChanged, Sub() changes += 1

        ' The box is collapsed twice and then expanded, yet only 2 change events are expected, so
        ' setting the same state again raises nothing.
        box.Expanded = False
        Dim collapsed As Integer = box.Height
        box.Expanded = False
        box.Expanded = True

        ' The collapsed height is checked only as a range from 10 to 40, not as an exact value.
        Assert.InRange(collapsed, 10, 40)
        Assert.Equal(150, box.Height)
        Assert.Equal(2, changes)
        ' The Caption is what the box shows as its Text.
        Assert.Equal("Part", box.Text)
        ' Collapsing can be switched off.
        box.DisableCollapsing = True
        box.Expanded = False
        Assert.True(box.Expanded)
    End Sub

    <Fact>
    Public Sub SingleItemControlKeepsTheLastPickShownByNameAndHighlighted()
        Dim p1 = Doc.HostPoints.Add(1, 2, 3)
        Dim p2 = Doc.HostPoints.Add(4, 5, 6)
        ' The GraphicObjectString style shows the picked object by its name rather than as a
        ' number.
        Dim c As SingleItemDigitizeControl = Place(New SingleItemDigitizeControl With {.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.GraphicObjectString})
        c.InitializeControl(Doc, PointMask)
        Dim begun, changed As Integer
        AddHandler c.OnSelectionBegin, Sub() begun += 1
        AddHandler c.AfterSelectedObjectChanged, Sub() changed += 1

        ' BeginSelection makes the control's own set the document's active set, with its prompt
        ' built from the point mask.
        c.BeginSelection()
        Assert.Same(c.SelectionSet, Doc.ActiveSelectionSet)
        Assert.Equal("Select Point", c.SelectionSet.DigitizePrompt)
        Pick(p1)
        Pick(p2)

        ' Of the two picks only the last is kept: p2 is the selected object, named Point with its
        ' key, while begun counts 1 and changed counts 2, one per pick.
        Assert.Same(p2, c.SelectedObject)
        Assert.Equal("Point (" & p2.Key & ")", c.Text)
        Assert.Equal(1, begun)
        Assert.Equal(2, changed)
        ' The set is emptied after each pick; only the last object keeps a highlight.
        Assert.Equal(0, c.SelectionSet.Count)
        Assert.NotNull(Doc.HostVisualAttributes.Find(p2))
        Assert.Null(Doc.HostVisualAttributes.Find(p1))
    End Sub

    <Fact>
    Public Sub SingleItemControlInRealStyleTakesANumber()
        Dim c As SingleItemDigitizeControl = Place(New SingleItemDigitizeControl With {.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.Real})
        ' In Real style a comma decimal is read as a point and shown with six decimals, so 12,5
        ' gives 12.500000, and text that is no number gives zero.
        c.Text = "12,5"
        Assert.Equal("12.500000", c.Text)
        c.Text = "twelve"
        Assert.Equal("0.000000", c.Text)
        ' The styles that pick an object show its name, not a number.
        c.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.Outlined
        c.Text = "Segment (3)"
        Assert.Equal("Segment (3)", c.Text)
    End Sub

    <Fact>
    Public Sub MultiItemControlListsPicksAndDeletesTheSelectedOnes()
        Dim pts = {Doc.HostPoints.Add(0, 0, 0), Doc.HostPoints.Add(1, 0, 0), Doc.HostPoints.Add(2, 0, 0)}
        ' ShowActiveSelectionColor gives each listed object a visual attribute, which is checked
        ' below with Find.
        Dim c As MultiItemDigitizeControl = Place(New MultiItemDigitizeControl With {.ShowActiveSelectionColor = True})
        c.InitializeControl(Doc, PointMask)
        Dim changes As Integer
        AddHandler c.AfterSSObjectsChanged, Sub() changes += 1

        c.BeginSelection()
        For Each p In pts
            Pick(p)
        Next

        ' Objects keeps the picks in order, and AfterSSObjectsChanged fires once per pick, 3 times
        ' for three points.
        Assert.Equal(pts, c.Objects)
        Assert.Equal(3, changes)
        Assert.All(pts, Sub(p) Assert.NotNull(Doc.HostVisualAttributes.Find(p)))
        ' After Select All, node 1 is unselected and the selection inverted, so only node 1,
        ' pts(1), stays selected.
        c.SelectAll()
        c.UltraTree1.Nodes(1).Selected = False
        c.InvertSelection()
        Assert.Equal({pts(1)}, c.SelectedObjects)
        ' Deleting removes pts(1) from the list, from the selection set and from the highlights,
        ' and keeps the other two in their order.
        c.DeleteSelected()
        Assert.Equal({pts(0), pts(2)}, c.Objects)
        Assert.False(c.SelectionSet.Contains(pts(1)))
        Assert.Null(Doc.HostVisualAttributes.Find(pts(1)))
    End Sub

    <Fact>
    Public Sub MultiItemControlsKeepEachObjectInOneListAndEndWhenAnotherBegins()
        Dim p = Doc.HostPoints.Add(0, 0, 0)
        ' With EnsureObjectsExclusive on both controls, an object picked into one control leaves
        ' the other control's list.
        Dim first As MultiItemDigitizeControl = Place(New MultiItemDigitizeControl With {.EnsureObjectsExclusive = True})
        Dim second As MultiItemDigitizeControl = Place(New MultiItemDigitizeControl With {.EnsureObjectsExclusive = True})
        first.InitializeControl(Doc, PointMask)
        second.InitializeControl(Doc, PointMask)
        Dim ended As Integer
        AddHandler first.AfterEndSelection, Sub() ended += 1

        first.BeginSelection()
        Pick(p)
        ' Beginning the second control ends the first, so AfterEndSelection fires once, and
        ' picking p there moves it out of the first list.
        second.BeginSelection()
        Pick(p)

        Assert.Equal(1, ended)
        Assert.Empty(first.Objects)
        Assert.Equal({p}, second.Objects)
        ' A control gone from the window leaves no selection set behind.
        first.Dispose()
        second.Dispose()
        ' After both controls are disposed, the document holds zero selection sets.
        Assert.Equal(0, Doc.HostSelectionSets.Count)
    End Sub

    <Fact>
    Public Sub MultiItemControlTakesItsOwnHighlightsAwayWhenObjectsLeaveOrSelectionEnds()
        Dim p = Doc.HostPoints.Add(0, 0, 0)
        Dim q = Doc.HostPoints.Add(1, 0, 0)
        Dim first As MultiItemDigitizeControl = Place(New MultiItemDigitizeControl With {.EnsureObjectsExclusive = True})
        ' Only the second control clears visual attributes when the document's selection set
        ' changes.
        Dim second As MultiItemDigitizeControl = Place(New MultiItemDigitizeControl With {.EnsureObjectsExclusive = True, .ClearVisualAttributesOnDocSSChange = True})
        first.InitializeControl(Doc, PointMask)
        second.InitializeControl(Doc, PointMask)

        first.BeginSelection()
        Pick(p)
        second.BeginSelection()
        Pick(p)
        Pick(q)

        ' p left the first list, and with it the first control's highlight.
        Assert.Single(Doc.HostVisualAttributes.ToArray().Where(Function(a) a.Object Is p))
        ' Ending the second control's selection leaves no highlight at all in the document, with
        ' those of both p and q gone.
        second.EndSelection()
        Assert.Empty(Doc.HostVisualAttributes.ToArray())
    End Sub

    <Fact>
    Public Sub MultiItemMenuLetsItsOwnerAddItemsBeforeItOpens()
        Dim c As MultiItemDigitizeControl = Place(New MultiItemDigitizeControl())
        c.InitializeControl(Doc, PointMask)
        Dim menu As ContextMenuStrip = Nothing
        ' BeforeContextMenuOpen passes the menu as its sender, which lets the owner add items;
        ' here the test only captures it.
        AddHandler c.BeforeContextMenuOpen, Sub(s, e) menu = CType(s, ContextMenuStrip)

        ' Showing the strip and pumping messages lets it open, so the event runs before Close
        ' dismisses the menu.
        c.UltraTree1.ContextMenuStrip.Show(c, 5, 5)
        Application.DoEvents()
        c.UltraTree1.ContextMenuStrip.Close()

        Assert.Same(c.ContextMenuStrip1, menu)
        ' The built-in items are Delete, a separator with empty text, Select All and Invert
        ' Selection.
        Assert.Equal({"Delete", "", "Select All", "Invert Selection"}, menu.Items.Cast(Of ToolStripItem)().Select(Function(i) i.Text))
    End Sub

    <Fact>
    Public Sub PointControlsTakeThePickedPointOrVertex()
        Dim xyz As XYZDigitizeControl = Place(New XYZDigitizeControl())
        xyz.InitializeControl(Doc)
        Dim got As New List(Of String)
        ' The point arrives by reference, and the handler records X, Y and Z as one text.
        AddHandler xyz.AfterPointValueChanged, Sub(s, ByRef e) got.Add(e.X & " " & e.Y & " " & e.Z)
        xyz.BeginSelection()
        ' The segment is picked first and yields no point value, so the list ends up with the
        ' later point alone, and the active set is empty after the pick.
        Pick(Doc.HostSegments.Add(Doc.HostPoints.Add(0, 0, 0), Doc.HostPoints.Add(1, 1, 1)))
        xyz.BeginSelection()
        Pick(Doc.HostPoints.Add(1.5, 2, -3))
        Assert.Equal({"1.5 2 -3"}, got)
        Assert.Equal(0, Doc.ActiveSelectionSet.Count)

        Dim z As SingleValuePointDigitizeControl = Place(New SingleValuePointDigitizeControl())
        z.InitializeControl(Doc)
        Dim changed As Integer
        AddHandler z.AfterSelectionChanged, Sub() changed += 1
        z.BeginSelection()
        ' A solid vertex with tag 7 carries its point as its Geometry, and the control reads 4,5,6
        ' from it.
        Pick(New HostSolidVertex(7) With {.Geometry = New EspritGeometry.ComPointClass(4, 5, 6)})
        Assert.Equal(1, changed)
        Assert.Equal({4.0, 5.0, 6.0}, {z.SelectedPoint.X, z.SelectedPoint.Y, z.SelectedPoint.Z})
        ' The text box holds the Z value 6, the single value this control takes from the point.
        Assert.Equal(6.0, z.ValidatedTextBox.NumericValue())
        ' After this pick the document has no active set at all, unlike the XYZ control above,
        ' whose set stays active but empty.
        Assert.Null(Doc.ActiveSelectionSet)
    End Sub

    <Fact>
    Public Sub ValidatedTextBoxRoundsNumbersAndKeepsExpressions()
        ' TrailingDigits 3 rounds to three decimals, so 1.23456 becomes 1.235, and a comma decimal
        ' reads as a point.
        Dim box As ValidatedTextBox = Place(New ValidatedTextBox With {.TrailingDigits = 3})
        box.Text = "2,5"
        Assert.Equal("2.500", box.Text)
        Assert.Equal(2.5, box.NumericValue())
        box.Text = "1.23456"
        Assert.Equal("1.235", box.Text)
        box.Text = "abc"
        Assert.Equal("0.000", box.Text)
        ' Text starting with = is an expression: it is kept as typed while AllowExpression is on
        ' and has a numeric value of 0; with the option off it becomes 0.000.
        box.Text = "=Depth/2"
        Assert.Equal("=Depth/2", box.Text)
        Assert.Equal(0, box.NumericValue())
        box.AllowExpression = False
        box.Text = "=Depth/2"
        Assert.Equal("0.000", box.Text)
        ' The Text style turns number checking off, so any text stays as typed.
        box.TextStyle = ValidatedTextBox.Style.Text
        box.Text = "any text"
        Assert.Equal("any text", box.Text)
    End Sub

    <Fact>
    Public Sub ImageComboShowsItsTilesAndSelectsTheClickedOne()
        Dim combo As ImageComboBox = Place(New ImageComboBox With {.ShowIcons = True})
        For Each name In {"Climb", "Conventional", "Zigzag"}
            ' Each item takes a tooltip name, a number counting from 10 and a 16 by 16 bitmap.
            combo.Items.Add(New ImageComboItem(name, combo.Items.Count + 10, New Bitmap(16, 16)))
        Next
        ' The message down is handed straight to the non-public WndProc by reflection, which opens
        ' the popup without real input; the popup host is then read from the private
        ' m_PopupControlHost field.
        Dim down As Message = Message.Create(combo.Handle, &H201, IntPtr.Zero, IntPtr.Zero)
        GetType(ImageComboBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(combo, {down})
        Dim host = CType(GetType(ImageComboBox).GetField("m_PopupControlHost", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(combo), ImageComboToolStripHost)
        ' The popup's flow panel holds one Panel per item, in item order, each tagged with its
        ' item.
        Dim tiles = CType(host.Control, ImageComboViewer).FlowLayoutPanel1.Controls.Cast(Of Panel)().ToList()
        Assert.Equal({"Climb", "Conventional", "Zigzag"}, tiles.Select(Function(t) CType(t.Tag, ImageComboItem).ToolTip))

        ' OnClick is protected, so reflection raises the click on the third tile, which must
        ' select index 2 and show its tooltip name.
        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tiles(2), {EventArgs.Empty})

        Assert.Equal(2, combo.SelectedIndex)
        Assert.Equal("Zigzag", combo.Text)
    End Sub

    <Fact>
    Public Sub ImageComboSelectsTheClickedTileAmongOtherEntries()
        ' The plain string item gets no tile, so the only tile stands for item 1, and a click on
        ' it must select index 1, not the tile's own position 0.
        Dim combo As ImageComboBox = Place(New ImageComboBox With {.ShowIcons = True})
        combo.Items.Add("(none)")
        combo.Items.Add(New ImageComboItem("Climb", 10, New Bitmap(16, 16)))
        Dim down As Message = Message.Create(combo.Handle, &H201, IntPtr.Zero, IntPtr.Zero)
        GetType(ImageComboBox).GetMethod("WndProc", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(combo, {down})
        Dim host = CType(GetType(ImageComboBox).GetField("m_PopupControlHost", BindingFlags.NonPublic Or BindingFlags.Instance).GetValue(combo), ImageComboToolStripHost)
        Dim tile = CType(host.Control, ImageComboViewer).FlowLayoutPanel1.Controls.Cast(Of Panel)().Single()

        GetType(Control).GetMethod("OnClick", BindingFlags.NonPublic Or BindingFlags.Instance).Invoke(tile, {EventArgs.Empty})

        Assert.Equal(1, combo.SelectedIndex)
    End Sub

    <Fact>
    Public Sub ToolpathPanelShowsAPositionFarAlongALongToolpath()
        ' The data source's range reaches the track bar, with MaxValue 100 and a value of 40.
        Using f As New ToolpathAnalysisForm With {.DataSource = New PlaybackState With {.Position = 40, .MaxPosition = 100}}
            Assert.Equal(100, f.TrackBarPosition.MaxValue)
            Assert.Equal(40, f.TrackBarPosition.Value)
        End Using
    End Sub

    <Fact>
    Public Sub ToolpathPanelRaisesItsActionsAndKeepsItsPlace()
        ' The panel keeps its position under this key, and clearing the key first means the saved
        ' place can come only from this test.
        Dim key As String = "Software\CallaNia\esprit\ExtensionSettings\EspritControls"
        Registry.CurrentUser.DeleteSubKeyTree(key, False)
        Dim source As New PlaybackState With {.Position = 0, .MaxPosition = 5, .X = 1.25}
        ' The Manual start position lets the Location set below be the place that is stored when
        ' the form closes.
        Dim f As New ToolpathAnalysisForm With {.StartPosition = FormStartPosition.Manual, .DataSource = source}
        Dim actions As New List(Of String)
        ' Each Action event names the button's action, and the list records their order.
        AddHandler f.Action, Sub(s, e) actions.Add(CType(e, ToolpathAnalysisForm.ActionEventArgs).Action.ToString())
        f.Show()
        Application.DoEvents()

        Assert.Equal("1.25", f.EditX.Text)
        ' At position 0 the Previous button is disabled.
        Assert.False(f.ButtonPrevious.Enabled)
        f.ButtonNext.PerformClick()
        f.ButtonPlay.PerformClick()
        ' Setting IsRunning, as a running playback would, swaps Play for Pause through one of the
        ' change events it raises.
        source.IsRunning = True
        Assert.True(f.ButtonPause.Visible)
        Assert.False(f.ButtonPlay.Visible)
        f.ButtonClear.PerformClick()
        source.IsRunning = False
        f.Location = New Point(220, 140)
        f.Close()

        ' The four actions arrive in order, and closing the form also raises Close.
        Assert.Equal({"NextPosition", "Play", "ClearTrace", "Close"}, actions)
        ' Closing stores Left and Top under the key, and a new form made without a data source
        ' opens at 220,140.
        Assert.Equal({220, 140}, {CInt(Registry.CurrentUser.OpenSubKey(key).GetValue("Left")), CInt(Registry.CurrentUser.OpenSubKey(key).GetValue("Top"))})
        Dim again As New ToolpathAnalysisForm()
        Assert.Equal(New Point(220, 140), again.Location)
        again.Dispose()
    End Sub

    ''' <summary>What a playback source hands the panel, with change notification.</summary>
    Public Class PlaybackState
        Implements System.ComponentModel.INotifyPropertyChanged
        ''' <summary>
        ''' IsRunning is the only property that announces changes; all the others are plain
        ''' auto-properties that the panel reads.
        ''' </summary>
        Public Event PropertyChanged As System.ComponentModel.PropertyChangedEventHandler Implements System.ComponentModel.INotifyPropertyChanged.PropertyChanged
        Public Event IsRunningChanged As EventHandler
        Private m_Running As Boolean
        Public Property IsRunning As Boolean
            Get
                Return m_Running
            End Get
            Set(value As Boolean)
                m_Running = value
                ' PropertyChanged is raised before IsRunningChanged, on every set, even when the
                ' value is unchanged.
                RaiseEvent PropertyChanged(Me, New System.ComponentModel.PropertyChangedEventArgs("IsRunning"))
                RaiseEvent IsRunningChanged(Me, EventArgs.Empty)
            End Set
        End Property
        Public Property ShowTool As Boolean
        Public Property ShowHolder As Boolean
        Public Property Transparent As Boolean
        Public Property TraceToolTip As Boolean
        Public Property ShowToolAxis As Boolean
        Public Property TraceToolAxis As Boolean
        Public Property TraceContactPoint As Boolean
        Public Property ShowNormal As Boolean
        Public Property TraceNormal As Boolean
        Public Property Position As Integer
        Public Property MinPosition As Integer
        Public Property MaxPosition As Integer
        ''' <summary>
        ''' X shows in EditX as 1.25 for 1.25.
        ''' </summary>
        Public Property X As Double
        Public Property Y As Double
        Public Property Z As Double
        Public Property I As Double
        Public Property J As Double
        Public Property K As Double
        Public Property NormalLength As Double
        Public Property ToolAxisLength As Double
        Public Property TraceToolTipColor As Color
        Public Property ShowToolAxisColor As Color
        Public Property TraceToolAxisColor As Color
        Public Property TraceContactPointColor As Color
        Public Property ShowNormalColor As Color
        Public Property TraceNormalColor As Color
    End Class

    <Fact>
    Public Sub ObjectsAreNamedByTheirNameOrKindAndKey()
        Dim chain = Doc.HostFeatureChains.Add(Nothing)
        chain.Name = "Outside contour"
        Dim segment = Doc.HostSegments.Add(Doc.HostPoints.Add(0, 0, 0), Doc.HostPoints.Add(1, 0, 0))
        Dim face As New HostSolidFace(11)

        ' A named object shows as its name with its key in brackets, an unnamed one by its kind
        ' and key, and a face by its tag; an object that is not from the host gets empty text.
        Assert.Equal("Outside contour (" & chain.Key & ")", Utilities.GetESPRITObjectName(chain))
        Assert.Equal("Segment (" & segment.Key & ")", Utilities.GetESPRITObjectName(segment))
        Assert.Equal("Face (11)", Utilities.GetESPRITObjectName(face))
        Assert.Equal("", Utilities.GetESPRITObjectName("not a host object"))
    End Sub

    <Fact>
    Public Sub KnowledgeBaseSettingsLiveInTheDocumentsReservedProperties()
        Dim tech As Guid = Guid.NewGuid()
        ' Before anything is set, the tech id reads as Guid.Empty and the factor as -1.
        Assert.Equal(Guid.Empty, CustomPropUtilities.cyberioTechDefaultId(Doc))
        Assert.Equal(-1, CustomPropUtilities.ZFeedRateFactor(Doc))

        CustomPropUtilities.cyberioTechDefaultId(Doc) = tech
        CustomPropUtilities.cyberioStandardId(Doc) = Guid.Empty
        ' The factor is set twice, and the second set must overwrite the first, leaving a single
        ' custom property of that name that holds 40.
        CustomPropUtilities.ZFeedRateFactor(Doc) = 25
        CustomPropUtilities.ZFeedRateFactor(Doc) = 40

        Assert.Equal(tech, CustomPropUtilities.cyberioTechDefaultId(Doc))
        Assert.Equal(Guid.Empty, CustomPropUtilities.cyberioStandardId(Doc))
        Assert.Equal(40, CustomPropUtilities.ZFeedRateFactor(Doc))
        Assert.Equal(1, Doc.HostCustomProperties.ToArray().Count(Function(p) p.Name = CustomPropUtilities.CP_SF_ZFEEDRATEFACTOR))
        ' A Nothing document reads as Guid.Empty rather than failing.
        Assert.Equal(Guid.Empty, CustomPropUtilities.cyberioTechDefaultId(Nothing))
    End Sub

    <Fact>
    Public Sub TechnologyCustomFileMustExist()
        Dim tech As New ValvaFen.TechnologyClass(espTechnologyType.espNone, espUnitType.espMetric)
        ' Without a CustomDefaultsFile property the result is empty.
        Assert.Equal("", CustomPropUtilities.GetTechCustomFile(tech))
        Dim file As String = IO.Path.GetTempFileName()
        CType(tech.CustomProperties, EspritProperties.CustomProperties).Add("CustomDefaultsFile", "Defaults", espPropertyType.espPropertyString, file)
        Assert.Equal(file, CustomPropUtilities.GetTechCustomFile(tech))
        ' Once the file is deleted, the same property gives empty text, so the path is returned
        ' only while its file exists.
        IO.File.Delete(file)
        Assert.Equal("", CustomPropUtilities.GetTechCustomFile(tech))
    End Sub

    <Fact>
    Public Sub BinaryFileIsReadBackOnlyAsTheTypeAskedFor()
        Dim file As String = IO.Path.GetTempFileName()
        Assert.True(Utilities.SerializeObject(New Version(1, 2), file, True))
        Assert.Equal(New Version(1, 2), Utilities.DeSerializeObject(file, GetType(Version), True))
        ' Reading the same file as a different type, Drawing.Point, gives Nothing rather than an
        ' exception.
        Assert.Null(Utilities.DeSerializeObject(file, GetType(Drawing.Point), True))
        IO.File.Delete(file)
    End Sub

#Region "Owner-drawn combo"
    <Fact>
    Public Sub OwnerDrawComboDrawsAnItemsIconBeforeItsName()
        Dim combo As OwnerDrawCombo = Place(New OwnerDrawCombo())
        Dim icon As New Bitmap(16, 16)
        Using g = Graphics.FromImage(icon)
            g.Clear(Color.Red)
        End Using
        combo.Items.Add(New OwnerDrawComboItem("Head 1", icon, 1, "H1"))
        combo.Items.Add(New OwnerDrawComboItem("Head 2", "H2"))
        combo.SelectedIndex = 0
        Assert.Equal("H1", CType(combo.SelectedItem, OwnerDrawComboItem).Tag)

        ' Each row as the list paints it: the icon at its left edge, else the name alone.
        Dim rows As New Bitmap(200, 40)
        ' OnDrawItem is protected, so reflection paints each row into one bitmap: row 0 from y 0
        ' to 20 and row 1 from 20 to 40.
        Dim draw = GetType(OwnerDrawCombo).GetMethod("OnDrawItem", BindingFlags.NonPublic Or BindingFlags.Instance)
        Using g = Graphics.FromImage(rows)
            g.Clear(Color.White)
            For i = 0 To 1
                draw.Invoke(combo, {New DrawItemEventArgs(g, combo.Font, New Rectangle(0, 20 * i, 200, 20), i, DrawItemState.None, Color.Black, Color.White)})
            Next
        End Using
        ' Pixel 8,10 lies inside the red icon at the left of row 0; pixel 8,30 falls in row 1,
        ' which has no icon, so it must not be red.
        Assert.Equal(Color.Red.ToArgb(), rows.GetPixel(8, 10).ToArgb())
        Assert.NotEqual(Color.Red.ToArgb(), rows.GetPixel(8, 30).ToArgb())
    End Sub
#End Region
End Class
