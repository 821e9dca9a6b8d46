Imports System.IO
Imports BRIVORIO.Brasalio
Imports BRIVORIO.Brasalio.Const.Milling
Imports BRIVORIO.TechEditor.TechControls
Imports EspritConstants
Imports Microsoft.Win32
Imports Xunit

''' <summary>
''' The technology rules (025) as 023's page editor and 058's operation events drive them: one
''' Provider per page on a technology of the host stand-in, then DoDefaults, DoModify and the other
''' routed calls; the page state is read back from the parameters and from the events raised.
''' </summary>
<Collection("Registry")>
Public Class BrasalioTests
    Implements IDisposable

    ''' <summary>Answers the message boxes a failing rule shows, as a user would, and records them.</summary>
    Private ReadOnly Boxes As New Dialogs(DialogResult.OK)

    Public Sub Dispose() Implements IDisposable.Dispose
        Boxes.Dispose()
    End Sub

    ''' <summary>A parameter page as 023 holds it: the technology, its Provider and what it was told.</summary>
    Friend Class Page
        Public ReadOnly Tech As ValvaFen.TechnologyClass
        Public ReadOnly Provider As Provider
        Public ReadOnly Enums As New Dictionary(Of Integer, Integer())
        Public ReadOnly Lists As New Dictionary(Of Integer, ValvaFen.NameValuePair())
        Public ReadOnly Feedback As New Dictionary(Of Integer, SetFeedbackStatusEventArgs)
        Public ReadOnly Groups As New Dictionary(Of String, Boolean)

        ''' <param name="Params">CL code and value pairs; the value's type gives the parameter's.</param>
        Public Sub New(ByVal Doc As Esprit.Document, ByVal Type As Integer, ByVal EditType As espTechEditType, ByVal ParamArray Params() As Object)
            Tech = NewTechnology(Type, Params)
            Provider = New Provider(Tech, Doc, False, EditType)
            AddHandler Provider.OnSetEnumeration, Sub(s, e) Enums(e.CLCode) = e.AllowedValues
            AddHandler Provider.OnSetDynamicEnumeration, Sub(s, e) Lists(e.CLCode) = e.Values
            AddHandler Provider.OnSetFeedbackStatus, Sub(s, e) Feedback(e.CLCode) = e
            AddHandler Provider.OnSetGroupStatus, Sub(s, e) Groups(e.Key) = e.Hidden
            AddHandler Provider.OnGetParamHiddenStatus, Sub(s, e) e.IsHidden = Tech.HasClCode(e.CLCode) AndAlso Tech(CStr(e.CLCode)).Hidden
        End Sub

        Public Sub New(ByVal Doc As Esprit.Document, ByVal Type As Integer, ByVal ParamArray Params() As Object)
            Me.New(Doc, Type, espTechEditType.espTechEdit, Params)
        End Sub

        Default Public Property Value(ByVal CL As Integer) As Object
            Get
                Return Tech(CStr(CL)).Value
            End Get
            Set(ByVal v As Object)
                Tech(CStr(CL)).Value = v
            End Set
        End Property

        Public Function Hidden(ByVal CL As Integer) As Boolean
            Return Tech(CStr(CL)).Hidden
        End Function

        Public Function Locked(ByVal CL As Integer) As Boolean
            Return Tech(CStr(CL)).Locked
        End Function

        Public Function Caption(ByVal CL As Integer) As String
            Return Tech(CStr(CL)).Caption
        End Function

        ''' <summary>The message shown on the parameter, or Nothing when no feedback shows there.</summary>
        Public Function Message(ByVal CL As Integer) As String
            If Not Feedback.ContainsKey(CL) OrElse Not Feedback(CL).Visible Then Return Nothing
            Return Feedback(CL).Message
        End Function

        ''' <summary>Sets a value the way the page editor does, then reports the change.</summary>
        Public Sub Modify(ByVal CL As Integer, ByVal v As Object)
            Value(CL) = v
            Provider.DoModify(CL)
        End Sub
    End Class

    ''' <summary>A new technology of the type as the host makes it (with its type's parameters), given these values.</summary>
    Friend Shared Function NewTechnology(ByVal Type As Integer, ByVal ParamArray Params() As Object) As ValvaFen.TechnologyClass
        Dim t = CType(New ValvaFen.TechnologyUtility().CreateTechnology(CType(Type, espTechnologyType), espUnitType.espMetric), ValvaFen.TechnologyClass)
        For i As Integer = 0 To Params.Length - 1 Step 2
            t(CStr(Params(i))).Value = Params(i + 1)
        Next
        Return t
    End Function

    Private Shared Function NewDocument() As CamHost.HostDocument
        Return New CamHost.HostApplication().HostDocument
    End Function

    ''' <summary>A tool in the document's tool list, found by its ID (498).</summary>
    Private Shared Sub AddTool(ByVal Doc As CamHost.HostDocument, ByVal Type As espTechnologyType, ByVal ParamArray Params() As Object)
        Doc.HostTools.Add(NewTechnology(Type, Params))
    End Sub

    ''' <summary>What the user types into a number field of the page.</summary>
    Private Shared Sub Type(ByVal Item As BaseTechParameterControl, ByVal Text As String)
        Dim box = CType(Item, TechParameterText).CustomTextBox1
        box.Text = Text
        box.ValidateText()
    End Sub

    ''' <summary>The values a list of the page offers.</summary>
    Private Shared Function Listed(ByVal Item As BaseTechParameterControl) As String()
        If TypeOf Item Is TechParameterEnum Then
            Return CType(Item, TechParameterEnum).ParameterEnumComboBox1.Items.Cast(Of ParameterEnumItem)().Select(Function(i) i.Caption).ToArray()
        End If
        Return CType(Item, TechParameterDynamicEnum).OwnerDrawCombo1.Items.Cast(Of BRIVORIO.Controls.OwnerDrawComboItem)().Select(Function(i) i.Name).ToArray()
    End Function

