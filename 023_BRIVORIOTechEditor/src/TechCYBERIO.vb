' Connects a technology editor's handler to the knowledge-base database. At construction it finds
' the document's default technology group, then that group's default step, then the process step
' of the edited technology. After that it offers editor actions: picking a tool through an
' external browser assembly, saving one item or the whole technology as a default or a process
' step, resetting values, and turning values into expressions. The save actions check insert
' permission and then update permission, and they return quietly if either is refused. Actions
' that change values re-evaluate expressions through the handler's evaluator and then call
' UTechnoProvider's DoModify or DoDefaults.
Option Explicit On

Imports System.IO
Imports BRIVORIO.CYBERIORuleProcessor
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports ValvaFen
Imports BRIVORIO.KBMDAL.Collections.DefaultTechnology
Imports BRIVORIO.KBMDAL.SqlService

''' <summary>
''' Keeps a reference to the handler it was given and drops it on Dispose; the lazily created
''' processor is the only member it disposes.
''' </summary>
Friend Class TechCYBERIO
    Implements IDisposable

    ''' <summary>
    ''' Supplies the document, the edited technology, the tech page, the expression evaluator and
    ''' UTechnoProvider to every method here.
    ''' </summary>
    Private m_techHandler As BaseTechHandler
    Private m_CYBERIOTechProcessor As KBMDAL.TechnologyUtilities.TechnologyProcessor

    ''' <summary>
    ''' Both step fields are set once by the constructor. They stay Nothing when no match is found,
    ''' so readers must check for Nothing.
    ''' </summary>
    Private m_ProcessStep As ProcessStep = Nothing
    Private m_DefaultTechStep As DefaultTechStep = Nothing

    ''' <summary>
    ''' The group must be found before the default step, because SetDocumentDefaultTechStep reads
    ''' DocumentDefaultTechGroup and exits when it is Nothing.
    ''' </summary>
    Friend Sub New(ByRef TH As BaseTechHandler)
        m_techHandler = TH
        SetDocumentDefaultTechGroup()
        SetDocumentDefaultTechStep()
        SetProcessStep()
    End Sub

    ''CYBERIO database tools
    Friend Sub LoadDatabaseTools(ByVal CLCode As Integer)
        Dim ToolBrowserInfo As ExternalDBBrowser.Utilities.BrowserInfo
        Dim ToolTypeName As System.Type
        Dim ToolBrowserAssembly As System.Reflection.Assembly
        Dim GetToolMethod As System.Reflection.MethodInfo
        Dim ToolsBrowserInterfaceInstance As Object
        Dim retval As Object
        Dim DBTool As ValvaFen.Technology 'DBTool
        Dim Tools As EspritTools.Tools

        ' The dll path and the type name both come from GetToolBrowserInfo. A missing file is
        ' reported and nothing is loaded.
        ToolBrowserInfo = ExternalDBBrowser.Utilities.GetToolBrowserInfo
        If Not System.IO.File.Exists(ToolBrowserInfo.Path) Then
            ShowError("Missing external tool browser dll" + vbNewLine + vbNewLine + ToolBrowserInfo.Path)
            Exit Sub
        End If

        ' The license option is checked only for the default browser, and only when a running
        ' application object exists. Without one, the check is skipped.
        If ToolBrowserInfo.IsDefaultBrowser Then
            If Not Commands.AddInApp.espApplication Is Nothing Then
                If Not (CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).OptionLicensed(35)) Then
                    ShowInformation(My.Resources.InvalidLicense)
                    Exit Sub
                End If
            End If
        End If

        If Not Commands.AddInApp.espApplication Is Nothing Then
            ' Copies the application's license port and address into KBMDAL's ESPRITLicense before
            ' the browser assembly is loaded and its GetTool is run.
            Dim licenseRequest As DPTechnology.SecSystem.SecInterfaces.IDptSecLicenseRequest = CType(CType(Commands.AddInApp.espApplication, Esprit.IDualApplication).LicenseRequest, DPTechnology.SecSystem.SecInterfaces.IDptSecLicenseRequest)
            KBMDAL.LicenseUtilities.ESPRITLicense.Port = licenseRequest.Port
            KBMDAL.LicenseUtilities.ESPRITLicense.Server = licenseRequest.Address
        End If

        ' The NameSpace value is used as the full type name. If GetType returns Nothing, ToString
        ' throws inside the next Try and the creation error is shown.
        ToolBrowserAssembly = System.Reflection.Assembly.LoadFrom(ToolBrowserInfo.Path)
        ToolTypeName = ToolBrowserAssembly.GetType(ToolBrowserInfo.NameSpace)
        ToolsBrowserInterfaceInstance = Nothing
        Try
            ToolsBrowserInterfaceInstance = ToolBrowserAssembly.CreateInstance(ToolTypeName.ToString)
        Catch ex As Exception
            ShowError("Error creating commands for " + ToolBrowserInfo.NameSpace)
            Exit Sub
        End Try

        GetToolMethod = Nothing
        Try
            ' Finds only a public instance method declared on the browser type itself, with the
            ' name matched without regard to case. If none is found the result is Nothing, and the
            ' Invoke below then fails into its own error message.
            GetToolMethod = ToolsBrowserInterfaceInstance.GetType().GetMethod("GetTool", System.Reflection.BindingFlags.DeclaredOnly Or System.Reflection.BindingFlags.Public Or System.Reflection.BindingFlags.Instance Or System.Reflection.BindingFlags.IgnoreCase)
        Catch ex As Exception
            ShowError("Error getting method info for GetTool interface " + ToolBrowserInfo.NameSpace)
            Exit Sub
        End Try

        retval = Nothing
        Try
            ' GetTool is called with no arguments. Its result must be a Technology, or the sub
            ' ends without a message.
            retval = GetToolMethod.Invoke(ToolsBrowserInterfaceInstance, Nothing)
        Catch ex As Exception
            ShowError("Error invoking GetTool function  " + ToolBrowserInfo.NameSpace)
            Exit Sub
        End Try

        ' A Nothing result, for example when the user cancels the browser, ends the sub quietly.
        If retval Is Nothing Then Exit Sub
        DBTool = TryCast(retval, ValvaFen.Technology)
        If DBTool Is Nothing Then Exit Sub

        'Set value
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechStepsEdit
                CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Expression = "GetToolById(""" & CType(DBTool.Item("498"), ValvaFen.IParameter).Value & """)"
                CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Value = "GetToolById(""" & CType(DBTool.Item("498"), ValvaFen.IParameter).Value & """)"
            Case EspritConstants.espTechEditType.espTechDefaultEdit
                CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Expression = "GetToolById(""" & CType(DBTool.Item("498"), ValvaFen.IParameter).Value & """)"
                CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Value = CStr(CType(DBTool.Item("498"), ValvaFen.IParameter).Value)
            ' In document editing the tool is put into the document's tool list, or an existing
            ' document tool is reused, and the parameter's value is set to the tool id.
            Case Else
                Tools = Nothing
                If Not TechHandler.espDocument Is Nothing Then
                    Tools = CType(CType(TechHandler.espDocument, Esprit.Document), Esprit.IDualDocument).Tools
                End If

                If Not DBTool Is Nothing Then
                    Dim name As String = CStr(CType(DBTool.Item("498"), ValvaFen.IParameter).Value)
                    If Not Tools Is Nothing Then
                        ' The database tool is checked against the edited technology for this
                        ' clcode before the document is touched. An invalid tool changes nothing.
                        If Not m_techHandler.TechUtils.IsToolValid(DBTool, m_techHandler.EditTechnology, CLCode) Then
                            ShowError(My.Resources.InvalidToolForTechnology)
                            DBTool = Nothing : Tools = Nothing
                            Exit Sub
                        End If
                        ' When a tool with the same id already exists in the document, the user
                        ' chooses whether to use it. Yes swaps in the document's tool and
                        ' validates it again. No leaves everything unchanged.
                        If TechHandler.TechTools.ToolExistsInEsprit(name) Then
                            Dim result As DialogResult = MessageBox.Show(My.Resources.CannotAddKBTool + " " + My.Resources.SetToolValue, Application.ProductName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                            If result = DialogResult.Yes Then
                                DBTool = Tools.Item(name)
                                Tools = Nothing
                                If Not m_techHandler.TechUtils.IsToolValid(DBTool, m_techHandler.EditTechnology, CLCode) Then
                                    ShowError(My.Resources.DocToolIsInvalid)
                                    DBTool = Nothing
                                    Exit Sub
                                End If
                                ' The modified clcode is recorded before the value is assigned.
                                ' SetSystemDefault clears it back to -1.
                                TechHandler.CurrentUserModifyClCode = CLCode
                                CType(m_techHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Value = name
                                DBTool = Nothing
                            Else
                                DBTool = Nothing
                                Exit Sub
                            End If
                        Else
                            ' A new tool is added to the document, and the parameter then holds
                            ' that tool's item 498 value.
                            Tools.Add(DBTool)
                            TechHandler.CurrentUserModifyClCode = CLCode
                            CType(m_techHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Value = CType(DBTool.Item("498"), ValvaFen.IParameter).Value
                        End If
                    End If
                End If

        End Select

    End Sub
    Friend ReadOnly Property TechHandler() As BaseTechHandler
        Get
            Return m_techHandler
        End Get
    End Property
    ''' <summary>
    ''' Created on first access and kept until Dispose, so every method shares one processor.
    ''' </summary>
    Public ReadOnly Property CYBERIOTechProcessor() As KBMDAL.TechnologyUtilities.TechnologyProcessor
        Get
            If m_CYBERIOTechProcessor Is Nothing Then
                m_CYBERIOTechProcessor = New KBMDAL.TechnologyUtilities.TechnologyProcessor
            End If
            Return m_CYBERIOTechProcessor
        End Get
    End Property
    Private Sub SetProcessStep()
        ' Computed once at construction from the edited technology. The save-as-step actions do
        ' nothing while it is Nothing.
        m_ProcessStep = CYBERIOTechProcessor.GetProcessStepFromTechnology(TechHandler.EditTechnology)
    End Sub
    Public ReadOnly Property ProcessStep() As ProcessStep
        Get
            Return m_ProcessStep
        End Get
    End Property
    Private Sub SetDocumentDefaultTechStep()
        Dim defGroup As DefaultTechGroup
        Dim defSteps As DefaultTechSteps
        ' Depends on the group found in SetDocumentDefaultTechGroup. With no group there is no
        ' default step.
        defGroup = DocumentDefaultTechGroup
        If defGroup Is Nothing Then Exit Sub
        defSteps = New DefaultTechSteps(False)
        ' Loads the group's steps for the edited technology's type. Only the first match is used,
        ' and with no match the field stays Nothing.
        defSteps.FillByGroupId_TechType(defGroup.Id, TechHandler.EditTechnology.TechnologyType)
        If defSteps.Count > 0 Then
            m_DefaultTechStep = defSteps(0)
            ' The step's technology is made in the document's unit, as its group is found by it.
            m_DefaultTechStep.SetNewTechnologyDefaultUnit(GetKBMespUnit())
        End If
    End Sub
    Public ReadOnly Property DocumentDefaultTechStep() As DefaultTechStep
        Get
            Return m_DefaultTechStep
        End Get
    End Property
    Private Sub SetDocumentDefaultTechGroup()
        If TechHandler.espDocument Is Nothing Then Exit Sub
        Dim foundObject As DefaultTechGroup
        Dim defGroups As DefaultTechGroups
        Dim CYBERIOTechDefaultId As Guid

        ' The group id comes from a custom property of the document. Guid.Empty means no group is
        ' linked, so the field is cleared.
        CYBERIOTechDefaultId = CustomPropUtilities.cyberioTechDefaultId(TechHandler.espDocument)
        If CYBERIOTechDefaultId.Equals(Guid.Empty) Then
            m_DocumentDefaultTechGroup = Nothing
            Exit Sub
        End If

        defGroups = New DefaultTechGroups
        ' Only groups of the document's unit plus neutral groups are loaded. Any other unit leaves
        ' the collection unfilled before Find.
        Select Case CType(TechHandler.espDocument, Esprit.IDualDocument).SystemUnit
            Case EspritConstants.espUnitType.espInch
                defGroups.FillByInchAndNeutral()
            Case EspritConstants.espUnitType.espMetric
                defGroups.FillByMetricAndNeutral()
        End Select
        foundObject = Nothing
        foundObject = defGroups.Find(CYBERIOTechDefaultId)
        m_DocumentDefaultTechGroup = foundObject

    End Sub
    Private ReadOnly Property DocumentDefaultTechGroup() As DefaultTechGroup
        Get
            Return m_DocumentDefaultTechGroup
        End Get
    End Property
    Private m_DocumentDefaultTechGroup As KBMDAL.Collections.DefaultTechnology.DefaultTechGroup
    ''' <summary>
    ''' Returns Guid.Empty for an empty string or for text that is not a valid Guid, such as "abc".
    ''' The parse exception is swallowed.
    ''' </summary>
    Friend Function GuidFromString(ByVal sGuid As String) As Guid
        Dim guidResult As Guid = Guid.Empty
        If sGuid <> "" Then
            Try
                guidResult = New Guid(sGuid)
            Catch ex As Exception
            End Try
        End If
        Return guidResult
    End Function
    ''' <summary>
    ''' Maps the document's unit to the database unit enum. With no document, inch is returned.
    ''' </summary>
    Friend Function GetKBMespUnit() As KBMDAL.Database.DataBaseConstants.espUnit
        If TechHandler.espDocument Is Nothing Then Return KBMDAL.Database.DataBaseConstants.espUnit.espInch
        Select Case CType(TechHandler.espDocument, Esprit.IDualDocument).SystemUnit
            Case EspritConstants.espUnitType.espInch
                Return KBMDAL.Database.DataBaseConstants.espUnit.espInch
            Case EspritConstants.espUnitType.espMetric
                Return KBMDAL.Database.DataBaseConstants.espUnit.espMetric
        End Select
    End Function
    ''' <summary>
    ''' CheckPermission returning False stops the save. Both insert and update rights are required,
    ''' because saving may create or overwrite the stored item.
    ''' </summary>
    Friend Sub SaveItemAsDefault(ByVal ClCode As Integer)
        Dim error_Renamed As Boolean = True
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.DefaultProcessManager, SecurityUtilities.DBOperation.Insert, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.DefaultProcessManager, SecurityUtilities.DBOperation.Update, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        If Not TechHandler.EditTechnology.HasClCode(ClCode) Then Exit Sub
        ' The group is passed to the processor as it is, even when it is Nothing.
        Dim defaultGroup As DefaultTechGroup = DocumentDefaultTechGroup
        CYBERIOTechProcessor.SaveTechnologyItemAsCYBERIODefaultStep(TechHandler.EditTechnology, ClCode, defaultGroup)
    End Sub
    Friend Sub SaveAsDefaultAll()
        Dim error_Renamed As Boolean = True
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.DefaultProcessManager, SecurityUtilities.DBOperation.Insert, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.DefaultProcessManager, SecurityUtilities.DBOperation.Update, True)
        If Not error_Renamed Then
            Exit Sub
        End If

        Dim defaultGroup As DefaultTechGroup = DocumentDefaultTechGroup
        ' Saving the whole technology needs a document default group. Without one, nothing is
        ' written.
        If defaultGroup Is Nothing Then Exit Sub
        CYBERIOTechProcessor.SaveTechnologyAsCYBERIODefaultStep(TechHandler.EditTechnology, defaultGroup)
    End Sub
    Friend Sub SaveItemAsStep(ByVal ClCode As Integer)
        Dim error_Renamed As Boolean = True
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.ProcessKBManager, SecurityUtilities.DBOperation.Insert, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.ProcessKBManager, SecurityUtilities.DBOperation.Update, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        If Not TechHandler.EditTechnology.HasClCode(ClCode) Then Exit Sub
        If ProcessStep Is Nothing Then Exit Sub
        ' An item with no expression first gets one built from its value, so the stored step
        ' carries an expression. For example, a numeric value of 0.5 is stored as the expression
        ' 0.5.
        If CType(TechHandler.EditTechnology.Item(CStr(ClCode)), ValvaFen.IParameter).Expression = "" Then
            SetExpressionToValueItem(ClCode)
        End If
        ' The source is cleared and the colors are refreshed before the item is written to the
        ' process step.
        CType(TechHandler.EditTechnology.Item(CStr(ClCode)), ValvaFen.IParameter).Source = EspritConstants.espTechItemSourceType.espTechItemSourceTypeNone
        CYBERIOTechProcessor.SetColors(CType(TechHandler.EditTechnology.Item(CStr(ClCode)), ValvaFen.Parameter))
        CYBERIOTechProcessor.SaveTechnologyItemAsCYBERIOProcessStep(TechHandler.EditTechnology, ClCode)
    End Sub
    Friend Sub SaveAsStepAll()
        Dim error_Renamed As Boolean = True
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.ProcessKBManager, SecurityUtilities.DBOperation.Insert, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        error_Renamed = SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.ProcessKBManager, SecurityUtilities.DBOperation.Update, True)
        If Not error_Renamed Then
            Exit Sub
        End If
        ' Without a process step found at construction, nothing is written.
        If ProcessStep Is Nothing Then Exit Sub
        CYBERIOTechProcessor.SaveTechnologyAsCYBERIOProcessStep(TechHandler.EditTechnology)
    End Sub
    Friend Sub ResetAll()
        ' Restores all values from BaseTechnologyAfterDefaults. Expressions are re-evaluated only
        ' when a document exists, and then UTechnoProvider applies its defaults.
        CYBERIOTechProcessor.ResetTechnology(TechHandler.EditTechnology, TechHandler.BaseTechnologyAfterDefaults)
        If Not m_techHandler.espDocument Is Nothing Then
            TechHandler.ExpressionEvaluator.ProcessTechExpressions(TechHandler.EditTechnology, Nothing)
        End If
        TechHandler.UTechnoProvider.DoDefaults()
    End Sub

    Friend Sub ResetItem(ByVal ClCode As Integer)
        Dim ResultValue As Object = Nothing
        Dim feat As Esprit.GraphicObject
        Dim UserValueException As System.Exception

        ' Resets one item and evaluates its expression. A Nothing or empty-string result leaves
        ' the reset value in place.
        CYBERIOTechProcessor.ResetTechnologyItem(TechHandler.EditTechnology, TechHandler.BaseTechnologyAfterDefaults, ClCode)
        ResultValue = Nothing
        feat = TryCast(TechHandler.EditTechnology.Feature, Esprit.GraphicObject)
        If Not m_techHandler.espDocument Is Nothing Then
            ResultValue = TechHandler.ExpressionEvaluator.ProcessExpression(TechHandler.EditTechnology, TechHandler.EditTechnology.Item(CStr(ClCode)), feat, True)
        End If
        If ResultValue Is Nothing = False Then
            ' The outer Try also absorbs failures of the CStr conversion or of the assignment, and
            ' leaves the item as reset.
            Try
                If Not CStr(ResultValue) = "" Then
                    CType(TechHandler.EditTechnology.Item(CStr(ClCode)), ValvaFen.IParameter).Value = ResultValue
                    Try
                        ' Errors from UTechnoProvider are reported to the user. The assigned value
                        ' is not rolled back.
                        TechHandler.UTechnoProvider.DoModify(ClCode)
                    Catch UserValueException
                        ShowError(My.Resources.ErrorinUtechno)
                    End Try
                End If
            Catch ex As Exception
            End Try
        End If
    End Sub
    Friend Sub ExpressionBuilder(ByVal Clcode As Integer, ByRef Expr As String)

    End Sub
    Friend Sub ExpressionDebug(ByVal Clcode As Integer, ByVal Expr As String, ByRef ValidExpression As Boolean)

    End Sub
    Friend Sub SytemDefaultAll()

        ' Wait cursor and suspended painting of the tab control cover the whole reset. The Finally
        ' block restores both even when an exception escapes.
        m_techHandler.TechPage.Cursor = System.Windows.Forms.Cursors.WaitCursor
        IxriRia.WinApi.SuspendPainting(m_techHandler.TechPage.TabControl)
        Dim myEx As Exception
        Try
            ' A failure in the system default reset is ignored, and the values are still
            ' re-evaluated below.
            CYBERIOTechProcessor.ResetTechnologyToSystemDefault(TechHandler.EditTechnology, GetKBMespUnit(), DocumentDefaultTechStep)
        Catch myEx
        End Try

        Try
        ' The three tool codes are evaluated first, each only if present. The loop below skips
        ' them, so each parameter is evaluated once.
        If TechHandler.EditTechnology.HasClCode(BaseTechHandler.CLCodes.CL_TOOL1_498) Then
            ProcessExpressionAndSetValue(CType(TechHandler.EditTechnology.Item("498"), ValvaFen.Parameter))
        End If
        If TechHandler.EditTechnology.HasClCode(BaseTechHandler.CLCodes.CL_TOOL2_711) Then
            ProcessExpressionAndSetValue(CType(TechHandler.EditTechnology.Item("711"), ValvaFen.Parameter))
        End If
        If TechHandler.EditTechnology.HasClCode(BaseTechHandler.CLCodes.CL_TOOL3_1707) Then
            ProcessExpressionAndSetValue(CType(TechHandler.EditTechnology.Item("1707"), ValvaFen.Parameter))
        End If

        Dim Param As ValvaFen.Parameter
        For Each Param In TechHandler.EditTechnology
            Select Case Param.ClCode
                Case BaseTechHandler.CLCodes.CL_TOOL1_498, BaseTechHandler.CLCodes.CL_TOOL2_711, BaseTechHandler.CLCodes.CL_TOOL3_1707
                    'empty case
                Case Else
                    ProcessExpressionAndSetValue(Param)
            End Select
        Next
        ' After every parameter is re-evaluated, UTechnoProvider applies its defaults and the
        ' colors are refreshed.
        TechHandler.UTechnoProvider.DoDefaults()
        CYBERIOTechProcessor.SetColors(TechHandler.EditTechnology)

        Finally
            IxriRia.WinApi.ResumePainting(m_techHandler.TechPage.TabControl)
            m_techHandler.TechPage.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Evaluates one parameter's expression against the feature and writes the result only when it
    ''' differs from the current value. With no document, no result, or an "empty" result, the
    ''' parameter is left unchanged.
    ''' </summary>
    Private Sub ProcessExpressionAndSetValue(ByRef param As ValvaFen.Parameter)
        Dim ResultValue As Object = Nothing
        Dim feat As Esprit.GraphicObject

        ResultValue = Nothing
        feat = TryCast(TechHandler.EditTechnology.Feature, Esprit.GraphicObject)
        If Not m_techHandler.espDocument Is Nothing Then
            ResultValue = TechHandler.ExpressionEvaluator.ProcessExpression(TechHandler.EditTechnology, param, feat, True)
        End If
        If Not ResultValue Is Nothing Then
            ' The comparison ignores case, so Empty and EMPTY also leave the value untouched.
            If Not LCase(ResultValue.ToString).Equals("empty") Then
                If Not ResultValue.Equals(param.Value) Then
                    Try
                        ' The result is converted to the parameter's type: boolean through CBool,
                        ' string through CStr, type 410 as the raw object, and anything else
                        ' through CDbl. For example, "2.5" becomes the double 2.5. A failed
                        ' conversion is swallowed and the old value stays.
                        Select Case param.TechnologyCodeType
                            Case EspritConstants.espTechnologyCodeType.espBoolean
                                param.Value = CBool(ResultValue)
                            Case EspritConstants.espTechnologyCodeType.espString
                                param.Value = CStr(ResultValue)
                            Case 410
                                param.Value = ResultValue
                            Case Else
                                param.Value = CDbl(ResultValue)
                        End Select
                    Catch myEx As Exception
                    End Try
                End If
            Else
                Exit Sub
            End If
        Else
            Exit Sub
        End If
    End Sub
    Friend Sub SytemDefaultItem(ByVal ClCode As Integer)
        ' Codes not in the edited technology are ignored.
        If Not TechHandler.EditTechnology.HasClCode(ClCode) Then Exit Sub
        SetSystemDefault(ClCode)
    End Sub

    ''' <summary>
    '''Reset value
    ''' </summary>
    Private Sub SetSystemDefault(ByVal CLCode As Integer)
        Dim wasHidden As Boolean
        Dim myEx As Exception
        IxriRia.WinApi.SuspendPainting(TechHandler.TechPage.TabControl)
        Try
        ' Clears the user-modified marker before the reset.
        TechHandler.CurrentUserModifyClCode = -1
        ' Hidden is saved here and restored after the reset, so a system default cannot change the
        ' item's visibility.
        wasHidden = CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Hidden
        Try
            CYBERIOTechProcessor.ResetTechnologyItemToSystemDefault(TechHandler.EditTechnology, CLCode, GetKBMespUnit(), DocumentDefaultTechStep)
        Catch myEx
        End Try

        CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.IParameter).Hidden = wasHidden
        ' The item is re-evaluated, then UTechnoProvider is told it changed. An exception from
        ' DoModify propagates after the Finally block resumes painting.
        ProcessExpressionAndSetValue(CType(TechHandler.EditTechnology.Item(CStr(CLCode)), ValvaFen.Parameter))
        TechHandler.UTechnoProvider.DoModify(CLCode)
        Finally
            IxriRia.WinApi.ResumePainting(TechHandler.TechPage.TabControl)
        End Try
    End Sub
    Friend Sub SetExpressionToValueAll()
        Dim Param As ValvaFen.Parameter
        ' Builds an expression from the value of every parameter in the edited technology.
        For Each Param In TechHandler.EditTechnology
            SetValueToExpression(Param.ClCode)
        Next
    End Sub
    Friend Sub SetExpressionToValueItem(ByVal ClCode As Integer)
        SetValueToExpression(ClCode)
    End Sub
    ''' <summary>
    ''' Turns the current value into an expression that evaluates back to it. Codes not in the
    ''' technology are ignored.
    ''' </summary>
    Friend Sub SetValueToExpression(ByVal CLCode As Integer)
        If Not TechHandler.EditTechnology.HasClCode(CLCode) Then Exit Sub
        Dim CLCodeStr As String = CLCode.ToString

        Dim myEx As Exception
        Select Case CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).TechnologyCodeType
            Case EspritConstants.espTechnologyCodeType.espBoolean
                ' A VB True converts to -1, so Abs gives "1". False gives "0".
                CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Expression = Math.Abs(CInt(CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Value)).ToString()

            Case EspritConstants.espTechnologyCodeType.espString
                Select Case CLCode
                    Case 498, 711, 1707 ' BaseTechHandler.CLCodes.CL_TOOL1_498, BaseTechHandler.CLCodes.CL_TOOL2_711, BaseTechHandler.CLCodes.CL_TOOL3_1707
                        ' Tool codes become a GetToolById call around the tool id, matching what
                        ' LoadDatabaseTools writes.
                        CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Expression = "GetToolById(""" + CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Value.ToString() + """)"
                    Case 7 'BaseTechHandler.CLCodes.CL_POSTPROCESSTEXT_7
                        ' The text is quoted, and each CRLF is split into a concatenation with
                        ' vbCrLf. For example, the lines A and B become "A" & vbCrLf & "B".
                        CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Expression = """" + Replace(CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Value.ToString(), vbCrLf, """ & vbCrLf & """) + """"
                    Case Else
                        CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Expression = """" + CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Value.ToString() + """"
                End Select

            Case EspritConstants.espTechnologyCodeType.espTable
                ' Commas become dots, so a table value of 1,5 becomes the expression 1.5.
                CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Expression = Replace(CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Value.ToString(), ",", ".")
            Case Else
                ' A value that cannot be turned into text leaves the expression unchanged.
                Try
                    CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Expression = CType(TechHandler.EditTechnology.Item(CLCodeStr), ValvaFen.IParameter).Value.ToString()
                Catch myEx

                End Try
        End Select
    End Sub

