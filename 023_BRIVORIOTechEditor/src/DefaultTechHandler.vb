' Handles editing events for one technology in the editor: it evaluates expressions typed for
' single items, applies layered defaults to a new technology, re-evaluates every expression when
' driven from the process manager, reacts to item changes and imports parameters from a technology
' file. Most changes go through the inherited EditTechnology, then UTechnoProvider is notified and
' item colors are recomputed. The InExpressionEvaluate flag makes OnModify ignore the changes
' OnExpression makes itself. Bulk paths switch TechSpeedsFeeds.SuspendEvents on for their changes,
' then switch it off and run the speed and feed calculation. Expression evaluation is skipped
' while no document is attached.
Imports System.Drawing
Imports System.IO
Imports System.Windows.Forms
Imports System.Math
Imports System.Runtime.InteropServices.Marshal
Imports ValvaFen
Imports EspritConstants

Imports Microsoft.VisualBasic
Imports Infragistics.Win.UltraWinTree
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinEditors

Imports BRIVORIO.KBMDAL
Imports BRIVORIO.TechEditor.IxriRia

Public Class DefaultTechHandler
    Inherits BaseTechHandler

#Region " Private Variables "
    ''' <summary>
    ''' Document backing espDocument; SetDefaults and OnModify evaluate expressions only while it is
    ''' set, and ProcessManager_ProcessTechExpressions assigns it from the application.
    ''' </summary>
    Dim m_Document As Object = Nothing
#End Region

    Public Sub New(ByRef Tech As ValvaFen.Technology, ByVal IsEdit As Boolean)
        MyBase.New(Tech, IsEdit)
    End Sub