#Region "Set up an operation page"

    <Fact>
    Public Sub MillContourDefaultsSetVisibilityCaptionsAndLocks()
        Dim doc = NewDocument()
        Dim p As New Page(doc, 274, 241, 7, 228, 0, 410, 1, 226, 2.0, 227, 3.0, 411, 3.0, 673, 2.0,
                          1013, 5.0, 1270, 4.0, 1762, False, 432, 1, 1768, 1.0, 245, 0)
        p.Tech("226").Locked = True
        p.Provider.DoDefaults()
        Assert.Empty(Boxes.Shown)
        ' Entry mode 7 (direct) shows the ramp angle and the maximum width.
        Assert.False(p.Hidden(1013))
        Assert.False(p.Hidden(1270))
        ' A linear lead-in has a distance and no radius; a tangent-arc lead-out has both.
        Assert.False(p.Hidden(227))
        Assert.Equal("Lead-in distance", p.Caption(227))
        Assert.True(p.Hidden(226))
        Assert.False(p.Hidden(673))
        ' The knowledge base is off: its type of cut and reference depth are hidden.
        Assert.True(p.Hidden(432))
        Assert.True(p.Hidden(1768))
        Assert.False(p.Locked(226))
        ' Group captions come from the part's strings.
        Assert.Equal("Feeds and speeds", p.Provider.GetResourceString("XML_FeedsandSpeeds"))
    End Sub

    <Fact>
    Public Sub TechnologyTypeWithoutPageIsLeftAlone()
        ' No type of the host lacks a page: a number it does not know, with a parameter of its own.
        Dim p As New Page(NewDocument(), 9999)
        p.Tech.AddClCode(217, espTechnologyCodeType.espReal, "P217").Value = 1.0
        p.Provider.DoDefaults()
        p.Modify(217, 2.0)
        p.Provider.DoAfterSetSpeedFeeds()
        p.Provider.DoBeforeRebuild()
        p.Provider.DoAfterRebuild()
        p.Provider.DoBeforeProcessOperationRules()
        Assert.Empty(Boxes.Shown)
        Assert.Empty(p.Enums)
        Assert.Empty(p.Feedback)
        Assert.Equal(2.0, p(217))
    End Sub

    <Fact>
    Public Sub EachTechnologyTypeReachesItsOwnPage()
        ' 480 is the Lorvalor Orange insert stop: a stop other than none is cut down to 3 and 4.
        Dim p As New Page(NewDocument(), 480, 213, 5)
        p.Provider.DoDefaults()
        Assert.Equal(New Integer() {3, 4}, p.Enums(213))
        Assert.Equal(3, p(213))
    End Sub

#End Region

#Region "Apply field-change rules"

    <Fact>
    Public Sub MillContourChangesFollowTheRules()
        Dim doc = NewDocument()
        AddTool(doc, espTechnologyType.espToolMillEndMill, 498, "EM10", 103, 10.0, 813, CInt(espUnitType.espMetric), 111, 4)
        Dim p As New Page(doc, 274, 498, "EM10", 241, 1, 228, 0, 410, 0, 226, 0.0, 227, 0.0, 411, 2.0, 673, 0.0,
                          245, 0, 780, False, 225, 0.0, 122, False, 1705, False)
        p.Provider.DoDefaults()
        Assert.True(p.Hidden(225))
        ' Compensation on: the first offset is half the tool's diameter, and a lead-in without a
        ' distance is warned about.
        p.Modify(245, 1)
        Assert.False(p.Hidden(225))
        Assert.Equal(5.0, p(225))
        Assert.Equal("With NC compensation the lead distance should not be zero.", p.Message(227))
        Assert.Equal(Provider.FeedbackIconType.stWarning, p.Feedback(227).IconType)
        ' A tangent-arc lead-in shows its radius; the lead-out type, equal before, follows it.
        p.Modify(228, 1)
        Assert.False(p.Hidden(226))
        Assert.Equal(1, p(410))
        Assert.False(p.Hidden(673))
        ' With a distance the warning goes away.
        p.Modify(227, 1.5)
        Assert.Null(p.Message(227))
    End Sub

    <Fact>
    Public Sub FeedbackShowsOnlyWhileEditingTheTechnology()
        For Each editType As espTechEditType In {espTechEditType.espTechEdit, espTechEditType.espExpressionTechEdit}
            Dim p As New Page(NewDocument(), 540, editType, 1293, 1.0, 1294, 2.0)
            p.Provider.DoModify(1293)
            If editType = espTechEditType.espTechEdit Then
                Assert.Equal("The top Z must be greater than or equal to the bottom Z.", p.Message(1293))
                Assert.True(p.Feedback(1293).IsError)
            Else
                Assert.Null(p.Message(1293))
            End If
        Next
    End Sub

    <Fact>
    Public Sub HandlersThatWerePrivateAreReached()
        ' 210 and 458 write the S register of the Talvevio pages.
        Dim p As New Page(NewDocument(), 527, 210, 0, 224, 0, 458, 0, 460, 0)
        p.Modify(210, 7)
        p.Modify(458, 3)
        Assert.Equal(7, p(224))
        Assert.Equal(3, p(460))
    End Sub

    <Fact>
    Public Sub AFailingRuleIsReportedAndTheRestGoOn()
        ' The machine list of a Lorvalor page is empty without the CT-Expert registry keys, so
        ' choosing a machine fails inside the rule.
        Dim p As New Page(NewDocument(), 363, 5024, 2, 618, "")
        p.Provider.DoModify(5024)
        Assert.Single(Boxes.Shown)
        p.Provider.DoModify(9876)
    End Sub