#Region " IDisposable Support "
    ' IDisposable
    Protected Overridable Overloads Sub Dispose(ByVal disposing As Boolean)
        ' Only the processor is disposed; the other references are only set to Nothing. The flag
        ' makes later calls do nothing.
        If Not Me.disposedValue Then
            If Not Me.CYBERIOTechProcessor Is Nothing Then
                Me.m_CYBERIOTechProcessor.Dispose()
                Me.m_CYBERIOTechProcessor = Nothing
            End If
            If Not Me.m_DefaultTechStep Is Nothing Then
                Me.m_DefaultTechStep = Nothing
            End If
            If Not Me.m_DocumentDefaultTechGroup Is Nothing Then
                Me.m_DocumentDefaultTechGroup = Nothing
            End If
            If Not Me.m_ProcessStep Is Nothing Then
                Me.m_ProcessStep = Nothing
            End If
            If Not Me.m_techHandler Is Nothing Then
                Me.m_techHandler = Nothing
            End If
        End If
        Me.disposedValue = True
    End Sub
#Region " IDisposable Support "
    ' This code added by Visual Basic to correctly implement the disposable pattern.
    Private disposedValue As Boolean = False        ' To detect redundant calls
    ''' <summary>
    ''' Disposes the managed members and tells the GC that no finalization is needed.
    ''' </summary>
    Public Overloads Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub

#End Region
#End Region
End Class
