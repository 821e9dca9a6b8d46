' Connects the ESPRIT host's technology editing to the CYBERIO knowledge data. The class registers
' two add-in commands and listens to events from four sources: the document's TechnologyUtility,
' the technology being edited, the add-in and the graphics collection. When an operation's
' technology opens, OnGetDefaults or OnEdit stores it in m_Technology and prepares it: defaults
' are layered, parameter expressions evaluated, speeds and feeds recalculated, values copied into
' UTechno and parameters recoloured. Later edits flow through OnModify, OnExpression and the menu
' command handlers. The flags m_InInitialize, m_InEditLoad, m_InGetDefaults and m_DisableOnModify
' keep those handlers quiet while the class writes values itself, and m_OriginalTechnology keeps
' the edit-start copy the reset commands restore from.
Imports Infragistics
Imports System.IO
Imports BRIVORIO.CYBERIOManagerUI
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections.DefaultTechnology
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports BRIVORIO.KBMDAL.TechnologyUtilities
Imports BRIVORIO.CYBERIORuleProcessor
Imports EspritCommands
Imports Esprit
Imports EspritConstants
Imports EspritProperties
Imports EspritTools
Imports ValvaFen
Imports EspritMenus
Imports System.Text

Partial Public Class TechnologyHandler
    Implements IDisposable


#Region "Members"
    ''' <summary>
    ''' Set True at the start of OnEdit and OnGetDefaults and cleared only in OnInitializeComplete.
    ''' While it is True, OnFeedSpeed, OnModify and OnExpression return at once, so values written
    ''' during loading are not treated as user edits.
    ''' </summary>
    Dim m_InInitialize As Boolean = False
    Const PROFILE As Boolean = False
    Private m_UtechnoProvider As BRIVORIO.Brasalio.Provider

#End Region

#Region "Constants"
    ''' <summary>
    ''' Used by OnModify to turn numeric CYBERIO defaults into text with six decimals and no group
    ''' separator. For example, 1234.5 becomes 1234.500000. Under a comma-decimal culture this gives
    ''' 1234,500000, which OnModify then changes to a dot.
    ''' </summary>
    Const STR_DECIMALFORMAT As String = "###0.000000"
    ''' <summary>
    ''' Placeholder tool id. It is the first entry of the lists built by OnGetTools and
    ''' GetTurretTools. It is also written into a tool slot whose id is not in the document or whose
    ''' turret partner changed, and OnModify removes it from the combo once the user picks a real
    ''' tool.
    ''' </summary>
    Const STR_NOTOOL As String = "--??????--"

    ''' <summary>
    ''' The three tool-slot parameters. Each holds a tool id that is looked up by key in
    ''' Document.Tools. A tool technology also carries its own id under the tool 1 code, which
    ''' GetTurretTools and SelectKBTool read from each tool.
    ''' </summary>
    Const CL_TOOL1_498 As Integer = 498
    Const CL_TOOL2_711 As Integer = 711
    Const CL_TOOL3_1707 As Integer = 1707
    ''' <summary>
    ''' Means no code. The page menu passes it so that value-to-expression covers every parameter,
    ''' and ProcessTechExpressions treats it as no tool filter. In OnGetTools it marks that no
    ''' turret applies.
    ''' </summary>
    Const CL_NONE As Integer = -1
    Const CL_REFERENCE_DIAMETER_103 As Integer = 103
    Const CL_COMMENT_7 As Integer = 7
    Const CL_TOOL_PITCH_1856 As Integer = 1856
    Const CL_TOOL_UNIT_813 As Integer = 813
    Const CL_TOOL_MATERIAL_420 As Integer = 420
    Const CL_TOOL_NO_FLUTES_111 As Integer = 111
    ''' <summary>
    ''' Turret parameters of the operation. GetTurretTools compares their numeric value with
    ''' parameter 856 of each tool, and SetToolTurret copies them into that parameter.
    ''' </summary>
    Const CL_TURRET1_792 As Integer = 792
    Const CL_TURRET2_779 As Integer = 779
    Const CL_CUSTOM_TEXT_513 As Integer = 513

    ''' <summary>
    ''' When this parameter is an empty string at the start of an edit or defaults pass,
    ''' m_bBadMaterial is set. The next OnFeedSpeed raised for this code then only clears the flag
    ''' and does not recalculate.
    ''' </summary>
    Const CL_TYPE_OF_CUT_432 As Integer = 432

    Const CL_TYPE_OF_CUT_FINISH_1764 As Integer = 1764
    Const CL_TYPE_OF_CUT_FLOOR_1767 As Integer = 1767
    Const CL_EDM_SPECIAL_601 As Integer = 601
    Const CL_EDM_SPECIAL_602 As Integer = 602


    ''' <summary>
    ''' The six main speed/feed codes. The finish and floor groups below mirror them one for one,
    ''' and SetSpeedFeedCalculation and OnModify use all three sets.
    ''' </summary>
    Const CL_SF_RPM_194 As Integer = 194
    Const CL_SF_SPEED_SPM_418 As Integer = 418
    Const CL_SF_XYFEEDRATE_PM_191 As Integer = 191
    Const CL_SF_XYFEEDRATE_PT_416 As Integer = 416
    Const CL_SF_ZFEEDRATE_PM_192 As Integer = 192
    Const CL_SF_ZFEEDRATE_PT_417 As Integer = 417

    Const CL_SF_RPM_FINISH_540 As Integer = 540
    Const CL_SF_SPEED_SPM_FINISH_541 As Integer = 541
    Const CL_SF_XYFEEDRATE_PM_FINISH_538 As Integer = 538
    Const CL_SF_XYFEEDRATE_PT_FINISH_539 As Integer = 539
    Const CL_SF_ZFEEDRATE_PM_FINISH_542 As Integer = 542
    Const CL_SF_ZFEEDRATE_PT_FINISH_543 As Integer = 543

    Const CL_SF_RPM_FLOOR_1709 As Integer = 1709
    Const CL_SF_SPEED_SPM_FLOOR_1713 As Integer = 1713
    Const CL_SF_XYFEEDRATE_PM_FLOOR_1708 As Integer = 1708
    Const CL_SF_XYFEEDRATE_PT_FLOOR_1712 As Integer = 1712
    Const CL_SF_ZFEEDRATE_PM_FLOOR_1710 As Integer = 1710
    Const CL_SF_ZFEEDRATE_PT_FLOOR_1714 As Integer = 1714

    ''' <summary>
    ''' Boolean use flags, one per speed/feed group. SetSpeedFeeds calculates a group only while its
    ''' flag is True, and SetUseCYBERIOForSpeedFeedCalculations can switch a flag off.
    ''' </summary>
    Const CL_SF_USE_SPEED_FEED_1762 As Integer = 1762
    Const CL_SF_USE_SPEED_FEED_FINISH_1763 As Integer = 1763
    Const CL_SF_USE_SPEED_FEED_FLOOR_1766 As Integer = 1766
#End Region

#Region "Private Properties"
    ''' <summary>
    ''' Most handlers in this class are raised by this object. Its UTechno receives values by CL
    ''' code through Values, followed by DoDefaults or DoModify.
    ''' </summary>
    Private WithEvents m_TechUtils As ValvaFen.TechnologyUtility
    ''' <summary>
    ''' The technology under edit, assigned in OnGetDefaults and OnEdit and released on a shutdown
    ''' with result code 1. Because the field is WithEvents, each new assignment moves the OnModify,
    ''' OnExpression and other subscriptions to the new object.
    ''' </summary>
    Private WithEvents m_Technology As Technology
    Private WithEvents m_Addin As EspritCommands.AddIn
    Private WithEvents m_gObjects As GraphicsCollection
    ''' <summary>
    ''' Cookie from GetCookie. Commands are registered under it, and m_Addin_OnCommand ignores any
    ''' call that carries a different cookie.
    ''' </summary>
    Private m_Cookie As Integer
    ''' <summary>
    ''' Reloaded at the start of each OnGetDefaults, so LoadLastUserSettings reflects the current
    ''' settings for that pass.
    ''' </summary>
    Private m_CYBERIOSettings As Settings
    ''' <summary>
    ''' Set when the type-of-cut value is empty at edit or defaults start. It is consumed by the
    ''' first OnFeedSpeed for that code.
    ''' </summary>
    Private m_bBadMaterial As Boolean = False
    ''' <summary>
    ''' Duplicate of m_Technology taken near the end of OnEdit. The item and page reset commands
    ''' restore from it, so it is Nothing until an OnEdit has run.
    ''' </summary>
    Private m_OriginalTechnology As Technology
    Private m_TechProcessor As TechnologyProcessor
    ''' <summary>
    ''' Host ids returned by AddCommand. The menu items refer to them, and Dispose deletes them.
    ''' </summary>
    Private m_CmdCYBERIOProperties As Integer
    Private m_CmdCYBERIOPropertiesName As String = "CYBERIOExtension_CYBERIOProperties"
    Private m_CmdCYBERIOPropertiesCaption As String = My.Resources.String29
    Private m_CmdCYBERIOValueToExpression As Integer
    Private m_CmdCYBERIOValueToExpressionName As String = "CYBERIOExtension_CYBERIOValueToExpression"
    Private m_CmdCYBERIOValueToExpressionCaption As String = My.Resources.String40

    ''' <summary>
    ''' Tool list built by OnGetTools for slots without a turret. OnInitializeComplete resizes it to
    ''' length 0, which makes the next request rebuild it.
    ''' </summary>
    Private m_InternalToolList() As String
    ''' <summary>
    ''' Set on each context menu. CL_NONE from the page menu makes the value-to-expression command
    ''' apply to every parameter instead of one.
    ''' </summary>
    Private m_CurrentMenuItemCLCode As Integer
    ''' <summary>
    ''' The tool slot that OnSetTool was raised for. SelectKBTool writes the chosen tool id into
    ''' this slot, and SetToolTurret uses it to pick which turret value to copy.
    ''' </summary>
    Private m_CurrentToolCLCode As Integer

    ''' <summary>
    ''' Set by OnDigitize; while True, ProcessCYBERIOToolVisiblity does nothing.
    ''' </summary>
    Private m_InDigitizeShutdown As Boolean = False
    ''' <summary>
    ''' True only while OnEdit runs. OnFeedSpeed and OnModify return while it is set.
    ''' </summary>
    Private m_InEditLoad As Boolean
    ''' <summary>
    ''' True while OnGetDefaults layers defaults. OnFeedSpeed and OnModify skip all of their work
    ''' while it is set.
    ''' </summary>
    Private m_InGetDefaults As Boolean = False
    Private m_PageStartTime As TimeSpan
    Private m_CustomFile As String
    ''' <summary>
    ''' Holds the code OnModify is handling, or 0 when none. OnSetTool also resets it after
    ''' SelectKBTool, which can call OnModify directly.
    ''' </summary>
    Private m_PreviousOnModifyCLCode As Integer = 0
    ''' <summary>
    ''' Set for the whole of OnCYBERIOPageCommand, so the many writes made by a page reset do not
    ''' each run OnModify.
    ''' </summary>
    Private m_DisableOnModify As Boolean = False
    Private m_IgnoreExp As Boolean
#End Region


#Region "New"
    ''' <summary>
    ''' Needs an open document, because the TechnologyUtility and graphics collection are read from
    ''' it here, which starts the event subscriptions. The two command ids come from the CommandId
    ''' enum and are later matched in m_Addin_OnCommand. The instance registers itself on
    ''' Connect.AddInApp, and Dispose clears that registration.
    ''' </summary>
    Friend Sub New()
        m_Addin = Connect.AddInApp.espApplication.AddIn
        m_Cookie = m_Addin.GetCookie()
        m_CmdCYBERIOProperties = m_Addin.AddCommand(m_Cookie, CommandId.CYBERIOProperties, m_CmdCYBERIOPropertiesName)
        m_CmdCYBERIOValueToExpression = m_Addin.AddCommand(m_Cookie, CommandId.CYBERIOValueToExpression, m_CmdCYBERIOValueToExpressionName)
        m_TechUtils = Connect.AddInApp.espApplication.Document.TechnologyUtility
        m_CYBERIOSettings = New Settings
        m_TechProcessor = New TechnologyProcessor
        m_gObjects = Connect.AddInApp.espApplication.Document.GraphicsCollection
        Connect.AddInApp.TechnologyHandler = Me
    End Sub
#End Region

#Region "Technology Events"

#Region " Technology Utility Object Events "


#Region "BeforeRebuild"
    ''' <summary>
    ''' Entry point for an operation rebuild. When the Rebuild settings turn ProcessRulesOnOpRebuild
    ''' off, it returns before touching the technology.
    ''' </summary>
    Friend Sub BeforeRebuild(ByRef Op As Esprit.Operation)
        Static rCount As Integer
        rCount += 1
        Dim oOpFeature As Esprit.GraphicObject
        Dim strKey As String
        Dim RebuildSettings As New CYBERIOSettings.Rebuild
        If Not RebuildSettings.ProcessRulesOnOpRebuild Then Exit Sub
        Dim oTech As Technology = Op.Technology
        oOpFeature = Nothing
        ' Reading Feature can throw for an operation without one. The error is swallowed, and the
        ' feature stays Nothing.
        Try
            oOpFeature = Op.Feature
        Catch ex As Exception
        End Try
        If Not oOpFeature Is Nothing Then
            strKey = Op.Feature.Key
        Else : strKey = ""
        End If

        ' Expressions are evaluated before speeds and feeds, so the calculation reads evaluated
        ' tool ids and dimensions. Tool data is copied into UTechno afterwards for the tool id now
        ' in slot 1.
        ProcessTechExpressions(oTech, oOpFeature)
        Call SetSpeedFeeds(oTech)
        If Not Tooling.IsTool(oTech.TechnologyType) Then
            If oTech.HasClCode(CL_TOOL1_498) Then
                SetToolUtechnoValues(CStr(oTech.Item(CStr(CL_TOOL1_498)).Value))
            End If
        End If
        oTech = Nothing
    End Sub
#End Region

#Region "BeforeOpApply"
    ''' <summary>
    ''' Runs the same sequence as BeforeRebuild but with no settings check. It then also hands the
    ''' whole technology to UTechno, applies its defaults and recolours.
    ''' </summary>
    Friend Sub BeforeOpApply(ByRef Tech As Technology)
        Dim oOpFeature As Esprit.GraphicObject = Nothing
        Try
            oOpFeature = Tech.Feature
        Catch ex As Exception
        End Try

        ' When Tech.Feature threw above, Nothing is passed, and ProcessesExpression tries the
        ' technology's own feature again for each parameter.
        ProcessTechExpressions(Tech, oOpFeature)
        Call SetSpeedFeeds(Tech)
        If Not Tooling.IsTool(Tech.TechnologyType) Then
            If Tech.HasClCode(CL_TOOL1_498) Then
                SetToolUtechnoValues(CStr(Tech.Item(CStr(CL_TOOL1_498)).Value))
            End If
        End If
        SetUTechnoValues(Tech)

        m_TechUtils.UTechno.DoDefaults(True)

        m_TechProcessor.SetColors(Tech)
    End Sub
    ''' <summary>
    ''' UTechno.Technology is cleared before Tech is assigned, so the assignment is a change from
    ''' Nothing even when Tech is already the current object.
    ''' </summary>
    Private Sub SetUTechnoValues(ByRef Tech As Technology)
        m_TechUtils.UTechno.Technology = Nothing
        m_TechUtils.UTechno.Technology = Tech

    End Sub
    Private Function SetUTechnoDefaults(ByRef Tech As Technology) As Boolean
        m_TechUtils.UTechno.Technology = Tech
        m_TechUtils.UTechno.DoDefaults(True)
        Dim Param As Parameter
        For Each Param In Tech
            Param.Modified = False

        Next
        Return False
    End Function
    ''' <summary>
    ''' Copies a document tool's parameters into UTechno under the same CL codes. An id that
    ''' Tools.Item cannot find raises an error, and the method then returns without copying
    ''' anything.
    ''' </summary>
    Private Sub SetToolUtechnoValues(ByVal ToolId As String)
        Dim oTools As Tools = Connect.AddInApp.espApplication.Document.Tools
        Dim oTechnology As Technology
        Dim dUnitFactor As Double
        oTechnology = Nothing
        Try
            For i As Integer = 1 To oTools.Count
                oTechnology = oTools.Item(i)
            Next
            ' The keyed lookup decides which tool is copied. A failure here exits through the
            ' Catch.
            oTechnology = oTools.Item(ToolId)
        Catch ex As Exception
            Exit Sub
        End Try


        If Not oTechnology Is Nothing Then
            ' Unit-bearing values are scaled to the document unit. For example, an inch tool with
            ' value 0.5 in a metric document gives 0.5 × 25.4 = 12.7.
            dUnitFactor = ToolDocFactor(oTechnology)
            For Each p As Parameter In oTechnology
                ' The comment and the three tool-slot codes are not copied. That way the tool's
                ' own entries for those codes do not overwrite the operation's entries in UTechno.
                Select Case p.ClCode
                    Case CL_COMMENT_7
                    Case CL_TOOL1_498
                    Case CL_TOOL2_711
                    Case CL_TOOL3_1707
                    Case Else
                        ' Only values flagged HasUnit are converted with CDbl and scaled. All
                        ' other values, such as strings and flags, pass unchanged.
                        If p.HasUnit Then
                            m_TechUtils.UTechno.Values(p.ClCode) = CDbl(p.Value) * dUnitFactor
                        Else
                            m_TechUtils.UTechno.Values(p.ClCode) = p.Value
                        End If
                End Select
                p = Nothing
            Next
        End If
        oTechnology = Nothing
        oTools = Nothing
    End Sub

    ''' <summary>
    ''' Supplies the list shown in a tool combo. It works only for operation technologies, not for
    ''' tools or when there is no technology. A slot paired with a turret gets that turret's tools.
    ''' Other slots get the incoming list reduced to tools that exist and that IsToolValid accepts
    ''' for this technology and slot.
    ''' </summary>
    Private Sub m_TechUtils_OnGetTools(ByVal pIDispatch As Object, ByVal ClCode As Integer, ByRef Tools As System.Array) Handles m_TechUtils.OnGetTools
        If Not TechIsTool(m_Technology) Then Exit Sub
        Dim sTools() As String
        ' The tool-tab cleanup command runs here, but not after OnDigitize and not under the
        ' process manager.
        If Not m_InDigitizeShutdown Then
            If Not Connect.AddInApp.InProcessManager Then
                Call ProcessCYBERIOToolVisiblity()
            End If
            m_InDigitizeShutdown = False
        End If
        If m_Technology Is Nothing Then Exit Sub

        If m_TechUtils.IsTool(m_Technology.TechnologyType) Then
            Exit Sub
        End If
        ' Only tool 1 with turret 1 and tool 2 with turret 2 are paired. Tool 3, or a slot whose
        ' turret parameter is absent, falls through to the general list.
        Dim iTurret As Integer = CL_NONE

        If m_Technology.HasClCode(CL_TURRET1_792) AndAlso ClCode = CL_TOOL1_498 Then
            iTurret = CL_TURRET1_792
        End If

        If m_Technology.HasClCode(CL_TURRET2_779) AndAlso ClCode = CL_TOOL2_711 Then iTurret = CL_TURRET2_779
        If iTurret > CL_NONE Then

            ' When GetTurretTools returns Nothing, Tools keeps the host's incoming list.
            sTools = GetTurretTools(iTurret)
            If Not sTools Is Nothing Then
                Tools = sTools

            End If
        Else
            ' The cache is not keyed by ClCode. The first non-turret slot that builds it supplies
            ' the list for later non-turret requests until OnInitializeComplete empties it.
            If Not (m_InternalToolList Is Nothing) AndAlso (m_InternalToolList.Length > 0) Then
                Tools = m_InternalToolList
            Else
                ' Index 0 holds the placeholder, so the user can choose no tool.
                Dim Tolstring(0) As String
                Tolstring(0) = STR_NOTOOL
                Dim nCount As Integer = 1
                Dim oTools As Tools = Connect.AddInApp.espApplication.Document.Tools
                ' Example: incoming ids T1, T2 and T3, where T2 is not in the document and T3
                ' fails IsToolValid. The result is the placeholder followed by T1.
                For Each ToolId As String In Tools
                    Dim oTool As Technology = Nothing
                    Try
                        oTool = oTools.Item(ToolId)
                    Catch ex As Exception
                    End Try
                    If Not oTool Is Nothing Then
                        If m_TechUtils.IsToolValid(oTool, m_Technology, ClCode) Then
                            ' ReDim Preserve grows the array by one for each accepted tool and
                            ' keeps the earlier entries.
                            ReDim Preserve Tolstring(nCount)
                            Tolstring(nCount) = ToolId
                            nCount += 1
                        End If
                    End If
                Next
                Tools = Tolstring
                m_InternalToolList = Tools

            End If
        End If
    End Sub


    ''' <summary>
    ''' Fills the type-of-cut choices from the document's CYBERIO standard. When no standard is set,
    ''' TypeOfCuts keeps what the host passed in.
    ''' </summary>
    Private Sub m_TechUtils_OnGetTypeOfCuts(ByVal pIDispatch As Object, ByRef TypeOfCuts As System.Array) Handles m_TechUtils.OnGetTypeOfCuts
        If Not TechIsTool(m_Technology) Then Exit Sub
        Dim oTechProcessor As New TechnologyProcessor
        Dim oDocumentSettings As New DocumentSettings
        Dim oDocumentStandard As Standard = oDocumentSettings.DocumentStandard
        ' The settings object is disposed once the standard has been read, and the standard object
        ' is used after that.
        oDocumentSettings.Dispose()
        If Not oDocumentStandard Is Nothing Then
            TypeOfCuts = oTechProcessor.GetTypeofCuts(oDocumentStandard)
        End If

    End Sub

    ''' <summary>
    ''' Right-click on one parameter. Its CL code is passed on, so value-to-expression acts on that
    ''' parameter only.
    ''' </summary>
    Private Sub m_TechUtils_OnItemMenu(ByVal pIDispatch As Object, ByVal ClCode As Integer) Handles m_TechUtils.OnItemMenu
        If Not TechIsTool(m_Technology) Then
            Exit Sub
        End If
        SetContextMenuGUI(pIDispatch, ClCode)
    End Sub

    ''' <summary>
    ''' Right-click on the page background. CL_NONE is passed, so value-to-expression walks every
    ''' parameter.
    ''' </summary>
    Private Sub m_TechUtils_OnPageMenu(ByVal pIDispatch As Object) Handles m_TechUtils.OnPageMenu
        If Not TechIsTool(m_Technology) Then
            Exit Sub
        End If
        SetContextMenuGUI(pIDispatch, CL_NONE)
    End Sub


    ''' <summary>
    ''' The properties command appears only in debug mode, and only for non-tool technologies. The
    ''' menu item at position 3 is enabled only when option 36 is licensed, the connection is valid
    ''' and the document has a default technology group. The item at position 4 is enabled only when
    ''' option 13 is licensed, the connection is valid and a CYBERIO step exists for the technology.
    ''' </summary>
    Private Sub SetContextMenuGUI(ByRef pIDispatch As Object, ByVal CLCode As Integer)
        Dim oMenu As EspritMenus.Menu
        Dim hasRecs As Boolean

        ' Late-bound conversion of the host's menu object. The items are added to, and enabled on,
        ' the menu the host then shows.
        oMenu = pIDispatch
        m_CurrentMenuItemCLCode = CLCode
        Dim oDBSettings As New CYBERIOSettings.DataBase
        ' The value-to-expression item is added on every call. The properties item is added only
        ' when the debug setting is on and the technology is not a tool.
        oMenu.Add(espMenuItemType.espMenuItemTypeCommand, m_CmdCYBERIOValueToExpressionCaption, m_CmdCYBERIOValueToExpression)
        ' m_Technology must be set here. Both callers return early through TechIsTool when it is
        ' Nothing.
        If Not m_TechUtils.IsTool(m_Technology.TechnologyType) Then
            If oDBSettings.DebugMode = True Then
                oMenu.Add(espMenuItemType.espMenuItemTypeCommand, m_CmdCYBERIOPropertiesCaption, m_CmdCYBERIOProperties)
            End If
        End If

        hasRecs = False
        ' Each licence check is tested before the database call, so an unlicensed option or
        ' invalid connection skips the lookup.
        If Connect.AddInApp.espApplication.OptionLicensed(36) AndAlso Connect.AddInApp.IsValidConnection Then
            Dim oDefaultTechGroup As DefaultTechGroup = GetDocumentDefaultTechGroup()
            If Not oDefaultTechGroup Is Nothing Then
                hasRecs = True
            End If
        End If

        Dim oDefaultTechStep As EspritMenus.MenuItem

        ' Items are addressed by position in the menu as received plus the items added above. A
        ' change in the number of items ahead of these positions changes which items get enabled.
        oDefaultTechStep = oMenu.Item(3)
        oDefaultTechStep.Enabled = hasRecs
        hasRecs = False
        If Connect.AddInApp.espApplication.OptionLicensed(13) AndAlso Connect.AddInApp.IsValidConnection Then
            Dim oCYBERIOStep As ProcessStep
            ' The item is enabled when a CYBERIO process step exists for the current technology.
            oCYBERIOStep = m_TechProcessor.GetProcessStepFromTechnology(m_Technology)
            If Not oCYBERIOStep Is Nothing Then
                hasRecs = True
            End If
        End If


        Dim oCYBERIOProcessStep As EspritMenus.MenuItem
        oCYBERIOProcessStep = oMenu.Item(4)
        oCYBERIOProcessStep.Enabled = hasRecs
        oMenu = Nothing
    End Sub