#End Region

#Region "Check speeds and feeds"

    <Fact>
    Public Sub LatheSurfaceSpeedAndFeedsConvert()
        Dim p As New Page(NewDocument(), 396, 103, 50.0, 418, 200.0, 194, 0.0, 416, 0.2, 191, 0.0)
        p.Provider.DoDefaults()
        ' Surface speed 200 m/min on a diameter of 50 mm is 200 / π / 50 × 1000 turns a minute (whole turns).
        p.Provider.DoModify(418)
        Assert.Equal(Math.Round(200 / Math.PI / 50 * 1000), CDbl(p(194)))
        ' A feed of 0.2 a turn is then 0.2 × RPM a minute.
        Assert.Equal(0.2 * CDbl(p(194)), CDbl(p(191)), 6)
        p.Modify(194, 1000.0)
        Assert.Equal(1000 * Math.PI * 50 / 1000, CDbl(p(418)), 6)
        p.Modify(191, 100.0)
        Assert.Equal(0.1, CDbl(p(416)), 6)
    End Sub

    <Fact>
    Public Sub ZeroSpeedsAndFeedsAreWarnedAboutOnceThePageIsSet()
        Dim p As New Page(NewDocument(), 396, 103, 50.0, 418, 0.0, 194, 0.0, 416, 0.0, 191, 0.0)
        ' Before DoDefaults the page ignores the call.
        p.Provider.DoAfterSetSpeedFeeds()
        Assert.Null(p.Message(194))
        p.Provider.DoDefaults()
        p.Provider.DoAfterSetSpeedFeeds()
        Assert.Equal("The spindle speed or feed rate is zero.", p.Message(194))
        Assert.Equal("The spindle speed or feed rate is zero.", p.Message(191))
        p.Modify(194, 800.0)
        p.Provider.DoAfterSetSpeedFeeds()
        Assert.Null(p.Message(194))
        ' Feed 0 typed on a drilling page: the warning on the feed speaks of the feed too.
        Dim d As New Page(NewDocument(), 173, 194, 1000.0, 418, 0.0, 416, 0.1, 191, 100.0)
        d.Provider.DoDefaults()
        Assert.Null(d.Message(191))
        d.Modify(191, 0.0)
        Assert.Equal("The spindle speed or feed rate is zero.", d.Message(191))
    End Sub

    <Fact>
    Public Sub MillSpeedsAndFeedsUseTheDocumentsTool()
        Dim doc = NewDocument()
        AddTool(doc, espTechnologyType.espToolMillEndMill, 498, "EM10", 103, 10.0, 813, CInt(espUnitType.espMetric), 111, 4)
        Dim p As New Page(doc, 275, 498, "EM10", 418, 200.0, 194, 0.0, 416, 0.05, 191, 0.0, 417, 0.0, 192, 0.0,
                          419, 0.0, 190, 0.0, 189, False)
        p.Provider.DoDefaults()
        p.Provider.DoModify(418)
        Assert.Equal(Math.Round(200 * 1000 / Math.PI / 10), CDbl(p(194)))
        ' Per minute is per tooth × RPM × the tool's 4 flutes.
        Assert.Equal(0.05 * CDbl(p(194)) * 4, CDbl(p(191)), 6)
        ' A tool kept in inches on metric output: its 0.5 in are 12.7 mm.
        AddTool(doc, espTechnologyType.espToolMillEndMill, 498, "EM05", 103, 0.5, 813, CInt(espUnitType.espInch), 111, 4)
        p.Modify(498, "EM05")
        p.Provider.DoModify(418)
        Assert.Equal(Math.Round(200 * 1000 / Math.PI / 12.7), CDbl(p(194)))
    End Sub

#End Region