#Region " Interface Methods "
    Public Overrides Property espDocument() As Object
        Get
            Return m_Document
        End Get
        Set(ByVal value As Object)
            m_Document = value
        End Set
    End Property

    Public Sub FireUtechnoOnModify(ByVal ClCode As Integer)
        UTechnoProvider.DoModify(ClCode)
    End Sub

    Public Sub FireUtechnoDoDefaults()
        UTechnoProvider.DoDefaults()
    End Sub

    ''' <summary>
    ''' Applies an expression typed for item ClCode: either stores it as a literal, or evaluates it
    ''' and stores both the expression and its result. On a bad result it may offer to restore
    ''' CurrentExpr and CurrentValue.
    ''' </summary>
    Public Overrides Sub OnExpression(ByVal ClCode As Integer, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String)
        ' Set first so that OnModify returns at once for the modifications made below; the exits
        ' from the locked check onwards clear it again.
        InExpressionEvaluate = True
        ' ignore leading equals sign
        If Mid(NewExpr, 1, 1) = "=" Then NewExpr = Mid(NewExpr, 2)

        If EditTechnology Is Nothing Then Exit Sub

        ' In process manager edit, clearing the expression from the properties dialog returns the
        ' item to default source. The method then carries on with an empty NewExpr.
        If ProcessManagerEdit Then
            If bFromPropertiesDlg AndAlso NewExpr = "" Then
                EditTechnology(ClCode).Expression = ""
                EditTechnology(ClCode).Source = espTechItemSourceType.espTechDefaultSource
                TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology(ClCode))
            End If
        End If
        ' Locked items are left exactly as they are.
        If EditTechnology(ClCode).InternalLocked Then
            InExpressionEvaluate = False
            Exit Sub
        End If

        ' When the technology does not process expressions on edit, the typed text becomes the
        ' value as is. The expression is cleared only when the edit did not come from the
        ' properties dialog.
        If EditTechnology.ProcessExpressionOnEdit = False Then
            EditTechnology(ClCode).Value = NewExpr
            If bFromPropertiesDlg = False Then EditTechnology(ClCode).Expression = ""
            EditTechnology(ClCode).Source = espTechItemSourceType.espTechValueSource
            TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology(ClCode))
            InExpressionEvaluate = False
            Exit Sub
        End If

        ' Item 513 is never evaluated here; the call returns with nothing changed.
        If ClCode = 513 Then
            InExpressionEvaluate = False
            Exit Sub
        End If

        Dim ExprValue As Object = Nothing
        ' ****************************************************************
        ' DEFECT 10801
        ' ****************************************************************
        If Len(NewExpr) > 250 Then
            MessageBox.Show(My.Resources.ExpressionLengthError, Utilities.AppName(), MessageBoxButtons.OK, MessageBoxIcon.Error)
            InExpressionEvaluate = False
            Exit Sub
        End If
        ' ****************************************************************
        Dim FeaturePut As Object = EditTechnology.Feature

        ' Only a non-empty expression that differs from the current value is evaluated. Otherwise
        ' the text is stored as the expression at the Else below, so an empty input clears the
        ' expression.
        If NewExpr.Equals("") = False _
        AndAlso NewExpr.Equals(CurrentValue) = False Then
            Select Case VarType(NewExpr)
                Case VariantType.Integer, VariantType.Single, VariantType.Double, VariantType.Boolean, VariantType.Byte, VariantType.Long
                    EditTechnology(ClCode).Expression = NewExpr
                    EditTechnology(ClCode).Value = NewExpr
                    UTechnoProvider.DoModify(ClCode)
                    InExpressionEvaluate = False
                    Exit Sub

                Case VariantType.String
                    ' The expression is stored on the item before ProcessExpression is called,
                    ' which receives the item itself. An exception or a Nothing result is turned
                    ' into an empty string, and the code below treats that as an invalid
                    ' expression.
                    EditTechnology(ClCode).Expression = NewExpr
                    Try
                        ExprValue = ExpressionEvaluator.ProcessExpression(EditTechnology, EditTechnology(ClCode), FeaturePut, False)
                    Catch ex As Exception
                        ExprValue = ""
                    End Try
                    If IsNothing(ExprValue) Then
                        ExprValue = ""
                    End If
                    If ExprValue.Equals("") Then
                        ' Only the properties dialog asks the user. If the user answers No, or the
                        ' edit came from elsewhere, the invalid expression stays on the item and
                        ' the value is not changed.
                        If bFromPropertiesDlg Then
                            Dim dResult As DialogResult = MessageBox.Show(My.Resources.InvalidExpression & ControlChars.CrLf & ControlChars.CrLf & My.Resources.ResetExpression, Utilities.AppName(), MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                            If dResult = Windows.Forms.DialogResult.Yes Then
                                EditTechnology(ClCode).Expression = CurrentExpr
                                EditTechnology(ClCode).Value = CurrentValue
                            End If
                        End If
                    Else
                        ' For items 498, 711 and 1707 the evaluated result is added to the item's
                        ' combo strings before it is assigned as the value.
                        Select Case ClCode
                            Case 498, 711, 1707
                                EditTechnology.AddComboString(ClCode, ExprValue)
                        End Select
                        Try
                            EditTechnology(ClCode).Source = espTechItemSourceType.espTechValueSource
                            ' CurrentUserModifyClCode names the item while DoModify runs and is
                            ' set back to -1 afterwards, on success and on failure alike.
                            CurrentUserModifyClCode = ClCode
                            EditTechnology(ClCode).Expression = NewExpr
                            EditTechnology(ClCode).Value = ExprValue
                            UTechnoProvider.DoModify(ClCode)

                            TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology(ClCode))
                            CurrentUserModifyClCode = -1
                            ' In process manager edit, an item that keeps an expression ends with
                            ' formula source rather than value source, and its colors are
                            ' recomputed for that source.
                            If ProcessManagerEdit Then
                                If EditTechnology(ClCode).Expression <> "" Then
                                    EditTechnology(ClCode).Source = espTechItemSourceType.espTechFormulaSource
                                    TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology(ClCode))
                                End If
                            End If
                        Catch ex As Exception
                            ' If assigning or notifying fails, the previous value and expression
                            ' are put back before the error is shown.
                            CurrentUserModifyClCode = -1
                            EditTechnology(ClCode).Value = CurrentValue
                            EditTechnology(ClCode).Expression = CurrentExpr
                            InExpressionEvaluate = False
                            Utilities.ShowError(ex.Message)
                            Exit Sub
                        End Try
                    End If
                    If ProcessManagerEdit Then
                        If EditTechnology(ClCode).Expression <> "" Then EditTechnology(ClCode).Source = espTechItemSourceType.espTechFormulaSource
                    End If
                    InExpressionEvaluate = False
                    Exit Sub
                Case Else
            End Select
        Else
            EditTechnology(ClCode).Expression = NewExpr
        End If
        InExpressionEvaluate = False
    End Sub

    ''' <summary>
    ''' Two-argument form; it respects edit mode, so an edited technology only gets the
    ''' notification, colors and speed and feed steps.
    ''' </summary>
    Public Overloads Sub SetDefaults(ByVal ProcessExpressions As Boolean, _
            ByVal FireUtechnoDoDefaults As Boolean)
        SetDefaults(ProcessExpressions, FireUtechnoDoDefaults, False)
    End Sub

    Public Overloads Sub SetDefaults(ByVal ProcessExpressions As Boolean, _
                            ByVal FireUtechnoDoDefaults As Boolean, _
                            ByVal IgnoreEditMode As Boolean)
        ' Does nothing while the process manager edits an existing technology, or when the
        ' technology page is turned off.
        If IsEdit AndAlso ProcessManagerEdit Then Exit Sub
        If TechGUIInfo.TechnologyPage = False Then Exit Sub
        InSetDefaults = True

        ' Suspended so that the many assignments below do not each start a speed and feed
        ' recalculation. The single SetSpeedFeeds call at the end covers them all.
        TechSpeedsFeeds.SuspendEvents = True

        Dim DoSetDefaults As Boolean = False
        ' Defaults are loaded into the technology only for a new technology, or when the caller
        ' asks to ignore edit mode.
        If IgnoreEditMode Then
            DoSetDefaults = True
        ElseIf Me.IsEdit = False Then
            DoSetDefaults = True
        End If

        If DoSetDefaults Then
            TechUtils.CurrentEditTechnology = EditTechnology
            ' A custom file found for this technology replaces the whole layered default sequence;
            ' its items are loaded as template source.
            Dim TechFileName As String = CustomPropUtilities.GetTechCustomFile(EditTechnology)
            If Not File.Exists(TechFileName) Then
                ' Layers are applied in order: ESPRIT file defaults, CYBERIO defaults, last user
                ' settings, then the CYBERIO step. Last user settings are skipped only when CYBERIO
                ' defaults applied and LoadLastUserSettings is off.
                TechCYBERIO.CYBERIOTechProcessor.SetTechnologyFromESPRITFileDefaults(EditTechnology, TechCYBERIO.GetKBMespUnit())
                Dim CYBERIOStep As KBMDAL.Collections.DefaultTechnology.DefaultTechStep = Me.TechCYBERIO.DocumentDefaultTechStep
                Dim CYBERIODefaultsSet As Boolean = False
                If CYBERIOStep IsNot Nothing Then CYBERIODefaultsSet = TechCYBERIO.CYBERIOTechProcessor.SetTechnologyFromCYBERIODefaults(EditTechnology, CYBERIOStep)
                If CYBERIODefaultsSet Then
                    If CYBERIOSettings.UserTechnology.LoadLastUserSettings Then
                        TechCYBERIO.CYBERIOTechProcessor.SetTechnologyLastUserFileDefaults(EditTechnology)
                    End If
                Else
                    TechCYBERIO.CYBERIOTechProcessor.SetTechnologyLastUserFileDefaults(EditTechnology)
                End If
                TechCYBERIO.CYBERIOTechProcessor.SetTechnologyFromCYBERIOStep(EditTechnology)
            Else
                TechCYBERIO.CYBERIOTechProcessor.SetTechnologyFromFile(EditTechnology, TechFileName, espTechItemSourceType.espTechTemplateSource)
            End If

            ' Expressions are evaluated only when a document is attached and the caller asks for
            ' it.
            If Not espDocument Is Nothing Then
                If ProcessExpressions Then ExpressionEvaluator.ProcessTechExpressions(EditTechnology, Nothing)
            End If
            ' If item 613 exists and is empty, it is filled with the technology's name;
            ' ProcessManager_ProcessTechExpressions applies the same rule.
            If EditTechnology.HasClCode(613) Then
                If EditTechnology("613").Value.Equals("") Then
                    EditTechnology("613").Value = EditTechnology.Name
                End If
            End If

        End If


        ' Failures from the provider's defaults step are ignored silently, while failures while
        ' coloring are shown to the user.
        Try
            If FireUtechnoDoDefaults Then UTechnoProvider.DoDefaults()
        Catch ex As Exception
        End Try
        Try
            TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
        End Try
        ' DEFECT 6072
        TechSpeedsFeeds.SuspendEvents = False
        TechSpeedsFeeds.SetSpeedFeeds(EditTechnology)
        InSetDefaults = False
    End Sub

    ''' <summary>
    ''' Default form: processes expressions and does not notify the provider.
    ''' </summary>
    Public Overrides Sub SetDefaults()
        SetDefaults(True, False)
    End Sub

    ''' <summary>
    ''' Takes the application's current document as espDocument and re-evaluates every expression
    ''' with speed and feed events suspended. Speeds and feeds are recalculated only when
    ''' bProcessSpeedfeeds is True.
    ''' </summary>
    Public Sub ProcessManager_ProcessTechExpressions(ByVal bProcessSpeedfeeds As Boolean, ByRef espApp As Esprit.Application)
        TechSpeedsFeeds.SuspendEvents = True
        If Not espApp Is Nothing AndAlso Not espApp.Document Is Nothing Then
            espDocument = espApp.Document
            ExpressionEvaluator.ProcessTechExpressions(EditTechnology, Nothing)
        End If
        ' Runs even when no document was available, so item 613 is still filled with the name.
        If EditTechnology.HasClCode(613) Then
            If EditTechnology("613").Value.Equals("") Then
                EditTechnology("613").Value = EditTechnology.Name
            End If
        End If
        Try
            TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology)
        Catch ex As Exception
            Utilities.ShowError(ex.Message)
        End Try
        TechSpeedsFeeds.SuspendEvents = False
        If bProcessSpeedfeeds Then TechSpeedsFeeds.SetSpeedFeeds(EditTechnology)
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        MyBase.Dispose(disposing)
    End Sub

    ''' <summary>
    ''' Reacts to a change of one item. User changes set the item's source and run the follow-up
    ''' evaluation and calculations with painting suspended. Every change recomputes that item's
    ''' colors and is passed to the base class.
    ''' </summary>
    Public Overrides Sub OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean)
        ' Changes made by OnExpression itself are ignored here, so they neither trigger the
        ' follow-up evaluation nor reach the base class twice.
        If InExpressionEvaluate Then Exit Sub
        If byUser Then
            TechPage.TechPageControl.BeginUpdate()
            Try
                If ProcessManagerEdit Then
                    EditTechnology(ClCode).Source = espTechItemSourceType.espTechFormulaSource
                Else
                    EditTechnology(ClCode).Source = espTechItemSourceType.espTechValueSource
                End If
                ' The Finally block resumes painting and ends the tree update even if evaluation
                ' or DoModify throws.
                WinApi.SuspendPainting(TechPage)
                Select Case ClCode
                    Case 498, 711, 1707
                        ' For technologies that are tools themselves, no expressions are evaluated
                        ' when these items change.
                        If TechUtils.IsTool(EditTechnology.TechnologyType) Then
                        Else
                            If EditTechnology.ProcessExpressionOnEdit Then
                                If Not espDocument Is Nothing Then
                                    If ProcessManagerEdit Then
                                        SetExpressionToValueItem(498)
                                    End If
                                    ' Passing ClCode limits the evaluation to expressions tied to
                                    ' the changed item; it needs an attached document.
                                    ExpressionEvaluator.ProcessTechExpressions(EditTechnology, Nothing, ClCode)
                                End If
                            End If
                        End If
                    ' Changes to any of these items start the speed and feed calculation.
                    Case 194, 418, 191, 416, 192, 417, 540, 541, 538, 539, _
                         542, 543, 1709, 1713, 1708, 1712, 1710, 1714
                        TechSpeedsFeeds.SetSpeedFeedCalculation(EditTechnology)
                End Select
                UTechnoProvider.DoModify(ClCode)
            Finally
                WinApi.ResumePainting(TechPage)
                TechPage.TechPageControl.EndUpdate()
            End Try
        End If
        TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology(ClCode))
        MyBase.OnModify(ClCode, byUser)
    End Sub

    Public Overrides Sub OpenTechFile()
        Dim strFile As String
        Dim Path As String
        Dim TempTech As ValvaFen.Technology


        ' The start folder is the last folder used. If none is stored, it is the document's
        ' project file folder, and with no document the path stays empty.
        Path = Commands.AddInApp.Settings.TechFilePath
        If Path = "" Then
            If espDocument IsNot Nothing Then
                Path = CType(espDocument, Esprit.Document).Application.Configuration.GetFileDirectory(espFileType.espProjectFileType)
            End If
        End If

        strFile = Utilities.GetOpenPRCFileName(TechPage, Path)
        If strFile = "" Then
            Exit Sub
        End If

        ' Remembers the chosen folder for the next open.
        Commands.AddInApp.Settings.TechFilePath = IO.Path.GetDirectoryName(strFile)

        TempTech = Nothing
        Try
            ' The file is read into a duplicate so that a failed open leaves the edited technology
            ' untouched. If duplicating fails, TempTech stays Nothing and the Open call below
            ' throws, giving the incompatible file message.
            TempTech = EditTechnology.Duplicate
        Catch ex As Exception

        End Try
        Try
            TempTech.Open(strFile)
        Catch ex As Exception
            TempTech = Nothing
            Utilities.ShowError(My.Resources.IncompatibleTechnologyFile)
            Exit Sub
        End Try

        Dim span As TimeSpan = DateTime.Now.TimeOfDay
        ' Items the technology already has are copied according to TechEditType. Items it lacks
        ' are added with default source, caption and value, and errors while adding them are
        ' ignored.
        For Each ProcessParam As Parameter In TempTech
            If EditTechnology.HasClCode(ProcessParam.ClCode) Then
                ' ****************************************************************
                ' DEFECT 6735
                ' ****************************************************************
                Try
                    Select Case TechEditType
                        Case espTechEditType.espTechEditAll
                            EditTechnology(ProcessParam.ClCode).Expression = ProcessParam.Expression
                            EditTechnology(ProcessParam.ClCode).Value = ProcessParam.Value
                            EditTechnology(ProcessParam.ClCode).Source = espTechItemSourceType.espTechValueSource

                        Case espTechEditType.espTechEditAllNoModify
                            EditTechnology(ProcessParam.ClCode).Expression = ProcessParam.Expression
                            EditTechnology(ProcessParam.ClCode).Value = ProcessParam.Value
                            EditTechnology(ProcessParam.ClCode).Source = CType(5, espTechItemSourceType)

                        Case espTechEditType.espTechEditExpressionsOnly
                            ' In expressions-only mode, items that held a value or formula become
                            ' formula items with an expression. Any other source clears the item
                            ' back to default.
                            If ProcessParam.Source = espTechItemSourceType.espTechValueSource OrElse ProcessParam.Source = espTechItemSourceType.espTechFormulaSource Then
                                EditTechnology(ProcessParam.ClCode).Source = espTechItemSourceType.espTechFormulaSource
                                If ProcessParam.Expression = "" Then
                                    Select Case ProcessParam.ClCode
                                        Case 498, 711, 1707
                                            ' Tool items get a lookup expression from their stored
                                            ' id. For example, a value of T12 becomes
                                            ' GetToolById("T12") as both expression and value.
                                            ' Empty values and STR_NOTOOL are left alone.
                                            If CStr(ProcessParam.Value) <> "" And CStr(ProcessParam.Value) <> STR_NOTOOL Then
                                                EditTechnology(ProcessParam.ClCode).Expression = "GetToolById(""" & _
                                                                 CStr(ProcessParam.Value) & """)"

                                                EditTechnology(ProcessParam.ClCode).Value = "GetToolById(""" & _
                                                                 CStr(ProcessParam.Value) & """)"
                                            End If
                                        Case 7
                                            ' Turns the text into a string literal: quotes are
                                            ' doubled and each line break becomes a joined vbCrLf.
                                            ' For example, a"b becomes "a""b", and two lines x and
                                            ' y become "x" & vbCrLf & "y".
                                            EditTechnology(ProcessParam.ClCode).Expression = ControlChars.Quote & Replace(Replace(CStr(ProcessParam.Value), ControlChars.Quote, ControlChars.Quote & ControlChars.Quote), vbCrLf, ControlChars.Quote & " & vbCrLf & " & ControlChars.Quote) & ControlChars.Quote
                                        Case Else
                                            ' ****************************************************************
                                            ' THIS WAS ADDED FOR DEFECT 5757
                                            ' ****************************************************************
                                            If CStr(ProcessParam.Value) <> "" Then
                                                ' For items of code type 3 the value is wrapped in
                                                ' double quotes so it evaluates as text. For
                                                ' example, abc becomes "abc", while other types keep
                                                ' the bare abc.
                                                If ProcessParam.TechnologyCodeType = 3 Then
                                                    EditTechnology(ProcessParam.ClCode).Expression = Chr(&H22) & CStr(ProcessParam.Value) & Chr(&H22)
                                                Else
                                                    EditTechnology(ProcessParam.ClCode).Expression = CStr(ProcessParam.Value)
                                                End If
                                            End If
                                    End Select
                                Else
                                    EditTechnology(ProcessParam.ClCode).Expression = ProcessParam.Expression
                                End If
                            Else
                                EditTechnology(ProcessParam.ClCode).Expression = ""
                                Try
                                    EditTechnology(ProcessParam.ClCode).Value = Nothing
                                Catch ex5 As Exception
                                End Try
                                EditTechnology(ProcessParam.ClCode).Source = espTechItemSourceType.espTechDefaultSource
                            End If
                    End Select
                Catch ex As Exception
                    ' A failing item is reported with its name and code, and the loop goes on with
                    ' the next parameter.
                    Utilities.ShowError("Error setting parameter " & ProcessParam.Name & "(" & ProcessParam.ClCode.ToString & ")" & ControlChars.CrLf & ControlChars.CrLf & ex.Message)
                End Try
            Else
                Try
                    ' DEFECT 6942
                    EditTechnology.AddClCode(ProcessParam.ClCode, ProcessParam.TechnologyCodeType, ProcessParam.Name)
                    EditTechnology(ProcessParam.ClCode).Source = espTechItemSourceType.espTechDefaultSource
                    EditTechnology(ProcessParam.ClCode).Caption = ProcessParam.Caption
                    EditTechnology(ProcessParam.ClCode).Value = ProcessParam.Value
                Catch ex As Exception
                End Try
            End If
        Next
        ' Only a full edit re-evaluates all expressions afterwards, and evaluation errors there
        ' are ignored.
        If TechEditType = espTechEditType.espTechEditAll Then
            Try
                ExpressionEvaluator.ProcessTechExpressions(EditTechnology)
            Catch ex2 As Exception
            End Try
        End If
        TechCYBERIO.CYBERIOTechProcessor.SetColors(EditTechnology)
        MyBase.OpenTechFile()

        ' The provider's defaults step runs after the base class handling, with painting suspended
        ' around it.
        WinApi.SuspendPainting(TechPage)
        UTechnoProvider.DoDefaults()
        WinApi.ResumePainting(TechPage)
    End Sub
#End Region

End Class