#End Region

#Region " Processed "
    ''' <summary>
    ''' Every parameter loaded from a technology file is marked as operator-entered, so the colours
    ''' show it as such. Speed/feed values marked this way also count as operator input for the
    ''' use-CYBERIO flags.
    ''' </summary>
    Private Sub m_TechUtils_AfterOpenTechnologyFile(ByVal Technology As Object) Handles m_TechUtils.AfterOpenTechnologyFile
        If Not CanProcess(Technology) Then Exit Sub

        Dim oParm As Parameter
        ' Each parameter's Source is overwritten in place. The loop variable is then released, as
        ' other loops in this class also do.
        Dim oTech As Technology = Technology
        For Each oParm In oTech
            oParm.Source = espTechItemSourceType.espTechItemSourceOperator
            oParm = Nothing
        Next

        ' Expressions are evaluated after the source change and before SetColors.
        ' ProcessesExpression writes only Value, so the operator source set above is kept for
        ' colouring.
        ProcessTechExpressions(oTech, oTech.Feature)
        m_TechProcessor.SetColors(oTech)
        oTech = Nothing
    End Sub

    ''' <summary>
    ''' The use-CYBERIO flags are refreshed before SetSpeedFeeds. As a result, operator-entered speed or
    ''' feed values switch off recalculation of their group, and the rebuild does not overwrite
    ''' them.
    ''' </summary>
    Private Sub m_TechUtils_OnBeforeRebuild(ByVal Technology As Object) Handles m_TechUtils.OnBeforeRebuild
        If Not CanProcess(Technology) Then Exit Sub
        Dim oTech As Technology = Technology
        If Not Tooling.IsTool(oTech.TechnologyType) Then
            SetSpeedFeedCalculation(Technology)
            SetSpeedFeeds(oTech)
        End If


        ' Tool data is copied after the speed/feed pass, so UTechno receives the tool behind the
        ' id now held in slot 1.
        If Not Tooling.IsTool(oTech.TechnologyType) Then
            If oTech.HasClCode(CL_TOOL1_498) Then
                SetToolUtechnoValues(CStr(oTech.Item(CStr(CL_TOOL1_498)).Value))
            End If
        End If
        m_TechProcessor.SetColors(oTech)
        oTech = Nothing
    End Sub

    ''' <summary>
    ''' Only the expression-builder button is switched on. The icon and custom flags keep whatever
    ''' the host passed.
    ''' </summary>
    Private Sub m_TechUtils_OnConfig(ByVal RetrieveData As Boolean, ByRef pShowIcon As Boolean, ByRef pShowCustom As Boolean, ByRef pShowExprBuilderBtn As Boolean) Handles m_TechUtils.OnConfig
        If Not TechIsTool(m_Technology) Then Exit Sub
        pShowExprBuilderBtn = True
    End Sub

    ''' <summary>
    ''' Sets the flag that blocks the tool-tab cleanup. It stays set until a shutdown with result
    ''' code 1 clears it in either OnShutdown handler.
    ''' </summary>
    Private Sub m_Technology_OnDigitize(ByVal ClCode As Integer) Handles m_Technology.OnDigitize
        m_InDigitizeShutdown = True
    End Sub

    ''' <summary>
    ''' Recalculates speeds and feeds after the host reports a feed/speed-relevant change, but only
    ''' outside loading. Example: the type of cut was empty when editing began. The first event for
    ''' that code clears m_bBadMaterial and returns, and a later event recalculates.
    ''' </summary>
    Private Sub m_Technology_OnFeedSpeed(ByVal ClCode As Integer, ByVal byUser As Boolean, ByVal TechEditType As espTechEditType) Handles m_Technology.OnFeedSpeed
        If m_InInitialize Then Exit Sub
        If Not m_InGetDefaults Then
            If m_InEditLoad Then
                Exit Sub
            End If
            ' The check is tied to the type-of-cut code. Events for other codes recalculate even
            ' while m_bBadMaterial is True.
            If ClCode = CL_TYPE_OF_CUT_432 And m_bBadMaterial Then
                m_bBadMaterial = False
                Exit Sub
            End If
            If Not m_TechUtils.IsTool(m_Technology.TechnologyType) Then
                SetSpeedFeeds(m_Technology)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Prepares an existing technology for editing. Both load flags are set. m_InEditLoad is
    ''' cleared at the end of this method, while m_InInitialize stays set until
    ''' OnInitializeComplete.
    ''' </summary>
    Private Sub m_TechUtils_OnEdit(ByVal Technology As Object, ByVal TechEditType As espTechEditType, ByRef Override As Boolean, ByRef ResultCode As Integer) Handles m_TechUtils.OnEdit
        If Not CanProcess(Technology) Then Exit Sub
        Dim oOpFeature As Esprit.GraphicObject

        ' These are set before m_Technology is reassigned, because the reassignment subscribes
        ' this class to the new technology's events and the writes below must not run OnModify's
        ' work.
        m_InInitialize = True
        m_InEditLoad = True
        If Not m_Technology Is Nothing Then m_Technology = Nothing
        m_Technology = Technology
        oOpFeature = GetTechnologyFeature(m_Technology)
        m_bBadMaterial = False
        ' Only an exact empty-string value counts here. Any other text, including the placeholder,
        ' leaves m_bBadMaterial False.
        If m_Technology.HasClCode(CL_TYPE_OF_CUT_432) Then
            If m_Technology.Item(CStr(CL_TYPE_OF_CUT_432)).Value.Equals(CObj("")) Then
                m_bBadMaterial = True
            End If
        End If

        ' The order of calls matters. Machine setup values go first, then tool data (under the
        ' process manager only), then the technology itself, and DoDefaults runs last on that
        ' combined state.
        Call SetMachineSetUpUtechnoValues()
        If Connect.AddInApp.InProcessManager Then
            If Not Tooling.IsTool(m_Technology.TechnologyType) Then
                If m_Technology.HasClCode(CL_TOOL1_498) Then
                    SetToolUtechnoValues(CStr(m_Technology.Item(CStr(CL_TOOL1_498)).Value))
                End If
            End If
        End If
        ' The whole technology is handed to UTechno after the single values above, and DoDefaults
        ' then runs on it.
        SetUTechnoValues(m_Technology)

        m_TechUtils.UTechno.DoDefaults(True)
        If Not m_OriginalTechnology Is Nothing Then m_OriginalTechnology = Nothing
        ' The snapshot is taken after UTechno defaults have run, so a reset returns parameters to
        ' their state at the start of this edit.
        m_OriginalTechnology = m_Technology.Duplicate

        If Not oOpFeature Is Nothing Then oOpFeature = Nothing

        ' A colouring error is shown in a message box instead of stopping the handler, so
        ' m_InEditLoad is still cleared below.
        Try
            m_TechProcessor.SetColors(m_Technology)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try

        m_InEditLoad = False
    End Sub

    ''' <summary>
    ''' Pushes machine setup values into UTechno for the two multi-axis mill machining modes. Every
    ''' other machining mode pushes nothing.
    ''' </summary>
    Private Sub SetMachineSetUpUtechnoValues()
        Select Case Connect.AddInApp.espApplication.Document.MachiningMode
            Case espMachiningMode.espMillMultiAxis, espMachiningMode.espMillMultiFullFunctional
                Dim oMachineSetup As MillMachineSetup = Connect.AddInApp.espApplication.Document.MillMachineSetup
                ' Each numeric key is a UTechno CL code, paired with the MillMachineSetup property
                ' whose value it receives.
                m_TechUtils.UTechno.Values(155) = oMachineSetup.ProgramNumber
                m_TechUtils.UTechno.Values(462) = oMachineSetup.ProgramName
                m_TechUtils.UTechno.Values(141) = oMachineSetup.NCOutputUnit
                m_TechUtils.UTechno.Values(142) = oMachineSetup.CoordinateMode
                m_TechUtils.UTechno.Values(152) = oMachineSetup.StartPositionX
                m_TechUtils.UTechno.Values(153) = oMachineSetup.StartPositionY
                m_TechUtils.UTechno.Values(154) = oMachineSetup.StartPositionZ
                m_TechUtils.UTechno.Values(459) = oMachineSetup.StartAngleAxis1
                m_TechUtils.UTechno.Values(460) = oMachineSetup.StartAngleAxis2
                m_TechUtils.UTechno.Values(525) = oMachineSetup.CoordinateSystem
                m_TechUtils.UTechno.Values(760) = oMachineSetup.OptimizeToolpath
                m_TechUtils.UTechno.Values(1355) = oMachineSetup.ToolHolder
                m_TechUtils.UTechno.Values(1380) = oMachineSetup.NCOffsetSimulation
                oMachineSetup = Nothing
        End Select
    End Sub

    ''' <summary>
    ''' Opens the expression editor on the current expression. An empty result, for example after
    ''' cancelling, leaves Expr unchanged.
    ''' </summary>
    Private Sub m_TechUtils_OnExpressionBuilder(ByVal ClCode As Integer, ByRef Expr As String) Handles m_TechUtils.OnExpressionBuilder
        If Not TechIsTool(m_Technology) Then Exit Sub
        Dim oExprBuilder As New ExpressionBuilder
        Dim sEdidtedExpr As String = oExprBuilder.EditExpression(Expr)
        If sEdidtedExpr <> "" Then Expr = sEdidtedExpr
        oExprBuilder = Nothing
    End Sub

    Private Sub m_TechUtils_OnExpressionDebug(ByVal ClCode As Integer, ByRef Expr As String) Handles m_TechUtils.OnExpressionDebug
        If Not TechIsTool(m_Technology) Then Exit Sub
        ' Expressions longer than 250 characters are rejected, the same limit that OnExpression
        ' applies. An empty expression is rejected next.
        If Expr.Length > 250 Then
            MessageBox.Show(My.Resources.String1, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        If Expr = "" Then
            MessageBox.Show(My.Resources.String2, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Dim oDebugString As New StringBuilder
        Dim oExprException As String = ""
        Dim oFeature As Object
        Dim sFeature As String
        ' The feature key is only used in the report. The evaluation below gets the feature object
        ' itself, or Nothing.
        oFeature = GetTechnologyFeature(m_Technology)
        If oFeature Is Nothing Then
            sFeature = "Nothing"
        Else
            Dim oOpFeature As GraphicObject = CType(oFeature, GraphicObject)
            sFeature = "Feature (" & oOpFeature.Key & ")"
            oOpFeature = Nothing
        End If

        oDebugString.AppendLine(My.Resources.String3 & " " & m_Technology.Name)
        oDebugString.AppendLine(My.Resources.String4 & " " & m_Technology.Item(CStr(ClCode)).Caption & " (CL:" & ClCode & ")")
        oDebugString.AppendLine()
        oDebugString.AppendLine(My.Resources.String5 & " = " & sFeature)
        oDebugString.AppendLine()

        ' Evaluates the given text against the parameter without writing it. Any exception text
        ' from the evaluator goes into oExprException, which the dialog shows next to the report.
        Dim oExprResult As Object = Connect.AddInApp.ExpressionEvaluator.ProcessExpression(m_Technology, m_Technology.Item(CStr(ClCode)), oFeature, False, Expr, oExprException)
        If Not oExprResult Is Nothing Then
            oDebugString.AppendLine(My.Resources.String6 & " = " & oExprResult.ToString)
        Else
            oDebugString.AppendLine(My.Resources.String6 & " = " & My.Resources.String7)
        End If

        If Not oFeature Is Nothing Then
            oFeature = Nothing
        End If
        ' The dialog is modal and is disposed as soon as it closes. Nothing in the technology
        ' changes.
        Dim oExpressionFrm As New frmExpressionDebug(oDebugString.ToString, oExprException, Expr)
        oExpressionFrm.ShowDialog()
        oExpressionFrm.Dispose()
        If Not oFeature Is Nothing Then
            oFeature = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Fills the cutter material choices from the document's CYBERIO standard. When no standard is
    ''' set, Materials keeps what the host passed in.
    ''' </summary>
    Private Sub m_TechUtils_OnGetMaterials(ByVal pIDispatch As Object, ByRef Materials As System.Array) Handles m_TechUtils.OnGetMaterials
        If Not TechIsTool(m_Technology) Then Exit Sub
        Dim oTechProcessor As New TechnologyProcessor
        Dim oDocumentSettings As New DocumentSettings
        Dim oDocumentStandard As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Standard = oDocumentSettings.DocumentStandard
        oDocumentSettings.Dispose()
        If Not oDocumentStandard Is Nothing Then
            Materials = oTechProcessor.GetCutterMaterials(oDocumentStandard)
        End If

    End Sub

#End Region

#End Region


#End Region

#Region " Public methods "

    ''' <summary>
    ''' Entry point for callers outside the host's event flow. The process-manager flag is set
    ''' first, so CanProcess passes for any technology and OnGetDefaults takes its process-manager
    ''' layering.
    ''' </summary>
    Public Sub SetTechnology(ByRef Tech As Technology, ByRef Feature As Esprit.GraphicObject, ByRef ProcessManagerEdit As Boolean)

        ' The flag stays as set after this call and also affects later events, such as OnGetTools
        ' and graphics creation.
        Connect.AddInApp.InProcessManager = ProcessManagerEdit

        ' The feature is attached before defaults are layered, so expressions evaluated there can
        ' use it.
        Tech.Feature = Feature

        ' The defaults handler is called directly with the same steps as when the host raises
        ' OnGetDefaults.
        m_TechUtils_OnGetDefaults(Tech)
    End Sub
    ''' <summary>
    ''' Runs the host's tool-tab cleanup command unless an OnDigitize is pending. It is called from
    ''' OnGetTools and from graphics creation.
    ''' </summary>
    Public Sub ProcessCYBERIOToolVisiblity()
        If Not m_InDigitizeShutdown Then
            ' The command is run by its registered name through RunCommand.
            Connect.AddInApp.espApplication.RunCommand("CMD_ToolTab_CleanUpKBTools")
            m_InDigitizeShutdown = False
        End If
    End Sub
    Private Function EndProfile(ByVal Procedure As String, ByVal StartTime As TimeSpan) As String
        Dim seconds As String
        Dim milli As TimeSpan = DateTime.Now.TimeOfDay
        seconds = milli.Subtract(StartTime).ToString
        IxriRia.Registry.SetRegValue(IxriRia.Registry.RootNode.CurrentUser, "Software\CallaNia\esprit\ExtensionSettings\CYBERIOExtension", Procedure, seconds)
        Return seconds
    End Function
#End Region

#Region " Private methods "

#Region " Processed "


    ''' <summary>
    ''' Defaults are layered, and each later source overwrites what the earlier ones set. If a
    ''' custom defaults file exists, only that file is used. Under the process manager the order is:
    ''' ESPRIT file defaults, last user settings, CYBERIO default step, then CYBERIO process step. Otherwise
    ''' it is file defaults, then the CYBERIO default step, then last user settings. In that last case
    ''' the last user settings are skipped only when the CYBERIO defaults reported a custom set and
    ''' LoadLastUserSettings is off.
    ''' </summary>
    Private Sub m_TechUtils_OnGetDefaults(Technology As Object) Handles m_TechUtils.OnGetDefaults

        If Not CanProcess(Technology) Then Exit Sub
        m_InInitialize = True
        ' Settings are reloaded first, because the non-process-manager branch reads
        ' LoadLastUserSettings below.
        m_CYBERIOSettings.Reload()

        Dim bIsCustomSet As Boolean

        m_Technology = Technology

        m_InGetDefaults = True
        m_bBadMaterial = False

        If m_Technology.HasClCode(CL_TYPE_OF_CUT_432) Then
            If m_Technology.Item(CStr(CL_TYPE_OF_CUT_432)).Value.Equals(CObj("")) Then
                m_bBadMaterial = True
            End If
        End If
        ' Tells the utility which technology is being edited before the defaults are applied to
        ' it.
        m_TechUtils.CurrentEditTechnology = CType(Technology, ITechnology)
        Dim sCustomDefaultFile As String = GetCustomFile()
        ' GetCustomFile returns a path only when the file exists. The layered path is taken
        ' whenever there is no usable custom file.
        If Not File.Exists(sCustomDefaultFile) Then
            If Connect.AddInApp.InProcessManager Then

                ' Each call overwrites parameters set by the calls before it, so the process step
                ' applied last wins.
                Call m_TechProcessor.SetTechnologyFromESPRITFileDefaults(m_Technology, GetDBespUnit())
                Call m_TechProcessor.SetTechnologyLastUserFileDefaults(m_Technology)
                Dim oCYBERIODefautls = GetDocumentDefaultTechStep(m_Technology)
                If Not oCYBERIODefautls Is Nothing Then
                    Call m_TechProcessor.SetTechnologyFromCYBERIODefaults(m_Technology, oCYBERIODefautls)
                End If
                Call m_TechProcessor.SetTechnologyFromCYBERIOStep(m_Technology)

                ' Tool IDs that came from stored defaults but are not in the current document are
                ' replaced by the placeholder, so no parameter refers to a tool that cannot be
                ' loaded. The CYBERIO step is then applied once more after this substitution.
                If m_Technology.HasClCode(CL_TOOL1_498) Then
                    If Not ToolExistsInEsprit(CStr(m_Technology.Item(CStr(CL_TOOL1_498)).Value)) Then
                        m_Technology.Item(CStr(CL_TOOL1_498)).Value = STR_NOTOOL
                    End If
                End If
                If m_Technology.HasClCode(CL_TOOL2_711) Then
                    If Not ToolExistsInEsprit(CStr(m_Technology.Item(CStr(CL_TOOL2_711)).Value)) Then
                        m_Technology.Item(CStr(CL_TOOL2_711)).Value = STR_NOTOOL
                    End If
                End If
                If m_Technology.HasClCode(CL_TOOL3_1707) Then
                    If Not ToolExistsInEsprit(CStr(m_Technology.Item(CStr(CL_TOOL3_1707)).Value)) Then
                        m_Technology.Item(CStr(CL_TOOL3_1707)).Value = STR_NOTOOL
                    End If
                End If
                ' The process step is applied a second time after the tool ids have been checked.
                Call m_TechProcessor.SetTechnologyFromCYBERIOStep(m_Technology)
            Else
                Call m_TechProcessor.SetTechnologyFromESPRITFileDefaults(m_Technology, GetDBespUnit())

                ' SetTechnologyFromCYBERIODefaults reports whether the defaults were a custom set.
                ' That result decides the last-user step below, and it stays False when the
                ' document has no default step.
                Dim oCYBERIODefautls = GetDocumentDefaultTechStep(m_Technology)
                If Not oCYBERIODefautls Is Nothing Then
                    bIsCustomSet = m_TechProcessor.SetTechnologyFromCYBERIODefaults(m_Technology, oCYBERIODefautls)
                End If

                ' Example: custom set reported and LoadLastUserSettings off, so the CYBERIO
                ' defaults stay as the last layer. No custom set, so last user settings are
                ' applied over the defaults.
                If bIsCustomSet Then
                    If m_CYBERIOSettings.UserTechnology.LoadLastUserSettings Then
                        Call m_TechProcessor.SetTechnologyLastUserFileDefaults(m_Technology)
                    End If
                Else
                    Call m_TechProcessor.SetTechnologyLastUserFileDefaults(m_Technology)

                End If
            End If
        Else
            ' Values read from the custom file carry the CustomFile source. OnModify later
            ' recolours items with that source.
            Call m_TechProcessor.SetTechnologyFromFile(m_Technology, sCustomDefaultFile, espTechItemSourceType.espTechItemSourceCustomFile)

        End If
        ' Machine setup values are pushed to UTechno on every defaults path, including the
        ' custom-file path.
        Call SetMachineSetUpUtechnoValues()

        ' This calls the evaluator's own ProcessTechExpressions with no feature, not the method of
        ' this class.
        Connect.AddInApp.ExpressionEvaluator.ProcessTechExpressions(m_Technology, Nothing)

        ' Parameter 613 receives the technology name when its value is an empty string. Any other
        ' value is kept.
        If m_Technology.HasClCode(613) Then
            If m_Technology.Item("613").Value.Equals("") Then
                m_Technology.Item("613").Value = m_Technology.Name
            End If

        End If

        ' m_InGetDefaults is cleared here, but m_InInitialize stays True until
        ' OnInitializeComplete. The speed/feed writes below therefore still do not reach the work
        ' in OnModify or OnFeedSpeed.
        m_InGetDefaults = False
        If Not m_TechUtils.IsTool(m_Technology.TechnologyType) Then
            SetSpeedFeedCalculation(m_Technology)
            SetSpeedFeeds(m_Technology)
        End If

        ' The flags are refreshed before the calculation, so speed/feed values loaded with an
        ' operator source switch their group off and are not overwritten.
        If Not Tooling.IsTool(m_Technology.TechnologyType) Then
            If m_Technology.HasClCode(CL_TOOL1_498) Then
                SetToolUtechnoValues(CStr(m_Technology.Item(CStr(CL_TOOL1_498)).Value))
            End If
        End If

        SetUTechnoValues(m_Technology)

        m_TechUtils.UTechno.DoDefaults(False)
        Try
            m_TechProcessor.SetColors(m_Technology)
        Catch ex As Exception
            MsgBox(ex.Message)
        End Try
    End Sub
    ''' <summary>
    ''' Reads the CustomDefaultsFile custom property of m_Technology, so m_Technology must be set
    ''' first. The path is returned only when that file exists, and an empty string otherwise.
    ''' </summary>
    Private Function GetCustomFile() As String
        Dim oSpeedFeeds As New CYBERIOSettings.SpeedFeeds
        Dim sCustomFile As String = ""
        ' The property name is matched without regard to case.
        Dim oCustomProp As CustomProperty = GetCustomProperty("CustomDefaultsFile")
        Dim sFile As String = ""
        If Not oCustomProp Is Nothing Then
            sCustomFile = CStr(oCustomProp.Value)
            If File.Exists(sCustomFile) Then
                sFile = sCustomFile
            End If
        End If
        Return sFile
    End Function

    ''' <summary>
    ''' Scans the custom properties of m_Technology from index 1 and returns the first one whose
    ''' name matches, compared in lower case. It returns Nothing when none match.
    ''' </summary>
    Private Function GetCustomProperty(ByVal Name As String) As CustomProperty
        Dim Props As CustomProperties
        Props = m_Technology.CustomProperties
        For CProp As Integer = 1 To Props.Count
            Dim oProp As CustomProperty = Props.Item(CProp)
            If LCase(oProp.Name).Equals(LCase(Name)) Then
                Return oProp
            End If
            oProp = Nothing
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Only result code 1 releases the current technology and UTechno's reference. Any other code
    ''' leaves both in place for the next event.
    ''' </summary>
    Private Sub m_TechUtils_OnShutdown(ByVal Technology As Object, ByVal ResultCode As Integer) Handles m_TechUtils.OnShutdown

        If Not CanProcess(Technology) Then Exit Sub
        ' The check runs after CanProcess, so a tool technology's shutdown changes nothing here.
        If ResultCode <> 1 Then Exit Sub
        m_InDigitizeShutdown = False
        m_TechUtils.UTechno.Technology = Nothing
        If Not m_Technology Is Nothing Then m_Technology = Nothing

    End Sub
#End Region

#Region " Technology News "
    ''' <summary>
    ''' Picks a tool from the CYBERIO database for the slot the event names. Without a valid data
    ''' connection only an information message is shown.
    ''' </summary>
    Private Sub m_Technology_OnSetTool(ByVal ClCode As Integer) Handles m_Technology.OnSetTool

        If DataConnection.IsValidConnection Then
            m_CurrentToolCLCode = ClCode
            SelectKBTool()
        Else
            MessageBox.Show(My.Resources.String18, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
        End If
        ' SelectKBTool may call OnModify directly. The reset here clears the re-entry marker
        ' whichever path it took.
        m_PreviousOnModifyCLCode = 0
    End Sub

    ''' <summary>
    ''' Returns the tool technology for the id in the named slot. Any failure to reach Tools or to
    ''' find the id leaves pToolTechnology as the host passed it.
    ''' </summary>
    Private Sub m_Technology_OnGetTool(ByVal ClCode As Integer, ByRef pToolTechnology As ITechnology) Handles m_Technology.OnGetTool
        If Not m_Technology.HasClCode(ClCode) Then Exit Sub

        Dim oTools As Tools = Nothing
        Dim oTechnology As Technology
        ' The slot's value is used as the key into Document.Tools.
        Dim sToolId As String = CStr(m_Technology.Item(CStr(ClCode)).Value)
        Try
            oTools = Connect.AddInApp.espApplication.Document.Tools
        Catch ex As Exception
        End Try
        oTechnology = Nothing
        If Not oTools Is Nothing Then
            Try
                oTechnology = oTools.Item(sToolId)
            Catch ex As Exception
            End Try
        End If

        If Not oTechnology Is Nothing Then
            pToolTechnology = oTechnology
        End If
    End Sub

    ''' <summary>
    ''' Saves the current technology as the last-user settings file when the result code is 1.
    ''' OnGetDefaults reads that file back through SetTechnologyLastUserFileDefaults.
    ''' </summary>
    Private Sub m_Technology_OnShutdown(ByVal ResultCode As Integer) Handles m_Technology.OnShutdown
        If ResultCode <> 1 Then Exit Sub
        m_InDigitizeShutdown = False
        Dim oTechProcessor As TechnologyProcessor = m_TechProcessor
        Dim oTech As Object = m_Technology
        oTechProcessor.SaveLastUserSettingsTechnologyFile(oTech)

    End Sub

    ''' <summary>
    ''' Handles text typed into a parameter or its expression. Setting bHandled tells the host the
    ''' value was written here, and bCancel rejects the edit. Locked parameters and the loading
    ''' phase are left to the host.
    ''' </summary>
    Private Sub m_Technology_OnExpression(ByVal ClCode As Integer, ByVal EditMode As espTechEditType, ByVal bFromPropertiesDlg As Boolean, ByVal CurrentValue As Object, ByVal CurrentExpr As String, ByVal NewExpr As String, ByRef bHandled As Boolean, ByRef bCancel As Boolean) Handles m_Technology.OnExpression
        If m_InInitialize Then Exit Sub
        If m_Technology.Item(CStr(ClCode)).InternalLocked Then Exit Sub
        Dim oValue As Object


        ' When expressions are not processed on edit, the typed text is stored as the value
        ' without evaluation. The expression is cleared unless the edit came from the properties
        ' dialog.
        If Not m_Technology.ProcessExpressionOnEdit Then

            m_Technology.Item(CStr(ClCode)).Value = NewExpr
            If Not bFromPropertiesDlg Then
                m_Technology.Item(CStr(ClCode)).Expression = ""
            End If

            m_Technology.Item(CStr(ClCode)).Source = espTechItemSourceType.espTechItemSourceOperator
            m_TechProcessor.SetColors(m_Technology.Item(CStr(ClCode)))
            bHandled = True
            Exit Sub
        End If


        ' The custom text code is left to the host, because bHandled stays False.
        If ClCode = CL_CUSTOM_TEXT_513 Then Exit Sub
        oValue = Nothing
        ' Outside the properties dialog a leading equals sign marks an expression. Typing 12.5
        ' stores the text as an operator value, and typing =X evaluates X.
        If Not bFromPropertiesDlg Then
            If Mid(NewExpr, 1, 1) <> "=" Then
                m_Technology.Item(CStr(ClCode)).Expression = ""
                m_Technology.Item(CStr(ClCode)).Source = espTechItemSourceType.espTechItemSourceOperator
                m_Technology.Item(CStr(ClCode)).Value = NewExpr
                m_TechProcessor.SetColors(m_Technology.Item(CStr(ClCode)))
                m_TechUtils.UTechno.Values(ClCode) = m_Technology.Item(CStr(ClCode)).Value
                m_TechUtils.UTechno.DoModify(ClCode)
                bHandled = True
                Exit Sub
            Else
                ' The equals sign is stripped before the length check, so a 251-character entry
                ' that starts with it passes as 250 characters.
                NewExpr = Mid(NewExpr, 2)
            End If
        End If

        If Len(NewExpr) > 250 Then
            MessageBox.Show(My.Resources.String1, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            bCancel = True
            Exit Sub
        End If
        Dim oFeature As Object = GetTechnologyFeature(m_Technology)
        ' String.Equals with an object argument is True only for a String with the same text. A
        ' numeric CurrentValue therefore never matches.
        If Not NewExpr.Equals("") AndAlso Not NewExpr.Equals(CurrentValue) Then

            Select Case VarType(NewExpr)
                Case VariantType.Double, VariantType.Integer, VariantType.Single, VariantType.Long, VariantType.Byte, VariantType.Boolean
                    m_Technology.Item(CStr(ClCode)).Expression = NewExpr
                    m_Technology.Item(CStr(ClCode)).Value = NewExpr
                    m_TechUtils.UTechno.Values(ClCode) = m_Technology.Item(CStr(ClCode)).Value
                    m_TechUtils.UTechno.DoModify(ClCode)
                    bHandled = True
                ' The expression is stored before evaluation, because the evaluator reads it from
                ' the parameter. A thrown error or a Nothing result is treated as an empty string.
                Case VariantType.String
                    m_Technology.Item(CStr(ClCode)).Expression = NewExpr
                    Try
                        oValue = Connect.AddInApp.ExpressionEvaluator.ProcessExpression(m_Technology, m_Technology.Item(CStr(ClCode)), oFeature, False)
                    Catch ex As Exception
                        oValue = ""
                    End Try

                    If oValue Is Nothing Then oValue = ""
                    If oValue.Equals("") Then
                        ' An empty result prompts only in the properties dialog. Yes restores the
                        ' previous expression and value, and No cancels. Elsewhere the new
                        ' expression stays with the old value.
                        If bFromPropertiesDlg Then

                            Dim Result As DialogResult = MessageBox.Show(My.Resources.String8 & vbCrLf & _
                             vbCrLf & My.Resources.String9, Connect.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Error)
                            If Result = DialogResult.Yes Then
                                m_Technology.Item(CStr(ClCode)).Expression = CurrentExpr
                                m_Technology.Item(CStr(ClCode)).Value = CurrentValue
                            Else
                                bCancel = True
                            End If
                        End If
                    Else
                        ' For tool slots the evaluated id is first added to the combo entries, so
                        ' the combo can hold it as its value.
                        Select Case ClCode
                            Case CL_TOOL1_498, CL_TOOL2_711, CL_TOOL3_1707
                                m_Technology.AddComboString(CStr(ClCode), CStr(oValue))
                        End Select
                        ' A successful write also marks the parameter as operator-entered,
                        ' recolours it and passes the value to UTechno with DoModify.
                        Try
                            m_Technology.Item(CStr(ClCode)).Value = oValue
                            m_Technology.Item(CStr(ClCode)).Source = espTechItemSourceType.espTechItemSourceOperator
                            m_TechProcessor.SetColors(m_Technology.Item(CStr(ClCode)))
                            m_TechUtils.UTechno.Values(ClCode) = m_Technology.Item(CStr(ClCode)).Value
                            m_TechUtils.UTechno.DoModify(ClCode)
                        Catch ex As Exception
                            ' When the write fails, the previous value and expression are restored
                            ' and the method exits with bHandled still False.
                            m_Technology.Item(CStr(ClCode)).Value = CurrentValue
                            m_Technology.Item(CStr(ClCode)).Expression = CurrentExpr
                            Exit Sub
                        End Try

                    End If
                    bHandled = True
            End Select

        Else
            ' Reached when the new text is empty or equals the current value. The two EDM special
            ' codes store the expression with an empty value and mark the edit handled.
            Select Case ClCode
                Case 601, 602
                    m_Technology.Item(CStr(ClCode)).Expression = NewExpr
                    m_Technology.Item(CStr(ClCode)).Value = ""
                    bHandled = True
                Case Else
                    ' Other codes only take the expression text. bHandled stays False, so the host
                    ' goes on with its own handling.
                    m_Technology.Item(CStr(ClCode)).Expression = NewExpr
            End Select
        End If


    End Sub

    Private Sub m_Technology_OnModify(ByVal ClCode As Integer, ByVal byUser As Boolean, ByVal TechEditType As espTechEditType) Handles m_Technology.OnModify
        If m_DisableOnModify Then Exit Sub

        If m_InInitialize Then Exit Sub

        ' This handler writes to the same parameter it was called for (the CYBERIO default formatting
        ' below, for example), which raises OnModify again with byUser False.
        ' m_PreviousOnModifyCLCode is set before that write and reset to 0 only at the end, so the
        ' nested call for the same code returns here instead of handling the parameter a second
        ' time.
        If byUser = False Then
            If m_PreviousOnModifyCLCode = ClCode Then Exit Sub

        End If
        m_PreviousOnModifyCLCode = ClCode
        ' Neither the defaults pass nor an edit load runs the rest of this handler.
        If Not m_InGetDefaults Then
            If m_InEditLoad Then
                Exit Sub
            End If

            Dim bSetToolTurret As Boolean
            bSetToolTurret = False
            ' With two turrets, changing one turret rebuilds its own slot's combo and resets the
            ' other slot. Example: turret 1 changes, so tool 1's combo gets turret-1 tools and
            ' tool 2 becomes the placeholder with no expression.
            If m_Technology.HasClCode(CL_TURRET1_792) AndAlso m_Technology.HasClCode(CL_TURRET2_779) Then
                Dim sTurretTools() As String
                Select Case ClCode
                    Case CL_TURRET1_792, CL_TURRET2_779
                        sTurretTools = GetTurretTools(ClCode)

                        If ClCode = CL_TURRET1_792 Then
                            If m_Technology.HasClCode(CL_TOOL1_498) Then
                                m_Technology.SetComboStrings(CStr(CL_TOOL1_498), sTurretTools)
                                bSetToolTurret = True
                            End If
                            If m_Technology.HasClCode(CL_TOOL2_711) Then
                                m_Technology.Item(CStr(CL_TOOL2_711)).Value = STR_NOTOOL
                                m_Technology.Item(CStr(CL_TOOL2_711)).Expression = ""
                            End If
                        ElseIf ClCode = CL_TURRET2_779 Then
                            If m_Technology.HasClCode(CL_TOOL2_711) Then
                                m_Technology.SetComboStrings(CStr(CL_TOOL2_711), sTurretTools)
                                bSetToolTurret = True
                            End If
                            If m_Technology.HasClCode(CL_TOOL1_498) Then
                                m_Technology.Item(CStr(CL_TOOL1_498)).Value = STR_NOTOOL
                                m_Technology.Item(CStr(CL_TOOL1_498)).Expression = ""
                            End If
                        End If
                End Select

            End If
            ' With one turret, all three present slots get the same turret list, and no slot value
            ' is reset.
            If m_Technology.HasClCode(CL_TURRET1_792) And Not m_Technology.HasClCode(CL_TURRET2_779) Then
                Dim sTurretTools() As String
                Select Case ClCode
                    Case CL_TURRET1_792
                        sTurretTools = GetTurretTools(ClCode)
                        If m_Technology.HasClCode(CL_TOOL1_498) Then
                            m_Technology.SetComboStrings(CStr(CL_TOOL1_498), sTurretTools)
                            bSetToolTurret = True
                        End If
                        If m_Technology.HasClCode(CL_TOOL2_711) Then
                            m_Technology.SetComboStrings(CStr(CL_TOOL2_711), sTurretTools)
                            bSetToolTurret = True
                        End If

                        If m_Technology.HasClCode(CL_TOOL3_1707) Then
                            m_Technology.SetComboStrings(CStr(CL_TOOL3_1707), sTurretTools)
                            bSetToolTurret = True
                        End If
                End Select
            End If


            ' The placeholder is dropped from a slot's combo once the user picks a real tool
            ' there. This is skipped when the combo was just rebuilt from a turret list, and any
            ' error from the removal is ignored.
            If byUser Then
                If Not bSetToolTurret Then
                    Select Case ClCode
                        Case CL_TOOL1_498, CL_TOOL2_711, CL_TOOL3_1707
                            If CStr(m_Technology.Item(CStr(ClCode)).Value) <> STR_NOTOOL Then
                                Try
                                    m_Technology.RemoveComboString(CStr(ClCode), STR_NOTOOL)
                                Catch ex As Exception
                                End Try
                            End If
                    End Select
                End If
            End If

            ' A tool-slot pick copies the tool's data into UTechno. With on-edit processing on, it
            ' re-evaluates only the expressions that mention that slot.
            If byUser Then
                Select Case ClCode
                    Case CL_TOOL1_498, CL_TOOL2_711, CL_TOOL3_1707
                        If Not m_TechUtils.IsTool(m_Technology.TechnologyType) Then
                            SetToolUtechnoValues(CStr(m_Technology.Item(CStr(ClCode)).Value))
                            ' The slot code is passed as a filter, so ProcessTechExpressions
                            ' evaluates only expressions containing tool1, tool2 or tool3 as text.
                            If m_Technology.ProcessExpressionOnEdit = True Then
                                ProcessTechExpressions(m_Technology, Nothing, ClCode)

                            End If

                        End If
                End Select
                ' The source is set to operator before SetSpeedFeedCalculation runs below. That
                ' way the use-CYBERIO flag for the edited speed/feed group sees this edit and turns
                ' off, and the CYBERIO calculation no longer overwrites the value the user typed.
                m_Technology.Item(CStr(ClCode)).Source = espTechItemSourceType.espTechItemSourceOperator
                m_TechProcessor.SetColors(m_Technology.Item(CStr(ClCode)))
                ' Only edits of the eighteen speed/feed codes refresh the three use flags. Other
                ' edits leave the flags alone.
                Select Case ClCode
                    Case CL_SF_RPM_194, CL_SF_SPEED_SPM_418, CL_SF_XYFEEDRATE_PM_191, CL_SF_XYFEEDRATE_PT_416, _
                         CL_SF_ZFEEDRATE_PM_192, CL_SF_ZFEEDRATE_PT_417, _
                         CL_SF_SPEED_SPM_FINISH_541, CL_SF_RPM_FINISH_540, CL_SF_XYFEEDRATE_PM_FINISH_538, _
                           CL_SF_XYFEEDRATE_PT_FINISH_539, CL_SF_ZFEEDRATE_PM_FINISH_542, CL_SF_ZFEEDRATE_PT_FINISH_543 _
                           , CL_SF_RPM_FLOOR_1709, CL_SF_SPEED_SPM_FLOOR_1713, CL_SF_XYFEEDRATE_PM_FLOOR_1708 _
                           , CL_SF_XYFEEDRATE_PT_FLOOR_1712, CL_SF_ZFEEDRATE_PM_FLOOR_1710, CL_SF_ZFEEDRATE_PT_FLOOR_1714
                        SetSpeedFeedCalculation(m_Technology)
                End Select
                ' UTechno receives the final value only after the source and flag updates above.
                m_TechUtils.UTechno.Values(ClCode) = m_Technology.Item(CStr(ClCode)).Value
                m_TechUtils.UTechno.DoModify(ClCode)
            Else
                ' Non-user changes are only normalised by source. Numeric CYBERIO defaults become
                ' six-decimal text with a dot separator and lose their expression. String CYBERIO
                ' defaults get their value copied into the expression.
                Select Case m_Technology.Item(CStr(ClCode)).Source

                    Case espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                        Dim sFormat As String
                        Select Case VarType(m_Technology.Item(CStr(ClCode)).Value)
                            Case VariantType.Double, VariantType.Integer, VariantType.Single, VariantType.Long, VariantType.Byte, VariantType.Boolean
                                ' Example: a numeric default of 0.25 becomes the string 0.250000
                                ' and its expression is cleared. This write raises OnModify again,
                                ' which the re-entry check stops.
                                sFormat = Format(m_Technology.Item(CStr(ClCode)).Value, STR_DECIMALFORMAT)
                                m_Technology.Item(CStr(ClCode)).Value = Replace(sFormat, ",", ".")
                                m_Technology.Item(CStr(ClCode)).Expression = ""
                            Case VariantType.String
                                ' A string default is copied into its own expression, so the
                                ' expression reproduces the current value.
                                m_Technology.Item(CStr(ClCode)).Expression = CStr(m_Technology.Item(CStr(ClCode)).Value)
                        End Select
                        m_TechProcessor.SetColors(m_Technology.Item(CStr(ClCode)))
                    ' Custom-file values are only recoloured. Values from other sources get no
                    ' action in this branch.
                    Case espTechItemSourceType.espTechItemSourceCustomFile
                        m_TechProcessor.SetColors(m_Technology.Item(CStr(ClCode)))
                    Case Else

                End Select

            End If
            m_PreviousOnModifyCLCode = 0
        End If
    End Sub

    ''' <summary>
    ''' Reset restores the parameter from the edit-start snapshot and re-evaluates its expression (an
    ''' empty result, that of no expression, leaves the restored value). Reset-to-system re-evaluates as well, but ignores a result of "empty" or one equal to the
    ''' current value. It converts the result by parameter type, and a failed conversion leaves the
    ''' value as it is. The save commands do not touch UTechno.
    ''' </summary>
    Private Sub m_Technology_OnCYBERIOItemCommand(ByVal cmd As cyberioItemMenuCommand, ByVal ClCode As Integer) Handles m_Technology.OnCYBERIOItemCommand
        Dim bSetUtechno As Boolean = False
        Select Case cmd
            Case cyberioItemMenuCommand.cyberioItemReset
                ' Needs the snapshot taken in OnEdit. The restored parameter's expression is then
                ' evaluated with the operation's feature.
                m_TechProcessor.ResetTechnologyItem(m_Technology, m_OriginalTechnology, ClCode)

                Dim oOpFeature As Object
                oOpFeature = GetTechnologyFeature(m_Technology)
                ' The fourth argument is True here, while the editing paths pass False.
                Dim oValue = Connect.AddInApp.ExpressionEvaluator.ProcessExpression(m_Technology, m_Technology.Item(CStr(ClCode)), oOpFeature, True)
                If Not oValue Is Nothing AndAlso CStr(oValue) <> "" Then
                    m_Technology.Item(CStr(ClCode)).Value = oValue
                End If
                bSetUtechno = True
            ' The document's default group may be Nothing and is passed on as it is.
            Case cyberioItemMenuCommand.cyberioItemSaveAsCYBERIODefault
                Dim oDefaultTechGroup As DefaultTechGroup
                oDefaultTechGroup = GetDocumentDefaultTechGroup()
                m_TechProcessor.SaveTechnologyItemAsCYBERIODefaultStep(m_Technology, ClCode, oDefaultTechGroup)

            Case cyberioItemMenuCommand.cyberioItemSaveAsCYBERIOStep
                m_TechProcessor.SaveTechnologyItemAsCYBERIOProcessStep(m_Technology, ClCode)
            Case cyberioItemMenuCommand.cyberioItemResetSystem
                ' The document's default step for this technology type is given to the system
                ' reset, and it may be Nothing.
                Dim oDefaultTechStep As DefaultTechStep = GetDocumentDefaultTechStep(m_Technology)
                m_TechProcessor.ResetTechnologyItemToSystemDefault(m_Technology, ClCode, GetDBespUnit(), oDefaultTechStep)
                Dim oValue As Object = Nothing
                Dim oOpFeature As Object
                oOpFeature = GetTechnologyFeature(m_Technology)

                oValue = Connect.AddInApp.ExpressionEvaluator.ProcessExpression(m_Technology, m_Technology.Item(CStr(ClCode)), oOpFeature, True)

                ' A Nothing result keeps the value the system reset wrote. So does the text empty
                ' in any letter case.
                If Not oValue Is Nothing Then
                    If Not LCase(oValue.ToString).Equals("empty") Then

                        ' Equals compares types as well. A string result of 5 against a Double
                        ' value of 5 counts as different, and the converted value is written.
                        If Not oValue.Equals(m_Technology.Item(CStr(ClCode)).Value) Then
                            Try
                                Dim oType As espTechnologyCodeType
                                oType = m_Technology.Item(CStr(ClCode)).TechnologyCodeType

                                ' The result is converted by parameter type. A logical parameter
                                ' gets CBool and a string gets CStr, while every other type gets
                                ' CDbl. A non-numeric string for a numeric parameter throws, and
                                ' the value stays as it is.
                                Select Case oType
                                    Case espTechnologyCodeType.espTechLogicalYesNo
                                        m_Technology.Item(CStr(ClCode)).Value = CBool(oValue)
                                    Case espTechnologyCodeType.espTechString
                                        m_Technology.Item(CStr(ClCode)).Value = CStr(oValue)
                                    Case Else
                                        m_Technology.Item(CStr(ClCode)).Value = CDbl(oValue)
                                End Select
                            Catch ex As Exception
                            End Try

                        End If
                    End If

                End If
                bSetUtechno = True

        End Select
        ' Only the two reset commands send the parameter to UTechno. The save commands leave
        ' UTechno as it is.
        If bSetUtechno Then
            m_TechUtils.UTechno.Values(ClCode) = m_Technology.Item(CStr(ClCode)).Value
            m_TechUtils.UTechno.DoModify(ClCode)
        End If
    End Sub

    ''' <summary>
    ''' Applies a page-menu command to the whole technology. Both reset commands re-evaluate every
    ''' expression and then hand the full technology to UTechno with DoDefaults. Colours are
    ''' refreshed after every command.
    ''' </summary>
    Private Sub m_Technology_OnCYBERIOPageCommand(ByVal cmd As cyberioPageMenuCommand) Handles m_Technology.OnCYBERIOPageCommand
        ' Per-parameter OnModify work is switched off for the whole command. The flag is cleared
        ' again at the end.
        m_DisableOnModify = True
        Dim bSetUtechno As Boolean = False
        Select Case cmd
            Case cyberioPageMenuCommand.cyberioResetOnCutOff
                ' The whole technology is restored from the OnEdit snapshot before expressions are
                ' evaluated again.
                m_TechProcessor.ResetTechnology(m_Technology, m_OriginalTechnology)
                ProcessTechExpressions(m_Technology, Nothing)
                bSetUtechno = True
            Case cyberioPageMenuCommand.cyberioSaveAsCYBERIODefault
                Dim oDefaultTechGroup As DefaultTechGroup
                oDefaultTechGroup = GetDocumentDefaultTechGroup()
                m_TechProcessor.SaveTechnologyAsCYBERIODefaultStep(m_Technology, oDefaultTechGroup)
            Case cyberioPageMenuCommand.cyberioSaveAsCYBERIOStep

                m_TechProcessor.SaveTechnologyAsCYBERIOProcessStep(m_Technology)
            Case cyberioPageMenuCommand.cyberioResetOnCutOffToSystemDefault
                ' The document's default step for this technology type feeds the system reset, and
                ' it may be Nothing.
                Dim oDefaultTechStep As DefaultTechStep = GetDocumentDefaultTechStep(m_Technology)
                m_TechProcessor.ResetTechnologyToSystemDefault(m_Technology, GetDBespUnit(), oDefaultTechStep)
                ProcessTechExpressions(m_Technology, Nothing)
                ' Pending window messages are processed before UTechno is refreshed.
                System.Windows.Forms.Application.DoEvents()
                bSetUtechno = True
        End Select
        If bSetUtechno Then
            SetUTechnoValues(m_Technology)
            m_TechUtils.UTechno.DoDefaults(True)
        End If
        m_TechProcessor.SetColors(m_Technology)
        m_DisableOnModify = False
    End Sub
#End Region
    ''' <summary>
    ''' Copies the loaded tool's data into UTechno for the three tool slots. Other codes and slots
    ''' missing from the technology are ignored.
    ''' </summary>
    Private Sub m_Technology_OnLoadTool(ByVal ClCode As Integer) Handles m_Technology.OnLoadTool
        Select Case ClCode
            Case CL_TOOL1_498, CL_TOOL2_711, CL_TOOL3_1707
                If Not m_Technology.HasClCode(ClCode) Then Exit Sub
                SetToolUtechnoValues(CStr(m_Technology.Item(CStr(ClCode)).Value))

        End Select
    End Sub


#Region " Information methods "

    ''' <summary>
    ''' Lists the document tools that belong to a turret and fit the matching slot. The placeholder
    ''' comes first, then the other ids in Hashtable order, which need not be the order of the tools
    ''' in the document.
    ''' </summary>
    Private Function GetTurretTools(ByVal TurretClCode As Integer) As String()
        Dim Tools As Tools
        Dim ToolClCode As Integer
        Dim ToolList As New Hashtable

        Tools = Connect.AddInApp.espApplication.Document.Tools
        ' Turret 2 pairs with tool slot 2, and any other turret code pairs with slot 1.
        If TurretClCode = CL_TURRET2_779 Then
            ToolClCode = CL_TOOL2_711
            Dim ttype As espTechnologyType = m_Technology.TechnologyType
            If ttype = espTechnologyType.espTurnGrooveExternal OrElse ttype = espTechnologyType.espTurnGrooveInternal Then
                ToolClCode = CL_TOOL2_711
            End If
        Else
            ToolClCode = CL_TOOL1_498
        End If
        Dim nTurret As Integer
        Dim sToolId As String
        Dim nToolTurret As Integer
        Dim oTool As Technology
        ' When the technology lacks the turret code, no tools are gathered and only the
        ' placeholder is returned.
        If m_Technology.HasClCode(TurretClCode) Then
            ' Example: the turret value is 2, tool A has 856 = 1, tool B has 2 and tool C has 2
            ' but fails IsToolValid. The list is the placeholder followed by B.
            nTurret = CLng(m_Technology.Item(CStr(TurretClCode)).Value)
            For Each oTool In Tools
                sToolId = CStr(oTool.Item(CStr(CL_TOOL1_498)).Value)
                ' Tools without parameter 856 never join a turret list.
                If oTool.HasClCode(856) Then
                    nToolTurret = CInt(oTool.Item(CStr(856)).Value)
                    If nToolTurret = nTurret Then
                        If m_TechUtils.IsToolValid(oTool, m_Technology, ToolClCode) Then
                            If ToolExistsInEsprit(sToolId) Then
                                ToolList.Add(sToolId, sToolId)
                            End If
                        End If
                    End If
                End If
                oTool = Nothing
            Next
        End If

        If Not ToolList Is Nothing Then
            Dim nCount As Integer
            Dim sList(ToolList.Count) As String
            sList(0) = STR_NOTOOL
            nCount = 1
            ' The array declared with bound Count has Count + 1 slots. Index 0 holds the
            ' placeholder, and indexes 1 to Count hold the ids.
            For Each sKey As Object In ToolList.Values
                sList(nCount) = CStr(sKey)
                nCount += 1
            Next
            Return sList
        Else
            Tools = Nothing
            Return Nothing
        End If

    End Function


    ''' <summary>
    ''' Lets the user pick a database tool for the technology type. An id already in the document
    ''' can be reused after confirmation. A new tool gets the slot's turret, is validated, added to
    ''' Tools and offered in all three slots. Either way the slot ends up with a GetToolById
    ''' expression and the id as its value.
    ''' </summary>
    Private Sub SelectKBTool()
        Dim oBLParts As New CYBERIOManagerUI.UIManager
        ' The returned tool technology is read for its id under the tool 1 code. When the picker
        ' returns Nothing, the method ends without changes.
        Dim oDBTool As Technology = oBLParts.GetDBTool(m_Technology.TechnologyType)
        Dim oTools As Tools = Connect.AddInApp.espApplication.Document.Tools
        If Not oDBTool Is Nothing Then
            Dim sToolId As String = CStr(oDBTool.Item(CStr(CL_TOOL1_498)).Value)
            ' When the id exists, the document's copy is used instead of the database copy. The
            ' user is asked first, and No ends without changes.
            If ToolExistsInEsprit(sToolId) Then
                Dim oResult As DialogResult = MessageBox.Show(My.Resources.String30 & " " & My.Resources.String31, Connect.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
                If oResult = DialogResult.Yes Then
                    oDBTool = oTools.Item(sToolId)
                    oTools = Nothing
                    If Not m_TechUtils.IsToolValid(oDBTool, m_Technology, m_CurrentToolCLCode) Then
                        MessageBox.Show(My.Resources.String32, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        oDBTool = Nothing
                        Exit Sub
                    End If
                    ' The expression is set before the value, and both refer to the same id.
                    m_Technology.Item(CStr(m_CurrentToolCLCode)).Expression = "GetToolById(""" & sToolId & """)"
                    m_Technology.Item(CStr(m_CurrentToolCLCode)).Value = sToolId
                    ' Calling OnModify as a user edit runs the same path as a manual pick:
                    ' placeholder removal, UTechno tool data, tool-related expressions and the
                    ' operator source.
                    m_Technology_OnModify(m_CurrentToolCLCode, True, espTechEditType.espTechCutoff)
                    oDBTool = Nothing
                Else
                    oDBTool = Nothing
                End If
            Else
                ' The turret is copied before validation and before the tool is added, so the new
                ' tool is tied to the operation's turret.
                SetToolTurret(oDBTool)
                If Not m_TechUtils.IsToolValid(oDBTool, m_Technology, m_CurrentToolCLCode) Then
                    MessageBox.Show(My.Resources.String33, Connect.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    oDBTool = Nothing
                    oTools = Nothing

                    Exit Sub
                End If
                Dim nCount As Integer = 0
                Dim clsTools As New Hashtable
                ' The tool is added first, so the id list built next contains it.
                oTools.Add(oDBTool)
                For n As Integer = 1 To oTools.Count
                    Dim oTool As Technology = oTools.Item(n)
                    Dim sKey As String = CStr(oTool.Item(CStr(CL_TOOL1_498)).Value)
                    clsTools.Add(sKey, sKey)
                    oTool = Nothing

                Next
                oTools = Nothing

                nCount = 0
                ' The bound Count - 1 gives exactly Count entries. Unlike the turret lists, this
                ' list has no placeholder.
                Dim sToolList(clsTools.Count - 1) As String
                For Each obKey As Object In clsTools.Values
                    sToolList(nCount) = CStr(obKey)
                    nCount += 1
                Next

                ' Errors while replacing the combo entries are ignored, and the slot is still set
                ' below.
                Try
                    If m_Technology.HasClCode(CL_TOOL1_498) Then
                        m_Technology.SetComboStrings(CStr(CL_TOOL1_498), sToolList)
                    End If
                    If m_Technology.HasClCode(CL_TOOL2_711) Then
                        m_Technology.SetComboStrings(CStr(CL_TOOL2_711), sToolList)
                    End If
                    If m_Technology.HasClCode(CL_TOOL3_1707) Then
                        m_Technology.SetComboStrings(CStr(CL_TOOL3_1707), sToolList)
                    End If
                Catch ex As Exception
                End Try

                m_Technology.Item(CStr(m_CurrentToolCLCode)).Expression = "GetToolById(""" & sToolId & """)"
                m_Technology.Item(CStr(m_CurrentToolCLCode)).Value = sToolId
                m_Technology_OnModify(m_CurrentToolCLCode, True, espTechEditType.espTechCutoff)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Copies the operation's turret number into the tool's parameter 856 for slot 1 or slot 2.
    ''' GetTurretTools filters on that parameter, so the tool then appears in that turret's list.
    ''' Slot 3 gets no copy.
    ''' </summary>
    Private Sub SetToolTurret(ByRef ToolTech As Technology)

        If m_CurrentToolCLCode = CL_TOOL1_498 AndAlso m_Technology.HasClCode(CL_TURRET1_792) Then
            ToolTech.Item("856").Value = m_Technology.Item(CStr(CL_TURRET1_792)).Value
        End If
        If m_CurrentToolCLCode = CL_TOOL2_711 AndAlso m_Technology.HasClCode(CL_TURRET2_779) Then
            ToolTech.Item("856").Value = m_Technology.Item(CStr(CL_TURRET2_779)).Value
        End If
    End Sub

    ''' <summary>
    ''' Returns 1/25.4 when the tool's unit (code 813) is metric and the document's is not, 25.4
    ''' when the tool is in inches and the document is not, and 1 when they match or 813 is absent.
    ''' A tool value of 10 multiplied by 1/25.4 becomes about 0.3937.
    ''' </summary>
    Private Function ToolDocFactor(ByRef Tech As Technology) As Double
        Dim UnitType As espUnitType
        If Tech.HasClCode(813) Then
            UnitType = CInt(Tech.Item("813").Value)
        Else
            UnitType = Connect.AddInApp.espApplication.Document.SystemUnit
        End If
        If UnitType <> Connect.AddInApp.espApplication.Document.SystemUnit Then
            If UnitType = espUnitType.espMetric Then
                Return 1 / 25.4
            Else
                Return 25.4
            End If
        Else
            Return 1
        End If
    End Function

    ''' <summary>
    ''' Tools.Item throws for an unknown key, and the thrown error is taken to mean the tool is
    ''' absent.
    ''' </summary>
    Private Function ToolExistsInEsprit(ByVal ToolId As String) As Boolean

        Dim oTools As Tools = Connect.AddInApp.espApplication.Document.Tools
        Dim oTool As Technology
        oTool = Nothing
        Try
            oTool = oTools.Item(ToolId)
        Catch ex As Exception
        End Try
        Return oTool IsNot Nothing

    End Function

    ''' <summary>
    ''' Turns the parameter's current value into an equivalent expression and leaves Value
    ''' unchanged. It is used for one parameter or, from the page menu, for every parameter.
    ''' </summary>
    Private Sub SetValueToExpression(ByVal CLCode As Integer)
        Dim bSet As Boolean = False
        Select Case m_Technology.Item(CStr(CLCode)).TechnologyCodeType
            Case espTechnologyCodeType.espTechLogicalYesNo
                ' VB's True is -1 as an integer, so Abs gives 1. True becomes 1 and False becomes
                ' 0.
                m_Technology.Item(CStr(CLCode)).Expression = Math.Abs(CInt(m_Technology.Item(CStr(CLCode)).Value)).ToString
                bSet = True
            Case espTechnologyCodeType.espTechString
                Select Case CLCode
                    Case CL_TOOL1_498, CL_TOOL2_711, CL_TOOL3_1707
                        ' Tool slots get a lookup call. For example, the value T12 becomes
                        ' GetToolById with T12 in double quotes.
                        m_Technology.Item(CStr(CLCode)).Expression = "GetToolById(""" & m_Technology.Item(CStr(CLCode)).Value.ToString & """)"
                        bSet = True
                    Case Else
                        ' Other strings are wrapped in double quotes, so abc becomes the text abc
                        ' inside quote marks.
                        m_Technology.Item(CStr(CLCode)).Expression = """" & m_Technology.Item(CStr(CLCode)).Value.ToString & """"
                        bSet = True
                End Select
            Case espTechnologyCodeType.espTechNumeric
                ' A comma decimal separator is turned into a dot, so 2,5 becomes 2.5.
                m_Technology.Item(CStr(CLCode)).Expression = Replace(m_Technology.Item(CStr(CLCode)).Value.ToString, ",", ".")
                bSet = True
            Case Else
                ' Every other code type takes the value's ToString text unchanged.
                m_Technology.Item(CStr(CLCode)).Expression = m_Technology.Item(CStr(CLCode)).Value.ToString
                bSet = True
        End Select
    End Sub


    ''' <summary>
    ''' True for the technology of an operation (not of a tool), the technologies whose editing the
    ''' handlers below follow; False for a tool and for no technology.
    ''' </summary>
    Private Function TechIsTool(ByRef Tech As Technology) As Boolean
        If Tech Is Nothing Then Return False
        Return Not m_TechUtils.IsTool(Tech.TechnologyType)
    End Function

    ''' <summary>
    ''' Builds a plain-text report of the document's CYBERIO settings and the speed/feed inputs for
    ''' each group, and shows it in a message box. It is reached through the properties command.
    ''' </summary>
    Private Sub ShowKBProperties()
        Dim oDocSet As New DocumentSettings
        Dim oPropertiesString As New StringBuilder
        oPropertiesString.AppendLine("Document Properties")
        oPropertiesString.AppendLine()
        If Not oDocSet.DocumentPartType Is Nothing Then
            oPropertiesString.AppendLine("Part Type: " & oDocSet.DocumentPartType.Name)
            oPropertiesString.AppendLine("Part Type Id: " & oDocSet.DocumentPartType.Id.ToString)
        Else
            oPropertiesString.AppendLine("Part Type: Not Set")
        End If
        If Not oDocSet.DocumentStandard Is Nothing Then
            oPropertiesString.AppendLine("Standard: " & oDocSet.DocumentStandard.Name)
            oPropertiesString.AppendLine("Standard Id: " & oDocSet.DocumentStandard.Id.ToString)
        Else
            oPropertiesString.AppendLine("Standard: Not Set")
        End If
        If Not oDocSet.DocumentMaterialClass Is Nothing Then
            oPropertiesString.AppendLine("Material Class: " & oDocSet.DocumentMaterialClass.Name)
            oPropertiesString.AppendLine("Material Class Id: " & oDocSet.DocumentMaterialClass.Id.ToString)
        Else
            oPropertiesString.AppendLine("Material Class: Not Set")
        End If
        If Not oDocSet.DocumentMaterialCondition Is Nothing Then
            oPropertiesString.AppendLine("Material Condition: " & oDocSet.DocumentMaterialCondition.Name)
            oPropertiesString.AppendLine("Material Condition Id: " & oDocSet.DocumentMaterialCondition.Id.ToString)
        Else
            oPropertiesString.AppendLine("Material Condition: Not Set")
        End If
        If Not oDocSet.DocumentDefaultTechGroup Is Nothing Then
            oPropertiesString.AppendLine("Default Technology: " & oDocSet.DocumentDefaultTechGroup.Name)
            oPropertiesString.AppendLine("Default Technology Id: " & oDocSet.DocumentDefaultTechGroup.Id.ToString)
        Else
            oPropertiesString.AppendLine("Default Technology: Not Set")
        End If

        oPropertiesString.AppendLine()
        oPropertiesString.AppendLine("Speed Feed Calculation Properties")

        ' A group is listed only when its tool id is a non-empty string.
        Dim oTechData As TechnologySpeedFeedParameters = GetTechnologySpeedFeedParameters(m_Technology)
        If oTechData.ToolId <> "" Then
            oPropertiesString.AppendLine()
            oPropertiesString.AppendLine("Cut Calculation Properties")
            oPropertiesString.AppendLine("Cut Depth: " & CStr(oTechData.CutDepth))
            oPropertiesString.AppendLine("Diameter: " & CStr(oTechData.Diameter))
            oPropertiesString.AppendLine("Type of Cut: " & oTechData.TypeOfCutId.ToString)
            oPropertiesString.AppendLine("Tool Id: " & oTechData.ToolId)
            oPropertiesString.AppendLine("Tool Style: " & oTechData.ToolStyle.ToString)
            oPropertiesString.AppendLine("Tool Material: " & oTechData.ToolMaterialId.ToString)
            ' Pitch is shown for the main and finish groups only when it is above -1. The floor
            ' group always shows it.
            If oTechData.ToolPitch > -1 Then
                oPropertiesString.AppendLine("Pitch: " & CStr(oTechData.ToolPitch))
            End If
            oPropertiesString.AppendLine("Flutes: " & CStr(oTechData.ToolNoFlutes))
        End If
        If oTechData.ToolIdFinish <> "" Then
            oPropertiesString.AppendLine()
            oPropertiesString.AppendLine("Finish Cut Calculation Properties")
            oPropertiesString.AppendLine("Cut Depth: " & CStr(oTechData.CutDepthFinish))
            oPropertiesString.AppendLine("Diameter: " & CStr(oTechData.DiameterFinish))
            oPropertiesString.AppendLine("Type of Cut: " & oTechData.TypeOfCutIdFinish.ToString)
            oPropertiesString.AppendLine("Tool Id: " & oTechData.ToolIdFinish)
            oPropertiesString.AppendLine("Tool Style: " & oTechData.ToolStyleFinish.ToString)
            oPropertiesString.AppendLine("Tool Material: " & oTechData.ToolMaterialIdFinish.ToString)
            If oTechData.ToolPitchFinish > -1 Then
                oPropertiesString.AppendLine("Pitch: " & CStr(oTechData.ToolPitchFinish))
            End If
            oPropertiesString.AppendLine("Flutes: " & CStr(oTechData.ToolNoFlutesFinish))
        End If
        If oTechData.ToolIdFloor <> "" Then
            oPropertiesString.AppendLine()
            oPropertiesString.AppendLine("Floor Cut Calculation Properties")
            oPropertiesString.AppendLine("Cut Depth: " & CStr(oTechData.CutDepthFloor))
            oPropertiesString.AppendLine("Diameter: " & CStr(oTechData.DiameterFloor))
            oPropertiesString.AppendLine("Type of Cut: " & oTechData.TypeOfCutIdFloor.ToString)
            oPropertiesString.AppendLine("Tool Id: " & oTechData.ToolIdFloor)
            oPropertiesString.AppendLine("Tool Style: " & oTechData.ToolStyleFloor.ToString)
            oPropertiesString.AppendLine("Tool Material: " & oTechData.ToolMaterialIdFloor.ToString)
            oPropertiesString.AppendLine("Pitch: " & CStr(oTechData.ToolPitchFloor))

            oPropertiesString.AppendLine("Flutes: " & CStr(oTechData.ToolNoFlutesFLoor))
        End If

        MessageBox.Show(oPropertiesString.ToString, "Knowledgebase Properties", MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub
    Private Function CoverttoSysUnit(ByVal N As Double, ByVal ToolUnit As Integer, ByVal AppUnit As espUnitType) As Double
        If ToolUnit < espUnitType.espMetric Or ToolUnit > espUnitType.espInches Then Return 0
        If N = 0 Then Return N

        If ToolUnit = Connect.AddInApp.espApplication.Document.SystemUnit Then Return N
        If AppUnit = espUnitType.espMetric And ToolUnit = espUnitType.espInches Then Return N / 25.4
        If AppUnit = espUnitType.espInches And ToolUnit = espUnitType.espMetric Then Return N * 25.4
        Return 0
    End Function

    ''' <summary>
    ''' Reading Feature can throw. The exception is swallowed and Nothing is returned, which every
    ''' caller in this class accepts.
    ''' </summary>
    Private Function GetTechnologyFeature(ByRef Tech As Technology) As Esprit.GraphicObject
        Dim oFeature As Esprit.GraphicObject = Nothing
        Try
            oFeature = Tech.Feature
        Catch ex As Exception
        End Try
        Return oFeature
    End Function

    ''' <summary>
    ''' Reloads the document's default group by its Id and returns the first row. It returns Nothing
    ''' when the document has no group or the fill returns no rows.
    ''' </summary>
    Private Function GetDocumentDefaultTechGroup() As DefaultTechGroup
        Dim oDocSettings As New DocumentSettings
        Dim oDefaultTechGroup As DefaultTechGroup = oDocSettings.DocumentDefaultTechGroup
        Dim oDefaultTechnologyCollection As New DefaultTechGroups
        If oDefaultTechGroup Is Nothing Then
            Return Nothing
        End If
        ' The object returned is the freshly filled row, not the one held by DocumentSettings.
        oDefaultTechnologyCollection.Fill(oDefaultTechGroup.Id)
        If oDefaultTechnologyCollection.Count > 0 Then
            oDefaultTechGroup = oDefaultTechnologyCollection(0)
            Return oDefaultTechGroup
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns the first default step of the document's group that matches the technology's type.
    ''' It returns Nothing when there is no group or no matching step.
    ''' </summary>
    Private Function GetDocumentDefaultTechStep(ByRef Tech As Technology) As DefaultTechStep
        Dim oDocSettings As New DocumentSettings
        Dim oDefaultTechGroup As DefaultTechGroup = oDocSettings.DocumentDefaultTechGroup
        Dim oDefaultTechStep As DefaultTechStep
        If oDefaultTechGroup Is Nothing Then
            Return Nothing
        End If
        Dim nTechType As Integer = Tech.TechnologyType
        Dim oDefaultTechnologyCollection As New DefaultTechSteps(False)
        ' Steps are filtered by both the group id and the technology type, so each technology type
        ' gets its own step.
        oDefaultTechnologyCollection.FillByGroupId_TechType(oDefaultTechGroup.Id, Tech.TechnologyType)
        oDefaultTechStep = Nothing
        If oDefaultTechnologyCollection.Count > 0 Then
            oDefaultTechStep = oDefaultTechnologyCollection(0)
            ' The step's technology is made in the document's unit, as its group is found by it.
            oDefaultTechStep.SetNewTechnologyDefaultUnit(GetDBespUnit())
        End If
        Return oDefaultTechStep
    End Function

#End Region

#Region " Process Technology Expressions "
    ''' <summary>
    ''' Passing CL_NONE evaluates every expression without filtering by tool.
    ''' </summary>
    Private Sub ProcessTechExpressions(ByRef Tech As Technology, ByVal OpFeature As Object)
        ProcessTechExpressions(Tech, OpFeature, CL_NONE)
    End Sub
    ''' <summary>
    ''' Evaluates parameter expressions in two passes. The three tool slots go first, so later
    ''' expressions that refer to a tool read the updated ids. The second pass covers all
    ''' parameters, including the tool slots again.
    ''' </summary>
    Private Sub ProcessTechExpressions(ByRef Tech As Technology, ByVal OpFeature As Object, ByVal ToolCLCode As Integer)
        Dim sToolRef As String = ""
        Select Case ToolCLCode
            Case CL_TOOL1_498
                sToolRef = "tool1"
            Case CL_TOOL2_711
                sToolRef = "tool2"
            Case CL_TOOL3_1707
                sToolRef = "tool3"
        End Select

        ' The tool slots are evaluated here even when a tool filter is given.
        For Each sTModClCode As String In New String() {CStr(CL_TOOL1_498), CStr(CL_TOOL2_711), CStr(CL_TOOL3_1707)}
            If Tech.HasClCode(CInt(sTModClCode)) Then
                Dim oParam = Tech.Item(sTModClCode)
                If Tech.Item(sTModClCode).Expression <> "" Then
                    ProcessesExpression(Tech, oParam.ClCode, OpFeature)
                End If
            End If
        Next
        ' Parameters that are internally locked or value-locked are skipped.
        For Each p As Parameter In Tech
            If Not p.InternalLocked Then
                If p.Expression <> "" Then
                    Dim oValue As Object = ""
                    If Not p.LockValue Then
                        Dim bProcess As Boolean = False
                        ' The filter is a case-insensitive substring test. Given tool 2, an
                        ' expression containing TOOL2 anywhere is evaluated, and the tool1 filter
                        ' also matches text such as tool12.
                        If sToolRef = "" Then
                            bProcess = True
                        ElseIf InStr(LCase(p.Expression), LCase(sToolRef)) <> 0 Then
                            bProcess = True
                        End If
                        If bProcess Then
                            ProcessesExpression(Tech, p.ClCode, OpFeature)
                        End If
                    End If

                End If
            End If
            p = Nothing
        Next
    End Sub
    ''' <summary>
    ''' Evaluates one parameter's expression and writes the result as its value. Parameters that are
    ''' internally locked, value-locked or have no expression are left alone.
    ''' </summary>
    Private Sub ProcessesExpression(ByRef Tech As Technology, ByVal ClCode As Integer, ByRef OpFeature As Object)
        If Tech.Item(CStr(ClCode)).InternalLocked Then Exit Sub
        Dim oOpFeature As Object
        ' A caller's feature is used as given. Otherwise the technology's own feature is read,
        ' which can also be Nothing.
        If OpFeature Is Nothing Then
            oOpFeature = GetTechnologyFeature(Tech)
        Else
            oOpFeature = OpFeature
        End If

        If Not Tech.HasClCode(ClCode) Then Exit Sub
        Dim oParam As Parameter = Tech.Item(CStr(ClCode))
        If oParam.Expression <> "" Then
            Dim oValue As Object = ""
            If Not oParam.LockValue Then
                Try
                    ' An evaluation error is swallowed, and oValue keeps its empty-string start.
                    oValue = Connect.AddInApp.ExpressionEvaluator.ProcessExpression(Tech, oParam, oOpFeature, False)
                Catch ex As Exception
                End Try

                ' Only Nothing or empty text leaves the value alone. Results such as 0 or False
                ' become 0 or False as text and are written.
                If Not oValue Is Nothing AndAlso CStr(oValue) <> "" Then
                    Try
                        oParam.Value = oValue
                    Catch ex As Exception
                    End Try

                End If

            End If

        End If
        If Not oParam Is Nothing Then
            oParam = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Maps the document's system unit to the database unit enum. Any other unit falls through and
    ''' returns the enum's zero value.
    ''' </summary>
    Private Function GetDBespUnit() As DataBaseConstants.espUnit
        Select Case Connect.AddInApp.espApplication.Document.SystemUnit
            Case espUnitType.espMetric
                Return DataBaseConstants.espUnit.espMetric
            Case espUnitType.espInches
                Return DataBaseConstants.espUnit.espInch
        End Select
    End Function


#End Region

    ''' <summary>
    ''' Runs this class's two commands. Commands that belong to other add-ins are filtered out by
    ''' their cookie.
    ''' </summary>
    Private Sub m_Addin_OnCommand(ByVal Cookie As Integer, ByVal UserId As Integer) Handles m_Addin.OnCommand
        If Cookie <> m_Cookie Then Exit Sub
        Select Case UserId
            Case CommandId.CYBERIOProperties
                Call ShowKBProperties()
            Case CommandId.CYBERIOValueToExpression
                ' A positive code comes from an item menu. CL_NONE from the page menu converts
                ' every parameter of m_Technology.
                If m_CurrentMenuItemCLCode > CL_NONE Then
                    SetValueToExpression(m_CurrentMenuItemCLCode)
                Else
                    Dim oParm As Parameter
                    For Each oParm In m_Technology
                        SetValueToExpression(oParm.ClCode)
                    Next
                End If
        End Select
    End Sub

    Private Sub m_Addin_OnCommandUI(ByVal Cookie As Integer, ByVal UserId As Integer, ByRef Enabled As Boolean, ByRef [Checked] As Boolean) Handles m_Addin.OnCommandUI
    End Sub

    ''' <summary>
    ''' Runs the tool-tab cleanup when tool objects are created outside the process manager.
    ''' </summary>
    Private Sub m_gObjects_OnCreate(ByVal GraphicsArray As Object) Handles m_gObjects.OnCreate
        If Connect.AddInApp.InProcessManager Then Exit Sub
        Dim oGobjects As GraphicsArray = DirectCast(GraphicsArray, Esprit.GraphicsArray)
        For Each oGObject As GraphicObject In oGobjects
            ' The cleanup runs once per created tool, so three tools created together run it three
            ' times.
            If oGObject.GraphicObjectType = espGraphicObjectType.espTool Then
                Call ProcessCYBERIOToolVisiblity()
            End If
            oGObject = Nothing
        Next
        oGobjects = Nothing
    End Sub
#End Region


#Region "Calculations"
    ''' <summary>
    ''' Refreshes the three use-CYBERIO flags (main, finish, floor), each against its own six speed/feed
    ''' codes.
    ''' </summary>
    Private Sub SetSpeedFeedCalculation(ByVal Tech As Technology)
        Dim sCl(6) As Integer
        Dim nUseClCode As Integer
        sCl(0) = CL_SF_RPM_194
        sCl(1) = CL_SF_SPEED_SPM_418
        sCl(2) = CL_SF_XYFEEDRATE_PM_191
        sCl(3) = CL_SF_XYFEEDRATE_PT_416
        sCl(4) = CL_SF_ZFEEDRATE_PM_192
        sCl(5) = CL_SF_ZFEEDRATE_PT_417
        nUseClCode = CL_SF_USE_SPEED_FEED_1762
        SetUseCYBERIOForSpeedFeedCalculations(Tech, nUseClCode, sCl)

        sCl(0) = CL_SF_RPM_FINISH_540
        sCl(1) = CL_SF_SPEED_SPM_FINISH_541
        sCl(2) = CL_SF_XYFEEDRATE_PM_FINISH_538
        sCl(3) = CL_SF_XYFEEDRATE_PT_FINISH_539
        sCl(4) = CL_SF_ZFEEDRATE_PM_FINISH_542
        sCl(5) = CL_SF_ZFEEDRATE_PT_FINISH_543
        nUseClCode = CL_SF_USE_SPEED_FEED_FINISH_1763
        SetUseCYBERIOForSpeedFeedCalculations(Tech, nUseClCode, sCl)

        sCl(0) = CL_SF_RPM_FLOOR_1709
        sCl(1) = CL_SF_SPEED_SPM_FLOOR_1713
        sCl(2) = CL_SF_XYFEEDRATE_PM_FLOOR_1708
        sCl(3) = CL_SF_XYFEEDRATE_PT_FLOOR_1712
        sCl(4) = CL_SF_ZFEEDRATE_PM_FLOOR_1710
        sCl(5) = CL_SF_ZFEEDRATE_PT_FLOOR_1714
        nUseClCode = CL_SF_USE_SPEED_FEED_FLOOR_1766

        SetUseCYBERIOForSpeedFeedCalculations(Tech, nUseClCode, sCl)
    End Sub
    ''' <summary>
    ''' The flag is only changed while it is True. It turns False as soon as any reference parameter
    ''' has an operator source; for example, typing an RPM switches off the CYBERIO calculation for that
    ''' group. Nothing in this method turns a False flag back on.
    ''' </summary>
    Private Sub SetUseCYBERIOForSpeedFeedCalculations(ByRef Tech As Technology, ByVal UseKBMCLCode As Integer, ByVal ReferenceCLCodes() As Integer)
        Dim nIndex As Integer
        Dim nUBound As Integer
        Dim bSetToTrue As Boolean
        ' A flag that is absent or already False is left alone.
        If Tech.HasClCode(UseKBMCLCode) AndAlso CBool(Tech.Item(CStr(UseKBMCLCode)).Value) Then
            bSetToTrue = True
            nUBound = UBound(ReferenceCLCodes)
            For nIndex = 0 To nUBound
                If Tech.HasClCode(ReferenceCLCodes(nIndex)) Then
                    If Tech.Item(CStr(ReferenceCLCodes(nIndex))).Source = espTechItemSourceType.espTechItemSourceOperator Then
                        bSetToTrue = False
                    End If
                End If
            Next nIndex
            ' The flag is written back even when it stays True.
            Tech.Item(CStr(UseKBMCLCode)).Value = bSetToTrue
        End If
    End Sub

#Region " Speed Feeds Calculations"
    ''' <summary>
    ''' Fills speed and feed parameters from the CYBERIO calculation in three groups: main, finish and
    ''' floor. Each group runs only when its use flag is True and its tool exists in the document.
    ''' Every value written gets the CYBERIO default source and an empty expression, and Modified is
    ''' cleared. Because the source is not operator, SetUseCYBERIOForSpeedFeedCalculations leaves the
    ''' group's flag on.
    ''' </summary>
    Private Sub SetSpeedFeeds(ByRef Tech As Technology)
        Dim bTech As Boolean
        Dim bReset As Boolean = False
        Dim oTechnologyData As TechnologySpeedFeedParameters
        Dim oDocSet As New DocumentSettings
        ' The document factor is a percentage. For example, 50 gives 0.5, and a feed per minute of
        ' 800 then gives a Z feed of 400.
        Dim dZFeedRateFactor As Double = oDocSet.DocumentZFeedRateFactor / 100
        Dim oSpeedFeedNode As Calculations.SpeedFeedNode
        Dim oSpeedFeedsCalculation As Calculations
        Dim nSpeedClCode As Integer, nFeedClCode As Integer, nXYFeedClCode As Integer, nFeedPerFluteClCode As Integer
        Dim nZFeedClCode As Integer, nZFeedPerFluteClCode As Integer, nFeedPerRevClCode As Integer
        ' A factor of 0 is treated as 100 percent, so Z feeds equal the XY feeds.
        If dZFeedRateFactor = 0 Then dZFeedRateFactor = 1
        bTech = False
        oSpeedFeedsCalculation = New Calculations
        ' The main group needs the use flag under that key and an existing tool in slot 1.
        If Tech.HasClCode("usefeedspeedkb") Then
            If CBool(Tech.Item("usefeedspeedkb").Value) = True Then
                If ToolExistsInEsprit(CStr(Tech.Item("498").Value)) Then
                    bTech = True
                End If
            End If
        End If

        If bTech Then
            ' The calculation inputs are gathered once per call by whichever group runs first.
            ' When CalculationCutStyle equals Guid.Empty, the whole method exits and the later
            ' groups are skipped too.
            If bReset = False Then
                bReset = True
                oTechnologyData = GetTechnologySpeedFeedParameters(Tech)
                If oTechnologyData.CalculationCutStyle.Equals(System.Guid.Empty) Then
                    'DO NOT CALCULATE Tech Not in cyberio
                    Exit Sub
                End If
            End If
            nSpeedClCode = CL_SF_RPM_194
            nFeedClCode = CL_SF_SPEED_SPM_418
            nXYFeedClCode = CL_SF_XYFEEDRATE_PM_191
            nFeedPerFluteClCode = CL_SF_XYFEEDRATE_PT_416
            nZFeedClCode = CL_SF_ZFEEDRATE_PM_192
            nZFeedPerFluteClCode = CL_SF_ZFEEDRATE_PT_417
            ' Feed per revolution shares code 416 with feed per flute. For the technology types
            ' listed below, the per-revolution value is written afterwards and replaces the
            ' per-flute value.
            nFeedPerRevClCode = CL_SF_XYFEEDRATE_PT_416


            ' The main group passes -1 as the last argument, while the finish and floor groups
            ' pass 0.
            oSpeedFeedNode = oSpeedFeedsCalculation.GetSpeedFeedNode(oTechnologyData.MaterialStandardId _
                , oTechnologyData.MaterialClassId _
                , oTechnologyData.MaterialConditionId _
                , oTechnologyData.ToolMaterialId _
                , oTechnologyData.TypeOfCutId _
                , oTechnologyData.unit _
                , oTechnologyData.CalculationCutStyle _
                , oTechnologyData.Diameter _
                , oTechnologyData.ToolNoFlutes _
                , oTechnologyData.ToolPitch _
                , oTechnologyData.CutDepth _
                , -1 _
                )
            Dim oParam As Parameter
            If Tech.HasClCode(nSpeedClCode) Then
                oParam = Tech.Item(CStr(nSpeedClCode))
                oParam.Value = oSpeedFeedNode.Rpm
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nSpeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nFeedClCode) Then
                oParam = Tech.Item(CStr(nFeedClCode))
                oParam.Value = oSpeedFeedNode.Speed
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""

                m_TechProcessor.SetColors(Tech.Item(CStr(nFeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If

            If Tech.HasClCode(nXYFeedClCode) Then
                oParam = Tech.Item(CStr(nXYFeedClCode))
                oParam.Value = oSpeedFeedNode.FeedPerMinute
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nXYFeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nFeedPerFluteClCode) Then
                oParam = Tech.Item(CStr(nFeedPerFluteClCode))
                oParam.Value = oSpeedFeedNode.FeedPerFlute
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nFeedPerFluteClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            ' The listed numbers are technology type values compared as integers.
            Select Case CInt(Tech.TechnologyType)
                Case 37, 18, 7, 4, 152, 201, 37, 317, 310, 46, 245, 173
                    If Tech.HasClCode(nFeedPerRevClCode) Then
                        oParam = Tech.Item(CStr(nFeedPerRevClCode))
                        oParam.Value = oSpeedFeedNode.FeedPerRevolution
                        oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                        oParam.Expression = ""
                        m_TechProcessor.SetColors(Tech.Item(CStr(nFeedPerRevClCode)))
                        oParam.Modified = False
                        oParam = Nothing
                    End If
            End Select

            ' Z feeds are the XY results scaled by the document Z factor.
            If Tech.HasClCode(nZFeedClCode) Then
                oParam = Tech.Item(CStr(nZFeedClCode))
                oParam.Value = oSpeedFeedNode.FeedPerMinute * dZFeedRateFactor
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nZFeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nZFeedPerFluteClCode) Then
                oParam = Tech.Item(CStr(nZFeedPerFluteClCode))
                oParam.Value = oSpeedFeedNode.FeedPerFlute * dZFeedRateFactor
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nZFeedPerFluteClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
        End If
        bTech = False
        ' The finish group uses tool slot 2 when the technology has it, and slot 1 otherwise.
        If Tech.HasClCode(CL_SF_USE_SPEED_FEED_FINISH_1763) Then
            If CBool(Tech.Item("1763").Value) = True Then
                If Tech.HasClCode(CL_TOOL2_711) Then
                    If ToolExistsInEsprit(CStr(Tech.Item("711").Value)) Then
                        bTech = True
                    End If
                Else
                    If ToolExistsInEsprit(CStr(Tech.Item("498").Value)) Then
                        bTech = True
                    End If
                End If
            End If
        End If
        If bTech Then
            If bReset = False Then
                bReset = True
                oTechnologyData = GetTechnologySpeedFeedParameters(Tech)
                If oTechnologyData.CalculationCutStyle.Equals(System.Guid.Empty) Then
                    'DO NOT CALCULATE Tech Not in cyberio
                    Exit Sub
                End If
            End If
            ' For a floor technology, the finish pass writes into the floor codes. All other types
            ' use the finish codes.
            If Tech.TechnologyType = espTechnologyType.espMillFloor Then
                nSpeedClCode = CL_SF_RPM_FLOOR_1709
                nFeedClCode = CL_SF_SPEED_SPM_FLOOR_1713
                nXYFeedClCode = CL_SF_XYFEEDRATE_PM_FLOOR_1708
                nFeedPerFluteClCode = CL_SF_XYFEEDRATE_PT_FLOOR_1712
                nZFeedClCode = CL_SF_ZFEEDRATE_PM_FLOOR_1710
                nZFeedPerFluteClCode = CL_SF_ZFEEDRATE_PT_FLOOR_1714
                bTech = CBool(Tech.Item(CStr(CL_SF_XYFEEDRATE_PM_FLOOR_1708)).Value)
            Else
                nSpeedClCode = CL_SF_RPM_FINISH_540
                nFeedClCode = CL_SF_SPEED_SPM_FINISH_541
                nXYFeedClCode = CL_SF_XYFEEDRATE_PM_FINISH_538
                nFeedPerFluteClCode = CL_SF_XYFEEDRATE_PT_FINISH_539
                nZFeedClCode = CL_SF_ZFEEDRATE_PM_FINISH_542
                nZFeedPerFluteClCode = CL_SF_ZFEEDRATE_PT_FINISH_543
                If Tech.HasClCode(CStr(CL_SF_USE_SPEED_FEED_FINISH_1763)) Then
                    bTech = CBool(Tech.Item(CStr(CL_SF_USE_SPEED_FEED_FINISH_1763)).Value)
                End If
            End If

            ' With parameter 239 present and no tool 2 slot, the finish calculation uses the main
            ' tool data. Otherwise it uses the finish data.
            If Tech.HasClCode(239) AndAlso Not Tech.HasClCode(CL_TOOL2_711) Then
                oSpeedFeedNode = oSpeedFeedsCalculation.GetSpeedFeedNode(oTechnologyData.MaterialStandardId _
                    , oTechnologyData.MaterialClassId _
                    , oTechnologyData.MaterialConditionId _
                    , oTechnologyData.ToolMaterialId _
                    , oTechnologyData.TypeOfCutId _
                    , oTechnologyData.unit _
                    , oTechnologyData.CalculationCutStyle _
                    , oTechnologyData.Diameter _
                    , oTechnologyData.ToolNoFlutes _
                    , oTechnologyData.ToolPitch _
                    , oTechnologyData.CutDepth _
                    , 0 _
                    )
            Else
                ' Material standard, class, condition, unit and cut style are shared by all three
                ' groups. Only the tool and cut inputs change.
                oSpeedFeedNode = oSpeedFeedsCalculation.GetSpeedFeedNode(oTechnologyData.MaterialStandardId _
                    , oTechnologyData.MaterialClassId _
                    , oTechnologyData.MaterialConditionId _
                    , oTechnologyData.ToolMaterialIdFinish _
                    , oTechnologyData.TypeOfCutIdFinish _
                    , oTechnologyData.unit _
                    , oTechnologyData.CalculationCutStyle _
                    , oTechnologyData.DiameterFinish _
                    , oTechnologyData.ToolNoFlutesFinish _
                    , oTechnologyData.ToolPitchFinish _
                    , oTechnologyData.CutDepthFinish _
                    , 0 _
                    )
            End If
            Dim oParam As Parameter
            If Tech.HasClCode(nSpeedClCode) Then
                oParam = Tech.Item(CStr(nSpeedClCode))
                oParam.Value = oSpeedFeedNode.Rpm
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nSpeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nFeedClCode) Then
                oParam = Tech.Item(CStr(nFeedClCode))
                oParam.Value = oSpeedFeedNode.Speed
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nFeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If

            If Tech.HasClCode(nXYFeedClCode) Then
                oParam = Tech.Item(CStr(nXYFeedClCode))
                oParam.Value = oSpeedFeedNode.FeedPerMinute
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nXYFeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nFeedPerFluteClCode) Then
                oParam = Tech.Item(CStr(nFeedPerFluteClCode))
                oParam.Value = oSpeedFeedNode.FeedPerFlute
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nFeedPerFluteClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nZFeedClCode) Then
                oParam = Tech.Item(CStr(nZFeedClCode))
                oParam.Value = oSpeedFeedNode.FeedPerMinute * dZFeedRateFactor
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nZFeedClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
            If Tech.HasClCode(nZFeedPerFluteClCode) Then
                oParam = Tech.Item(CStr(nZFeedPerFluteClCode))
                oParam.Value = oSpeedFeedNode.FeedPerFlute * dZFeedRateFactor
                oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                oParam.Expression = ""
                m_TechProcessor.SetColors(Tech.Item(CStr(nZFeedPerFluteClCode)))
                oParam.Modified = False
                oParam = Nothing
            End If
        End If
        bTech = False
        ' The floor group needs its own use flag and an existing tool in slot 3.
        If Tech.HasClCode(CL_SF_USE_SPEED_FEED_FLOOR_1766) Then
            If CBool(Tech.Item("1766").Value) = True Then
                If ToolExistsInEsprit(CStr(Tech.Item("1707").Value)) Then
                    bTech = True
                End If

            End If
        End If
        If bTech Then
            If bReset = False Then
                bReset = True
                oTechnologyData = GetTechnologySpeedFeedParameters(Tech)
                If oTechnologyData.CalculationCutStyle.Equals(System.Guid.Empty) Then
                    'DO NOT Process Tech Not in cyberio
                    Exit Sub
                End If
            End If
            ' Floor values come from the floor tool data and are written only into the floor
            ' codes.
            If Tech.HasClCode(CL_TOOL3_1707) AndAlso CBool(Tech.Item(CStr(CL_SF_USE_SPEED_FEED_FLOOR_1766)).Value) = True Then
                nSpeedClCode = CL_SF_RPM_FLOOR_1709
                nFeedClCode = CL_SF_SPEED_SPM_FLOOR_1713
                nXYFeedClCode = CL_SF_XYFEEDRATE_PM_FLOOR_1708
                nFeedPerFluteClCode = CL_SF_XYFEEDRATE_PT_FLOOR_1712
                nZFeedClCode = CL_SF_ZFEEDRATE_PM_FLOOR_1710
                nZFeedPerFluteClCode = CL_SF_ZFEEDRATE_PT_FLOOR_1714

                oSpeedFeedNode = oSpeedFeedsCalculation.GetSpeedFeedNode(oTechnologyData.MaterialStandardId _
                    , oTechnologyData.MaterialClassId _
                    , oTechnologyData.MaterialConditionId _
                    , oTechnologyData.ToolMaterialIdFloor _
                    , oTechnologyData.TypeOfCutIdFloor _
                    , oTechnologyData.unit _
                    , oTechnologyData.CalculationCutStyle _
                    , oTechnologyData.DiameterFloor _
                    , oTechnologyData.ToolNoFlutesFLoor _
                    , oTechnologyData.ToolPitchFloor _
                    , oTechnologyData.CutDepthFloor _
                    , 0 _
                    )
                Dim oParam As Parameter
                If Tech.HasClCode(nSpeedClCode) Then
                    oParam = Tech.Item(CStr(nSpeedClCode))
                    oParam.Value = oSpeedFeedNode.Rpm
                    oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                    oParam.Expression = ""
                    m_TechProcessor.SetColors(Tech.Item(CStr(nSpeedClCode)))
                    oParam.Modified = False
                    oParam = Nothing
                End If
                If Tech.HasClCode(nFeedClCode) Then
                    oParam = Tech.Item(CStr(nFeedClCode))
                    oParam.Value = oSpeedFeedNode.Speed
                    oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                    oParam.Expression = ""
                    m_TechProcessor.SetColors(Tech.Item(CStr(nFeedClCode)))
                    oParam.Modified = False
                    oParam = Nothing
                End If

                If Tech.HasClCode(nXYFeedClCode) Then
                    oParam = Tech.Item(CStr(nXYFeedClCode))
                    oParam.Value = oSpeedFeedNode.FeedPerMinute
                    oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                    oParam.Expression = ""
                    m_TechProcessor.SetColors(Tech.Item(CStr(nXYFeedClCode)))
                    oParam.Modified = False
                    oParam = Nothing
                End If
                If Tech.HasClCode(nFeedPerFluteClCode) Then
                    oParam = Tech.Item(CStr(nFeedPerFluteClCode))
                    oParam.Value = oSpeedFeedNode.FeedPerFlute
                    oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                    oParam.Expression = ""
                    m_TechProcessor.SetColors(Tech.Item(CStr(nFeedPerFluteClCode)))
                    oParam.Modified = False
                    oParam = Nothing
                End If
                If Tech.HasClCode(nZFeedClCode) Then
                    oParam = Tech.Item(CStr(nZFeedClCode))
                    oParam.Value = oSpeedFeedNode.FeedPerMinute * dZFeedRateFactor
                    oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                    oParam.Expression = ""
                    m_TechProcessor.SetColors(Tech.Item(CStr(nZFeedClCode)))
                    oParam.Modified = False
                    oParam = Nothing
                End If
                If Tech.HasClCode(nZFeedPerFluteClCode) Then
                    oParam = Tech.Item(CStr(nZFeedPerFluteClCode))
                    oParam.Value = oSpeedFeedNode.FeedPerFlute * dZFeedRateFactor
                    oParam.Source = espTechItemSourceType.espTechItemSourceMachineCYBERIODefault
                    oParam.Expression = ""
                    m_TechProcessor.SetColors(Tech.Item(CStr(nZFeedPerFluteClCode)))
                    oParam.Modified = False
                    oParam = Nothing
                End If
            End If
        End If
    End Sub

    Private Function GuidFromString(ByVal sGuid As String) As System.Guid
        If sGuid <> "" Then
            Dim oGuid As New Guid(sGuid)
            Return oGuid
        End If
        Return System.Guid.Empty
    End Function

#End Region

#End Region

#Region " Down On Disk "

#Region "IDisposable Support"
    ''' <summary>
    ''' Makes a second Dispose call skip the release work.
    ''' </summary>
    Private disposedValue As Boolean ' To detect redundant calls

    ' IDisposable
    Protected Overridable Sub Dispose(disposing As Boolean)
        ' Setting WithEvents fields to Nothing detaches their handlers, so no further host events
        ' reach this instance. Errors from deleting the commands are ignored.
        If Not Me.disposedValue Then
            If Not m_gObjects Is Nothing Then
                m_gObjects = Nothing
            End If
            If Not m_Addin Is Nothing Then
                Try
                    m_Addin.DeleteCommand(m_CmdCYBERIOProperties)
                Catch ex As Exception
                End Try
                Try
                    m_Addin.DeleteCommand(m_CmdCYBERIOValueToExpression)
                Catch ex As Exception
                End Try
                m_Addin = Nothing
            End If
            If Not m_TechUtils Is Nothing Then
                m_TechUtils = Nothing
            End If
            If Not m_Technology Is Nothing Then
                m_Technology = Nothing
            End If
            If Not m_OriginalTechnology Is Nothing Then
                m_OriginalTechnology = Nothing
            End If
            If Not m_TechProcessor Is Nothing Then
                m_TechProcessor = Nothing
            End If
        End If
        ' The registration on Connect.AddInApp is cleared on every call, including repeated ones.
        Connect.AddInApp.TechnologyHandler = Nothing

        Me.disposedValue = True
    End Sub

    ''' <summary>
    ''' Calls the releasing overload and suppresses finalization, the standard IDisposable pattern.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Dispose(True)
        GC.SuppressFinalize(Me)
    End Sub
#End Region
    ''' <summary>
    ''' Ends the loading phase that OnEdit and OnGetDefaults began.
    ''' </summary>
    Private Sub m_TechUtils_OnInitializeComplete(ByVal Technology As Object) Handles m_TechUtils.OnInitializeComplete
        ' The flag is cleared before the CanProcess check, so the initialization of a tool
        ' technology releases it as well.
        m_InInitialize = False
        If Not CanProcess(Technology) Then Exit Sub
        ' Resizing to 0 leaves an empty array, not Nothing. OnGetTools treats length 0 as a reason
        ' to rebuild the list for the next edit.
        Array.Resize(m_InternalToolList, 0)
    End Sub
#End Region

#Region "Helper Functions"


    ''' <summary>
    ''' Handlers run for operation technologies, or for any technology under the process manager.
    ''' </summary>
    Private Function CanProcess(ByRef tech As Technology) As Boolean

        Return TechIsTool(tech) OrElse Connect.AddInApp.InProcessManager
    End Function
#End Region


#Region "Support Types"
    ''' <summary>
    ''' The values 0 and 1 are the user ids passed to AddCommand and matched in m_Addin_OnCommand.
    ''' </summary>
    Private Enum CommandId
        CYBERIOProperties
        CYBERIOValueToExpression
    End Enum

    ''' <summary>
    ''' Inputs for the speed/feed calculation, with one field set per group: main, finish and floor.
    ''' SetSpeedFeeds passes them to GetSpeedFeedNode. An empty tool id for a group makes
    ''' ShowKBProperties omit that group.
    ''' </summary>
    Private Structure TechnologySpeedFeedParameters
        Dim ToolId As String
        Dim ToolIdFinish As String
        Dim ToolIdFloor As String
        Dim ToolStyle As espTechnologyType
        Dim ToolStyleFinish As espTechnologyType
        Dim ToolStyleFloor As espTechnologyType
        Dim Diameter As Double
        Dim DiameterFinish As Double
        Dim DiameterFloor As Double
        Dim ToolMaterialId As System.Guid
        Dim ToolMaterialIdFinish As System.Guid
        Dim ToolMaterialIdFloor As System.Guid
        Dim ToolNoFlutes As Integer
        Dim ToolNoFlutesFinish As Integer
        Dim ToolNoFlutesFLoor As Integer
        Dim ToolPitch As Double
        Dim ToolPitchFinish As Double
        Dim ToolPitchFloor As Double
        Dim unit As DataBaseConstants.CalculationUnit
        Dim MaterialClassId As System.Guid
        Dim MaterialConditionId As System.Guid
        Dim MaterialStandardId As System.Guid
        Dim TypeOfCutId As System.Guid
        Dim TypeOfCutIdFinish As System.Guid
        Dim TypeOfCutIdFloor As System.Guid
        Dim CalculationCutStyle As DataBaseConstants.CalculationCutStyle
        Dim CutDepth As Double
        Dim CutDepthFinish As Double
        Dim CutDepthFloor As Double
        Dim RadialCutDepth As Double
        Dim RadialCutDepthFinish As Double
        Dim RadialCutDepthFloor As Double
    End Structure

    Public Structure ToolInfo
        Public ToolId As String
        Public TechType As espTechnologyType
        Public Turretid As Integer
        Public StationId As Integer
    End Structure
#End Region

End Class