#Region "Fill lathe setup lists"

    <Fact>
    Public Sub LatheThreadListsHeadsAndSpindlesAndComputesPasses()
        Dim doc = NewDocument()
        doc.HostLatheMachineSetup.HostHeads.AddItem(New CamHost.HostHead With {.Name = "Upper"})
        doc.HostLatheMachineSetup.HostHeads.AddItem(New CamHost.HostHead With {.Name = "Lower"})
        doc.HostLatheMachineSetup.HostSpindles.AddItem(New CamHost.HostSpindle With {.Name = "Main"})
        doc.HostLatheMachineSetup.HostSpindles.AddItem(New CamHost.HostSpindle With {.Name = "Sub"})
        Dim p As New Page(doc, 180, 797, 1, 793, 1, 261, 1, 891, 1, 892, 1.5, 893, 0.0, 894, 0.0,
                          355, 0, 351, 0.5, 899, 0.05, 898, 0.25, 218, 1)
        p.Provider.DoDefaults()
        Assert.Equal({"Head-1", "Head-2"}, p.Lists(797).Select(Function(v) v.Name))
        Assert.Equal({"1", "2"}, p.Lists(797).Select(Function(v) v.Value))
        Assert.Equal({"Main", "Sub"}, p.Lists(793).Select(Function(v) v.Name))
        ' A new operation with rough heights style 1 takes the outer diameter and derives the other.
        Assert.True(p.Locked(894))
        Assert.Equal(3.0, CDbl(p(893)), 6)
        ' Depth 1.5 - 0.5 with a first pass of 0.25 and no pass under 0.05: 15 passes.
        p.Modify(351, 0.5)
        Assert.Equal(15, p(218))
        ' And back: 4 passes start at 1.0 / √4.
        p.Modify(218, 4)
        Assert.Equal(0.5, CDbl(p(898)), 6)
    End Sub

    <Fact>
    Public Sub LathePagesListTheSetupAndFollowTheThreadDepths()
        Using H As New TechEditorHost(Sample:="lathe.xml")
            Dim thread = H.Op("8")
            H.Cmds.EditTech(H.App, Nothing, thread, espTechEditType.espTechEdit, True, 8)
            Assert.Equal({"Head-1", "Head-2"}, Listed(H.Item(797)))
            Assert.Equal({"Main spindle", "Sub spindle"}, Listed(H.Item(793)))
            ' Depth 1.5 - 0.7 with a first pass of 0.25: 10 passes; 4 passes start at 0.8 / √4.
            Type(H.Item(351), "0.7")
            Assert.Equal(10, thread("218").Value)
            Type(H.Item(218), "4")
            Assert.Equal(0.4, CDbl(thread("898").Value), 6)
            H.Cmds.TechHandler.TechPage.ExitDialog()
            ' The steady rest of the lower turret takes that turret and locks it.
            Dim rest = H.Op("9")
            H.Cmds.EditTech(H.App, Nothing, rest, espTechEditType.espTechEdit, True, 9)
            Assert.Equal({"Steady rest on lower turret", "Travelling steady rest"}, Listed(H.Item(799)))
            CType(H.Item(799), TechParameterDynamicEnum).OwnerDrawCombo1.SelectedIndex = 0
            Assert.Equal(2.0, CDbl(rest("792").Value))
            Assert.False(CType(H.Item(792), TechParameterDynamicEnum).OwnerDrawCombo1.Enabled)
        End Using
    End Sub

#End Region

#Region "Apply wire-EDM page rules"

    <Fact>
    Public Sub WireContourDefaultsAndEntryMoves()
        Dim p As New Page(NewDocument(), 427, 594, 1, 5224, 1, 5245, 1, 228, CInt(espEDMMoveType.espEDMMoveTypeTangent),
                          226, 1.0, 227, 2.0, 5237, CInt(espEDMMoveType.espEDMMoveTypeTangent), 5238, 2.0, 5239, 1.0,
                          90, 0.0, 5223, 1.0, 5227, 0, 5226, 0, 5001, -1, 5011, 2, 178, 0.0, 179, 10.0, 297, 10.0, 549, 2)
        p.Provider.DoDefaults()
        ' Tangent entry: no radius, the distance is a tangent length.
        Assert.True(p.Hidden(226))
        Assert.Equal("Tangent length", p.Caption(227))
        ' Cutting mode 1 with a cut-off: the primary stop may only stop or stop optionally, and a
        ' zero primary cut-off distance is an error.
        Assert.Equal(New Integer() {3, 4}, p.Enums(5226))
        Assert.Equal("The primary cut-off distance cannot be zero.", p.Message(90))
        ' Without a secondary stop there is no secondary distance.
        Assert.True(p.Hidden(5223))
        ' A plain contour (594 = 1) does not burn to the exit point.
        Assert.True(p.Hidden(230))
        ' A fixed entry: distance only, and the exit move follows the entry.
        p.Modify(228, CInt(espEDMMoveType.espEDMMoveTypeFix))
        Assert.Equal("Distance", p.Caption(227))
        Assert.Equal(CInt(espEDMMoveType.espEDMMoveTypeFix), p(5237))
        Assert.Equal("Distance", p.Caption(5238))
    End Sub

    <Fact>
    Public Sub WirePageShowsTheEntryMoveAndTheCutOffMessage()
        Using H As New TechEditorHost(Sample:="wireedm.xml")
            H.Cmds.EditTech(H.App, Nothing, H.Op("9"), espTechEditType.espTechEdit, True, 9)
            ' A tangent entry has no radius; a zero primary cut-off distance is an error.
            Assert.False(H.Item(226).Visible)
            Assert.Equal("Tangent length", H.Item(227).Caption)
            Assert.Equal("The primary cut-off distance cannot be zero.", H.Item(90).FeedbackMessage)
            CType(H.Item(228), TechParameterEnum).ParameterEnumComboBox1.SetValue(CInt(espEDMMoveType.espEDMMoveTypeFix))
            Assert.Equal("Distance", H.Item(227).Caption)
            Assert.Equal("Fix", CType(H.Item(5237), TechParameterEnum).ParameterEnumComboBox1.Text)
        End Using
    End Sub

#End Region

