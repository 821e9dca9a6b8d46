' Abstract base handler that owns the technology being edited, builds its tech page, and routes
' events between the technology, a rule provider and the page's controls. Its helpers
' (TechCYBERIO, TechTools, TechSpeedsFeeds, TechUserRules, the expression evaluator, the provider
' and the preview) are created on first use, each bound to this handler, and Dispose releases
' them. Initialize must run after EditTechnology and espDocument are available. While it runs,
' m_InInitialize is set, so change and expression callbacks ignore what SetDefaults writes. A user
' edit flows from BeforeUserModifyParameter through m_EditTechnology_OnModify to OnModify, which
' refreshes the preview and raises OnEditTechnologyModified.
Option Explicit On
Imports System.IO
Imports BRIVORIO.TechEditor.IxriRia
Imports BRIVORIO.TechEditor.TechControls
Imports System.Globalization
Imports BRIVORIO.TechGUIPreview
Imports System.Xml
Imports BRIVORIO.KBMDAL
Imports ValvaFen
Partial Public MustInherit Class BaseTechHandler
    Implements IDisposable
    ''' <summary>
    ''' Parameter codes of a technology. The code's digits, as a string, are the key used to index
    ''' EditTechnology, as in EditTechnology(CStr(code)). Some members are aliases that take another
    ''' member's value, so two names can hold one number.
    ''' </summary>
    Public Enum CLCodes
        CL_TOOL1_498 = 498
        CL_TOOL2_711 = 711
        CL_TOOL3_1707 = 1707
        ''' <summary>
        ''' -1 is also the value CurrentUserModifyClCode is reset to when no user edit is pending.
        ''' </summary>
        CL_NONE = -1
        CL_REFERENCE_DIAMETER_103 = 103
        CL_COMMENT_7 = 7
        CL_TOOL_PITCH_1856 = 1856
        CL_TOOL_UNIT_813 = 813
        CL_TOOL_MATERIAL_420 = 420
        CL_TOOL_NO_FLUTES_111 = 111
        CL_TURRET1_792 = 792
        CL_TURRET2_779 = 779
        CL_CUSTOM_TEXT_513 = 513
        CL_TYPE_OF_CUT_432 = 432
        CL_TYPE_OF_CUT_FINISH_1764 = 1764
        CL_TYPE_OF_CUT_FLOOR_1767 = 1767
        CL_EDM_SPECIAL_601 = 601
        CL_EDM_SPECIAL_602 = 602
        CL_SF_RPM_194 = 194
        CL_SF_SPEED_SPM_418 = 418
        CL_SF_XYFEEDRATE_PM_191 = 191
        CL_SF_XYFEEDRATE_PT_416 = 416
        CL_SF_ZFEEDRATE_PM_192 = 192
        CL_SF_ZFEEDRATE_PT_417 = 417
        CL_SF_RPM_FINISH_540 = 540
        CL_SF_SPEED_SPM_FINISH_541 = 541
        CL_SF_XYFEEDRATE_PM_FINISH_538 = 538
        CL_SF_XYFEEDRATE_PT_FINISH_539 = 539
        CL_SF_ZFEEDRATE_PM_FINISH_542 = 542
        CL_SF_ZFEEDRATE_PT_FINISH_543 = 543
        CL_SF_RPM_FLOOR_1709 = 1709
        CL_SF_SPEED_SPM_FLOOR_1713 = 1713
        CL_SF_XYFEEDRATE_PM_FLOOR_1708 = 1708
        CL_SF_XYFEEDRATE_PT_FLOOR_1712 = 1712
        CL_SF_ZFEEDRATE_PM_FLOOR_1710 = 1710
        CL_SF_ZFEEDRATE_PT_FLOOR_1714 = 1714
        CL_SF_USE_SPEED_FEED_1762 = 1762
        CL_SF_USE_SPEED_FEED_FINISH_1763 = 1763
        CL_SF_USE_SPEED_FEED_FLOOR_1766 = 1766
        ' Speed and feed inputs (TechSpeedsFeeds), read where they are written: the main tool's
        ' diameter, flutes, pitch and material under the tool's codes above (as a tool and a
        ' knowledge-base step hold them), the types of cut under the codes of the page's lists. The
        ' others are the code their name ends in, save where that code is a speed the page writes
        ' (194, 418) or a host parameter of its own (222, a cut direction): there the reader's next
        ' code. No technology holds the material standard, class and condition (the document's
        ' settings), so they read as any.
        CL_DIAMETER_1704 = 1704
        CL_MATERIALCONDITIONID_221 = 221
        CL_MATERIALCONDITIONID_222 = CL_MATERIALCONDITIONID_335
        CL_MATERIALCONDITIONID_335 = 335
        CL_MATERIALSTANDARDID_194 = CL_MATERIALSTANDARDID_333
        CL_MATERIALSTANDARDID_333 = 333
        CL_MATERIALTYPE_334 = 334
        CL_MATERIALTYPE_418 = CL_MATERIALTYPE_334
        CL_MATERIAL_1723 = 1723
        CL_MATERIAL_1724 = 1724
        CL_MATERIAL_FREE_1727 = 1727
        CL_MATERIAL_FREE_1730 = 1730
        CL_NBOFTEETH_1722 = 1722
        CL_PITCH_1720 = 1720
        CL_PITCH_1725 = 1725
        CL_PITCH_1726 = 1726
        CL_SPEEDFEEDCALCUNIT_493 = 493
        CL_TIP_1702 = 1702
        ''' <summary>
        ''' An alias carries the value of the member it names, not the number in its own name.
        ''' CL_TOOLDIAM_218 is 103, so a Select Case on 218 never matches it.
        ''' </summary>
        CL_TOOLDIAM_218 = CL_REFERENCE_DIAMETER_103
        CL_TOOLMATERIAL_191 = CL_TOOL_MATERIAL_420
        CL_TOOLNOFLUTES_1711 = 1711
        CL_TOOLNOFLUTES_239 = CL_TOOL_NO_FLUTES_111
        CL_TOOLPITCH_240 = CL_TOOL_PITCH_1856
        CL_TOTALTIPDESPESS_1721 = 1721
        CL_TYPEAOFCUT2_258 = CL_TYPE_OF_CUT_FINISH_1764
        CL_TYPEAOFCUT3_1718 = CL_TYPE_OF_CUT_FLOOR_1767
        CL_TYPEAOFCUT_192 = CL_TYPE_OF_CUT_432
        ' The tool material kept as a knowledge-base id (the database control of code 420).
        CL_TOOLMATERIAL = CL_TOOL_MATERIAL_420
    End Enum
#Region "Events"
    ''' <summary>
    ''' OnModify raises this with Nothing as the event args after any preview refresh. Listeners
    ''' must not read e.
    ''' </summary>
    Public Event OnEditTechnologyModified(ByVal Sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised only by OpenTechFile, again with Nothing as the event args.
    ''' </summary>
    Public Event AfterTechFileLoad(ByVal Sender As Object, ByVal e As EventArgs)
#End Region 'Events


    Public Const STR_NOTOOL As String = "--??????--"
    ''' <summary>
    ''' True only inside Initialize. ProcessExpression and m_EditTechnology_OnModify return at once
    ''' while it is set, so values written by SetDefaults trigger no hooks or events.
    ''' </summary>
    Private m_InInitialize As Boolean
    Private m_insetdefaults As Boolean
    Property InSetDefaults() As Boolean
        Get
            Return Me.m_insetdefaults
        End Get

        Set(ByVal value As Boolean)
            Me.m_insetdefaults = value
        End Set
    End Property
    Private m_techEditType As EspritConstants.espTechEditType
    Public Property TechEditType() As EspritConstants.espTechEditType
        Get
            Return Me.m_techEditType
        End Get

        Set(ByVal value As EspritConstants.espTechEditType)
            Me.m_techEditType = value
        End Set
    End Property

#Region "ExternalInterface"

    Private m_SuspendParameterModifyEvents As Boolean


    Property SuspendParameterModifyEvents() As Boolean
        Get
            Return Me.m_SuspendParameterModifyEvents
        End Get
        Set(ByVal value As Boolean)
            Me.m_SuspendParameterModifyEvents = value
        End Set
    End Property
#Region "Technology XML"
    ''' <summary>
    ''' Assigned by GetTechPage. The provider's status handlers exit while this is Nothing, so page
    ''' updates are dropped until the page is built.
    ''' </summary>
    Private m_TechPage As TechControls.TechPage
    Public Property TechPage() As TechControls.TechPage
        Get
            Return Me.m_TechPage
        End Get

        Friend Set(ByVal value As TechControls.TechPage)
            Me.m_TechPage = value
        End Set
    End Property
    ''' <summary>
    ''' Empty hook, reached only through ProcessExpression once its initialization and document
    ''' guards pass.
    ''' </summary>
    Public Overridable Sub OnExpression(ByVal ClCode As Integer, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String)

    End Sub
    ''' <summary>
    ''' Each call builds a fresh page bound to this handler and makes it the current TechPage. Later
    ''' lookups of controls by code or key go through the page built last.
    ''' </summary>
    Public Overridable Function GetTechPage(ByVal ShowGroups As Boolean, ByVal ShowSubGroups As Boolean, ByVal ShowToolbar As Boolean) As Control
        Dim T As New TechControls.TechPage
        T.BuildTechPage(Me, ShowGroups, ShowSubGroups, ShowToolbar)
        Me.TechPage = T
        Return T
    End Function

    Public Overridable Sub OpenTechFile()
        ' The base class loads nothing and only signals listeners.
        RaiseEvent AfterTechFileLoad(Me, Nothing)
    End Sub

    Public Overridable Function GetSubTechTechHandler(ByVal Doc As ESPRIT.Document, ByRef Tech As Technology, ByVal IsEdit As Boolean) As Object

        ' The base returns a DefaultTechHandler over the given technology with the same document.
        ' Tech is passed ByRef but is not reassigned here.
        Dim t As New DefaultTechHandler(Tech, IsEdit)
        t.espDocument = Doc
        Return t

    End Function

    Public Overridable Function GetTurrets() As NameIdPair()
        Return TechHelper.GetTurrets(CType(Me.espDocument, ESPRIT.Document))
    End Function
    Public Overridable Function GetStations(ByVal Turretid As Integer) As NameIdPair()
        Return TechHelper.GetStations(CType(Me.espDocument, ESPRIT.Document), Turretid)
    End Function
    Public Overridable Function GetMachineType() As EspritConstants.espMachiningType
        ' With no document the machining type falls back to milling, so callers always get a
        ' value.
        If Me.espDocument Is Nothing Then Return EspritConstants.espMachiningType.espMachiningMill
        Return CType(Me.espDocument, ESPRIT.IDualDocument).MachiningType
    End Function
    Public Overridable Function GetMachineMode() As EspritConstants.espMachiningMode
        ' The machining mode likewise falls back to 3D milling when there is no document.
        If Me.espDocument Is Nothing Then Return EspritConstants.espMachiningMode.espMill3D
        Return CType(Me.espDocument, ESPRIT.IDualDocument).MachiningMode
    End Function
    Public Overridable Sub OnItemContextMenuOpening(ByVal ClCode As Integer, ByVal ContextMenu As System.Windows.Forms.ContextMenuStrip, ByRef Override As Boolean)

    End Sub
#End Region 'Technology XML
#Region "Technology CYBERIO and related"
    Public Overridable Sub ResetAll()
        ' This and the following members forward to TechCYBERIO, which is created on first access
        ' with this handler.
        Me.TechCYBERIO.ResetAll()
    End Sub
    Public Overridable Sub SytemDefaultAll()
        Me.TechCYBERIO.SytemDefaultAll()
    End Sub

    Public Overridable Sub SetExpressionToValueAll()
        Me.TechCYBERIO.SetExpressionToValueAll()
    End Sub

    Public Overridable Sub ResetItem(ByVal ClCode As Integer)
        Me.TechCYBERIO.ResetItem(ClCode)
    End Sub

    Public Overridable Sub SytemDefaultItem(ByVal ClCode As Integer)
        Me.TechCYBERIO.SytemDefaultItem(ClCode)
    End Sub

    Public Overridable Sub SetExpressionToValueItem(ByVal ClCode As Integer)
        Me.TechCYBERIO.SetExpressionToValueItem(ClCode)
    End Sub
    Public Overridable Sub SaveAsDefaultItem(ByVal ClCode As Integer)
        Me.TechCYBERIO.SaveItemAsDefault(ClCode)
    End Sub
    Public Overridable Sub SaveAsStepItem(ByVal ClCode As Integer)
        Me.TechCYBERIO.SaveItemAsStep(ClCode)
    End Sub
    Public Overridable Sub SaveAsDefaultAll()
        Me.TechCYBERIO.SaveAsDefaultAll()
    End Sub
    Public Overridable Sub SaveAsStepAll()
        Me.TechCYBERIO.SaveAsStepAll()
    End Sub
    ''' <summary>
    ''' Empty in the base class. Initialize calls it with m_InInitialize set, and takes its snapshot
    ''' only after it returns.
    ''' </summary>
    Public Overridable Sub SetDefaults()

    End Sub
    Public Overridable Sub ProcessExpression(ByVal CLCode As Integer, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String, ByRef bCancel As Boolean)
        ' Expressions are ignored during Initialize and when there is no document. bCancel is
        ' never changed here.
        If m_InInitialize Then Exit Sub
        If Me.espDocument Is Nothing Then Exit Sub
        OnExpression(CLCode, bFromPropertiesDlg, CurrentValue, CurrentExpr, NewExpr)

    End Sub
    Public Overridable Function GetCulture() As Globalization.CultureInfo
        If Me.espDocument IsNot Nothing Then
            ' The culture comes from the host application's configured language. Initialize
            ' assigns it to the thread's UI culture, so My.Resources text follows that language.
            Return ESPRITResouceUtility.GetCultureFromEspLangauge(CType(Me.espDocument, ESPRIT.IDualDocument).Application.Configuration.Language)
        Else
            ' With no document, the language comes from ResourceHelper instead.
            Dim resHelper As New IxriRia.ResourceHelper
            Return resHelper.GetCurrentEspritLangauge
        End If
    End Function
#End Region 'Technology CYBERIO and related
#Region "Parameter"
    Public Overridable Sub ExpressionDebug(ByVal Clcode As Integer, ByVal Expr As String, ByRef ValidExpression As Boolean)

        ' Length is checked before emptiness. Either failure shows an error and returns without
        ' evaluating, and ValidExpression is not written on either path.
        If Expr.Length > 250 Then Utilities.ShowError(My.Resources.ExpressionCannotExceed250Chars) : Exit Sub
        If Expr = "" Then Utilities.ShowError(My.Resources.ExpressionEmpty) : Exit Sub
        Dim sbMsg As New System.Text.StringBuilder
        Dim sISError As String = ""
        ' The feature linked to the technology becomes the evaluation context. It may be Nothing,
        ' and the report then says so.
        Dim oFeature As Object = Me.EditTechnology.Feature

        Dim ClCodeDescription As String
        If oFeature Is Nothing Then
            ClCodeDescription = My.Resources.IsNothing
        Else
            Dim espGraphicObject As ESPRIT.GraphicObject
            espGraphicObject = CType(oFeature, ESPRIT.GraphicObject)
            ClCodeDescription = My.Resources.Feature & " (" & espGraphicObject.Key & ")"
            espGraphicObject = Nothing
        End If
        sbMsg.AppendLine(My.Resources.ResultsFor & " " & Me.EditTechnology.Name)
        ' The parameter is looked up by its code as a string key. Its caption and code together
        ' label the report, for example "(CL:432)".
        sbMsg.AppendLine(My.Resources.Item & " " & Me.EditTechnology(CStr(Clcode)).Caption & " (CL:" & Clcode & ")")
        sbMsg.AppendLine()
        sbMsg.AppendLine(My.Resources.FeatureObject & " = " & ClCodeDescription)
        sbMsg.AppendLine()
        ' Evaluated against the technology, the parameter and the feature with False as the fourth
        ' argument. Error text comes back through sISError and is shown separately from the
        ' result.
        Dim retvalue As Object = Me.ExpressionEvaluator.ProcessExpression(Me.EditTechnology, Me.EditTechnology(CStr(Clcode)), oFeature, False, Expr, sISError)
        If retvalue IsNot Nothing Then
            sbMsg.AppendLine(My.Resources.Result & " = " & retvalue.ToString)
        Else
            sbMsg.AppendLine(My.Resources.Result & " = " & My.Resources.ReturnObjectIsNothing)
        End If
        If oFeature IsNot Nothing Then
            oFeature = Nothing
        End If
        ' The dialog receives the report, the error text and the expression, is shown modally over
        ' TechPage, and is disposed after it closes.
        Dim frm As New frmExpressionDebug(sbMsg.ToString, sISError, Expr)
        frm.ShowInTaskbar = False
        frm.StartPosition = FormStartPosition.CenterScreen
        frm.ShowDialog(Me.TechPage)
        frm.Dispose()
        If oFeature IsNot Nothing Then
            oFeature = Nothing
        End If
    End Sub

    Public Overridable Sub ExpressionBuilder(ByRef Expr As String)
        Dim o As New BRIVORIO.CYBERIORuleProcessor.ExpressionBuilder
        Dim sNewExpr As String
        sNewExpr = o.EditExpression(Expr)
        ' An empty result from the builder leaves the caller's expression unchanged, so it never
        ' clears Expr.
        If sNewExpr <> "" Then
            Expr = sNewExpr
        End If
        o = Nothing
    End Sub
    Public Overridable Sub ShowProperties(ByVal Clcode As Integer, ByRef bOverride As Boolean)

    End Sub
#End Region 'Parameter
#Region "Document"
    Public Overridable Function GetGraphicObjectName(ByVal EleType As EspritConstants.espGraphicObjectType, ByVal Key As String) As String
        ' The base returns an empty name for any object.
        Return ""
    End Function
#End Region 'Document
#End Region 'ExternalInterface
#Region "Properties"
    Public Overridable Function GetDocumentTools(ByVal Clcode As Integer) As EspritTools.Tools
        ' With no document an empty Tools collection is returned instead of Nothing, so callers
        ' can iterate it without a check. Clcode is not used in the base.
        If Me.espDocument Is Nothing Then Return New EspritTools.Tools
        Return CType(Me.espDocument, ESPRIT.IDualDocument).Tools
    End Function
#Region "Parameter"

    Public Overridable Sub LoadDataBaseTools(ByVal Clcode As Integer)
        Me.TechCYBERIO.LoadDatabaseTools(Clcode)
    End Sub
    Public Overridable Function GetDataBaseItems(ByVal Clcode As Integer) As DatabaseItem()
        Dim lstRet As New List(Of DatabaseItem)
        Select Case Clcode
            ' Only the three type-of-cut codes produce items. Every other code returns an empty
            ' array.
            Case BaseTechHandler.CLCodes.CL_TYPE_OF_CUT_432, BaseTechHandler.CLCodes.CL_TYPE_OF_CUT_FINISH_1764, BaseTechHandler.CLCodes.CL_TYPE_OF_CUT_FLOOR_1767
                Dim Ops As New KBMDAL.Collections.SpeedsFeeds.Operations
                ' The standard id is read for every edit type but used only by the EDM branch
                ' below.
                Dim stdguid As Guid = CustomPropUtilities.cyberioStandardId(CType(Me.espDocument, Esprit.Document))
                ' For EDM edits, operations are limited to the document's CYBERIO standard, and with
                ' no standard set (Guid.Empty) the list stays empty. Other edit types load all
                ' operations.
                Select Case Me.TechEditType
                    Case EspritConstants.espTechEditType.espTechEdm
                        If Not stdguid.Equals(Guid.Empty) Then
                            Ops.FillByStandard(stdguid)
                        End If
                    Case Else
                        Ops.Fill()
                End Select
                ' Each operation becomes one DatabaseItem of its name and id, in collection order.
                For n As Integer = 0 To Ops.Count - 1
                    Dim Op As KBMDAL.Collections.SpeedsFeeds.Operation = Ops.Item(n)
                    lstRet.Add(New DatabaseItem(Op.Name, Op.Id))
                Next
        End Select
        Return lstRet.ToArray
    End Function

#End Region 'Parameter
#End Region 'Properties
    ''' <summary>
    ''' Requires a running application, the EDM CYBERIO admin license and a document default step.
    ''' AndAlso stops at the first failed check.
    ''' </summary>
    Public Overridable Function CanSetCYBERIODefault() As Boolean
        Return Not Commands.AddInApp.espApplication Is Nothing AndAlso _
               Commands.AddInApp.espApplication.OptionLicensed(EspritConstants.espAppOptions.espAppOptionEDMKBMAdmin) AndAlso _
               Not Me.TechCYBERIO.DocumentDefaultTechStep Is Nothing
    End Function
    ''' <summary>
    ''' Same checks as CanSetCYBERIODefault, but the target is the current process step.
    ''' </summary>
    Public Overridable Function CanSetCYBERIOProcessStep() As Boolean
        Return Not Commands.AddInApp.espApplication Is Nothing AndAlso _
               Commands.AddInApp.espApplication.OptionLicensed(EspritConstants.espAppOptions.espAppOptionEDMKBMAdmin) AndAlso _
               Not Me.TechCYBERIO.ProcessStep Is Nothing
    End Function

    Private Function GetSelectionFilter() As EspritConstants.espGraphicObjectType()
        ' Starts as a zero-length array, so a GUI with no allowed features, or only
        ' espFeatureNone, yields an empty filter rather than Nothing.
        GetSelectionFilter = New EspritConstants.espGraphicObjectType() {}
        Dim count As Integer = 0
        For Each t As Techpagegui.TechInfo.FeatureType In Me.TechGUIInfo.AllowedFeatures
            If t = TechPageGUI.TechInfo.FeatureType.espFeatureNone Then

            Else
                ' The array grows by one per kept entry. Allowed features [None, A, B] give an
                ' array of two, A then B.
                ReDim Preserve GetSelectionFilter(count)
                ' The cast keeps the numeric value, so it depends on both enums using the same
                ' numbers for the same feature types.
                GetSelectionFilter(count) = CType(t, EspritConstants.espGraphicObjectType)
                count += 1
            End If
        Next
    End Function

    Property ShowHidden() As Boolean
        Get
            Return Me.m_ShowHidden
        End Get
        Set(ByVal value As Boolean)
            ' After storing the flag, the setter asks the user controls to reapply their hidden
            ' state, so the page updates at once.
            Me.m_ShowHidden = value
            Me.TechUserControls.SetHiddenState()
        End Set
    End Property
    Private m_ShowHidden As Boolean
    Friend ReadOnly Property TechUserControls() As TechControls.UserControlCollection
        Get
            ' Created on first access. Dispose drops the reference without disposing the controls.
            If Me.M_TechUserControls Is Nothing Then
                Me.M_TechUserControls = New TechControls.UserControlCollection
            End If
            Return Me.M_TechUserControls
        End Get
    End Property
    Private M_TechUserControls As TechControls.UserControlCollection

    Public Property IsEdit() As Boolean

        Get
            ' Passed to the provider when it is first created. Changing it afterwards does not
            ' reach an existing provider.
            Return Me.m_IsEdit
        End Get
        Friend Set(ByVal value As Boolean)
            Me.m_IsEdit = value
        End Set
    End Property

    Private m_IsEdit As Boolean
    Private m_Operation As Esprit.Operation
    Property Operation() As Esprit.Operation
        Get
            Return Me.m_Operation
        End Get
        Set(ByVal value As Esprit.Operation)
            Me.m_Operation = value
        End Set
    End Property

    ''' <summary>
    ''' Set at the end of Initialize to a duplicate of EditTechnology taken after SetDefaults. It
    ''' holds the state after defaults, not the state as loaded.
    ''' </summary>
    Private m_BaseTechnologyAfterDefaults As ValvaFen.Technology
    Public Property BaseTechnologyAfterDefaults() As ValvaFen.Technology
        Get
            Return Me.m_BaseTechnologyAfterDefaults
        End Get

        Set(ByVal value As ValvaFen.Technology)
            Me.m_BaseTechnologyAfterDefaults = value
        End Set
    End Property
#Region "UtechnoProvider"
    ''' <summary>
    ''' Declared WithEvents so the Handles clauses below bind to it. Setting it to Nothing in
    ''' Dispose detaches them.
    ''' </summary>
    Private WithEvents m_UTechnoProvider As Utechno.Provider
    Private Sub m_UTechnoProvider_OnGetparameterHiddenStatus(ByVal Sender As Object, ByVal e As Utechno.ParamHiddenStatusEventArgs) Handles m_UTechnoProvider.OnGetParamHiddenStatus
        ' The provider asks per code whether a parameter is hidden, and the answer comes from the
        ' technology and the page together.
        e.IsHidden = Me.IsParameterHidden(e.CLCode)
    End Sub
    Friend Function IsParameterHidden(ByVal CLCode As Integer) As Boolean
        'does the tech define it?
        If Me.EditTechnology.HasClCode(CLCode) Then
            ' A parameter that the technology itself marks Hidden is hidden, whatever the page
            ' shows.
            If CType(Me.EditTechnology(CLCode.ToString), ValvaFen.IParameter).Hidden Then
                Return True
            End If
        End If
        'does the tch pg gui??
        For Each ctl As Windows.Forms.Control In Me.TechPage.AllControls
            ' Otherwise the code is hidden if any invisible group box on the page lists it. This
            ' walks TechPage.AllControls, so the page must already be built.
            Dim groupBox As TechExpandableGroupBox = Nothing
            groupBox = TryCast(ctl, TechExpandableGroupBox)
            If groupBox IsNot Nothing Then
                Dim sg As TechPageGUI.SubGroup
                ' Each group box's Tag holds the SubGroup that describes its GUI items and their
                ' parameters.
                sg = CType(groupBox.Tag, TechPageGUI.SubGroup)
                For Each gu As TechPageGUI.GuiItem In sg.GuiItems
                    For Each p As TechPageGUI.Parameter In gu.Parameters
                        If p.CLCode = CLCode AndAlso groupBox.Visible = False Then
                            Return True
                        End If
                    Next
                Next
            End If
        Next
        Return False
    End Function

    Private m_TechGUIInfo As TechPageGUI.TechInfo

    Private Function GetTechGuiInfo(ByVal tech As ValvaFen.Technology) As BRIVORIO.TechPageGUI.TechInfo
        'determin gui file based on tech
        Dim GuiFile As String
        Dim LocalTechInfo As BRIVORIO.TechPageGUI.TechInfo = Nothing
        ' The tech argument is not used. The file path comes from the type of EditTechnology
        ' through Commands.XMLFileName.
        GuiFile = Me.GetTechInfoFilePath(CType(CType(Me.EditTechnology, ValvaFen.ITechnology).TechnologyType, EspritConstants.espTechnologyType))
        If Not File.Exists(GuiFile) Then
            ' A missing GUI file is reported as FileNotFoundException, with the path in the
            ' message.
            Throw New FileNotFoundException(My.Resources.MissingTechGUIFile & vbNewLine & vbNewLine & GuiFile)
        Else
            Try
                LocalTechInfo = BRIVORIO.TechPageGUI.TechInfo.OpenTechInfo(GuiFile)
                LocalTechInfo.FileName = GuiFile
            Catch ex As Exception
                ' A file that fails to open is reported twice: first in a message box, then by an
                ' exception that carries a resource message and the path.
                Utilities.ShowError("Error opening xml file" & vbNewLine & vbNewLine & GuiFile)
                Throw New Exception(My.Resources.ErrorCreatingTechInfoFile & vbNewLine & vbNewLine & GuiFile)
            End Try
        End If
        Return LocalTechInfo
    End Function
    Private Function GetTechInfoFilePath(ByRef TechType As EspritConstants.espTechnologyType) As String
        Return Commands.XMLFileName(TechType)
    End Function
#End Region
    Public Overridable Sub Initialize()
        ' Order matters. The flag goes up first so SetDefaults' writes are ignored, and the
        ' duplicate is taken after SetDefaults so it includes the defaults.
        m_InInitialize = True
        ' Replaces any TechSpeedsFeeds that an earlier lazy access may have created.
        Me.m_TechSpeedsFeeds = New TechSpeedsFeeds(Me)

        Threading.Thread.CurrentThread.CurrentUICulture = GetCulture()
        SetDefaults()

        Me.BaseTechnologyAfterDefaults = CType(CType(Me.EditTechnology, ValvaFen.ITechnology).Duplicate(), ValvaFen.Technology)
        m_InInitialize = False
    End Sub
    ''' <summary>
    ''' Implemented by subclasses. Many members here treat Nothing as "no document" and fall back to
    ''' defaults.
    ''' </summary>
    Public MustOverride Property espDocument() As Object
    Private m_EditTechnology As ValvaFen.Technology
    Public ReadOnly Property EditTechnology() As ValvaFen.Technology
        Get
            Return m_EditTechnology
        End Get
    End Property

    Private m_CurrentUserModifyCLCode As Integer

    Friend Sub BeforeUserModifyParameter(ByVal ClCode As Integer)
        ' Records the code the user is about to change. When the technology then reports a change
        ' to that code, m_EditTechnology_OnModify treats it as a user edit.
        Me.CurrentUserModifyClCode = ClCode
    End Sub
    Friend Sub AfterUserModifyParameter(ByVal ClCode As Integer)
        ' The argument is ignored, and the pending code is cleared to -1.
        Me.CurrentUserModifyClCode = -1
    End Sub
    Public Property CurrentUserModifyClCode() As Integer
        Get
            Return Me.m_CurrentUserModifyCLCode
        End Get
        Set(ByVal value As Integer)
            Me.m_CurrentUserModifyCLCode = value
        End Set
    End Property
    Private Sub m_EditTechnology_OnExpression(ByVal ClCode As Integer, ByVal EditMode As EspritConstants.espTechEditType, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String, ByRef bHandled As Boolean, ByRef bCancel As Boolean)

    End Sub
    Friend ReadOnly Property ExpressionEvaluator() As BRIVORIO.CYBERIORuleProcessor.ExpressionEvaluator
        Get
            ' With no document there is no evaluator, and Nothing is returned. Otherwise one
            ' evaluator is built from the document's application and reused.
            If Me.espDocument Is Nothing Then Return Nothing
            If Me.m_ExpressionEvaluator Is Nothing Then
                Me.m_ExpressionEvaluator = New CYBERIORuleProcessor.ExpressionEvaluator(CType(Me.espDocument, Esprit.Document).Application)
            End If
            Return Me.m_ExpressionEvaluator
        End Get
    End Property
    Private m_ExpressionEvaluator As BRIVORIO.CYBERIORuleProcessor.ExpressionEvaluator

    Private m_TechSpeedsFeeds As TechSpeedsFeeds

    Friend ReadOnly Property TechSpeedsFeeds() As TechSpeedsFeeds
        Get
            ' Created on demand here as well as in Initialize, so it exists even before Initialize
            ' runs.
            If m_TechSpeedsFeeds Is Nothing Then
                Me.m_TechSpeedsFeeds = New TechSpeedsFeeds(Me)
            End If
            Return Me.m_TechSpeedsFeeds
        End Get
    End Property
    Private m_XMLTemplateFolder As String
    'This is to add a temporary XMLTemplate folder to the Dialog Editor if No XMLFiles exist in the XMLTemplate Installation folder

    Property XMLTemplateFolder() As String
        Get
            ' A trailing backslash is appended to the stored field on read. "Templates" becomes
            ' "Templates\", so a file name can be concatenated directly.
            If Not m_XMLTemplateFolder.EndsWith("\") Then m_XMLTemplateFolder = m_XMLTemplateFolder & "\"
            Return m_XMLTemplateFolder
        End Get
        Set(ByVal value As String)
            m_XMLTemplateFolder = value
        End Set
    End Property
    'cyberio
    Private m_TechCYBERIO As TechCYBERIO
    Friend ReadOnly Property TechCYBERIO() As TechCYBERIO
        Get
            ' Created on first access with this handler. Dispose disposes it and clears the field.
            If Me.m_TechCYBERIO Is Nothing Then Me.m_TechCYBERIO = New TechCYBERIO(Me)
            Return Me.m_TechCYBERIO
        End Get
    End Property
    Private m_TechTools As TechTools
    Friend ReadOnly Property TechTools() As TechTools
        Get
            ' Created the same way. m_EditTechnology_OnGetTool relies on this getter having run
            ' before it reads the field.
            If Me.m_TechTools Is Nothing Then Me.m_TechTools = New TechTools(Me)
            Return Me.m_TechTools
        End Get
    End Property

    'CYBERIOSettings
    Private m_CYBERIOSettings As KBMDAL.CYBERIOSettings.Settings
    Public ReadOnly Property CYBERIOSettings() As KBMDAL.CYBERIOSettings.Settings
        Get
            ' Created on first access and kept for the handler's lifetime.
            If Me.m_CYBERIOSettings Is Nothing Then
                m_CYBERIOSettings = New KBMDAL.CYBERIOSettings.Settings
            End If
            Return m_CYBERIOSettings
        End Get
    End Property
#Region "TechGui"
    Public ReadOnly Property TechGUIInfo() As TechPageGUI.TechInfo
        Get
            ' Returns the field as stored. GetSelectionFilter reads AllowedFeatures from it.
            Return Me.m_TechGUIInfo
        End Get
    End Property
#End Region 'TechGui
    Private m_TechUtils As ValvaFen.TechnologyUtility
    Friend Property TechUtils() As ValvaFen.TechnologyUtility
        Get
            ' Taken from the document's TechnologyUtility when there is one, otherwise a
            ' standalone TechnologyUtilityClass is created. The setter can replace either.
            If Me.m_TechUtils Is Nothing Then
                If Me.espDocument Is Nothing Then
                    m_TechUtils = New ValvaFen.TechnologyUtilityClass
                Else
                    Me.m_TechUtils = CType(CType(Me.espDocument, ESPRIT.IDualDocument).TechnologyUtility, ValvaFen.TechnologyUtility)
                End If
            End If
            Return Me.m_TechUtils
        End Get
        Set(ByVal value As ValvaFen.TechnologyUtility)
            Me.m_TechUtils = value
        End Set
    End Property


    Public ReadOnly Property ValidCutMaterial() As Boolean
        Get
            ' True only when the technology has code 432 and its value equals the empty string. An
            ' absent code or any other value gives False.
            If CType(Me.EditTechnology, ValvaFen.ITechnology).HasClCode(CLCodes.CL_TYPE_OF_CUT_432) Then
                If CType(Me.EditTechnology, ValvaFen.ITechnology).Item(CStr(CLCodes.CL_TYPE_OF_CUT_432)) _
                    .Value.Equals("") Then
                    Return True
                End If
            End If
            Return False
        End Get
    End Property
    'TechPreview
    Public ReadOnly Property TechPreview() As BRIVORIO.TechGUIPreview.BasePreview
        Get
            ' A preview exists only for the two technology types below. For any other type the
            ' field stays Nothing, every access re-runs the Select, and OnModify skips the
            ' preview.
            If Me.m_TechPreview Is Nothing Then
                Select Case CType(Me.EditTechnology, ValvaFen.ITechnology).TechnologyType
                    Case EspritConstants.espTechnologyType.TECH_HOLES_CURVES_ON_SURFACE_611
                        'METHOD
                        Me.m_TechPreview = New Preview_TechCurvefromSurface_611(Commands.AddInApp.espApplication)
                    Case EspritConstants.espTechnologyType.TECH_ROUND_HOLES_ON_FACE_613
                        'METHOD
                        Me.m_TechPreview = New Preview_TechCurvefromSurface_613(Commands.AddInApp.espApplication)
                End Select
            End If
            Return Me.m_TechPreview
        End Get
    End Property
    Private m_TechPreview As BRIVORIO.TechGUIPreview.BasePreview
    Public Overridable Sub OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean)
        'Preview 
        If Not Me.TechPreview Is Nothing Then
            ' The preview is refreshed with the changed code before listeners hear of the change.
            Me.TechPreview.Preview(Me.EditTechnology, ClCode)
        End If
        RaiseEvent OnEditTechnologyModified(Me, Nothing)
    End Sub

    Private m_TechUserRules As TechUserRules
    Public ReadOnly Property TechUserRules() As TechUserRules
        Get
            If Me.m_TechUserRules Is Nothing Then Me.m_TechUserRules = New TechUserRules(Me)
            Return Me.m_TechUserRules
        End Get
    End Property

    Friend Property InExpressionEvaluate() As Boolean
        Get
            ' While True, m_EditTechnology_OnModify ignores changes, so values written during
            ' evaluation neither refresh the preview nor raise events.
            Return Me.m_InExpressionEvaluate
        End Get
        Set(ByVal value As Boolean)
            Me.m_InExpressionEvaluate = value
        End Set
    End Property
    Private m_InExpressionEvaluate As Boolean

    Private Sub m_EditTechnology_OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean, ByVal TechEditType As EspritConstants.espTechEditType)
        ' Changes made during expression evaluation or Initialize are dropped before any state is
        ' touched.
        If Me.InExpressionEvaluate Then Exit Sub
        If m_InInitialize Then Exit Sub

        ' A change whose code matches the pending user code counts as a user edit. After
        ' BeforeUserModifyParameter(432), a report of 432 with byUser False is handled as True.
        If ClCode = Me.CurrentUserModifyClCode Then byUser = True

        ' The pending code is cleared before OnModify runs, so changes triggered inside OnModify
        ' are not taken for user edits.
        Me.CurrentUserModifyClCode = -1
        OnModify(ClCode, byUser)

        ' The write-back below applies only to EDM edits, and only to user edits.
        If Me.TechEditType <> EspritConstants.espTechEditType.espTechEdm Then Exit Sub
        If Not byUser Then Exit Sub
        ' In process manager edit, a user-typed value is written back as the expression through
        ' TechCYBERIO, except for codes 3210, 3211 and 3214, which are left alone.
        If Me.ProcessManagerEdit Then
            ' In process manager edit, each other code has its typed value written back as its
            ' expression by TechCYBERIO.
            Select Case ClCode
                Case 3210, 3211, 3214
                    'these are revision controlled values
                    Exit Sub
                Case Else
                    Me.TechCYBERIO.SetValueToExpression(ClCode)
            End Select
            'end ProcessManagerEdit
        Else
            ' Outside process manager edit, the parameter's expression is cleared, so the value
            ' the user typed stands without a rule behind it.
            CType(Me.EditTechnology, ValvaFen.ITechnology)(ClCode.ToString).Expression = ""
        End If
    End Sub
    Public Property ProcessManagerEdit() As Boolean
        Get
            Return Me.m_ProcessmanagerEdit
        End Get
        Set(ByVal value As Boolean)
            Me.m_ProcessmanagerEdit = value

        End Set
    End Property
    Private m_ProcessmanagerEdit As Boolean




#Region "IDisposable Support"
    Private disposedValue As Boolean ' To detect redundant calls
    ''' <summary>
    ''' Helpers that hold resources are disposed. The GUI info, the user control collection and
    ''' TechUtils are only released by clearing their fields. The Dispose(True) overload then runs
    ''' and finalization is suppressed.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        If Not Me.m_TechGUIInfo Is Nothing Then
            Me.m_TechGUIInfo = Nothing
        End If
        If Not Me.m_TechCYBERIO Is Nothing Then
            Me.m_TechCYBERIO.Dispose()
            Me.m_TechCYBERIO = Nothing
        End If
        If Not Me.m_TechPage Is Nothing Then
            Me.m_TechPage.Dispose()
            Me.m_TechPage = Nothing
        End If
        If Not Me.m_TechPreview Is Nothing Then
            Me.m_TechPreview.Dispose()
            Me.m_TechPreview = Nothing
        End If

        If Not Me.m_TechSpeedsFeeds Is Nothing Then
            Me.m_TechSpeedsFeeds.Dispose()
            Me.m_TechSpeedsFeeds = Nothing
        End If

        If Not Me.m_TechTools Is Nothing Then
            m_TechTools.Dispose()
            m_TechTools = Nothing
        End If

        If Not Me.M_TechUserControls Is Nothing Then
            Me.M_TechUserControls = Nothing
        End If
        If Not Me.m_TechUserRules Is Nothing Then
            Me.m_TechUserRules.Dispose()
            Me.m_TechUserRules = Nothing
        End If
        If Not Me.m_TechUtils Is Nothing Then
            Me.m_TechUtils = Nothing
        End If
        If Not Me.m_UTechnoProvider Is Nothing Then
            ' Clearing this WithEvents field also detaches the provider's handlers.
            Me.m_UTechnoProvider.Dispose()
            Me.m_UTechnoProvider = Nothing
        End If

        Me.Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
#Region "Utility Methods"
    Public ReadOnly Property UTechnoProvider() As BRIVORIO.Brasalio.Provider
        Get
            If Me.m_UTechnoProvider Is Nothing Then
                ' The provider is built once, from the technology, document, IsEdit and
                ' TechEditType as they are at first access. Later changes to these are not passed
                ' on.
                Me.m_UTechnoProvider = New Utechno.Provider(Me.EditTechnology, CType(Me.espDocument, ESPRIT.Document), Me.IsEdit, Me.TechEditType)
            End If
            Return Me.m_UTechnoProvider
        End Get
    End Property
    Private Sub m_UTechnoProvider_OnFireOnModifyByUser(ByVal Sender As Object, ByVal e As BRIVORIO.Brasalio.OnUserModifyEventArgs) Handles m_UTechnoProvider.OnFireOnModifyByUser
        ' A user change reported by the provider goes straight to OnModify as a user edit. It
        ' bypasses the guards and the EDM write-back in m_EditTechnology_OnModify.
        Me.OnModify(e.CLCode, True)
    End Sub
    Private Sub m_UTechnoProvider_OnSetDigitizeButtonStatus(ByVal Sender As Object, ByVal e As Utechno.SetDigitizeButtonEventArgs) Handles m_UTechnoProvider.OnSetDigitizeButtonStatus
        'first find control
        If Me.TechPage Is Nothing Then
            ' Controls are found through TechUserControls, but nothing is done until a page
            ' exists.
            Exit Sub
        End If
        Dim ctl As BaseTechParameterControl = Nothing
        ' The search stops at the first control whose first, second or third parameter has the
        ' code.
        For Each c As Windows.Forms.Control In Me.TechUserControls
            ctl = TryCast(c, BaseTechParameterControl)
            If ctl IsNot Nothing Then
                If ctl.Parameter1 IsNot Nothing AndAlso CType(ctl.Parameter1, ValvaFen.IParameter).ClCode.Equals(e.CLCode) Then
                    Exit For
                ElseIf ctl.Parameter2 IsNot Nothing AndAlso CType(ctl.Parameter2, ValvaFen.IParameter).ClCode.Equals(e.CLCode) Then
                    Exit For
                ElseIf ctl.Parameter3 IsNot Nothing AndAlso CType(ctl.Parameter3, ValvaFen.IParameter).ClCode.Equals(e.CLCode) Then
                    Exit For
                End If
                ' Non-matching controls are cleared here, so after the loop ctl is Nothing unless
                ' a match was found. Without this, the last control examined would be changed.
                ctl = Nothing
            End If
        Next
        If Not ctl Is Nothing Then
            If e.Hidden Then
                'turn off .. may already be off...
                ctl.SetDigitizeButtonOff()
            Else
                'turn on might already be on
                ctl.SetDigitizeButtonOn()
            End If
        End If
    End Sub
    Private Sub m_UTechnoProvider_OnSetErrorStatus(ByVal Sender As Object, ByVal e As Utechno.SetFeedbackStatusEventArgs) Handles m_UTechnoProvider.OnSetFeedbackStatus
        ' The search that follows finds a control the same way as the digitize handler above.
        If Me.TechPage Is Nothing Then
            Exit Sub
        End If
        Dim ctl As BaseTechParameterControl = Nothing
        For Each c As Windows.Forms.Control In Me.TechUserControls
            ctl = TryCast(c, BaseTechParameterControl)
            If ctl IsNot Nothing Then
                If ctl.Parameter1 IsNot Nothing AndAlso CType(ctl.Parameter1, ValvaFen.IParameter).ClCode.Equals(e.CLCode) Then
                    Exit For
                ElseIf ctl.Parameter2 IsNot Nothing AndAlso CType(ctl.Parameter2, ValvaFen.IParameter).ClCode.Equals(e.CLCode) Then
                    Exit For
                ElseIf ctl.Parameter3 IsNot Nothing AndAlso CType(ctl.Parameter3, ValvaFen.IParameter).ClCode.Equals(e.CLCode) Then
                    Exit For
                End If
                ctl = Nothing
            End If
        Next
        If Not ctl Is Nothing Then
            If e.Visible Then
                ' A visible status shows the provider's message, error flag and icon on the
                ' control. Otherwise any feedback is removed.
                ctl.SetFeedBackOn(e.Message, e.IsError, e.IconType)
            Else
                ctl.SetFeedBackoff()
            End If
        End If
    End Sub
    Private Sub m_UTechnoProvider_OnSetGroupStatus(ByVal Sender As Object, ByVal e As Utechno.SetStatusEventArgs) Handles m_UTechnoProvider.OnSetGroupStatus
        If Me.TechPage Is Nothing Then
            Exit Sub
        End If
        Dim ctl As TechExpandableGroupBox = Nothing
        Dim c As Windows.Forms.Control
        For Each c In Me.TechPage.AllControls
            ctl = Nothing

            ctl = TryCast(c, TechExpandableGroupBox)
            If ctl IsNot Nothing Then
                ' Group names are matched to the key ignoring case. Every matching group box is
                ' shown or hidden.
                If LCase(ctl.Name).Equals(LCase(e.Key)) Then
                    ctl.Visible = Not e.Hidden
                End If
                ' When the status is not hidden, the cut settings grids in every group box are
                ' refreshed, not just in the group that matched the key.
                If Not e.Hidden Then
                    For Each ctl1 As Windows.Forms.Control In ctl.Controls
                        Dim cutsettings As TechEditor.TechControls.TechEDMCutSettingsGrid
                        cutsettings = TryCast(ctl1, TechEditor.TechControls.TechEDMCutSettingsGrid)
                        If Not cutsettings Is Nothing Then
                            cutsettings.CutSettingsGrid1.RefreshViewLevel()
                        End If
                    Next

                End If
            End If
        Next
    End Sub
    Private Sub m_UTechnoProvider_OnSetSeperatorStatus(ByVal Sender As Object, ByVal e As Utechno.SetStatusEventArgs) Handles m_UTechnoProvider.OnSetSeperatorStatus
        If Me.TechPage Is Nothing Then
            Exit Sub
        End If
        Dim ctl As TechParameterSeperator = Nothing
        Dim c As Windows.Forms.Control
        For Each c In Me.TechPage.AllControls
            ctl = Nothing
            ctl = TryCast(c, TechParameterSeperator)
            If ctl IsNot Nothing Then
                ' Separators are matched by name, ignoring case, as groups are.
                If LCase(ctl.Name).Equals(LCase(e.Key)) Then
                    ctl.Visible = Not e.Hidden
                End If
            End If
        Next
    End Sub
    Private Sub m_UTechnoProvider_OnSetTabStatus(ByVal Sender As Object, ByVal e As Utechno.SetStatusEventArgs) Handles m_UTechnoProvider.OnSetTabStatus
        If Me.TechPage Is Nothing Then
            Exit Sub
        End If
        ' A page without tabs ignores tab status changes.
        If Me.TechPage.TabControl Is Nothing Then
            Exit Sub
        End If
        ' Exists is checked first so that Item is never called with an unknown key.
        If CType(Me.TechPage.TabControl, Infragistics.Win.UltraWinTabControl.UltraTabControlBase).Tabs.Exists(e.Key) Then
            CType(Me.TechPage.TabControl, Infragistics.Win.UltraWinTabControl.UltraTabControlBase).Tabs.Item(e.Key).Visible = Not e.Hidden
        End If
    End Sub
#End Region  'Utility Methods
#Region "Sub Technology Management"
    'IN this section the code is to support split2 
    Private Sub m_EditTechnology_OnGetTool(ByVal ClCode As Integer, ByRef pToolTechnology As ValvaFen.ITechnology)
        ' The tool technology is found by name: the parameter's value is a tool name looked up in
        ' the document's tools. Without a document or the code, the caller's pToolTechnology is
        ' left as it was.
        If Me.espDocument Is Nothing Then Exit Sub
        If Not Me.EditTechnology.HasClCode(ClCode) Then Exit Sub
        Dim sToolName As String = CStr(Me.EditTechnology(ClCode.ToString).Value)
        Dim tech As ValvaFen.Technology = Nothing
        If Not Me.TechTools.EspritTools Is Nothing Then
            Try
                ' A failed lookup leaves tech as Nothing. The field is already set because the
                ' TechTools getter ran on the line before.
                tech = CType(Me.m_TechTools.EspritTools(sToolName), ValvaFen.Technology)
            Catch ex As Exception
            End Try
        End If
        If Not tech Is Nothing Then
            ' pToolTechnology is overwritten only when a tool was found.
            pToolTechnology = tech
        End If
    End Sub

#End Region 'Sub Technology Management

End Class
