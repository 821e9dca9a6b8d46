' Runs generated VBA inside an APC project in the host application. Rule conditions and parameter
' expressions are wrapped as text into VBA functions, written to a temp file, appended to a
' temporary module and executed with Run. Construction closes any earlier project of the same name
' and builds a fresh one, loading .bas modules from the application and user folders, adding
' type-library references and removing duplicate Option Explicit lines. ProcessBooleanRule and
' ProcessExpression rebuild or edit the temp module and then run one function.
' ProcessTechExpressions loads one function per parameter expression, runs the tool parameters
' first and then the rest, and writes the results back. Every path relies on mProjectItem pointing
' at the temp module at the moment Run is called, and on a per-instance line counter that each
' generated function restarts.
Imports System.IO

''' <summary>
''' This class owns one APC project named CYBERIORuleEvaluator and one temp module inside it. It
''' generates VBA functions as text, loads them, runs them, and returns their results.
''' </summary>
Public Class ExpressionEvaluator
    Implements IDisposable

#Region " PRIVATE MEMBERS "
    ''' <summary>
    ''' Host application object. Its Document, TempDir and TechnologyUtility are read when code is
    ''' generated and run, and CreateProject refuses to work without it.
    ''' </summary>
    Private mvarEspritApplication As Esprit.Application
    Private mApc As MSAPC.Apc
    Private mProject As MSAPC.Project
    ''' <summary>
    ''' The temp module that every Run call targets. The loading methods replace or edit it before
    ''' each run, and any fallback to CreateProject repoints it at the temp module of a newly
    ''' created project.
    ''' </summary>
    Private mProjectItem As MSAPC.ProjectItem
    Private Const CONST_PROJECT_NAME As String = "CYBERIORuleEvaluator"
    Private Const CONST_PROJECT_TEMPMODULE As String = "CYBERIOTempModule"

#End Region

#Region " CONSTRUCTOR "
    ''' <summary>
    ''' DirectCast makes any object that isn't the application type raise InvalidCastException
    ''' before any project work. A Nothing argument passes the cast, and CreateProject then throws.
    ''' </summary>
    Sub New(ByRef espApplicationObject As Object)

        mvarEspritApplication = DirectCast(espApplicationObject, Esprit.Application)

        CreateProject()

    End Sub
#End Region

#Region " PRIVATE METHODS "

    ''' <summary>
    ''' Rebuilds the evaluation project from scratch and leaves mProject and mProjectItem on the new
    ''' project and its temp module. It also runs as a recovery step when adding or appending a
    ''' module fails elsewhere.
    ''' </summary>
    Private Sub CreateProject()
        If mvarEspritApplication Is Nothing Then
            Throw New Exception(Globals.Strings("String11"))
        End If

        If mvarEspritApplication Is Nothing Then
            mvarEspritApplication = Nothing
            Exit Sub
        Else
            mvarEspritApplication = mvarEspritApplication
        End If

        ' The utility supplies the APC host for this application, and the helper is released right
        ' afterwards.
        Dim obj As New EspritUtils.Utility

        mApc = DirectCast(obj.GetAPCHost(mvarEspritApplication), MSAPC.Apc)
        obj = Nothing

        mProject = Nothing

        ' Looks through the host's APC projects for one already named CYBERIORuleEvaluator, for
        ' example one left by an earlier call of this method.
        For Each projItem As MSAPC.Project In mApc.Projects


            If projItem.Name = CONST_PROJECT_NAME Then
                mProject = projItem
                Exit For
            End If
        Next

        ' A found project is closed, with any failure ignored, and then dropped. The Add below
        ' therefore always creates a new project rather than reusing old modules and references.
        If Not mProject Is Nothing Then
            Try
                mProject.Close(False)
            Catch ex As Exception

            End Try

            mProject = Nothing
        End If

        Try
            If mProject Is Nothing Then
                ' ShowProjectinVBE decides whether the new project is added as normal, so it shows
                ' in the VBA editor, or as hidden.
                If ShowProjectinVBE Then
                    mProject = mApc.Projects.Add(MSAPC.AxProjectFlag.axProjectNormal, CONST_PROJECT_NAME)
                Else
                    mProject = mApc.Projects.Add(MSAPC.AxProjectFlag.axProjectHidden, CONST_PROJECT_NAME)
                End If
            End If
        Catch ex As Exception
            Throw
        End Try

        Try
            mProjectItem = Nothing
            Try
                ' Looking up a missing item throws. The exception is swallowed so mProjectItem
                ' stays Nothing and the module is added below.
                mProjectItem = mProject.ProjectItems(CONST_PROJECT_TEMPMODULE)
            Catch ex As Exception

            End Try

        Catch ex As Exception

        End Try

        If mProjectItem Is Nothing Then
            mProjectItem = mProject.ProjectItems.AddCodeModule(CONST_PROJECT_TEMPMODULE)
        End If

        ' Modules are loaded before references are added. Both steps run on every rebuild,
        ' including the fallback rebuilds started from the procedure-loading methods.
        AddModules()
        AddReferences()

    End Sub

    Private Sub AddReferences()
        Dim mVarVBE As Microsoft.Vbe.Interop.VBE = mApc.VBE
        Dim mVarVBEProject As Microsoft.Vbe.Interop.VBProject = mVarVBE.VBProjects.Item(CONST_PROJECT_NAME)
        ' The reference list is added only while the VBE project holds exactly three references;
        ' with any other count nothing is added. Each call passes a type-library GUID together
        ' with its major and minor version.
        If mVarVBEProject.References.Count = 3 Then
            AddReference(mVarVBEProject, "{B7984A92-B24C-4128-945C-C9D421CEB678}", 2, 0)
            AddReference(mVarVBEProject, "{BBD2CE70-67EC-11D0-A953-006097130612}", 2, 0)
            AddReference(mVarVBEProject, "{CB25E99F-4F40-4ED5-A078-7E0204E6FE19}", 2, 0)
            AddReference(mVarVBEProject, "{A234F2B5-04C4-413d-AA36-C0A8618C0FB1}", 2, 0)
            AddReference(mVarVBEProject, "{56893DA1-C5C2-41fd-AC09-2E90F4B2FF30}", 2, 0)
            AddReference(mVarVBEProject, "{8725CDAC-1D61-43B1-A354-A7644585BF82}", 2, 0)
            AddReference(mVarVBEProject, "{A9465009-DC43-4191-B8C1-4FB0549C7258}", 2, 0)
            AddReference(mVarVBEProject, "{8FE825BA-8E75-484a-8ACE-6747267FD7ED}", 2, 0)
            AddReference(mVarVBEProject, "{AF92ADA3-2FA1-4053-9008-AF5F28040E68}", 2, 0)
            AddReference(mVarVBEProject, "{693AE9C0-57E4-4868-8D18-14D2CF0D17E2}", 2, 0)
            AddReference(mVarVBEProject, "{7D2E375B-27D0-4393-9B27-D988C451BC7A}", 2, 0)
            AddReference(mVarVBEProject, "{2AFAD75F-8FE4-4347-BFFD-F1DD2AF9BA28}", 2, 0)
            AddReference(mVarVBEProject, "{9ED89F7E-3966-4E31-A2CE-B7B427715B73}", 2, 0)
            AddReference(mVarVBEProject, "{ADF61846-7825-47F8-861D-31EB0B1B4E92}", 1, 0)
            AddReference(mVarVBEProject, "{2A75196C-D9EB-4129-B803-931327F72D5C}", 2, 8)
        End If

        If Not mVarVBE Is Nothing Then
            mVarVBE = Nothing
        End If
        If Not mVarVBEProject Is Nothing Then
            mVarVBEProject = Nothing
        End If
    End Sub

    Private Sub AddReference(ByVal mVarVBEProject As Microsoft.Vbe.Interop.VBProject, ByVal sGuid As String, ByVal Major As Integer, ByVal Minor As Integer)
        Try
            ' Any failure, such as an unregistered type library, is ignored so that the remaining
            ' references are still attempted.
            mVarVBEProject.References.AddFromGuid(sGuid, Major, Minor)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Gathers .bas files from the application modules folder and then the user modules folder,
    ''' skipping a folder that doesn't exist. It adds each file as a code module named after the
    ''' file, then cleans up duplicate Option Explicit lines.
    ''' </summary>
    Private Sub AddModules()
        Dim sPrefix As String = ""
        Dim aPrefix As String = ""
        Dim sModuleList As New Hashtable
        Dim mVBModulesFolder As String = EspritVBModules
        Dim uVBModulesFolder As String = UserVBModules
        Dim s As DirectoryInfo = Nothing
        Dim u As DirectoryInfo = Nothing
        If Directory.Exists(mVBModulesFolder) Then
            s = New DirectoryInfo(mVBModulesFolder)
        End If
        If Directory.Exists(uVBModulesFolder) Then
            u = New DirectoryInfo(uVBModulesFolder)
        End If
        If Not s Is Nothing Then
            For Each fileInfo As FileInfo In s.GetFiles
                ' The extension is compared in lowercase, so .BAS and .Bas files are loaded too.
                ' Every other extension is ignored.
                Dim mExtension As String = LCase(fileInfo.Extension)
                Select Case mExtension
                    Case ".bas"
                        ' Keys are full paths, so files from the two folders never collide here
                        ' even when they share a name.
                        If Not sModuleList.ContainsKey(fileInfo.FullName) Then
                            sModuleList.Add(fileInfo.FullName, fileInfo)
                        End If
                End Select
            Next
        End If

        If Not u Is Nothing Then
            For Each fileInfo As FileInfo In u.GetFiles
                Dim mExtension As String = LCase(fileInfo.Extension)
                Select Case mExtension
                    Case ".bas"
                        If Not sModuleList.ContainsKey(fileInfo.FullName) Then
                            sModuleList.Add(fileInfo.FullName, fileInfo)
                        End If
                End Select
            Next
        End If

        ' A module name already present in the project is skipped. When both folders hold a file
        ' with the same base name, only the first one enumerated is loaded, and Hashtable
        ' enumeration order is not defined.
        For Each fileInfo As FileInfo In sModuleList.Values

            Dim mModuleItem As MSAPC.ProjectItem = Nothing
            Try
                mModuleItem = mProject.ProjectItems(Path.GetFileNameWithoutExtension(fileInfo.Name))
            Catch ex As Exception

            End Try

            If mModuleItem Is Nothing Then
                Try
                    mModuleItem = mProject.ProjectItems.AddCodeModule(Path.GetFileNameWithoutExtension(fileInfo.Name))
                Catch ex As Exception

                End Try

                If Not mModuleItem Is Nothing Then
                    Try
                        ' Append failures are swallowed, which leaves an empty module with that
                        ' name in the project.
                        mModuleItem.AppendTextFromFile(fileInfo.FullName)
                    Catch ex As Exception

                    End Try
                End If
            End If


        Next

        ' Appended .bas text can carry its own Option Explicit on top of the one the new module
        ' already has. This pass removes the extras.
        FindDuplicateOptionStatements()
    End Sub

    ' # Because we load prepackaged dal classes, they will have an option explicit statement in the module.
    ' # Option explicit statements have to be on the first line of the module.  When we import
    ' # the code and add it to components within the RuleProcessor project, it creates two option explicit
    ' # statements in the module (global).  This makes the project uncompliable.
    ' # Rule processor project components are never saved and are always created so it is safe
    ' # to delete these duplicate option explicit lines.
    Private Sub FindDuplicateOptionStatements()
        ' Walks every VBA project the VBE exposes, not only the evaluation project, and skips
        ' locked projects whose code cannot be edited.
        Dim mVarVBE As Microsoft.Vbe.Interop.VBE = mApc.VBE
        For Each kbProjVBProject As Microsoft.Vbe.Interop.VBProject In mVarVBE.VBProjects
            If kbProjVBProject.Protection <> Microsoft.Vbe.Interop.vbext_ProjectProtection.vbext_pp_locked Then
                With kbProjVBProject
                    For Each kbProjComponent As Microsoft.Vbe.Interop.VBComponent In .VBComponents
                        Call CheckComponentForDuplicateOptionStatements(kbProjComponent)
                    Next
                End With
            End If
        Next
    End Sub

    Private Sub CheckComponentForDuplicateOptionStatements(ByRef Component As Microsoft.Vbe.Interop.VBComponent)
        Dim intCount As Integer
        Dim blnFound As Boolean

        With Component
            If Not .CodeModule Is Nothing Then
                With .CodeModule
                    For intCount = Component.CodeModule.CountOfDeclarationLines To 1 Step -1
                        If InStr(1, .Lines(intCount, 1), "Option Explicit", CompareMethod.Text) = 1 Then
                            If blnFound Then
                                ' # already found one.  delete this line
                                .DeleteLines(intCount, 1)
                            Else
                                ' # Still need to delete all duplicate lines
                                blnFound = True
                            End If
                        End If
                    Next
                End With
            End If
        End With
    End Sub

    ''' <summary>
    ''' Compares each tool's ToolId parameter with the given id, case-insensitively. It returns True
    ''' at the first match and False when no tool matches or the document has no tools.
    ''' </summary>
    Private Function ToolExists(ByVal ToolId As String) As Boolean
        Dim Tools As EspritTools.Tools = mvarEspritApplication.Document.Tools
        Dim ToolCount As Long
        For ToolCount = 1 To Tools.Count
            Dim Tech As ValvaFen.Technology = Tools.Item(ToolCount)
            If LCase(Tech.Item("ToolId").Value) = LCase(ToolId) Then
                ToolExists = True
                Exit For
            End If
        Next
    End Function

    ''' <summary>
    ''' Deletes and re-adds the temp module, so the appended code is the only ProcessValueRule in it
    ''' and earlier rule functions cannot clash with it.
    ''' </summary>
    Private Sub AddSingleBooleanRuleProcedure(ByVal [Procedure] As String)

        mProjectItem = Nothing
        Try
            mProjectItem = mProject.ProjectItems(CONST_PROJECT_TEMPMODULE)
        Catch ex As Exception

        End Try
        If Not mProjectItem Is Nothing Then
            mProjectItem.Delete()
        End If

        Try
            ' If adding the module fails, CreateProject rebuilds the whole project, and its module
            ' and reference loading runs again.
            mProjectItem = mProject.ProjectItems.AddCodeModule(CONST_PROJECT_TEMPMODULE)
        Catch ex As Exception
            ' CreateProject leaves mProjectItem on the new project's temp module.
            Call CreateProject()
        End Try

        ' The code goes through a file because AppendTextFromFile is how the module takes text.
        ' Encoding.Default writes it in the system ANSI code page, and every load overwrites the
        ' same file name in TempDir.
        File.WriteAllText(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod", [Procedure], System.Text.Encoding.Default)

        Try
            ' On failure the project is rebuilt once and the append is retried. A second failure
            ' propagates to the caller.
            mProjectItem.AppendTextFromFile(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod")
        Catch ex As Exception
            Call CreateProject()
            mProjectItem.AppendTextFromFile(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod")
        End Try


    End Sub

    ''' <summary>
    ''' Unlike the boolean variant, this keeps the temp module and removes only the generated
    ''' expression procedures before appending.
    ''' </summary>
    Private Sub AddSingleExpressionProcedure(ByVal [Procedure] As String, ByVal CLCode As String)
        mProjectItem = Nothing
        Try
            mProjectItem = mProject.ProjectItems(CONST_PROJECT_TEMPMODULE)
        Catch ex As Exception

        End Try
        If mProjectItem Is Nothing Then
            Try
                mProjectItem = mProject.ProjectItems.AddCodeModule(CONST_PROJECT_TEMPMODULE)
            Catch ex As Exception
                ' CreateProject leaves mProjectItem on the new project's temp module.
                Call CreateProject()
            End Try

        End If

        Dim ProcedureName As String = "Expression_" & CLCode.ToString
        Dim ProcCount As Integer
        'Remove previous expression for CLCode
        'This fixes "multiple definition of" errors
        ProcCount = mProjectItem.Procedures.Count
        ' Every procedure whose name begins with expression_, in any case, is deleted, not only
        ' the one for CLCode. Walking the indices downward keeps the remaining indices valid after
        ' each delete.
        For I As Integer = ProcCount To 1 Step -1
            If Mid(LCase(mProjectItem.Procedures.Item(I).Name), 1, "expression_".Length) = "expression_" Then
                mProjectItem.Procedures.Item(I).Delete()
            End If
        Next

        File.WriteAllText(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod", [Procedure], System.Text.Encoding.Default)

        Try
            mProjectItem.AppendTextFromFile(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod")
        Catch ex As Exception
            Call CreateProject()
            mProjectItem.AppendTextFromFile(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod")
        End Try


    End Sub

#End Region

#Region " PUBLIC METHODS "
    ''' <summary>
    ''' Overload that passes True for ErrorHandling.
    ''' </summary>
    Public Function ProcessBooleanRule(ByVal Rule As String, ByRef Feature As Object, _
                                    ByVal CodeComments As String, ByRef TechObj As Object) As Boolean
        Return ProcessBooleanRule(Rule, Feature, CodeComments, TechObj, True)
    End Function

    ''' <summary>
    ''' Wraps Rule as the condition of an If statement inside a generated function ProcessValueRule.
    ''' It loads that function into a fresh temp module, runs it and returns its Boolean result.
    ''' </summary>
    Public Function ProcessBooleanRule(ByVal Rule As String, ByRef Feature As Object, _
                                    ByVal CodeComments As String, ByRef TechObj As Object, _
                                    ByVal ErrorHandling As Boolean) As Boolean

        ' Restarts the line numbers of the generated code, so the header lines numbered by
        ' GetVariableDeclaration start at 20 for every rule.
        NextLineNum(True)

        Dim DimVars As String = ""
        Dim GetFeature As String = ""
        Dim HandlerCode As String = ""
        Dim FuncHeader As String = ""
        Dim ReturnVal As Boolean = False
        Dim IfStatement As String = ""
        Dim Statement As String = ""
        Dim CommentText As String = ""
        Dim Params(0) As Object
        Dim FuncFooter As String = ""
        Dim EHCode As String = ""
        Dim TechnologyName As String = ""

        TechnologyName = ""

        If ErrorHandling = True Then
            EHCode = ""
        Else
            EHCode = ""
        End If

        If CodeComments <> "" Then
            CommentText = FormatComments(CodeComments)
        End If

        ReturnVal = False

        ' An empty rule returns False without generating or running any code.
        If Rule = "" Then
            ReturnVal = False
            Exit Function
        End If

        ' Get the function header as well as the variable declarations
        ' for the function dealing with tech objects, parameters, etc...
        Params(0) = Me
        ' The header declares the working variables and arms the jump to ErrHandler. The footer
        ' defines that label, and its Exit Function keeps the normal path from falling into the
        ' handler.
        FuncHeader = "Public Function ProcessValueRule() as Boolean" & vbCrLf & _
                     GetVariableDeclaration()

        GetFeature = GetFeatureDeclaration(Feature)

        IfStatement = "IF _" & vbCrLf

        ' Need to break the condition into more then
        ' one line if it is too long
        Rule = Replace(Rule, vbCrLf, " _" & vbCrLf)

        ' Example: a rule "a > 1" & vbCrLf & "And b < 2" becomes IF _, a > 1 _, And b < 2 _, =
        ' True _, Then. Every rule line therefore continues one statement, and the whole condition
        ' is compared with True.
        Statement = " _" & vbCrLf & "= True _ " & vbCrLf & _
                     "Then" & vbCrLf & _
                     "ProcessValueRule = True" & vbCrLf & _
                     "Else" & vbCrLf & _
                     "ProcessValueRule = False" & vbCrLf & _
                     "End If" & vbCrLf

        FuncFooter = EHCode & "Exit Function" & vbCrLf & _
                     EHCode & "ErrHandler:" & vbCrLf & _
                     EHCode & "ProcessValueRule = False" & vbCrLf & _
                     "End Function"

        ' Assembly order: header with declarations, optional comment lines from CodeComments,
        ' feature declaration, the If statement, then the footer.
        HandlerCode = FuncHeader & CommentText & GetFeature & IfStatement & Rule & Statement & FuncFooter

        AddSingleBooleanRuleProcedure(HandlerCode)

        Dim Result As Boolean = False
        Try
            ' An exception from Run is swallowed here. Assigning Nothing to the Boolean makes the
            ' rule come out False.
            Result = mProjectItem.Run("ProcessValueRule", Nothing)
        Catch ex As Exception
            Result = Nothing
        End Try

        Return Result
    End Function

    ''' <summary>
    ''' Overload that passes no debug expression and discards the generated code text.
    ''' </summary>
    Public Function ProcessExpression(ByRef TechObj As ValvaFen.Technology, _
                                    ByRef Param As ValvaFen.Parameter, _
                                    ByRef Feature As Object, _
                                    ByVal ErrorHandling As Boolean) As Object

        Return ProcessExpression(TechObj, Param, Feature, ErrorHandling, "", "")

    End Function

    Private Function GetExpressionProcedure(ByVal CLCode As Integer, _
                                   ByVal Expression As String, _
                                   ByRef Feature As Object, _
                                   ByVal ErrorHandling As Boolean, _
                                   ByVal DebugExpression As String, _
                                   ByRef ReturnVBCode As String) As String

        Dim ProcedureName As String = "Expression_" & CLCode.ToString
        Dim EHCode As String
        Dim FuncHeader As String
        Dim GetFeature As String
        Dim EHFuncFooter As String
        Dim CommentText As String
        Dim FuncBody As String
        Dim HandlerCode As String
        Dim DimOutput As String
        Dim TechnologyName As String
        TechnologyName = ""
        EHFuncFooter = ""

        NextLineNum(True)
        GetFeature = ""
        HandlerCode = ""
        FuncBody = ""
        DimOutput = ""
        CommentText = ""
        EHCode = ""

        ' A non-empty DebugExpression replaces the parameter's expression entirely, in both the
        ' comment block and the code.
        If DebugExpression <> "" Then
            Expression = DebugExpression
        End If

        FuncHeader = "Public Function " & ProcedureName & "() as Variant" & vbCrLf & _
                                        GetVariableDeclaration()
        GetFeature = GetFeatureDeclaration(Feature)

        CommentText = "Evaluating expression for tech object " & vbCrLf & _
                                        "Parameter = (" & CLCode & ")" & vbCrLf & vbCrLf & _
                                        Expression & vbCrLf & vbCrLf
        If CommentText <> "" Then
            CommentText = FormatComments(CommentText)
        End If

        ' This check runs after the comment is built. An empty expression gives an empty string
        ' and no function.
        If Expression = "" Then
            GetExpressionProcedure = String.Empty
            Exit Function
        End If

        ' The second line ends with a continuation, so the expression's first line becomes the
        ' right-hand side of the Output assignment. The expression's own lines are chained with "
        ' _" below.
        DimOutput = NextLineNum & " Dim Output as Variant" & vbCrLf & _
                    NextLineNum & " Output = _" & vbCrLf

        ' Break long lines of code into separate lines with a space underscore to
        ' continue on the next line.
        ' Add a CR/LF to te end in case there is a comment on the last line of code
        Expression = Replace(Expression, vbCrLf, " _" & vbCrLf) & vbCrLf
        ' Bare calls to these functions are rewritten, case-insensitively, to methods of the
        ' CYBERIODalInterop_Tooling object declared in the generated header.
        Expression = Replace(Expression, "GetToolByGuid(", "CYBERIODalInterop_Tooling.GetToolByGuid(", 1, , vbTextCompare)
        Expression = Replace(Expression, "GetToolById(", "CYBERIODalInterop_Tooling.GetToolById(", 1, , vbTextCompare)
        Expression = Replace(Expression, "NextToolNumber(", "CYBERIODalInterop_Tooling.NextToolNumber(", 1, , vbTextCompare)
        FuncBody = ""

        HandlerCode = NextLineNum & " " & ProcedureName & " = output" & vbCrLf & _
        NextLineNum & " Exit Function" & vbCrLf & _
        NextLineNum & " ErrHandler:" & vbCrLf

        ' With ErrorHandling, the function returns a message holding the failing line number (Erl)
        ' and the error description. Without it, the function returns an empty string, which
        ' ProcessesExpressionForAllTech treats as no value.
        If ErrorHandling Then
            HandlerCode = HandlerCode & ProcedureName & " = ""Error on or near line "" & erl & vbcrlf & ""Description: "" & err.description" & vbCrLf
        Else
            HandlerCode = HandlerCode & ProcedureName & " = """"" & vbCrLf
        End If

        HandlerCode = HandlerCode & "End Function" & vbCrLf

        Dim FuncCode As String = FuncHeader & CommentText & GetFeature & DimOutput & Expression & FuncBody & HandlerCode

        ' The complete text is also handed back through the ByRef argument, for callers that want
        ' to show or keep the generated code.
        ReturnVBCode = FuncCode

        Return FuncCode

    End Function

    ''' <summary>
    ''' Trivial forms are answered without VBA. Empty text is returned as it is, numeric text comes
    ''' back as the same unconverted string, and a literal with exactly two quotes, one at each end,
    ''' returns the inner text. Example: a quoted abc returns abc, while "a" &amp; "b" has four
    ''' quotes and is evaluated. Everything else is generated, loaded and run.
    ''' </summary>
    Public Function ProcessExpression(ByRef TechObj As ValvaFen.Technology, _
                                   ByRef Param As ValvaFen.Parameter, _
                                   ByRef Feature As Object, _
                                   ByVal ErrorHandling As Boolean, _
                                   ByVal DebugExpression As String, _
                                   ByRef ReturnVBCode As String) As Object

        Dim Expression As String = Param.Expression
        If Expression = "" Then Return Expression
        If IsNumeric(Expression) Then Return Expression
        If CountStringInstance(Expression, """") = 2 AndAlso _
            Mid(Expression, 1, 1) = """" AndAlso _
            Mid(Expression, Expression.Length, 1) = """" Then
            Return Replace(Expression, """", "")
        End If
        Dim CurrentTech As ValvaFen.TechnologyUtility = _
           mvarEspritApplication.Document.TechnologyUtility
        ' The generated header reads CurrentEditTechnology into Techobj, so this assignment is
        ' what makes TechObj visible to the expression.
        CurrentTech.CurrentEditTechnology = TechObj

        Dim Proc As String = GetExpressionProcedure(Param.ClCode, Param.Expression, Feature, ErrorHandling, DebugExpression, ReturnVBCode)
        AddSingleExpressionProcedure(Proc, CStr(Param.ClCode))

        Dim Result As Object = Nothing
        Try
            ' Any exception from the run yields Nothing.
            Result = mProjectItem.Run("Expression_" & Param.ClCode.ToString, Nothing)
        Catch ex As Exception

        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Compares one character at a time, so only a single-character sFind can match. Example: a
    ''' quoted ab, counted for the quote character, gives 2.
    ''' </summary>
    Private Function CountStringInstance(ByVal exp As String, ByVal sFind As String) As Integer
        Dim Count As Integer = 0
        For i As Integer = 0 To exp.Length - 1
            If exp.Substring(i, 1) = sFind Then Count += 1
        Next
        Return Count
    End Function

    ''' <summary>
    ''' Runs an Expression_&lt;CLCode&gt; function that CreateProcessTechExpressionsModule has
    ''' already loaded, after making tech the current edit technology. It generates nothing itself,
    ''' and failures give Nothing.
    ''' </summary>
    Private Function ProcessTechExpression(ByRef tech As ValvaFen.Technology, ByVal CLCode As Integer) As Object
        Dim CurrentTech As ValvaFen.TechnologyUtility = _
           mvarEspritApplication.Document.TechnologyUtility
        CurrentTech.CurrentEditTechnology = tech

        Dim Result As Object = Nothing
        Try
            Result = mProjectItem.Run("Expression_" & CLCode.ToString, Nothing)
        Catch ex As Exception

        End Try

        Return Result

    End Function

    ''' <summary>
    ''' Header shared by every generated function. Tool1, Tool2 and Tool3 are fetched from
    ''' Document.Tools using the values of parameters 498, 711 and 1707 when the technology has
    ''' them. The surrounding On Error Resume Next lets a missing tool leave its variable Nothing
    ''' instead of jumping to ErrHandler, and the jump is re-armed afterwards.
    ''' </summary>
    Private Function GetVariableDeclaration() As String
        Dim VariableDeclaration As New Text.StringBuilder

        With VariableDeclaration
            .AppendLine(NextLineNum() & " On error goto ErrHandler")
            .AppendLine(NextLineNum() & " Dim CYBERIORuleProcessor As Object")
            .AppendLine(NextLineNum() & " Dim Techobj As ValvaFen.technology")
            .AppendLine(NextLineNum() & " Dim TechUtils As ValvaFen.TechnologyUtility")
            .AppendLine(NextLineNum() & " Set TechUtils = Document.TechnologyUtility")
            .AppendLine(NextLineNum() & " If not Document.TechnologyUtility.CurrentEditTechnology is nothing Then")
            .AppendLine(NextLineNum() & "     Set Techobj = Document.TechnologyUtility.CurrentEditTechnology")
            .AppendLine(NextLineNum() & " End If")
            .AppendLine(NextLineNum() & " Dim CYBERIODalInterop_Tooling As New ESPRIT_KBMDALComInterop.Tooling")
            .AppendLine(NextLineNum() & " Dim Tools As EspritTools.Tools")
            .AppendLine(NextLineNum() & " Set Tools = Document.Tools")
            .AppendLine(NextLineNum() & " Set CYBERIODalInterop_Tooling.EspritTools = Tools")
            .AppendLine(NextLineNum() & " Dim Tool1 As ValvaFen.Technology")
            .AppendLine(NextLineNum() & " Dim Tool2 As ValvaFen.Technology")
            .AppendLine(NextLineNum() & " Dim Tool3 As ValvaFen.Technology")
            .AppendLine(NextLineNum() & " On Error Resume Next")
            .AppendLine(NextLineNum() & " If TechObj.HasClCode(498) Then Set Tool1 = Tools(TechObj(""498"").Value)")
            .AppendLine(NextLineNum() & " If TechObj.HasClCode(711) Then Set Tool2 = Tools(TechObj(""711"").Value)")
            .AppendLine(NextLineNum() & " If TechObj.HasClCode(1707) Then Set Tool3 = Tools(TechObj(""1707"").Value)")
            .AppendLine(NextLineNum() & " On error goto ErrHandler")
            .AppendLine()
        End With

        Return VariableDeclaration.ToString
    End Function

    ''' <summary>
    ''' Returns the next line number without resetting the counter.
    ''' </summary>
    Private Function NextLineNum() As String
        Return NextLineNum(False)
    End Function

    ''' <summary>
    ''' Static counter that keeps its value between calls on this instance and steps by 10. Reset
    ''' sets it to 0 first, so a resetting call itself returns "10" and the next call returns "20".
    ''' </summary>
    Private Function NextLineNum(ByVal Reset As Boolean) As String
        Static LineCount As Integer
        If Reset Then LineCount = 0
        LineCount += 10
        Return LineCount.ToString
    End Function

    ''' <summary>
    ''' Turns text into VBA comment lines. Each CRLF-separated line gets a leading apostrophe and a
    ''' blank line follows; for example "a" &amp; vbCrLf &amp; "b" becomes 'a, then 'b, then an
    ''' empty line.
    ''' </summary>
    Private Function FormatComments(ByVal Comments As String) As String
        Dim CommentsArray() As String = Split(Comments, vbCrLf)
        Dim CommentText As New System.Text.StringBuilder

        For Each item As String In CommentsArray
            CommentText.AppendLine("'" & item)
        Next

        CommentText.AppendLine()

        Return CommentText.ToString
    End Function

    ''' <summary>
    ''' True when reading EApp.Document does not throw. The document itself is not inspected
    ''' further.
    ''' </summary>
    Private Function IsDocument(ByVal EApp As Esprit.Application) As Boolean
        Dim Doc As Esprit.Document

        Try
            Doc = EApp.Document
        Catch ex As Exception
            IsDocument = False
            Exit Function
        End Try

        IsDocument = True
        Doc = Nothing
    End Function

    ''' <summary>
    ''' Finds each Me( reference case-insensitively and takes the text up to the next closing
    ''' parenthesis. It strips the quotes and collects the technology's parameters for those codes.
    ''' Example: Me("120") yields code 120. Text that isn't numeric makes CInt throw, which is
    ''' swallowed, so that reference is skipped.
    ''' </summary>
    Private Function GetExpressionParameters(ByVal Tech As ValvaFen.Technology, ByVal Param As ValvaFen.Parameter) As Collection
        Dim Expression As String = Param.Expression
        Dim ReturnCollection As New Collection
        Dim MeLocation, ClosingParenLoc, Length As Integer
        MeLocation = InStr(1, Expression, "Me(", CompareMethod.Text)
        Do Until MeLocation = 0
            MeLocation += 3
            ClosingParenLoc = InStr(MeLocation, Expression, ")", CompareMethod.Text)
            Length = ClosingParenLoc - MeLocation
            Dim ClCode As String, ExpressionParam As ValvaFen.Parameter = Nothing
            ClCode = Mid(Expression, MeLocation, Length)
            ClCode = Replace(ClCode, """", "")
            Try
                If Tech.HasClCode(CInt(ClCode)) Then
                    ExpressionParam = Tech.Item(ClCode)
                End If
            Catch ex As Exception
            End Try

            If Not ExpressionParam Is Nothing Then
                ReturnCollection.Add(ExpressionParam)
            End If

            ' Searches again from past the current match, so each occurrence is visited once.
            MeLocation = InStr(MeLocation + 1, Expression, "Me(", CompareMethod.Text)
        Loop
        Return ReturnCollection
    End Function

    ''' <summary>
    ''' Rebuilds the temp module with one Expression_&lt;ClCode&gt; function for each parameter that
    ''' has an expression, all appended from a single file. Error handling is off, so a failing
    ''' expression returns an empty string. Each function restarts the line numbering at its own
    ''' header.
    ''' </summary>
    Private Sub CreateProcessTechExpressionsModule(ByRef Tech As ValvaFen.Technology, ByRef feature As Object)
        mProjectItem = Nothing
        Try
            mProjectItem = mProject.ProjectItems(CONST_PROJECT_TEMPMODULE)
        Catch ex As Exception
        End Try

        If Not mProjectItem Is Nothing Then
            mProjectItem.Delete()
        End If

        Try
            mProjectItem = mProject.ProjectItems.AddCodeModule(CONST_PROJECT_TEMPMODULE)
        Catch ex As Exception
            ' CreateProject leaves mProjectItem on the new project's temp module.
            Call CreateProject()
        End Try

        Dim TechParams() As ValvaFen.ParamStruct = Tech.GetParameters
        Dim TechParam As ValvaFen.ParamStruct
        Dim GetProcedureName As String
        Dim sb As New Text.StringBuilder
        For Each TechParam In TechParams
            If TechParam.Expression <> "" Then
                GetProcedureName = "Expression_" & TechParam.ClCode.ToString
                sb.AppendLine(GetExpressionProcedure(TechParam.ClCode, TechParam.Expression, feature, False, "", ""))
            End If
        Next
        ' When no parameter has an expression, nothing is appended and the temp module stays
        ' empty.
        If sb.ToString <> "" Then
            File.WriteAllText(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod", sb.ToString, System.Text.Encoding.Default)
            Try
                mProjectItem.AppendTextFromFile(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod")
            Catch ex As Exception
                Call CreateProject()
                mProjectItem.AppendTextFromFile(mvarEspritApplication.TempDir & "\CYBERIOTempCode.mod")
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Passes tool code 0, which selects no tool name, so every non-tool parameter with an
    ''' expression is considered.
    ''' </summary>
    Public Sub ProcessTechExpressions(ByRef Tech As ValvaFen.Technology)
        ProcessTechExpressions(Tech, Nothing, 0)
    End Sub
    Public Sub ProcessTechExpressions(ByRef Tech As ValvaFen.Technology, ByVal OpFeature As Object)
        ProcessTechExpressions(Tech, OpFeature, 0)
    End Sub
    ''' <summary>
    ''' The module is built once, then parameters 498, 711 and 1707 are evaluated, then all the
    ''' others. Parameters that are internally locked, value-locked or have no expression are
    ''' skipped.
    ''' </summary>
    Public Sub ProcessTechExpressions(ByRef Tech As ValvaFen.Technology, ByRef OpFeature As Object, ByVal ToolCLCode As Integer)

        If OpFeature Is Nothing Then
            ' Without a feature, the one attached to the technology is used, or Nothing if there
            ' is none.
            OpFeature = GetTechnologyFeature(Tech)
        End If

        CreateProcessTechExpressionsModule(Tech, OpFeature)

        Dim Param As ValvaFen.Parameter
        Dim TechName As String

        TechName = ""

        Dim TechCodes() As String = New String() {"498", "711", "1707"}
        ' A tool code restricts the second pass to expressions that mention the matching variable
        ' name. Example: 711 gives tool2, so an expression using Tool2 is evaluated and one using
        ' only Tool1 is skipped. Any other value leaves TechName empty and evaluates everything.
        Select Case ToolCLCode

            Case 498
                TechName = "tool1"
            Case 711
                TechName = "tool2"
            Case 1707
                TechName = "tool3"
        End Select

        ' # First force all tools to run to reset tool numbers before everything which depends on it.
        ' # Before neseccary to make 2nd pass to ensure expressions in pps data calculated correctly.
        ' # If two tools are assigned same holder, first one proccessed determines tool 2 & 3 # and
        ' # second one is blank.
        Dim tmpParam As ValvaFen.Parameter
        ' The tool parameters run first because the generated header looks up Tool1 to Tool3 from
        ' their values, and dependent expressions need those values in place.
        For Each tmpCLCode As String In TechCodes
            If Tech.HasClCode(CInt(tmpCLCode)) Then
                tmpParam = Tech.Item(tmpCLCode)
                If Tech.Item(tmpCLCode).Expression <> "" Then
                    ProcessesExpressionForAllTech(Tech, tmpParam.ClCode)
                End If
            End If
        Next

        For Each Param In Tech
            Dim Override As Boolean = True
            ' ToolCLCode is reused as the loop variable. TechName is already fixed, so this
            ' doesn't change the filter. Tool-code parameters were handled in the first pass and
            ' are excluded here.
            For Each ToolCLCode In TechCodes
                If Param.ClCode = ToolCLCode Then
                    Override = False
                End If
            Next

            If Override Then

                If Param.InternalLocked = False AndAlso Param.Expression <> "" Then
                    Dim PreviousValue
                    PreviousValue = ""
                    If Param.LockValue = False Then
                        Dim bEvaluate As Boolean
                        bEvaluate = False
                        If TechName = "" Then
                            bEvaluate = True
                        Else
                            If InStr(LCase(Param.Expression), LCase(TechName)) <> 0 Then
                                bEvaluate = True
                            End If
                            ' While a tool filter is active, parameters 3210, 3211 and 3214 are
                            ' evaluated even when they don't mention the tool.
                            If Param.ClCode = 3210 OrElse Param.ClCode = 3211 OrElse Param.ClCode = 3214 Then
                                bEvaluate = True
                            End If
                        End If
                        If bEvaluate Then
                            ProcessesExpressionForAllTech(Tech, Param.ClCode)
                        End If
                    End If
                End If
                Param = Nothing
            End If
        Next
    End Sub

    ''' <summary>
    ''' Runs the parameter's loaded Expression_ function and writes the result to Value. Arrays are
    ''' stored as they are. Other results are stored only when their string form is not empty, so
    ''' the empty string returned by the error handler leaves the previous value in place.
    ''' Parameters that are internally locked, absent, without an expression or value-locked are not
    ''' touched.
    ''' </summary>
    Private Sub ProcessesExpressionForAllTech(ByRef Tech As ValvaFen.Technology, ByVal ClCode As Integer)

        'If tech has already been evaluated, no need to re-evaluate it.
        If Tech.Item(CStr(ClCode)).InternalLocked = True Then
            Return
        End If

        If Not Tech.HasClCode(ClCode) Then
            Return
        End If

        Dim Param As ValvaFen.Parameter = Tech.Item(CStr(ClCode))

        If Not Param.Expression = "" Then
            Dim PreviousValue As Object
            PreviousValue = ""
            If Param.LockValue = False Then
                Dim tempval As Object
                Try
                    tempval = ProcessTechExpression(Tech, Param.ClCode)
                Catch ex As Exception
                    tempval = Nothing
                End Try

                If Not tempval Is Nothing Then
                    Dim tempvalarray As System.Array = TryCast(tempval, System.Array)
                    If Not tempvalarray Is Nothing Then
                        Param.Value = tempval
                        Exit Sub
                    End If
                    If tempval.GetType().Equals(GetType(Object())) Then
                        Try
                        Catch ex As Exception
                            GoTo TestVal
                        End Try
                        Exit Sub
                    End If
TestVal:
                    If CStr(tempval) <> "" Then
                        Param.Value = tempval
                    End If
                End If
            End If
        End If
        If Not Param Is Nothing Then
            Param = Nothing
        End If

    End Sub

    ''' <summary>
    ''' Returns the technology's feature as a GraphicObject. It returns Nothing when the feature is
    ''' some other type or reading it throws.
    ''' </summary>
    Private Function GetTechnologyFeature(ByRef Tech As ValvaFen.Technology) As Esprit.GraphicObject
        'Returns the feature attached to the technology object
        GetTechnologyFeature = Nothing

        Try
            GetTechnologyFeature = TryCast(Tech.Feature, Esprit.GraphicObject)
        Catch ex As Exception

        End Try


    End Function

#End Region

#Region " PUBLIC PROPERTIES "
    Public ReadOnly Property ShowProjectinVBE As Boolean
        Get
            ' Reads a current-user registry value, defaulting to False, that CreateProject uses to
            ' choose between a normal and a hidden project.
            Return CBool(Registry.GetRegValue(Registry.RootNode.CurrentUser, "Software\CallaNia\esprit\Knowledgebase\RuleProcessor", "ShowKBMVBAProject", False))
        End Get
    End Property

    ''' <summary>
    ''' User data folder for VBA modules. AddModules scans it after the application folder.
    ''' </summary>
    Public ReadOnly Property UserVBModules As String
        Get
            Return EspritInfo.GetUserDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder)
        End Get
    End Property

    Public ReadOnly Property EspritVBModules As String
        Get
            Return EspritInfo.GetAppDataPath(EspritInfo.ESPRITDataPaths.KBMVBModulesFolder)
        End Get
    End Property

#End Region

#Region " DISPOSE "


    ''' <summary>
    ''' Set by the first Dispose so that later calls do nothing.
    ''' </summary>
    Private disposedValue As Boolean = False        ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(ByVal disposing As Boolean)
        ' Only drops the references this object holds. The APC project itself is not closed here.
        If Not Me.disposedValue Then
            If Not mApc Is Nothing Then
                mApc = Nothing
            End If
            If Not mProject Is Nothing Then
                mProject = Nothing
            End If
            If Not mProjectItem Is Nothing Then
                mProjectItem = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub

#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Public Sub Dispose() Implements IDisposable.Dispose
        ' Do not change this code.  Put cleanup code in Dispose(ByVal disposing As Boolean) above.
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region

#End Region


End Class