#Region "Import vendor EDM technology data"

    ''' <summary>An install folder in the registry with Lorvalor technology files and CT-Expert machines.</summary>
    Private Shared Function LorvalorInstall() As String
        Dim dir As String = Path.Combine(Path.GetTempPath(), "brasalio-" & Guid.NewGuid().ToString("N")) & "/"
        Dim techDir As String = Path.Combine(dir, "Data", "Technology", "Lorvalor", "ctxpusi", "Metric")
        Directory.CreateDirectory(techDir)
        File.WriteAllLines(Path.Combine(techDir, "CUT1.INI"), {"[General]", "Heigth=25.5",
            "[Sequence]", "SequenceOperation1=E12", "SequenceOperation2=S3", "Count=2",
            "[SequenceDefinition1]", "OffsetD0=0.15", "CuttingSpeed=2.5",
            "[SequenceDefinition2]", "OffsetD0=0.1", "CuttingSpeed=4"})
        File.WriteAllLines(Path.Combine(techDir, "CUT2.INI"), {"[General]"})
        Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", dir)
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Lorvalor Robofil\CTExpertCT\Robofil 240").SetValue("Path", "C:\CT\Robofil 240\CTExpert")
        Registry.LocalMachine.CreateSubKey("SOFTWARE\Lorvalor Robofil\CTExpertCT\Robofil 440").SetValue("Path", "C:\CT\Robofil 440\CTExpert")
        Return dir
    End Function

    Private Shared Sub RemoveLorvalorInstall(ByVal Dir As String)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\D.P.Technology", False)
        Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Lorvalor Robofil", False)
        Directory.Delete(Dir, True)
    End Sub

    Private Shared Function LorvalorContour(ByVal Doc As Esprit.Document) As Page
        Dim params As New List(Of Object) From {594, 1, 5224, 1, 5245, 1, 228, 1, 226, 1.0, 227, 3.0, 5237, 1, 5238, 3.0,
            5239, 1.0, 90, 1.0, 5223, 1.0, 5227, 0, 5226, 0, 5001, -1, 5011, 0, 549, 1, 5024, 2, 618, "", 601, "", 602, "",
            5030, 0.0, 5068, 0.0}
        For cl As Integer = 5126 To 5158
            params.AddRange({cl, 9.0})
        Next
        Return New Page(Doc, 363, params.ToArray())
    End Function

    <Fact>
    Public Sub LorvalorPageListsMachinesAndImportsTechnologyFiles()
        Dim dir As String = LorvalorInstall()
        Try
            Dim p = LorvalorContour(NewDocument())
            p.Provider.DoDefaults()
            ' Machine 2 of the registry's list is chosen, and its expert path is taken.
            Assert.Equal({"robofil 240", "robofil 440"}, p.Lists(5024).Select(Function(v) v.Name.ToLowerInvariant()).OrderBy(Function(n) n))
            Dim machine As String = p.Lists(5024)(1).Name
            Assert.Equal("C:\CT\" & machine & "\CTExpert", CStr(p(618)), ignoreCase:=True)
            Assert.Equal({"", "CUT1", "CUT2"}, p.Lists(602).Select(Function(v) v.Name).OrderBy(Function(n) n))
            ' The primary cut's file: height, sequence, cutting speeds and offsets; slots past
            ' the file's two operations are cleared.
            p.Modify(602, "CUT1")
            Assert.Equal(25.5, CDbl(p(5068)))
            Assert.Equal({12.0, 3.0, 0.0}, {CDbl(p(5126)), CDbl(p(5127)), CDbl(p(5128))})
            Assert.Equal({2.5, 4.0, 0.0}, {CDbl(p(5137)), CDbl(p(5138)), CDbl(p(5139))})
            Assert.Equal({0.15, 0.1, 0.0}, {CDbl(p(5148)), CDbl(p(5149)), CDbl(p(5150))})
            ' Two operations in the sequence: the primary strategy takes 2 - 1.
            Assert.Equal(1, p(5011))
            ' The land cut's list fills the closed side's slots the same way.
            p.Modify(601, "CUT1")
            Assert.Equal({12.0, 3.0, 0.0}, {CDbl(p(5071)), CDbl(p(5072)), CDbl(p(5073))})
            Assert.Equal({2.5, 4.0, 0.0}, {CDbl(p(5082)), CDbl(p(5083)), CDbl(p(5084))})
            ' A file without a height clears it.
            p.Modify(602, "CUT2")
            Assert.Equal(0.0, CDbl(p(5068)))
            ' External cut settings refresh the file list and keep the choice.
            p.Lists.Remove(602)
            p.Provider.AfterGetExternalCutSettings(602, CType(0, espCutSettingsType))
            Assert.True(p.Lists.ContainsKey(602))
            Assert.Equal("CUT2", p(602))
        Finally
            RemoveLorvalorInstall(dir)
        End Try
    End Sub

    <Fact>
    Public Sub UnknownCTExpertMachineIsWarnedAbout()
        Dim dir As String = LorvalorInstall()
        Try
            Dim p = LorvalorContour(NewDocument())
            p.Provider.DoDefaults()
            Registry.LocalMachine.DeleteSubKeyTree("SOFTWARE\Lorvalor Robofil\CTExpertCT\" & p.Lists(5024)(1).Name)
            p.Modify(5024, 2)
            Assert.Equal("The CT-Expert machine name is not valid.", p.Message(5024))
        Finally
            RemoveLorvalorInstall(dir)
        End Try
    End Sub

    <Fact>
    Public Sub Cut20ListOfTheWirePageImportsTheChosenTechnology()
        ' A CUT20 technology of three passes (offsets 0.185, 0.12, 0.08 mm): 71-byte records, the
        ' passes after three others, each offset in 1/10000 mm at bytes 21 and 22.
        Dim dir As String = Path.Combine(Path.GetTempPath(), "cut20-" & Guid.NewGuid().ToString("N"))
        Directory.CreateDirectory(dir)
        Dim tec(71 * 6 - 1) As Byte
        For Each pass In {(1, 1850), (2, 1200), (3, 800)}
            tec(71 * (2 + pass.Item1) + 21) = CByte(pass.Item2 And 255)
            tec(71 * (2 + pass.Item1) + 22) = CByte(pass.Item2 >> 8)
        Next
        File.WriteAllBytes(Path.Combine(dir, "CUT1.TEC"), tec)
        Const Key As String = "Software\D.P.Technology\ESPRIT\AddInSettings\ESPRIT.CUT20Technology"
        Using k = Registry.CurrentUser.CreateSubKey(Key)
            k.SetValue("Path", dir)
            k.SetValue("Status", "ON")
        End Using
        Try
            Using H As New TechEditorHost(Sample:="wireedm.xml")
                Dim tech = H.Op("9")
                H.Cmds.EditTech(H.App, Nothing, tech, espTechEditType.espTechEdit, True, 9)
                Assert.Equal({"", "CUT1"}, Listed(H.Item(602)))
                CType(H.Item(602), TechParameterDynamicEnum).OwnerDrawCombo1.SelectedIndex = 1
                Assert.Equal("CUT1", tech("602").Value)
                Assert.Equal(2, tech("5011").Value)
                Assert.Equal({0.185, 0.12, 0.08}, {5148, 5149, 5150}.Select(Function(cl) CDbl(tech(CStr(cl)).Value)))
                ' The closed side's list: its passes, offsets and registers.
                CType(H.Item(601), TechParameterDynamicEnum).OwnerDrawCombo1.SelectedIndex = 1
                Assert.Equal({1, 2, 3, 0}, {5071, 5072, 5073, 5074}.Select(Function(cl) CInt(tech(CStr(cl)).Value)))
                Assert.Equal({0.185, 0.12, 0.08}, {5093, 5094, 5095}.Select(Function(cl) CDbl(tech(CStr(cl)).Value)))
                Assert.Equal({1, 2, 3, 0}, {5181, 5182, 5183, 5184}.Select(Function(cl) CInt(tech(CStr(cl)).Value)))
            End Using
        Finally
            Registry.CurrentUser.DeleteSubKeyTree(Key, False)
            Directory.Delete(dir, True)
        End Try
    End Sub

#End Region

#Region "Apply mold and 5-axis rules"

    <Fact>
    Public Sub MoldCollisionDetectionWithoutTheAutotiltOption()
        ' The host's option query refuses autotilt (58 and 60) here, so "collision with autotilt"
        ' (3) is not offered.
        Dim doc = NewDocument()
        doc.MachiningMode = CType(1, espMachiningMode)
        Dim p As New Page(doc, 540, 6630, 0, 6631, False, 6632, 0.0, 6633, False, 3225, 0.0, 3470, 0.0, 3200, True)
        p.Provider.DoModify(6630)
        Assert.Equal(New Integer() {0, 1, 2}, p.Enums(6630))
        Assert.True(p.Groups("Tool Clearances"))
        Assert.True(p.Hidden(3225))
        p.Modify(6630, 1)
        Assert.False(p.Groups("Tool Clearances"))
        Assert.False(p.Hidden(3225))
        Assert.False(p.Hidden(6633))
        Assert.Equal(False, p(3200))
        p.Modify(6630, 2)
        Assert.False(p.Groups("Trimming"))
        Assert.False(p.Hidden(6631))
    End Sub

    <Fact>
    Public Sub MoldRoughingStrategyFourNeedsItsOption()
        Dim p As New Page(NewDocument(), 542, 1361, 1)
        p.Provider.DoDefaults()
        Assert.Equal(New Integer() {1, 2, 3}, p.Enums(1361))
    End Sub

    <Fact>
    Public Sub MoldPageOffersCollisionDetectionWithoutAutotilt()
        Using H As New TechEditorHost(Sample:="mold.xml")
            H.Cmds.EditTech(H.App, Nothing, H.Op("2"), espTechEditType.espTechEdit, True, 2)
            Assert.Equal({"Off", "Tool clearances", "Tool clearances and trimming"}, Listed(H.Item(6630)))
            Assert.False(H.Item(3225).Visible)
            CType(H.Item(6630), TechParameterEnum).ParameterEnumComboBox1.SetValue(2)
            Assert.True(H.Item(3225).Visible)
            Assert.True(H.Item(6631).Visible)
        End Using
    End Sub

#End Region

#Region "Recognise draft features"

    ''' <summary>A closed chain of two half circles round (X, 0): a hole.</summary>
    Private Shared Function HoleChain(ByVal Doc As CamHost.HostDocument, ByVal X As Double, ByVal R As Double) As Esprit.FeatureChain
        Dim chain = DirectCast(Doc.FeatureChains.Add(Doc.GetPoint(X + R, 0, 0)), CamHost.HostFeatureChain)
        chain.Add(Doc.Arcs.Add(Doc.GetPoint(X, 0, 0), R, 0, Math.PI))
        chain.Add(Doc.Arcs.Add(Doc.GetPoint(X, 0, 0), R, Math.PI, 2 * Math.PI))
        Return chain
    End Function

    <Fact>
    Public Sub DraftRecognitionOffersCutTypesForTheSelection()
        Dim doc = NewDocument()
        doc.HostGroup.Add(HoleChain(doc, 0, 2.0), Nothing)
        doc.HostGroup.Add(HoleChain(doc, 10, 3.0), Nothing)
        Dim p As New Page(doc, 500, 3011, 1, 3005, 0, 3006, 0, 3018, 0, 3023, 1.0, 3024, 1.0, 3028, 0, 2933, 0.0, 2934, 0.0, 3026, 0)
        p.Provider.DoDefaults()
        ' Two holes: die, punch and threading.
        Assert.Equal(New Integer() {1, 2, 5}, p.Enums(3011))
        ' An open chain alone can only be cut open.
        doc.HostGroup.RemoveAll()
        Dim open = DirectCast(doc.FeatureChains.Add(doc.GetPoint(0, 0, 0)), CamHost.HostFeatureChain)
        open.Add(doc.Segments.Add(doc.GetPoint(0, 0, 0), doc.GetPoint(5, 0, 0)))
        doc.HostGroup.Add(open, Nothing)
        p.Provider.DoDefaults()
        Assert.Equal(New Integer() {3, 4}, p.Enums(3011))
    End Sub

    <Fact>
    Public Sub DraftRecognitionChainsLooseSegmentsAndArcs()
        Dim doc = NewDocument()
        ' A die outline of segments and a corner arc, two segments drawn the other way, and a hole
        ' of two half arcs, loose in the group: the host chains them.
        doc.HostGroup.Add(New Object() {
            doc.Segments.Add(doc.GetPoint(0, 0, 0), doc.GetPoint(50, 0, 0)),
            doc.Arcs.Add(doc.GetPoint(50, 10, 0), 10.0, 1.5 * Math.PI, 2 * Math.PI),
            doc.Segments.Add(doc.GetPoint(60, 40, 0), doc.GetPoint(60, 10, 0)),
            doc.Segments.Add(doc.GetPoint(60, 40, 0), doc.GetPoint(0, 40, 0)),
            doc.Segments.Add(doc.GetPoint(0, 0, 0), doc.GetPoint(0, 40, 0)),
            doc.Arcs.Add(doc.GetPoint(30, 20, 0), 5.0, 0, Math.PI),
            doc.Arcs.Add(doc.GetPoint(30, 20, 0), 5.0, Math.PI, 2 * Math.PI)}, Nothing)
        Dim p As New Page(doc, 500, 3011, 1, 3005, 0, 3006, 0, 3018, 0, 3023, 1.0, 3024, 1.0, 3028, 0, 2933, 0.0, 2934, 0.0, 3026, 0)
        p.Provider.DoDefaults()
        Assert.Empty(Boxes.Shown)
        ' Two closed chains, one a hole: die, punch and threading. The chains were only counted.
        Assert.Equal(New Integer() {1, 2, 5}, p.Enums(3011))
        Assert.Equal(0, doc.FeatureChains.Count)
    End Sub

    <Fact>
    Public Sub DraftPageChainsTheLooseGeometryAndOffersItsCutTypes()
        Using H As New TechEditorHost(Sample:="draft.xml")
            H.Cmds.EditTech(H.App, Nothing, H.Op("10"), espTechEditType.espTechEdit, True, 10)
            ' The die outline and the hole of loose segments and arcs: die, punch and threading.
            Assert.Empty(H.Shown)
            Assert.Equal({"Die", "Punch", "Threading"}, Listed(H.Item(3011)))
            Assert.Equal(0, H.Doc.FeatureChains.Count)
            CType(H.Item(3011), TechParameterEnum).ParameterEnumComboBox1.SetValue(5)
            Assert.False(H.Item(3024).Visible)
        End Using
    End Sub

