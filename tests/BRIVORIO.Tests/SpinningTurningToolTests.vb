Imports System.IO
Imports System.Windows.Forms
Imports AddInDesignerObjects
Imports BRIVORIO.SpinningTurningTool
Imports CamHost
Imports EspritConstants
Imports ValvaFen
Imports Xunit

' 048: the spinning turning tool add-in as the host connects it (Connect.OnConnection with the
' application) on the host stand-in's document stubs/Host/Samples/spinning.xml: the toolbar button
' and its tool dialog, the host's tool page it takes over, the operations' rebuild, the simulation,
' and the zig-zag passes. In the Registry collection so that its windows never run beside another
' test's.
<Collection("Registry")>
Public Class SpinningTurningToolTests
    Implements IDisposable

    Private ReadOnly App As New HostApplication()
    Private ReadOnly AddIn As New Connect()
    Private Custom As Array = New Object() {}
    Private MachineSimulation As HostFullSimu

    Public Sub New()
        DocumentFile.Attach(App)
        App.Open(Sample("spinning.xml"), Type.Missing)
        ' The machine simulation that the host starts (taken before the add-in's handler runs).
        AddHandler App.HostDocument.Simulation.OnBegin, Sub() MachineSimulation = CType(App.HostDocument.HostSimulation.CustomSimulationObject, HostFullSimu)
        AddIn.OnConnection(App, ext_ConnectMode.ext_cm_AfterStartup, App.AddIn, Custom)
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        AddIn.OnDisconnection(ext_DisconnectMode.ext_dm_HostShutdown, Custom)
    End Sub

    Private Shared Function Sample(ByVal name As String) As String
        Return Path.GetFullPath(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "..", "stubs", "Host", "Samples", name))
    End Function

    Private Function Tool(ByVal id As String) As TechnologyClass
        Return App.HostDocument.HostTools.ToArray().OfType(Of TechnologyClass)().Single(Function(t) t.ToolID = id)
    End Function

    Private Function Op(ByVal key As String) As HostOperation
        Return CType(App.HostDocument.HostOperations.Get(key), HostOperation)
    End Function

    Private Shared Function Value(ByVal tech As Object, ByVal code As Integer) As Double
        Return CDbl(CType(tech, TechnologyClass)(code).Value)
    End Function

    ''' <summary>The user fills the tool dialog (what is not Nothing) and presses OK.</summary>
    Private Shared Sub Fill(ByVal w As Form, ByVal id As String, Optional ByVal diameter As String = Nothing)
        Dim dialog As FrmSpinningTurningTool = CType(w, FrmSpinningTurningTool)
        If id IsNot Nothing Then dialog.EspritParameterText10.CustomTextBox1.Text = id
        If diameter IsNot Nothing Then dialog.EspritParameterText1.CustomTextBox1.Text = diameter
        dialog.CmdOK.PerformClick()
    End Sub

    ''' <summary>The host's tool page after a tool is chosen; True when the add-in took it over.</summary>
    Private Function Edit(ByVal technology As Object) As Boolean
        Dim taken As Boolean
        Dim result As Integer
        App.HostDocument.HostTechnologyUtility.FireOnEdit(technology, espTechEditType.espTechEditAfterNewTechnologySelected, taken, result)
        Return taken
    End Function

    Private Shared Function Point(ByVal item As Esprit.ToolPathItem) As Double()
        Dim p As EspritGeometry.ComPoint = CType(item.data, EspritGeometry.ComPoint)
        Return {Math.Round(p.X, 3), Math.Round(p.Y, 3), Math.Round(p.Z, 3)}
    End Function

    Private Shared Function Ends(ByVal item As Esprit.ToolPathItem) As Double()
        Dim s As EspritGeometry.ComSegment = CType(item.data, EspritGeometry.ComSegment)
        Return {s.StartPoint.X, s.StartPoint.Y, s.EndPoint.X, s.EndPoint.Y}
    End Function

    <Fact>
    Public Sub ToolbarButtonCreatesTheSpinningToolInTheDocument()
        Dim button As HostToolBarControl = App.HostToolBars.Cast(Of HostToolBar)().Single(Function(t) t.Name = "Spin/Turn").Cast(Of HostToolBarControl)().Single()
        Assert.Equal("Spinning Turning Tool", button.Name)
        Assert.True(File.Exists(button.SmallBitmap))
        Using New Dialogs(DialogResult.OK, Sub(w) Fill(w, "SPT2", "14,5"))
            App.RunCommand(button.Command)
        End Using
        Dim spt2 As TechnologyClass = Tool("SPT2")
        Assert.Equal(espTechnologyType.espTechnologyMillTool, spt2.TechnologyType)
        Assert.Equal(14.5, Value(spt2, 4100))
        ' The host's own tool fields follow the dialog's: diameter, corner radius, cutting length.
        Assert.Equal({14.5, 7.25, 5.0, 999.0}, {Value(spt2, 413), Value(spt2, 437), Value(spt2, 815), Value(spt2, 1760)})
        Assert.Equal({1.0, 1.0}, {Value(spt2, 856), Value(spt2, 857)})
    End Sub

    <Fact>
    Public Sub NewToolAsksAgainForAnEmptyOrTakenToolIdAndCancelAddsNone()
        Dim ids As New Queue(Of String)({"", "SPT1", "SPT9"})
        Using d As New Dialogs(DialogResult.OK, Sub(w) Fill(w, ids.Dequeue()))
            SpinningToolMod.NewTool()
            Assert.Equal({"|Tool ID is not valid", "|A tool with the same tool ID already exists"}, d.Shown)
        End Using
        Assert.Equal(12.5, Value(Tool("SPT9"), 4100))
        Dim count As Integer = App.HostDocument.HostTools.Count
        Using New Dialogs(DialogResult.OK, Sub(w) CType(w, FrmSpinningTurningTool).CmdCancel.PerformClick())
            SpinningToolMod.NewTool()
        End Using
        Assert.Equal(count, App.HostDocument.HostTools.Count)
    End Sub

    <Fact>
    Public Sub ChoosingTheSpinningToolOpensItsDialogOnACopy()
        Dim spt1 As TechnologyClass = Tool("SPT1")
        Using New Dialogs(DialogResult.OK, Sub(w)
                                               Dim dialog As FrmSpinningTurningTool = CType(w, FrmSpinningTurningTool)
                                               dialog.EspritParameterText1.CustomTextBox1.Text = "30"
                                               dialog.CmdCancel.PerformClick()
                                           End Sub)
            Assert.True(Edit(spt1))
        End Using
        Assert.Equal(12.5, Value(spt1, 4100))
        Using New Dialogs(DialogResult.OK, Sub(w) Fill(w, Nothing, "20"))
            Assert.True(Edit(spt1))
        End Using
        Assert.Equal({20.0, 20.0, 10.0}, {Value(spt1, 4100), Value(spt1, 413), Value(spt1, 437)})
        ' Another turning tool stays the host's; the spinning tools' mark (1760 = 999) is cleared.
        Dim od55 As TechnologyClass = Tool("OD55")
        Assert.False(Edit(od55))
        Assert.Equal(0.0, Value(od55, 1760))
        ' A spinning tool operation names the parameters it uses.
        Dim rough As TechnologyClass = CType(Op("7").Technology, TechnologyClass)
        Assert.False(Edit(rough))
        Assert.Equal({"Z Position", "Tool Spindle Speed", "Angle Offset"}, {rough(638).Caption, rough(639).Caption, rough(640).Caption})
        Assert.False(rough(638).Hidden)
        Assert.True(rough(637).Hidden)
    End Sub

    Private ReadOnly AllowancesDuringRebuild As New List(Of Double)

    Private Sub OnRebuild(ByVal Operation As Object, ByRef Handled As Boolean)
        AllowancesDuringRebuild.Add(Value(CType(Operation, Esprit.Operation).Technology, 268))
    End Sub

    <Fact>
    Public Sub RebuildTurnsTheSpinningToolPathAndKeepsTheAllowances()
        AddHandler App.HostDocument.HostOperations.Rebuild, AddressOf OnRebuild
        ' Rough, angle 30: the allowance is cut by the radius 6.25 x (1 - cos 30) while the path is
        ' made, the path turned by 60 degrees about X.
        Op("7").Rebuild()
        Assert.Equal(-0.3373, Math.Round(AllowancesDuringRebuild.Single(), 4))
        Dim rough As TechnologyClass = CType(Op("7").Technology, TechnologyClass)
        Assert.Equal({0.5, 0.5, 0.2, 0.2}, {Value(rough, 268), Value(rough, 269), Value(rough, 421), Value(rough, 422)})
        Assert.Equal({-40.0, -17.321, 10.0}, Point(Op("7").ToolPath.ItemCopy(2)))
        ' Contour, angle 45 with -1 in CL 638: half a turn more (225 degrees).
        Op("8").Rebuild()
        Assert.Equal({-40.0, 14.142, -14.142}, Point(Op("8").ToolPath.ItemCopy(2)))
        ' A groove with another tool keeps its path and allowances.
        Op("9").Rebuild()
        Assert.Equal({-40.0, 0.0, 20.0}, Point(Op("9").ToolPath.ItemCopy(2)))
        Assert.False(CType(Op("9").Technology, TechnologyClass).HasClCode(4201))
        ' A new spinning tool operation is rebuilt at once.
        Dim tech As ITechnology = rough.Duplicate()
        Dim added As Esprit.Operation = App.HostDocument.Operations.Add(tech, App.HostDocument.HostFeatureChains.Get(1), Type.Missing)
        Assert.Equal({-40.0, -17.321, 10.0}, Point(added.ToolPath.ItemCopy(2)))
    End Sub

    <Fact>
    Public Sub SimulationGivesTheSpinningToolsTheirHolderAndOrientation()
        File.Delete(Path.Combine(App.TempDir, "Holder.stl"))
        App.HostDocument.HostSimulation.Play()
        ' The holder: its profile turned about the tool's axis, from the cutting length 5 to the
        ' tool length 83, at most half the shank diameter 16 from the axis.
        Dim corners = File.ReadLines(Path.Combine(App.TempDir, "Holder.stl")).Where(Function(l) l.StartsWith("vertex")).Select(Function(l) l.Split(" "c).Skip(1).Select(Function(w) Double.Parse(w, Globalization.CultureInfo.InvariantCulture)).ToArray()).ToList()
        Assert.Equal({5.0, 83.0, 8.0}, {corners.Min(Function(c) c(1)), corners.Max(Function(c) c(1)), Math.Round(corners.Max(Function(c) Math.Sqrt(c(0) * c(0) + c(2) * c(2))), 6)})
        Dim spt1 As HostSimuTool = CType(MachineSimulation.Tools("SPT1"), HostSimuTool)
        Assert.Equal(1, spt1.ToolHolders.Count)
        Assert.Equal(0, MachineSimulation.Tools("OD55").ToolHolders.Count)
        ' Tool location 13 on station S1, turned with the turret about its B axis by -30 degrees.
        Dim u As Object = Nothing, v As Object = Nothing
        spt1.GetOrientation(u, v)
        Assert.Equal({0.0, -1.0, 0.0, 0.866, 0.0, 0.5}, Rounded(u, v))
        Dim comp As EspritGeometry.ComPoint = CType(spt1.LengthComp, EspritGeometry.ComPoint)
        Assert.Equal({0.0, -83.0, 0.0}, {comp.X, comp.Y, comp.Z})
        ' SPT3 sits at the tool changer: oriented when its operation calls it, by its own B angle 30.
        Dim spt3 As HostSimuTool = CType(MachineSimulation.Tools("SPT3"), HostSimuTool)
        spt3.GetOrientation(u, v)
        Assert.Equal({0.0, -1.0, 0.0, 0.866, 0.0, -0.5}, Rounded(u, v))
        Assert.True(spt3.Selected)
        ' An inch tool in a metric document: lengths times 25.4, the side angle unchanged, so the
        ' holder's first corner lies 25.4 times as far out.
        Dim corner = Function(f As Double) CType(CType(SpinningToolMod.GetSpinningTurningHolderProfile(Tool("SPT1"), f), HostSimuProfile).Elements(0), EspritGeometry.ComSegment).EndPoint.X
        Assert.Equal(Math.Round(25.4 * corner(1), 6), Math.Round(corner(25.4), 6))
    End Sub

    Private Shared Function Rounded(ByVal u As Object, ByVal v As Object) As Double()
        Dim a As EspritGeometry.ComVector = CType(u, EspritGeometry.ComVector), b As EspritGeometry.ComVector = CType(v, EspritGeometry.ComVector)
        Return {a.X, a.Y, a.Z, b.X, b.Y, b.Z}.Select(Function(x) Math.Round(x, 3) + 0.0).ToArray()
    End Function

    Private Shared Function Item(ByVal type As espToolPathItemType, ByVal x1 As Double, ByVal y1 As Double, ByVal x2 As Double, ByVal y2 As Double) As Esprit.ToolPathItem
        Return New Esprit.ToolPathItem With {.Type = type, .ElementData = New Double(14) {},
            .data = New EspritGeometry.ComSegmentClass(New EspritGeometry.ComPointClass(x1, y1, 0), New EspritGeometry.ComPointClass(x2, y2, 0))}
    End Function

    <Fact>
    Public Sub ZigZagPocketRunsEveryOtherPassBackwards()
        Dim pocket = CType(App.HostDocument.TechnologyUtility.CreateTechnology(espTechnologyType.espTechMillPocket2, espUnitType.espMetric), TechnologyClass)
        pocket("498").Value = "OD55"
        pocket("270").Value = 2
        Dim pass As Esprit.Operation = App.HostDocument.Operations.Add(pocket, Nothing, Type.Missing)
        Dim rapid As espToolPathItemType = espToolPathItemType.espRapidMove, feed As espToolPathItemType = espToolPathItemType.espToolpathFeedSeg
        For Each i In {Item(rapid, 0, 0, 0, 0), Item(feed, 0, 0, 10, 0), Item(feed, 10, 0, 20, 0), Item(rapid, 20, 0, 0, 5),
                       Item(feed, 0, 5, 10, 5), Item(feed, 10, 5, 20, 5), Item(rapid, 20, 5, 0, 10),
                       Item(feed, 0, 10, 10, 10), Item(feed, 10, 10, 20, 10), Item(rapid, 20, 10, 20, 20)}
            pass.ToolPath.Add(i)
        Next
        ZigZag.ModifyOperation(pass)
        Dim path = Enumerable.Range(1, pass.ToolPath.Count).Select(Function(i) pass.ToolPath.ItemCopy(i)).ToList()
        ' The second pass runs back from x 20 to 0, joined to the first at its end and to the third
        ' at its start; the last pass ends with its end point.
        Assert.Equal({0.0, 0.0, 10.0, 0.0}, Ends(path(1)))
        Assert.Equal({20.0, 0.0, 20.0, 5.0}, Ends(path(3)))
        Assert.Equal({20.0, 5.0, 10.0, 5.0}, Ends(path(4)))
        Assert.Equal({10.0, 5.0, 0.0, 5.0}, Ends(path(5)))
        Assert.Equal({0.0, 5.0, 0.0, 10.0}, Ends(path(6)))
        Assert.Equal({0.0, 10.0, 10.0, 10.0}, Ends(path(7)))
        Assert.Equal(espToolPathItemType.espToolpathSubProgCall, path(9).Type)
        ' Two passes of one segment: the last, the second, runs back too, joined to the first at
        ' its end.
        Dim two As Esprit.Operation = App.HostDocument.Operations.Add(pocket, Nothing, Type.Missing)
        For Each i In {Item(rapid, 0, 0, 0, 0), Item(feed, 0, 0, 20, 0), Item(rapid, 20, 0, 0, 5), Item(feed, 0, 5, 20, 5), Item(rapid, 20, 5, 20, 20)}
            two.ToolPath.Add(i)
        Next
        ZigZag.ModifyOperation(two)
        Assert.Equal({20.0, 0.0, 20.0, 5.0}, Ends(two.ToolPath.ItemCopy(3)))
        Assert.Equal({20.0, 5.0, 0.0, 5.0}, Ends(two.ToolPath.ItemCopy(4)))
        ' Another pocket strategy keeps its path.
        pocket(270).Value = 1
        Dim before As Double() = Ends(pass.ToolPath.ItemCopy(5))
        ZigZag.ModifyOperation(pass)
        Assert.Equal(before, Ends(pass.ToolPath.ItemCopy(5)))
    End Sub

    <Fact>
    Public Sub EventsFollowTheOpenedDocumentUntilTheAddInIsDisconnected()
        App.Open(Sample("spinning.xml"), Type.Missing)
        Op("7").Rebuild()
        Assert.Equal({-40.0, -17.321, 10.0}, Point(Op("7").ToolPath.ItemCopy(2)))
        AddIn.OnDisconnection(ext_DisconnectMode.ext_dm_UserClosed, Custom)
        Assert.DoesNotContain(App.HostAddIn.Commands, Function(c) c.Value = "Spinning Turning Tool")
        Op("8").Rebuild()
        Assert.Equal({-40.0, 0.0, 20.0}, Point(Op("8").ToolPath.ItemCopy(2)))
    End Sub

End Class
