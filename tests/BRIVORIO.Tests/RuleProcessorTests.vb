Imports System.IO
Imports BRIVORIO.CYBERIORuleProcessor
Imports BRIVORIO.CYBERIORuleProcessor.Rules
Imports BRIVORIO.RunOnceSetup.IxriRia
Imports CamHost
Imports EspritConstants
Imports Xunit
Imports RuleConstants = BRIVORIO.CYBERIORuleProcessor.Rules.Constants

''' <summary>
''' The rule processor (035): rules and expressions evaluated on a document of the host stand-in,
''' whose VBA project runs the generated code; the rule library in the install's and the user's
''' folders; the expression editor.
''' </summary>
<Collection("Registry")>
Public Class RuleProcessorTests
    Implements IDisposable

    ''' <summary>
    ''' A fresh install per test; Dispose hands it to Clean.
    ''' </summary>
    Private ReadOnly Install As String = SetupFixture.NewInstall()
    Private ReadOnly App As New HostApplication()

    Public Sub New()
        ' The user's rule and VB module folders lie under the test's install, so the rule library
        ' never reads another user's files.
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.CYBERIORulesFolder, Path.Combine(Install, "user", "Rules"))
        EspritInfo.SetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder, Path.Combine(Install, "user", "VBModules"))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        SetupFixture.Clean(Install)
    End Sub

    <Fact>
    Public Sub BooleanRuleHoldsForTheFeatureItIsTrueOf()
        WriteVbModule()
        ' IsSteep compares against 0.1, so 0.5 makes the rule true and 0 makes it false.
        Dim steep As Object = Chain(0.5), flat As Object = Chain(0)
        Using evaluator As New ExpressionEvaluator(App)
            Assert.True(evaluator.ProcessBooleanRule("IsSteep(Feature.DraftAngle)", steep, "walls" & vbCrLf & "steeper than 0.1", Nothing))
            Assert.False(evaluator.ProcessBooleanRule("IsSteep(Feature.DraftAngle)", flat, "", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub RuleThatFailsToCompileOrToRunIsFalseAndTheNextRuleStillRuns()
        Dim steep As Object = Chain(0.5)
        Using evaluator As New ExpressionEvaluator(App)
            ' A syntax error, an unknown property and an empty rule each give False. The last
            ' rule, spanning two lines, still evaluates after them.
            Assert.False(evaluator.ProcessBooleanRule("Feature.DraftAngle >", steep, "", Nothing))
            Assert.False(evaluator.ProcessBooleanRule("Feature.NoSuchProperty > 0", steep, "", Nothing))
            Assert.False(evaluator.ProcessBooleanRule("", steep, "", Nothing))
            ' This holds only while a new chain's Through is false.
            Assert.True(evaluator.ProcessBooleanRule("Feature.DraftAngle > 0.1 And" & vbCrLf & "Not Feature.Through", steep, "", Nothing))
        End Using
    End Sub

    <Fact>
    Public Sub ParameterExpressionIsEvaluatedOnItsTechnologyAndTheDocumentsTools()
        App.Document.Tools.Add(Tool("T1", 7))
        App.Document.Tools.Add(Tool("T2", 9))
        Dim tech As ValvaFen.TechnologyClass = Operation("T1")
        Dim doubled As ValvaFen.Parameter = Param(tech, 200, espTechnologyCodeType.espReal, "Tool1(""101"").Value * 2")
        Dim looked As ValvaFen.Parameter = Param(tech, 201, espTechnologyCodeType.espReal, "GetToolById(""T2"")(""101"").Value + NextToolNumber()")
        Using evaluator As New ExpressionEvaluator(App)
            Dim code As String = ""
            ' Tool1 resolves the tool named by 498 (T1, whose 101 is 7), so 7 * 2 = 14. The
            ' generated code is given back through the last argument, one function per parameter
            ' code.
            Assert.Equal(14.0, CDbl(evaluator.ProcessExpression(tech, doubled, Nothing, True, "", code)))
            Assert.Contains("Public Function Expression_200()", code)
            ' T2's 101 is 9, so 19 means NextToolNumber returned 10 with tools 7 and 9 in the
            ' document.
            Assert.Equal(19.0, CDbl(evaluator.ProcessExpression(tech, looked, Nothing, True)))
        End Using
    End Sub

    <Fact>
    Public Sub LiteralsPassThroughAndAFailingExpressionReportsItsLineOnlyWithErrorHandling()
        Dim tech As ValvaFen.TechnologyClass = Operation("T1")
        Dim failing As ValvaFen.Parameter = Param(tech, 202, espTechnologyCodeType.espReal, "Techobj(""999"").Value * 2")
        Using evaluator As New ExpressionEvaluator(App)
            ' A quoted string loses its quotes, and a numeric literal comes back as the text
            ' "12.5", not as a Double.
            Assert.Equal("plain", evaluator.ProcessExpression(tech, Param(tech, 203, espTechnologyCodeType.espString, """plain"""), Nothing, True))
            Assert.Equal("12.5", evaluator.ProcessExpression(tech, Param(tech, 204, espTechnologyCodeType.espReal, "12.5"), Nothing, True))
            Assert.StartsWith("Error on or near line ", CStr(evaluator.ProcessExpression(tech, failing, Nothing, True)))
            ' With error handling off, a failing expression gives "". The unclosed parenthesis on
            ' the next line gives Nothing.
            Assert.Equal("", evaluator.ProcessExpression(tech, failing, Nothing, False))
            Assert.Null(evaluator.ProcessExpression(tech, Param(tech, 205, espTechnologyCodeType.espReal, "Techobj(""200"".Value"), Nothing, True))
        End Using
    End Sub

    <Fact>
    Public Sub TechExpressionsSetToolsFirstThenTheParametersNotLocked()
        App.Document.Tools.Add(Tool("T1", 7))
        App.Document.Tools.Add(Tool("T2", 9))
        Dim tech As ValvaFen.TechnologyClass = Operation("T1")
        ' The tool parameter 498 is set from its own expression first, so the number expression
        ' already sees T2: 9 + 1 = 10.
        tech.ParameterByClCode(498).Expression = """T2"""
        Dim number As ValvaFen.Parameter = Param(tech, 200, espTechnologyCodeType.espReal, "Tool1(""101"").Value + 1")
        Dim kept As ValvaFen.Parameter = Param(tech, 201, espTechnologyCodeType.espReal, "1 + 1")
        kept.LockValue = True
        kept.Value = 5
        Dim done As ValvaFen.Parameter = Param(tech, 202, espTechnologyCodeType.espReal, "2 + 2")
        done.InternalLocked = True
        done.Value = 6
        Dim failing As ValvaFen.Parameter = Param(tech, 203, espTechnologyCodeType.espReal, "Techobj(""999"").Value")
        failing.Value = 3
        Dim plain As ValvaFen.Parameter = Param(tech, 204, espTechnologyCodeType.espReal, "3 * 3")
        Using evaluator As New ExpressionEvaluator(App)
            evaluator.ProcessTechExpressions(tech)
            ' LockValue and InternalLocked keep 5 and 6, the failing expression keeps its earlier
            ' 3, and 3 * 3 sets 9.
            Assert.Equal(New Object() {"T2", 10.0, 5.0, 6.0, 3.0, 9.0}, New Object() {tech(498).Value, number.Value, kept.Value, done.Value, failing.Value, plain.Value})

            ' After a tool change only the expressions that name that tool are evaluated again.
            tech.ParameterByClCode(498).Expression = """T1"""
            plain.Value = 0
            ' Passing 498 re-evaluates only expressions that name the tool: number becomes 7 + 1 =
            ' 8, while plain stays at the 0 set above.
            evaluator.ProcessTechExpressions(tech, Nothing, 498)
            Assert.Equal(New Object() {"T1", 8.0, 0.0}, New Object() {tech(498).Value, number.Value, plain.Value})
        End Using
    End Sub

    <Fact>
    Public Sub RuleLibraryIsReadFromTheInstallAndTheUserFolders()
        WriteRuleLibrary()
        ' A public variable whose name begins with Sub, and a ByRef parameter.
        File.WriteAllText(Path.Combine(Folder("Data", "CYBERIO", "VBModules"), "Totals.bas"), String.Join(vbCrLf,
            "Public SubTotal As Double", "Public Function Scale(ByRef Value As Double) As Double", "End Function", ""))
        Dim modules As New RuleModules()
        modules.LoadAllObjects()
        Assert.Equal("Scale(<<Value As Double>>)", modules("VB Modules").CodeModules.Find("Totals").CodeItems.Find("Scale").Code)

        ' This module comes from the constants assembly WriteRuleLibrary copies into the install's
        ' prog folder.
        Dim removal As CodeModule = modules("ESPRIT Constants").CodeModules.Find("espMaterialRemoval")
        Assert.Equal(RuleConstants.CodeModuleType.EnumModuleType, removal.ModuleType)
        Assert.Equal("espRetainMaterial = 1", removal.CodeItems.Find("espRetainMaterial").HelpString1)
        Dim shapes As CodeModule = modules("VB Modules").CodeModules.Find("Shapes")
        Assert.Equal("IsSteep(<<Angle As Double>>)", shapes.CodeItems.Find("IsSteep").Code)
        Dim shop As RuleModule = modules("Shop")
        ' Rule files of the install belong to modules flagged as the install's own; the user's
        ' "Mine" is not flagged.
        Assert.True(shop.ESPRITCodeModule)
        Assert.Equal("IsSteep(Feature.DraftAngle)", shop.CodeModules.Find("Geometry").CodeItems.Find("Steep").Code)
        Assert.False(modules("Mine").ESPRITCodeModule)
        Assert.Equal(RuleConstants.CodeItemType.PropertyCodeItem, modules("Mine").CodeModules.Find("Helpers").CodeItems.Find("Depth").CodeItemType)

        Dim odd As String = Path.Combine(Install, "odd.txt")
        File.WriteAllText(odd, "BEGIN_CODEMODULE")
        ' A file without the definition-file header is rejected with an exception, and a missing
        ' folder throws instead of loading nothing.
        Assert.StartsWith("Invalid File!", Assert.ThrowsAny(Of Exception)(Function() modules.LoadFile(odd)).Message)
        Assert.Throws(Of DirectoryNotFoundException)(Sub() modules.LoadFolder(Path.Combine(Install, "none")))
    End Sub

    <Fact>
    Public Sub UserRuleModulesAreSavedAndARemovedModuleLosesItsFile()
        WriteRuleLibrary()
        Dim modules As New RuleModules()
        modules.LoadESPRITObjects()
        modules.LoadUserObjects()
        Dim extra As New RuleModule("Extra")
        modules.Add(extra)
        Dim checks As New CodeModule("Checks", RuleConstants.CodeModuleType.ClassModuleType)
        extra.CodeModules.Add(checks)
        checks.CodeItems.Add(New CodeItem("IsDeep", RuleConstants.CodeItemType.MethodCodeItem, "Feature.Depth > 10", "IsDeep", "deeper than 10"))

        ' Writes one file per user code module, named after it. The install's Geometry stays out
        ' of the user folder.
        modules.SaveUserFiles()

        Dim userRules As String = Path.Combine(Install, "user", "Rules")
        Assert.Equal(New String() {"Checks.txt", "Helpers.txt"}, Directory.GetFiles(userRules).Select(Function(f) Path.GetFileName(f)).OrderBy(Function(f) f).ToArray())
        Assert.False(File.Exists(Path.Combine(userRules, "Geometry.txt")))
        Dim again As New RuleModules()
        again.LoadUserObjects()
        ' Reloading only the user objects reads the new module back, so the save round-trips.
        Assert.Equal("Feature.Depth > 10", again("Extra").CodeModules.Find("Checks").CodeItems.Find("IsDeep").Code)

        ' Removing a code module deletes its file at once, without another SaveUserFiles.
        extra.CodeModules.Remove(checks)
        Assert.False(File.Exists(Path.Combine(userRules, "Checks.txt")))
    End Sub

    <Fact>
    Public Sub ExpressionEditorGivesBackTheEditedExpressionOrTheGivenOneOnCancel()
        WriteRuleLibrary()
        Dim classes As New List(Of String)
        Dim cancel As Boolean = False
        Using d As New Dialogs(DialogResult.OK,
            Sub(window)
                Dim editor As frmExpressionEditor = TryCast(window, frmExpressionEditor)
                ' Other windows, such as message boxes, are left to the Dialogs default answer.
                If editor Is Nothing Then Return
                If cancel Then
                    editor.ButtonCancel.PerformClick()
                    Return
                End If
                classes.AddRange(editor.TreeViewClasses.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                ' Over the 250 characters: the editor says so and stays open.
                editor.TextBox1.Text = New String("x"c, 251)
                editor.ButtonOk.PerformClick()
                editor.TextBox1.Text = "IsSteep(Feature.DraftAngle) And Feature.Through"
                editor.ButtonOk.PerformClick()
            End Sub)
            Assert.Equal("IsSteep(Feature.DraftAngle) And Feature.Through", New ExpressionBuilder().EditExpression("Feature.Through"))
            Assert.Equal(New String() {"Expression Builder|The expression is longer than 250 characters."}, d.Shown.ToArray())
            cancel = True
            ' Cancel leaves the expression as it was, also for 010's rule editor, which stores what it gets.
            Assert.Equal("Feature.Through", New ExpressionBuilder().EditExpression("Feature.Through", Nothing))
        End Using
        Assert.Superset(New HashSet(Of String) From {"ESPRIT Constants", "VB Modules", "Shop", "Mine"}, New HashSet(Of String)(classes))
    End Sub

    <Fact>
    Public Sub ExpressionEditorOpensOnTheInstallTheBuildMakes()
        ' The install folder is bin/, as the host stand-in registers it; the user's folders are
        ' those 042's setup makes.
        Microsoft.Win32.Registry.LocalMachine.CreateSubKey("SOFTWARE\D.P.Technology\ESPRIT").SetValue("CurrentPath", AppDomain.CurrentDomain.BaseDirectory.TrimEnd("/"c) & "/")
        SetupFixture.Run("/resetdefaults")
        Dim classes As New List(Of String)
        Using d As New Dialogs(DialogResult.OK,
            Sub(window)
                Dim editor As frmExpressionEditor = TryCast(window, frmExpressionEditor)
                If editor Is Nothing Then Return
                classes.AddRange(editor.TreeViewClasses.Nodes.Cast(Of TreeNode)().Select(Function(n) n.Text))
                editor.ButtonCancel.PerformClick()
            End Sub)
            Assert.Equal("Feature.Through", New ExpressionBuilder().EditExpression("Feature.Through"))
            ' No "path that is not on the disk": the install's rule folders are there, empty.
            Assert.Empty(d.Shown)
        End Using
        Assert.Contains("VB Modules", classes)
    End Sub

    ''' <summary>A feature chain of the document with the given draft angle.</summary>
    Private Function Chain(ByVal draftAngle As Double) As HostFeatureChain
        ' A chain started at the origin; the cast gives access to DraftAngle.
        Dim c As HostFeatureChain = CType(App.Document.FeatureChains.Add(App.Document.Points.Add(0, 0, 0)), HostFeatureChain)
        c.DraftAngle = draftAngle
        Return c
    End Function

    Private Shared Function Tool(ByVal id As String, ByVal number As Integer) As ValvaFen.TechnologyClass
        ' A metric end-mill technology. Its ToolID is what GetToolById and the operation's 498
        ' refer to, and 101 holds the number the expressions read.
        Dim t = CType(New ValvaFen.TechnologyUtility().CreateTechnology(espTechnologyType.espToolMillEndMill, espUnitType.espMetric), ValvaFen.TechnologyClass)
        t.ToolID = id
        t.ParameterByClCode(101).Value = number
        Return t
    End Function

    ''' <summary>An operation's technology whose tool (498) is the given one.</summary>
    Private Shared Function Operation(ByVal toolId As String) As ValvaFen.TechnologyClass
        ' A technology with no type, holding only the 498 string parameter.
        Dim t As New ValvaFen.TechnologyClass(espTechnologyType.espNone, espUnitType.espMetric)
        t.AddClCode(498, espTechnologyCodeType.espString, "ToolID")
        t.ParameterByClCode(498).Value = toolId
        Return t
    End Function

    Private Shared Function Param(ByVal tech As ValvaFen.TechnologyClass, ByVal clCode As Integer, ByVal type As espTechnologyCodeType, ByVal expression As String) As ValvaFen.Parameter
        ' The parameter is named "P" plus its code, e.g. 200 gives "P200". Each test gives every
        ' parameter its own code.
        tech.AddClCode(clCode, type, "P" & clCode)
        tech.ParameterByClCode(clCode).Expression = expression
        Return tech.ParameterByClCode(clCode)
    End Function

    Private Function Folder(ByVal ParamArray parts() As String) As String
        ' Creates every missing level, so callers can write into the returned folder at once.
        Dim dir As String = Path.Combine(Install, Path.Combine(parts))
        Directory.CreateDirectory(dir)
        Return dir
    End Function

    ''' <summary>A VB module of the install, as exported from VBA.</summary>
    Private Sub WriteVbModule()
        ' Written as the module-export format, with the VB_Name attribute line and a trailing
        ' comment on the function header.
        File.WriteAllText(Path.Combine(Folder("Data", "CYBERIO", "VBModules"), "Shapes.bas"), String.Join(vbCrLf,
            "Attribute VB_Name = ""Shapes""",
            "Option Explicit",
            "Public Function IsSteep(ByVal Angle As Double) As Boolean 'steeper than a tenth of a radian",
            "    IsSteep = Angle > 0.1",
            "End Function", ""))
    End Sub

    ''' <summary>
    ''' The install's constants assembly, VB module and rule file, and a rule file of the user's.
    ''' </summary>
    Private Sub WriteRuleLibrary()
        WriteVbModule()
        ' Needed so LoadAllObjects finds the constants assembly under the install's prog folder.
        File.Copy(Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "prog", "Interop.EspritConstants.dll"), Path.Combine(Folder("prog"), "Interop.EspritConstants.dll"))
        File.WriteAllText(Path.Combine(Folder("Data", "CYBERIO", "CYBERIORules"), "Geometry.txt"), RuleFile("Shop", "Geometry", "Steep", RuleConstants.CodeItemType.MethodCodeItem, "IsSteep(Feature.DraftAngle)"))
        File.WriteAllText(Path.Combine(Folder("user", "Rules"), "Helpers.txt"), RuleFile("Mine", "Helpers", "Depth", RuleConstants.CodeItemType.PropertyCodeItem, "Feature.Depth"))
    End Sub

    Private Shared Function RuleFile(ByVal ruleModule As String, ByVal codeModule As String, ByVal item As String, ByVal type As RuleConstants.CodeItemType, ByVal code As String) As String
        ' One code module (type 0) with one code item, TYPE as the item type's integer. Code and
        ' help text are indented eight spaces, and the library tests expect them back without that
        ' indentation.
        Return String.Join(vbCrLf, "ESPRIT_RULE_DEFINITION_FILE", "BEGIN_CODEMODULE", "    PARENT_RULE_MODULE_NAME: " & ruleModule,
            "    CODE_MODULE_NAME: " & codeModule, "    CODE_MODULE_TYPE: 0", "END_CODEMODULE", "BEGIN_CODEITEM", "    NAME:" & item,
            "    TYPE:" & CInt(type), "    BEGIN_CODE", "        " & code, "    END_CODE", "    BEGIN_HELPSTRING1", "        " & item,
            "    END_HELPSTRING1", "    BEGIN_HELPSTRING2", "        ", "    END_HELPSTRING2", "END_CODEITEM", "")
    End Function
End Class