#End Region

#Region "Run operation rebuild hooks"

    <Fact>
    Public Sub DrillChamferDepthIsRebuiltUnlessTheUserSetIt()
        Dim doc = NewDocument()
        Dim drill = NewTechnology(espTechnologyType.espToolMillDrill, 498, "DR10", 108, 90.0)
        doc.HostTools.Add(drill)
        Dim p As New Page(doc, 173, 498, "DR10", 1734, True, 429, 8.0, 176, 0.0)
        p.Provider.DoBeforeRebuild()
        ' A 90° point reaches a diameter of 8 at a depth of 4.
        Assert.Equal(4.0, CDbl(p(176)), 6)
        p.Tech("176").Source = espTechItemSourceType.espUserDefined
        p(176) = 1.0
        p.Provider.DoBeforeRebuild()
        p.Provider.DoAfterRebuild()
        p.Provider.DoBeforeProcessOperationRules()
        Assert.Equal(1.0, CDbl(p(176)))
    End Sub

#End Region

#Region "Rules the cases above rest on"

    <Fact>
    Public Sub WireCutOffStrategiesFollowLandAndTaper()
        ' Start 1, height 10 + 1 and through depth 5 all differ: a land-and-taper contour with primary
        ' and land cuts offers every cut-off order in cutting mode 1.
        Dim params() As Object = {594, 1, 5224, 1, 5245, 1, 228, 0, 226, 1.0, 227, 3.0, 5237, 0, 5238, 3.0, 5239, 1.0,
            90, 1.0, 5223, 1.0, 5227, 0, 5226, 3, 5225, 0, 5228, 0, 5001, 2, 5011, 2, 5242, False, 5243, False,
            178, 1.0, 179, 10.0, 297, 5.0, 549, 2, ModuleStartup.espParameter.espEdmContourStrategy2, 0}
        Dim p As New Page(NewDocument(), 427, params)
        p.Provider.DoDefaults()
        Assert.Equal(New Integer() {0, 1, 2, 3}, p.Enums(5245))
        Assert.False(p.Groups("Land Cut"))
        ' The second contour strategy at 1 drops "no secondary after secondary".
        p(ModuleStartup.espParameter.espEdmContourStrategy2) = 1
        p.Provider.DoModify(5245)
        Assert.Equal(New Integer() {0, 1, 2}, p.Enums(5245))
        ' Through depth equal to the height: no land, only the primary cut orders.
        p.Modify(297, 11.0)
        Assert.Equal(New Integer() {0, 1}, p.Enums(5245))
        Assert.True(p.Groups("Land Cut"))
        ' Another cutting mode fixes the order and hides it.
        p.Modify(5224, 2)
        Assert.True(p.Hidden(5245))
        Assert.Equal(1, p(5245))
    End Sub

    <Fact>
    Public Sub LatheEdgeBreakLeadOutIsChecked()
        Dim p As New Page(NewDocument(), 396, 261, 2, 1784, 18, 3454, 45.0, 3455, 60.0, 3456, 0.5, 3457, 0.5)
        p.Provider.DoDefaults()
        ' Lead-out 18 (tangent arc radius) offers the edge-break fields, and they are valid.
        Assert.Contains(18, p.Enums(1784))
        Assert.False(p.Hidden(3455))
        Assert.Null(p.Message(3455))
        p.Modify(3455, 30.0)
        Assert.Equal("The lead-out angle cannot be smaller than the chamfer angle.", p.Message(3455))
        p.Modify(3454, 30.0)
        Assert.Null(p.Message(3455))
        p.Modify(3457, -0.1)
        Assert.Equal("The value cannot be negative.", p.Message(3457))
        ' Another lead-out hides them and clears what they showed.
        p.Modify(1784, 2)
        Assert.True(p.Hidden(3457))
        p.Provider.DoModify(3457)
        Assert.Null(p.Message(3457))
    End Sub

    <Fact>
    Public Sub MillSpiralLeadInFieldsNeedAStepOver()
        Dim p As New Page(NewDocument(), 275, eStepOver, 0.0, eStepOverPercent, 0.0, eSpiralEndAngle, 0.0,
                          eLeadInRotation, 0.0, eUseLeadinRT, False, eUseMaxLeadInBT, False)
        p.Modify(eStepOver, 0.0)
        Assert.True(p.Hidden(eUseLeadinRT))
        Assert.True(p.Hidden(eUseMaxLeadInBT))
        Assert.True(p.Hidden(eSpiralEndAngle))
        p.Modify(eStepOver, 2.0)
        Assert.False(p.Hidden(eUseLeadinRT))
        Assert.False(p.Hidden(eSpiralEndAngle))
        ' The lead-in rotation needs a spiral end angle.
        p.Modify(eSpiralEndAngle, 0.0)
        Assert.True(p.Hidden(eLeadInRotation))
        p.Modify(eSpiralEndAngle, 90.0)
        Assert.False(p.Hidden(eLeadInRotation))
    End Sub

    <Fact>
    Public Sub MoldRetractToWorkShowsTheBoreEndDepth()
        For Each retract As Integer In {ModuleStartup.eMoldZOutType.RETRACT_WORK_SAFE, ModuleStartup.eMoldZOutType.RETRACT_WORK_FEED, 1}
            Dim p As New Page(NewDocument(), 536, 1022, retract, 3271, 0.0)
            p.Provider.DoModify(1022)
            Assert.Equal(retract = 1, p.Hidden(3271))
        Next
    End Sub

    <Fact>
    Public Sub ThreadMillWithAPitchCutsInOneOrbit()
        Dim doc = NewDocument()
        AddTool(doc, espTechnologyType.espToolMillThreadMill, 498, "TM1", 103, 8.0, 813, CInt(espUnitType.espMetric), 111, 3, 1856, 1.5)
        AddTool(doc, espTechnologyType.espToolMillThreadMill, 498, "TM2", 103, 8.0, 813, CInt(espUnitType.espMetric), 111, 1)
        Dim p As New Page(doc, 276, 498, "TM2", 1370, 0, 228, 0, 225, 0.0, 2547, False, 227, 0.0, 218, 3,
                          444, 10.0, 359, 1.0, 360, 1.0, 361, 1.0, 189, False)
        p.Provider.DoDefaults()
        ' A single-thread tool: the toolpath length is the user's; 3 shows the step and Y.
        Assert.False(p.Hidden(218))
        Assert.False(p.Hidden(360))
        Assert.True(p.Hidden(359))
        p.Modify(498, "TM1")
        Assert.True(p.Hidden(218))
        Assert.Equal(1, p(218))
        Assert.True(p.Hidden(444))
        Assert.True(p.Hidden(360))
    End Sub

#End Region

End Class
