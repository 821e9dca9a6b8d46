' Presents a cutting-tool database in an Infragistics grid, beside a combo box of tool groups, and
' lets the user add, edit, delete, copy, paste, import and export tools and groups. The grid is
' bound to the m_Tools collection and the combo box to m_ToolGroups. Moving the groups
' CurrencyManager reloads the grid with that group's tools, unless the view style shows all tools
' or only tools outside any group. Long operations on the collections raise Before/After events,
' and the handlers here turn these into BeginProcessing/EndProcessing calls. That freezes the
' grid, disables the controls and blocks closing while the work runs. Callers must construct the
' form and call Initialize before it loads. On close, the view, the selection and the window
' geometry are written back to the same settings object.
Imports System.Text
Imports Inf = Infragistics.Win.UltraWinGrid
Imports BRIVORIO.KBMDAL
Imports ValvaFen
Imports BRIVORIO.KBMDAL.TechnologyUtilities
Imports BRIVORIO.CYBERIOManagerUI.UIManager
Imports System.Threading
Imports BRIVORIO.CYBERIORuleProcessor
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.Brasalio


Imports EspritMenus
Imports EspritConstants

''' <summary>
''' Form class with two constructors; only the one taking a UIManager gives FormClosing something to
''' notify when the form closes.
''' </summary>
Friend Class frmCuttingTools

    ''' <summary>
    ''' The numeric values are stored through m_CYBERIOSettings.ViewStyle and cast back in
    ''' Initialize, so renumbering them would change which view a saved setting restores.
    ''' </summary>
    Private Enum ViewFilter
        Groups = 0
        AllTools = 1
        OrphanTools = 2
    End Enum

    ''' <summary>
    ''' Raised as the last step of Initialize, after the grid is configured and the saved view style
    ''' has started the first data load.
    ''' </summary>
    Friend Event InitializeComplete(ByVal Sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' With m_UIManager left as Nothing, FormClosing skips the DisposeToolListCuttingToolManager
    ''' call.
    ''' </summary>
    Friend Sub New()
        MyBase.New()
        InitializeComponent()
        ToolStripDropDownButtonAddToolsToEsprit.Visible = False
        ' CheckForIllegalCrossThreadCalls is a shared Control property, so this switches off the
        ' cross-thread access check for every control in the process, not just this form.
        CheckForIllegalCrossThreadCalls = False
        m_UIManager = Nothing
        ' KeyPreview lets frmCuttingTools_KeyDown see F1 before the focused control does.
        Me.KeyPreview = True
    End Sub

    Friend Sub New(ByVal UIManager As UIManager)
        MyBase.New()
        InitializeComponent()
        ToolStripDropDownButtonAddToolsToEsprit.Visible = False
        CheckForIllegalCrossThreadCalls = False
        ' Kept only so FormClosing can call back into the manager.
        m_UIManager = UIManager
        Me.KeyPreview = True
    End Sub


    Private m_UIManager As UIManager
    ''' <summary>
    ''' WithEvents lets the OnBeginFill, OnFillComplete, paste and remove handlers further down
    ''' react to this collection's work.
    ''' </summary>
    Private WithEvents m_ToolGroups As Collections.CuttingTools.CuttingToolGroups
    ''' <summary>
    ''' The grid's data source; filling, adding, deleting or pasting in this collection is what
    ''' changes the visible rows.
    ''' </summary>
    Private WithEvents m_Tools As Collections.CuttingTools.CuttingTools
    Private WithEvents m_ToolGrid As Inf.UltraGrid
    ''' <summary>
    ''' Obtained from the form's BindingContext for m_ToolGroups, which is the same object
    ''' ComboBoxToolGroups binds to. Picking a group in the combo box therefore raises
    ''' PositionChanged here.
    ''' </summary>
    Private WithEvents m_CMToolGroups As CurrencyManager
    ''' <summary>
    ''' Ticks every 750 ms and calls SetGui, which polls the current group to enable or disable the
    ''' group buttons.
    ''' </summary>
    Private WithEvents m_GuiTimer As System.Windows.Forms.Timer
    Private m_RunningThreads As Integer
    Private m_DisposeAfterThread As Boolean = False
    Private m_CYBERIOSettings As KBMDAL.CYBERIOSettings.CYBERIOCuttingToolManager
    ''' <summary>
    ''' The group whose tools the grid shows. It is reset to Guid.Empty in the AllTools and
    ''' OrphanTools views, and it is the target group for CSV and PRC imports and for the membership
    ''' dialog.
    ''' </summary>
    Private m_CurrentToolGroupId As Guid
    Private m_TechImages As TechnologyImages
    Private m_TechCategories As TechnologyUtilities.TechnologyCategories
    Private m_ExportFileName As String
    Private m_ImportFilename As String
    Private Const Const_DragDropRegion = 12
    ''' <summary>
    ''' True from Initialize until the first group fill completes. While it is set, PositionChanged
    ''' does not load tools.
    ''' </summary>
    Private m_Initializing As Boolean = False
    ''' <summary>
    ''' Set only around Add calls, so that InitializeRow selects and scrolls to the row that was
    ''' just added rather than to rows loaded by a fill.
    ''' </summary>
    Private m_UserAdd As Boolean
    Private m_ToolGroupToolTip As ToolTip
    Private m_ToolTip As ToolTip
    Private WithEvents m_StartTimer As System.Windows.Forms.Timer
    Private WithEvents m_CuttingToolsImportExport As BRIVORIO.KBMDAL.Collections.CuttingTools.ImportExport
    Public Event OnAddToolsToEsprit_ButtonClick(ByVal Tools As List(Of Collections.CuttingTools.CuttingTool))
    Private m_ToolViewStyle As ViewFilter
    ''' <summary>
    ''' FormClosing cancels the close while this is True; BeginProcessing sets it and EndProcessing
    ''' clears it.
    ''' </summary>
    Private m_Processing As Boolean
    ''' <summary>
    ''' Written by ToolGroups_Delete_Thread from the confirmation dialog and read by
    ''' ToolGroups_Delete, which runs afterwards.
    ''' </summary>
    Private m_DeleteToolsOnGroupDelete As Boolean
    ''' <summary>
    ''' Filled lazily on the first SetToolAddMenu call and reused by later menu openings.
    ''' </summary>
    Dim CyclesConst As Collections.Constants.espCuttingCycles

    ''' <summary>
    ''' Setting the view style does more than store it: each case reloads data. Groups refills the
    ''' group list, while AllTools and OrphanTools hide the group panel and refill the grid
    ''' directly.
    ''' </summary>
    Private Property ToolViewStyle() As ViewFilter
        Get
            Return m_ToolViewStyle
        End Get
        Set(ByVal value As ViewFilter)
            m_ToolViewStyle = value
            ' Any value outside the three enum members matches no case, so only the backing field
            ' changes and nothing is reloaded.
            Select Case m_ToolViewStyle
                Case ViewFilter.AllTools
                    GroupBoxToolGroups.Enabled = False
                    PanelTopGrid.Visible = False
                    Splitter1.Visible = False
                    Tools_FillAll()
                    ' Assigning Nothing to a Guid gives Guid.Empty, so imports made in this view
                    ' get an empty group id.
                    m_CurrentToolGroupId = Nothing
                    ToolStripDropDownButtonFilter.Text = ShowAllToolsToolStripMenuItem.Text
                Case ViewFilter.Groups
                    GroupBoxToolGroups.Enabled = True
                    PanelTopGrid.Visible = True
                    Splitter1.Visible = True
                    ToolGroups_Fill()
                    ' When no group is current after the fill, the handler is called by hand so
                    ' the grid is cleared even though the position did not move.
                    If m_CMToolGroups.Position = -1 Then
                        m_CMToolGroups_PositionChanged(Nothing, Nothing)
                    End If
                    ToolStripDropDownButtonFilter.Text = ShowToolsByToolGroupsToolStripMenuItem.Text
                Case ViewFilter.OrphanTools
                    GroupBoxToolGroups.Enabled = False
                    PanelTopGrid.Visible = False
                    Splitter1.Visible = False
                    Tools_FillOrphans()
                    m_CurrentToolGroupId = Nothing
                    ToolStripDropDownButtonFilter.Text = ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem.Text
            End Select
        End Set
    End Property

    ''' <summary>
    ''' Must run once after construction and before the form loads, because frmCuttingTools_Load
    ''' reads m_CYBERIOSettings created here. The order matters: the collections and bindings are
    ''' created first, then the grid columns are set up, then m_Initializing is raised and the saved
    ''' view style is applied, which starts the first fill.
    ''' </summary>
    Friend Sub Initialize()
        m_CuttingToolsImportExport = New KBMDAL.Collections.CuttingTools.ImportExport
        m_ToolTip = New ToolTip
        m_ToolTip.SetToolTip(ButtonAddToolGroup, My.Resources.String13)
        m_ToolTip.SetToolTip(ButtonDeleteToolGroup, My.Resources.String14)
        m_ToolTip.SetToolTip(ButtonEditToolGroup, My.Resources.String15)
        CheckForIllegalCrossThreadCalls = False
        m_GuiTimer = New System.Windows.Forms.Timer()
        ' 750 ms between SetGui polls.
        m_GuiTimer.Interval = 750
        m_GuiTimer.Enabled = True
        m_GuiTimer.Start()
        ' Raised before the bindings are created, so PositionChanged events during binding and the
        ' first group fill do not load tools; m_ToolGroups_OnFillComplete clears it.
        m_Initializing = True
        ' Created once and used by InitializeRow to map each row's cutting cycle to a category,
        ' and by SetToolAddMenu to build the New menu.
        m_TechCategories = New TechnologyUtilities.TechnologyCategories(True)
        m_CYBERIOSettings = New KBMDAL.CYBERIOSettings.CYBERIOCuttingToolManager
        m_ToolGrid = CustomUltraGridTools.Grid
        m_Tools = New KBMDAL.Collections.CuttingTools.CuttingTools
        m_ToolGroups = New KBMDAL.Collections.CuttingTools.CuttingToolGroups
        m_ToolGrid.AllowDrop = True
        m_ToolGrid.DataSource = m_Tools
        CustomUltraGridTools.AutoScrollInDrag = False
        ' Both the combo box and this CurrencyManager come from the form's binding context, so
        ' they share one position.
        m_CMToolGroups = BindingContext(m_ToolGroups)
        ComboBoxToolGroups.DataSource = m_ToolGroups
        ComboBoxToolGroups.DisplayMember = "Name"
        With m_ToolGrid.DisplayLayout
            .ViewStyle = Inf.ViewStyle.SingleBand
            With .Bands(0)
                ' Category and Image are unbound columns with no property in the tool object
                ' behind them; InitializeRow writes their values for each row.
                .Columns.Add("Category", "Category")
                .Columns("Category").DataType = GetType(Integer)
                .Columns.Add("Image", "")
            End With
            ' The defaults are set first, then LoadSettings lays the user's saved grid layout over
            ' them. The captions are applied again afterwards, so the resource captions replace
            ' whatever the loaded layout held.
            ResetToolGridColumns()
            CustomUltraGridTools.LoadSettings()
            SetColumnCaptions()
            ' Each value list turns the stored number in its column into a display item, so these
            ' must follow the column setup above.
            GridUtilities.SetUnitValueList(m_ToolGrid, 0, "Unit")
            GridUtilities.SetCuttingCycleValueList(m_ToolGrid, 0, "espCuttingCycle")
            GridUtilities.SetTechCategoryValueList(m_ToolGrid, 0, "Category")
            GridUtilities.SetEspHolderBoringBarTypesValueList(m_ToolGrid, 0, "HolderBoringBarType")
            GridUtilities.SetEspHolderClearanceAnglesValueList(m_ToolGrid, 0, "HolderClearanceAngle")
            GridUtilities.SetEspHolderHandValueList(m_ToolGrid, 0, "HolderHand")
            GridUtilities.SetEspHolderStyleValueList(m_ToolGrid, 0, "HolderStyle")
            GridUtilities.SetEspHolderTypeValueList(m_ToolGrid, 0, "HolderType")
            GridUtilities.SetEspInsertHandValueList(m_ToolGrid, 0, "InsertHand")
            GridUtilities.SetEspInsertShapeValueList(m_ToolGrid, 0, "InsertShape")
            GridUtilities.SetEspInsertTypeValueList(m_ToolGrid, 0, "InsertType")
            GridUtilities.SetEspLatheToolOrientationValueList(m_ToolGrid, 0, "LatheToolOrientation")
            GridUtilities.SetEspMillToolOrientationValueList(m_ToolGrid, 0, "Orientation")
            GridUtilities.SetEspSideReliefAnglesValueList(m_ToolGrid, 0, "SideReliefAngle")
        End With

        Me.StatusStrip1.SendToBack()
        ' Lets pending paint messages run so the form is drawn before the first, possibly long,
        ' data load.
        Application.DoEvents()

        ' The setter performs the load; with Groups, the group fill ends in
        ' m_ToolGroups_OnFillComplete, which restores the saved group.
        Me.ToolViewStyle = CType(m_CYBERIOSettings.ViewStyle, ViewFilter)

        RaiseEvent InitializeComplete(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Needs Update permission. It edits the current group in a dialog. An exception shows the
    ''' message and returns without saving; otherwise SaveChanges runs, including when no group is
    ''' current.
    ''' </summary>
    Private Sub ToolGroups_Edit()

        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Update) = False Then
            Exit Sub
        End If

        Dim objMeasUI As New CuttingToolsUI
        Dim TG As Collections.CuttingTools.CuttingToolGroup = Nothing

        TG = ToolGroups_GetCurrent()
        If TG Is Nothing = False Then
            Try
                objMeasUI.EditCuttingToolGroup(TG, Me)
            Catch ex As Exception
                MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
        End If
        SaveChanges()
    End Sub

    ''' <summary>
    ''' Needs Insert permission. It builds a group with a fresh Guid and a default name from
    ''' resources and lets the user fill it in. An exception from the dialog is swallowed and leaves
    ''' Success False, so nothing is added.
    ''' </summary>
    Private Sub ToolGroups_Add()

        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If

        Dim objMeasUI As New CuttingToolsUI
        Dim TG As Collections.CuttingTools.CuttingToolGroup = Nothing
        Dim Success As Boolean
        Try
            TG = New Collections.CuttingTools.CuttingToolGroup(Guid.NewGuid, My.Resources.String16, "")
            Success = objMeasUI.AddCuttingToolGroup(TG)
        Catch ex As Exception
        End Try

        ' After saving, the new group is selected by id so the grid switches to its (empty) tool
        ' list.
        If Success Then
            m_UserAdd = True
            m_ToolGroups.Add(TG)
            m_UserAdd = False
            SaveChanges()
            SelectToolGroupById(TG.Id)
        End If

    End Sub

    ''' <summary>
    ''' Scans the bound list for the id and moves the position there. Setting Position to the index
    ''' it already has raises no PositionChanged, so in that case the handler is called directly to
    ''' reload the tools. Example: with the list at position 1 and the match at index 1, bSameItem
    ''' becomes True and the tools are refilled. An id not in the list changes nothing.
    ''' </summary>
    Private Sub SelectToolGroupById(ByVal ID As Guid)
        Dim bSameItem As Boolean = False
        For i As Integer = 0 To m_CMToolGroups.List.Count - 1
            Dim CTG As Collections.CuttingTools.CuttingToolGroup
            CTG = CType(m_CMToolGroups.List(i), Collections.CuttingTools.CuttingToolGroup)
            If CTG.Id.Equals(ID) Then
                If i = m_CMToolGroups.Position Then
                    bSameItem = True
                End If
                Me.m_CMToolGroups.Position = i
                If bSameItem Then
                    m_CMToolGroups_PositionChanged(Nothing, Nothing)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' CurrencyManager.Current throws when the position is -1 (empty list). The exception is caught
    ''' here, so callers get Nothing.
    ''' </summary>
    Private Function ToolGroups_GetCurrent() As Collections.CuttingTools.CuttingToolGroup
        Dim CTG As Collections.CuttingTools.CuttingToolGroup = Nothing
        Try
            CTG = m_CMToolGroups.Current
        Catch ex As Exception
        End Try
        ToolGroups_GetCurrent = CTG
    End Function

    ''' <summary>
    ''' With no active row, reading ListObject throws and is caught, so the result is Nothing.
    ''' </summary>
    Private Function GetActiveTool() As Collections.CuttingTools.CuttingTool
        Dim Tool_Renamed As Collections.CuttingTools.CuttingTool = Nothing
        Try
            Tool_Renamed = m_ToolGrid.ActiveRow.ListObject
        Catch ex As Exception
        End Try
        GetActiveTool = Tool_Renamed
    End Function

    ''' <summary>
    ''' Applies the default layout: only Image, ToolId, espCuttingCycle and Category are visible. Id
    ''' stays hidden but can be picked in the column chooser, while State and Tag are hidden and
    ''' left out of the chooser. Every other column starts hidden but can be chosen. Keys are
    ''' compared in lower case so a column's key casing does not affect which case applies.
    ''' </summary>
    Private Sub ResetToolGridColumns()
        Dim col As Inf.UltraGridColumn

        For Each col In m_ToolGrid.DisplayLayout.Bands(0).Columns
            Dim LCaseKey As String = LCase(col.Key)
            Select Case LCaseKey
                Case "id"
                    col.ExcludeFromColumnChooser = Inf.ExcludeFromColumnChooser.False
                    col.Hidden = True
                    col.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
                ' The image column is fixed, has a disabled header and is pinned at 22 pixels,
                ' just wide enough for the technology icon set in InitializeRow.
                Case "image"
                    col.Hidden = False
                    col.Header.Fixed = True
                    col.Header.Enabled = False
                    col.AutoSizeMode = Inf.ColumnAutoSizeMode.AllRowsInBand
                    col.ExcludeFromColumnChooser = Inf.ExcludeFromColumnChooser.False
                    col.Width = 22
                    col.MaxWidth = 22
                    col.ColumnChooserCaption = My.Resources.String17
                    col.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
                Case "state", "tag"
                    col.ExcludeFromColumnChooser = Inf.ExcludeFromColumnChooser.True
                    col.Hidden = True
                Case "toolid", "espcuttingcycle", "category"
                    col.ExcludeFromColumnChooser = Inf.ExcludeFromColumnChooser.False
                    col.Hidden = False
                Case Else
                    col.ExcludeFromColumnChooser = Inf.ExcludeFromColumnChooser.False
                    col.Hidden = True
            End Select
        Next
        ' Fixes the left-to-right order of the four default visible columns, with the icon first.
        With m_ToolGrid.DisplayLayout.Bands(0)
            .Columns("Image").Header.VisiblePosition = 0
            .Columns("ToolId").Header.VisiblePosition = 1
            .Columns("ESPCuttingCycle").Header.VisiblePosition = 2
            .Columns("Category").Header.VisiblePosition = 3
        End With
        SetColumnCaptions()
    End Sub

    ''' <summary>
    ''' Sets every header caption from resources; the Image header stays blank because the icon
    ''' speaks for itself.
    ''' </summary>
    Private Sub SetColumnCaptions()
        With m_ToolGrid.DisplayLayout.Bands(0)
            .Columns("Image").Header.Caption = ""
            .Columns("Category").Header.Caption = My.Resources.String19
            .Columns("espCuttingCycle").Header.Caption = My.Resources.String495
            .Columns("Id").Header.Caption = My.Resources.String21
            .Columns("Unit").Header.Caption = My.Resources.String22
            .Columns("ToolNumber").Header.Caption = My.Resources.String23
            .Columns("ToolID").Header.Caption = My.Resources.String24
            .Columns("ToolMaterial").Header.Caption = My.Resources.String25
            .Columns("ToolLength").Header.Caption = My.Resources.String26
            .Columns("FluteLength").Header.Caption = My.Resources.String27
            .Columns("ToolDiameter").Header.Caption = My.Resources.String28
            .Columns("InsertDiameter").Header.Caption = My.Resources.String29
            .Columns("HolderBoringBarType").Header.Caption = My.Resources.String30
            .Columns("HolderClearanceAngle").Header.Caption = My.Resources.String31
            .Columns("HolderDiameter").Header.Caption = My.Resources.String32
            .Columns("HolderHand").Header.Caption = My.Resources.String33
            .Columns("HolderLeadAngle").Header.Caption = My.Resources.String34
            .Columns("HolderShankDiameter").Header.Caption = My.Resources.String35
            .Columns("HolderStyle").Header.Caption = My.Resources.String36
            .Columns("HolderType").Header.Caption = My.Resources.String37
            .Columns("InnerDiameter").Header.Caption = My.Resources.String38
            .Columns("InsertHand").Header.Caption = My.Resources.String39
            .Columns("InsertShape").Header.Caption = My.Resources.String40
            .Columns("InsertSize").Header.Caption = My.Resources.String41
            .Columns("InsertType").Header.Caption = My.Resources.String42
            .Columns("LatheToolOrientation").Header.Caption = My.Resources.String43
            .Columns("LengthCompRegister").Header.Caption = My.Resources.String44
            .Columns("NumberOfFlutes").Header.Caption = My.Resources.String45
            .Columns("Orientation").Header.Caption = My.Resources.String46
            .Columns("OrientationAngle").Header.Caption = My.Resources.String47
            .Columns("OverallLength").Header.Caption = My.Resources.String48
            .Columns("ShankDiameter").Header.Caption = My.Resources.String49
            .Columns("SideReliefAngle").Header.Caption = My.Resources.String50
            .Columns("TaperAngle").Header.Caption = My.Resources.String51
            .Columns("ThreadAngle").Header.Caption = My.Resources.String52
            .Columns("TipDiameter").Header.Caption = My.Resources.String53
            .Columns("ToolAngle").Header.Caption = My.Resources.String54
            .Columns("ToolAngle0").Header.Caption = My.Resources.String55
            .Columns("ToolAngle1").Header.Caption = My.Resources.String56
            .Columns("ToolFilletRadius").Header.Caption = My.Resources.String57
            .Columns("ToolNoseComp").Header.Caption = My.Resources.String58
            .Columns("ToolNoseRadius").Header.Caption = My.Resources.String59
            .Columns("ToolNoseWidth").Header.Caption = My.Resources.String60
            .Columns("ToolTip").Header.Caption = My.Resources.String61
            .Columns("Comment").Header.Caption = My.Resources.String62
        End With
    End Sub

    ''' <summary>
    ''' Double-clicking a row opens the same editor as the Edit menu item.
    ''' </summary>
    Private Sub m_ToolGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Inf.DoubleClickRowEventArgs) Handles m_ToolGrid.DoubleClickRow
        Tools_EditTech()
    End Sub

    ''' <summary>
    ''' Runs for each row the grid binds. The row's icon comes from its cutting cycle and its
    ''' Category cell from the category that cycle belongs to. Each lookup that fails exits early,
    ''' leaving the remaining cells as they are.
    ''' </summary>
    Private Sub m_ToolGrid_InitializeRow(ByVal sender As Object, ByVal e As Inf.InitializeRowEventArgs) Handles m_ToolGrid.InitializeRow
        If m_TechImages Is Nothing Then m_TechImages = New TechnologyImages
        Dim objCatCell As Inf.UltraGridCell = Nothing
        Dim objToolRow As Collections.CuttingTools.CuttingTool = e.Row.ListObject
        Dim lEspTechType As Integer = -1
        Try
            ' A cycle value that cannot be turned into an Integer ends the method, so that row
            ' gets no icon and no category.
            lEspTechType = CInt(e.Row.Cells("espCuttingCycle").Value)
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            e.Row.Cells("Image").Appearance.Image = m_TechImages.Item(lEspTechType).Image
        Catch ex As Exception
            Exit Sub
        End Try
        Try
            objCatCell = e.Row.Cells("Category")
        Catch ex As Exception
            Exit Sub
        End Try
        Dim Category As TechnologyUtilities.TechnologyCategory = Nothing
        ' If no category matches, Category stays Nothing and the Category cell keeps its previous
        ' value.
        Try
            Category = m_TechCategories.GetCategoryByTechnologyType(CInt(e.Row.Cells("espCuttingCycle").Value))
        Catch ex As Exception
        End Try
        If Category Is Nothing = False Then
            Try
                objCatCell.Value = Category.CategoryID
            Catch ex As Exception
                'nothing to do
            End Try
        End If
        Try
            ' Only rows created while m_UserAdd is set get this treatment. The new row becomes the
            ' single selected active row, the sort is refreshed so it moves to its sorted place,
            ' and then it is scrolled into view.
            If m_UserAdd Then
                m_ToolGrid.Selected.Rows.Clear()
                m_ToolGrid.ActiveRow = e.Row
                m_ToolGrid.ActiveRow.Selected = True
                m_ToolGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)
                m_ToolGrid.ActiveRowScrollRegion.ScrollRowIntoView(e.Row)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns Nothing when there is no active row. Otherwise it returns the ids of the selected
    ''' rows plus the active row's id if that row is not among them. Example: selected A and B with
    ''' C active gives A, B, C; selected A and B with A active gives A, B.
    ''' </summary>
    Private Function GetSelectedToolIds() As List(Of Guid)
        If m_ToolGrid.ActiveRow Is Nothing Then Return Nothing
        GetSelectedToolIds = New List(Of Guid)
        Dim Row As Inf.UltraGridRow
        For Each Row In m_ToolGrid.Selected.Rows
            Dim id As Guid = CType(Row.Cells("Id").Value, Guid)
            GetSelectedToolIds.Add(id)
        Next
        Dim CurrentTool As Guid = CType(m_ToolGrid.ActiveRow.Cells("Id").Value, Guid)
        If Not GetSelectedToolIds.Contains(CurrentTool) Then
            GetSelectedToolIds.Add(CurrentTool)
        End If

    End Function

    ''' <summary>
    ''' Saves groups first, then tools. An exception from the group save skips the tool save and is
    ''' shown to the user. Both saves raise begin/complete events that the handlers below use to
    ''' toggle processing.
    ''' </summary>
    Private Sub SaveChanges()
        Try
            m_ToolGroups.SaveChanges()
            m_Tools.SaveChanges()
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Nothing converts to Guid.Empty for a Guid, so both tests reject an unset saved id. Without a
    ''' saved id the current group is reselected, which still runs PositionChanged, because
    ''' m_Initializing has just been cleared, and loads its tools.
    ''' </summary>
    Private Sub SetSavedPosition()
        Dim SavedToolGroupId As Guid = m_CYBERIOSettings.ToolGroupId

        If SavedToolGroupId.Equals(Nothing) = False AndAlso SavedToolGroupId.Equals(Guid.Empty) = False Then
            SelectToolGroupById(SavedToolGroupId)
        Else
            Dim CuTG As Collections.CuttingTools.CuttingToolGroup = Me.ToolGroups_GetCurrent
            If CuTG Is Nothing = False Then
                SelectToolGroupById(CuTG.Id)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Refuses to close while Processing is set. Otherwise it stores the view style, the current
    ''' group and the active tool (Guid.Empty when there is none), the window geometry and the grid
    ''' layout. It then disposes the collections and the timer and detaches from the parent and the
    ''' UIManager.
    ''' </summary>
    Private Sub frmCuttingTools_FormClosing(ByVal sender As System.Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles MyBase.FormClosing

        If Me.Processing Then
            e.Cancel = True
            Exit Sub
        End If

        m_CYBERIOSettings.ViewStyle = Me.ToolViewStyle

        Dim CTG As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()

        If CTG Is Nothing = False Then
            m_CYBERIOSettings.ToolGroupId = CTG.Id
        Else
            m_CYBERIOSettings.ToolGroupId = Guid.Empty
        End If

        Dim Tool As Collections.CuttingTools.CuttingTool = GetActiveTool()

        If Tool Is Nothing = False Then
            m_CYBERIOSettings.ToolId = Tool.Id
        Else
            m_CYBERIOSettings.ToolId = Guid.Empty
        End If

        ' Geometry is saved only when the form is not hosted in an MdiClient, matching the test in
        ' frmCuttingTools_Load.
        Dim bUseMDIValues As Boolean = False
        If Parent Is Nothing Then
            bUseMDIValues = True
        Else
            If Parent.GetType.Equals(GetType(MdiClient)) = False Then
                bUseMDIValues = True
            End If
        End If

        If bUseMDIValues Then
            Select Case Me.WindowState
                Case FormWindowState.Maximized, FormWindowState.Minimized
                    ' A minimized window is saved as maximized, so the form never reopens
                    ' minimized.
                    m_CYBERIOSettings.WindowState = FormWindowState.Maximized
                Case FormWindowState.Normal
                    m_CYBERIOSettings.WindowState = FormWindowState.Normal
                    m_CYBERIOSettings.Top = Me.Top
                    m_CYBERIOSettings.Left = Me.Left
                    m_CYBERIOSettings.Width = Me.Width
                    m_CYBERIOSettings.Height = Me.Height
            End Select
        End If
        m_CYBERIOSettings.Save()

        CustomUltraGridTools.SaveSettings()

        m_ToolGroups.Dispose()
        m_Tools.Dispose()
        m_GuiTimer.Stop()
        m_GuiTimer.Dispose()
        ' Me.ParentForm is converted to frmMain; if that conversion throws, the exception is
        ' caught and the parent reference is not cleared.
        Dim ParentForm As frmMain = Nothing
        If Me.ParentForm Is Nothing = False Then
            Try
                ParentForm = Me.ParentForm
            Catch ex As Exception
            End Try
        End If
        If ParentForm Is Nothing = False Then
            ParentForm.m_frmCuttingtools = Nothing
        End If
        If m_UIManager Is Nothing = False Then
            m_UIManager.DisposeToolListCuttingToolManager()
        End If
    End Sub


    ''' <summary>
    ''' Also called directly with Nothing arguments to force a reload. It does nothing during
    ''' initialization, clears the grid when no group is current, and otherwise records the group id
    ''' and fills the grid with that group's tools.
    ''' </summary>
    Private Sub m_CMToolGroups_PositionChanged(sender As System.Object, e As System.EventArgs) Handles m_CMToolGroups.PositionChanged
        If m_Initializing Then Exit Sub
        If m_CMToolGroups.Position = -1 Then
            m_Tools.Clear()
            Exit Sub
        End If
        Dim TG As Collections.CuttingTools.CuttingToolGroup = CType(m_CMToolGroups.Current, Collections.CuttingTools.CuttingToolGroup)
        m_CurrentToolGroupId = TG.Id
        Tools_FillByGroupId()
    End Sub

    Private Sub ToolGroups_Fill()
        m_ToolGroups.Fill()
    End Sub

    ''' <summary>
    ''' Each fill is followed by RefreshSort(False), so the newly loaded rows follow the sort
    ''' columns the user chose.
    ''' </summary>
    Private Sub Tools_FillByGroupId()
        m_Tools.FillByGroupId(m_CurrentToolGroupId)
        m_ToolGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)
    End Sub
    Private Sub Tools_FillOrphans()
        m_Tools.FillOrphansonly()
        m_ToolGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)
    End Sub

    Private Sub Tools_FillAll()
        m_Tools.Fill()
        m_ToolGrid.DisplayLayout.Bands(0).SortedColumns.RefreshSort(False)
    End Sub

    ''' <summary>
    ''' Public so other code can see whether a long operation is running on this form.
    ''' </summary>
    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal value As Boolean)
            m_Processing = value
        End Set
    End Property

    ''' <summary>
    ''' Stops grid painting, disables the group box, the tool box and the status strip, and passes
    ''' the call on to frmMain when the form has a parent form. It is triggered from the
    ''' collections' Before/Begin events and paired with EndProcessing from their After/Complete
    ''' events.
    ''' </summary>
    Private Sub BeginProcessing()
        Me.Processing = True
        m_ToolGrid.BeginUpdate()
        GroupBoxToolGroups.Enabled = False
        GroupBoxTools.Enabled = False
        StatusStrip1.Enabled = False
        If Me.ParentForm Is Nothing = False Then
            Dim ParentForm As frmMain = Nothing
            ParentForm = Me.ParentForm
            ParentForm.BeginProcessing()
        End If
    End Sub

    ''' <summary>
    ''' Reverses BeginProcessing. Processing is cleared only after the controls are enabled again,
    ''' and DoEvents lets the grid repaint with its new rows.
    ''' </summary>
    Private Sub EndProcessing()
        m_ToolGrid.EndUpdate()
        GroupBoxToolGroups.Enabled = True
        GroupBoxTools.Enabled = True
        StatusStrip1.Enabled = True
        If Me.ParentForm Is Nothing = False Then
            Dim ParentForm As frmMain = Nothing
            ParentForm = Me.ParentForm
            ParentForm.EndProcessing()
        End If
        Me.Processing = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The custom grid's reset-columns command restores the default layout defined in
    ''' ResetToolGridColumns.
    ''' </summary>
    Private Sub CustomUltraGridTools_ResetColumns(ByVal Sender As Object, ByVal e As EventArgs) Handles CustomUltraGridTools.ResetColumns
        ResetToolGridColumns()
    End Sub

    ''' <summary>
    ''' Needs Insert permission. An empty name opens a dialog, and cancelling it leaves the name
    ''' empty so the method returns. The lower-cased extension picks the importer: "Tools.ETL" gives
    ''' ".etl", which goes to Tools_OpenPRC; anything other than .etl or .csv gets an error message.
    ''' </summary>
    Private Sub Tools_OpenFile(ByVal Filename As String)
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        If Filename = "" OrElse Filename = String.Empty Then
            Dim FileDlg As New OpenFileDialog
            With FileDlg
                .Filter = My.Resources.String65 & " (*.etl)|*.etl|" & My.Resources.String69 & " (*.csv)|*.csv"
                .RestoreDirectory = True
                .Title = My.Resources.String63
                .CheckFileExists = True
                .CheckPathExists = True
                .Multiselect = False
            End With
            If FileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                Filename = FileDlg.FileName
            End If
            FileDlg.Dispose()
        End If
        If Filename = "" Then Exit Sub
        Select Case LCase(System.IO.Path.GetExtension(Filename))
            Case ".etl"
                Tools_OpenPRC(Filename)
            Case ".csv"
                Tools_OpenCSV(Filename)
            Case Else
                MessageBox.Show(My.Resources.String64, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub
    ''' <summary>
    ''' Imports into m_CurrentToolGroupId; a file that does not exist returns silently. The
    ''' AfterImportCSV handler ends processing and saves.
    ''' </summary>
    Private Sub Tools_OpenCSV(ByVal FileName As String)
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FileName) = False Then Exit Sub
        Try
            Application.DoEvents()
            m_Tools.ImportCSV(FileName, m_CurrentToolGroupId)
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub
    ''' <summary>
    ''' Same pattern for .etl files. BeforeImportPRC lets the user decide what happens to tools that
    ''' already exist, and AfterImportPRC saves.
    ''' </summary>
    Private Sub Tools_OpenPRC(ByVal FileName As String)
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        If System.IO.File.Exists(FileName) = False Then Exit Sub
        Try
            Application.DoEvents()
            m_Tools.ImportPrc(FileName, m_CurrentToolGroupId)
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' No permission check is made for exporting. AddExtension appends the extension of the chosen
    ''' filter when the user types a bare name, so the extension switch below still finds .etl or
    ''' .csv.
    ''' </summary>
    Private Sub Tools_SaveFile(ByVal FileName As String)
        If FileName = "" OrElse FileName = String.Empty Then
            Dim FileDlg As New SaveFileDialog
            With FileDlg
                .Filter = My.Resources.String65 & " (*.etl)|*.etl|" & My.Resources.String69 & " (*.csv)|*.csv"
                .RestoreDirectory = True
                .Title = My.Resources.String66
                .AddExtension = True
            End With
            If FileDlg.ShowDialog = Windows.Forms.DialogResult.OK Then
                FileName = FileDlg.FileName
            End If
            FileDlg.Dispose()
        End If

        If FileName = "" Then Exit Sub

        Select Case LCase(System.IO.Path.GetExtension(FileName))
            Case ".etl"
                Tools_SavePrcFile(FileName)
            Case ".csv"
                Tools_SaveCSVFile(FileName)
            Case Else
                MessageBox.Show(My.Resources.String64, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Select
    End Sub

    Private Sub Tools_SavePrcFile(ByVal FileName As String)
        If FileName = "" Then
            Exit Sub
        End If
        Try
            Application.DoEvents()
            ' Exports the selected tools plus the active one, as collected by GetSelectedToolIds.
            m_Tools.ExportPrc(GetSelectedToolIds(), FileName)
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Private Sub Tools_SaveCSVFile(ByVal Filename As String)

        If Filename = "" Then
            Exit Sub
        End If

        Try
            Application.DoEvents()
            m_Tools.ExportCSV(GetSelectedToolIds(), Filename)
        Catch ex As Exception
            MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub

    ''' <summary>
    ''' Needs Update permission. The tools are gathered into a separate list before any is removed,
    ''' so the removal loop does not iterate Selected.Rows directly. The change is saved afterwards.
    ''' </summary>
    Private Sub Tools_RemoveSelectedFromGroup()
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Update) = False Then
            Exit Sub
        End If
        Dim CurrentTools As New List(Of KBMDAL.Collections.CuttingTools.CuttingTool)
        Dim Row As Inf.UltraGridRow
        For Each Row In m_ToolGrid.Selected.Rows
            CurrentTools.Add(CType(Row.ListObject, KBMDAL.Collections.CuttingTools.CuttingTool))
        Next
        For Each Tool As KBMDAL.Collections.CuttingTools.CuttingTool In CurrentTools
            Me.m_Tools.RemoveFromGroup(Tool)
        Next
        SaveChanges()
    End Sub
    ''' <summary>
    ''' Needs Delete permission and a Yes to a prompt that shows the selected row count.
    ''' DeleteSelectedRows(False) skips the grid's own confirmation and removes the rows from the
    ''' bound collection, and SaveChanges then persists the deletion.
    ''' </summary>
    Private Sub Tools_Delete()
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Delete) = False Then
            Exit Sub
        End If
        If MessageBox.Show(My.Resources.String67 & " " & m_ToolGrid.Selected.Rows.Count & " " & vbCrLf & vbCrLf & My.Resources.String70, AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
            Application.DoEvents()
            m_ToolGrid.BeginUpdate()
            m_ToolGrid.DeleteSelectedRows(False)
            m_ToolGrid.EndUpdate()
            SaveChanges()
        End If
    End Sub

    Private Sub Tools_SelectAll()
        CustomUltraGridTools.SelectAll()
    End Sub
    Public Sub Tools_InvertSelection()
        CustomUltraGridTools.InvertSelection()
    End Sub

    Private Sub m_Tools_AfterExportCSV(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.AfterExportCSV
        EndProcessing()
    End Sub

    Private Sub m_Tools_AfterExportPRC(ByVal Sender As Object) Handles m_Tools.AfterExportPRC
        EndProcessing()
    End Sub

    Private Sub m_Tools_BeforeExportPRC(ByVal Sender As Object) Handles m_Tools.BeforeExportPRC
        BeginProcessing()
    End Sub

    ''' <summary>
    ''' Runs before a PRC import with one entry per incoming tool. Processing is ended for the
    ''' duration so the question dialog can be used, and restored afterwards. For each tool already
    ''' in the database, No means AddNew and Yes means LinkToGroup. The ToAll answers stop further
    ''' prompts, and Frm.Response keeps the last answer for the remaining tools. Cancel aborts the
    ''' import. Example: three existing tools with YesToAll on the first gives three LinkToGroup
    ''' with one prompt.
    ''' </summary>
    Private Sub m_Tools_BeforeImportPRC(ByVal Sender As Object, ByVal e As KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs) Handles m_Tools.BeforeImportPRC
        Dim bWasProcessing As Boolean = Me.Processing
        If bWasProcessing Then
            EndProcessing()
        End If
        Dim bAsk As Boolean
        Dim Frm As New frmToolExists
        bAsk = True
        Dim Response As frmToolExists.Result = frmToolExists.Result.None
        ' Tools not already in the database are left with whatever operation the import event
        ' arguments give them.
        For Each ToolInfo As KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs.ToolInfo In e.Tools
            If ToolInfo.ExistsInDatabase Then
                If bAsk Then
                    Frm.ShowDialog(Me)
                    Response = Frm.Response
                End If
                Select Case Frm.Response
                    Case frmToolExists.Result.No
                        ToolInfo.DatabaseOperation = KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.AddNew
                    Case frmToolExists.Result.NoToAll
                        ToolInfo.DatabaseOperation = KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.AddNew
                        bAsk = False
                    Case frmToolExists.Result.Yes
                        ToolInfo.DatabaseOperation = KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.LinkToGroup
                    Case frmToolExists.Result.YesToAll
                        ToolInfo.DatabaseOperation = KBMDAL.Collections.CuttingTools.CuttingToolsImportEventArgs.DBOperation.LinkToGroup
                        bAsk = False
                    Case frmToolExists.Result.Cancel
                        e.Cancel = True
                        Exit For
                End Select
            End If
        Next
        If Frm Is Nothing = False Then
            Frm.Dispose()
        End If
        If bWasProcessing Then
            BeginProcessing()
        End If
    End Sub

    ''' <summary>
    ''' The import has finished, so the grid is re-enabled before the changes are saved.
    ''' </summary>
    Private Sub m_Tools_AfterImportPRC(ByVal Sender As Object, ByVal e As KBMDAL.Collections.CuttingTools.CuttingToolsAfterImportEventArgs) Handles m_Tools.AfterImportPRC
        EndProcessing()
        SaveChanges()
    End Sub

    ''' <summary>
    ''' Reloads only after the user confirms, and reloads the group list rather than the tools
    ''' directly.
    ''' </summary>
    Private Sub RefreshData()
        Dim Result As DialogResult = MessageBox.Show(My.Resources.String70 & vbCrLf & vbCrLf & My.Resources.String5, AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Result = Windows.Forms.DialogResult.Yes Then
            ToolGroups_Fill()
        End If
    End Sub

    ''' <summary>
    ''' Grid shortcuts: F5 refresh, Delete, and Ctrl with A, C, V, S or O for select all, copy,
    ''' paste, save and open. An empty file name makes save and open show their dialogs.
    ''' </summary>
    Private Sub m_ToolGrid_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_ToolGrid.KeyDown
        Select Case e.KeyCode
            Case Keys.F5
                RefreshData()
            Case Keys.Delete
                Tools_Delete()
            Case Keys.A
                If e.Control Then
                    Tools_SelectAll()
                End If
            Case Keys.C
                If e.Control Then
                    Tools_CopySelected()
                End If
            Case Keys.V
                If e.Control Then
                    Tools_Paste()
                End If
            Case Keys.S
                If e.Control Then
                    Tools_SaveFile("")
                End If
            Case Keys.O
                If e.Control Then
                    Tools_OpenFile("")
                End If
        End Select
    End Sub

    Private Sub MenuItemStepsDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsDelete.Click
        Tools_Delete()
    End Sub

    Private Sub MenuItemStepsSelectAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsSelectAll.Click
        Tools_SelectAll()
    End Sub

    Private Sub MenuItemStepsInvertSelection_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsInvertSelection.Click
        Tools_InvertSelection()
    End Sub

    ''' <summary>
    ''' Copies only the selected rows; unlike GetSelectedToolIds, an unselected active row is not
    ''' added. With nothing selected, no copy is made.
    ''' </summary>
    Friend Sub Tools_CopySelected()
        Dim Ids As New List(Of Guid)
        Dim Row As Inf.UltraGridRow
        For Each Row In m_ToolGrid.Selected.Rows
            Ids.Add(CType(Row.Cells("Id").Value, Guid))
        Next
        If Ids.Count > 0 Then
            m_Tools.Copy(Ids)
        End If
    End Sub

    Friend Function Tools_CanPaste() As Boolean
        Return m_Tools.CanPaste
    End Function

    ''' <summary>
    ''' Needs Insert permission; the paste itself raises OnBeginPaste/OnEndPaste, which toggle
    ''' processing.
    ''' </summary>
    Friend Sub Tools_Paste()
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        If m_Tools.CanPaste Then
            m_Tools.Paste()
        End If
    End Sub

    Private Sub MenuItemStepsCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsCopy.Click
        Tools_CopySelected()
    End Sub

    Private Sub MenuItemStepsPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsPaste.Click
        Tools_Paste()
    End Sub


    ''' <summary>
    ''' Starting a drag exports the selected tools to a temporary .etl file and offers it as a file
    ''' drop, so other programs or windows receive a tool file. The marker text lets DragOver on
    ''' this grid refuse its own data. DoDragDrop returns only when the drag ends, so the temporary
    ''' file can be deleted right after.
    ''' </summary>
    Private Sub m_Toolgrid_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles m_ToolGrid.SelectionDrag


        If m_ToolGrid.ActiveRow Is Nothing Then Exit Sub
        If m_ToolGrid.ActiveRow.HasCell("Image") = False Then Exit Sub

        Dim DragDropFileName As String = GetDragDropFileName()
        ' A stale file under the same name is removed first, so the existence check after the
        ' export tells whether the export wrote anything.
        If System.IO.File.Exists(DragDropFileName) Then
            System.IO.File.Delete(DragDropFileName)
        End If

        m_Tools.ExportPrc(GetSelectedToolIds, DragDropFileName)
        If System.IO.File.Exists(DragDropFileName) = False Then Exit Sub

        Dim DragDropFiles As New System.Collections.Specialized.StringCollection
        DragDropFiles.Add(DragDropFileName)

        Dim data As New DataObject
        data.SetFileDropList(DragDropFiles)
        data.SetText("fromtoolgrid")

        m_ToolGrid.DoDragDrop(data, DragDropEffects.Copy)
        Try
            System.IO.File.Delete(DragDropFileName)
        Catch ex As Exception
        End Try

    End Sub

    Private Sub m_Toolgrid_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_ToolGrid.DragOver

        ' When e.Data is not a DataObject the cast throws and d stays Nothing. GetText then throws
        ' as well, which leaves s empty, and the decision falls to the .etl test below.
        Dim d As DataObject = Nothing

        Try
            d = CType(e.Data, DataObject)
        Catch ex As Exception
            e.Effect = DragDropEffects.None
        End Try

        Dim s As String = ""
        Try
            s = d.GetText
        Catch ex As Exception

        End Try

        ' Data started by SelectionDrag on this grid is refused, so tools cannot be dropped back
        ' onto the list they came from.
        If LCase(s) = "fromtoolgrid" Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        ' The count is used as a Boolean: any nonzero number of .etl files allows Copy. Example:
        ' two .etl files and one .txt gives a count of 2, so the drop is allowed.
        If GetprcFilesfromDataObject(e.Data).Count Then
            e.Effect = DragDropEffects.Copy
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' True exports the whole tool database to XML. False exports only the current group and
    ''' returns silently when there is none. The Before/After XML events drive BeginProcessing and
    ''' EndProcessing.
    ''' </summary>
    Private Sub ToolGroups_ExportToXML(ByVal bExportAll As Boolean)
        Dim result As System.Windows.Forms.DialogResult
        Dim fsaver As New System.Windows.Forms.SaveFileDialog
        Dim fname As String

        With fsaver
            .Filter = "xml files (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = "Export Data to XML"
        End With
        result = fsaver.ShowDialog(Me)
        fname = fsaver.FileName
        fsaver.Dispose()
        Application.DoEvents()

        If result = Windows.Forms.DialogResult.OK AndAlso fname <> "" Then
            Try
                If bExportAll Then
                    m_CuttingToolsImportExport.ExportToXML(fname)
                Else
                    Dim ToolGroupIds As New List(Of Guid)
                    Dim CTG As Collections.CuttingTools.CuttingToolGroup = Me.ToolGroups_GetCurrent
                    If CTG Is Nothing Then Exit Sub
                    ToolGroupIds.Add(CTG.Id)
                    m_CuttingToolsImportExport.ExportToXML(ToolGroupIds, fname)
                End If
            Catch ex As Exception
                MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Needs Insert permission. After a file is chosen, the user decides whether original IDs are
    ''' preserved: Yes passes True, No passes False, and Cancel or closing the box aborts.
    ''' AfterImportXML refills the group list once the import ends.
    ''' </summary>
    Private Sub ToolGroups_ImportXML()
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        Dim result As System.Windows.Forms.DialogResult
        Dim fopener As New System.Windows.Forms.OpenFileDialog
        Dim fname As String

        With fopener
            .Filter = "xml files (*.xml)|*.xml"
            .RestoreDirectory = True
            .Title = "Import Data from XML"
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = False
        End With
        result = fopener.ShowDialog(Me)
        fname = fopener.FileName
        fopener.Dispose()
        Application.DoEvents()

        If result = Windows.Forms.DialogResult.OK AndAlso fname <> "" AndAlso IO.File.Exists(fopener.FileName) Then

            Dim PreserveOriginal As DialogResult = MessageBox.Show("Preserve original data during import?", AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)
            Dim PreserveOriginalIDs As Boolean = False
            Select Case PreserveOriginal
                Case DialogResult.Cancel
                    Exit Sub
                Case DialogResult.Yes
                    PreserveOriginalIDs = True
                Case DialogResult.No
                    PreserveOriginalIDs = False
            End Select

            Application.DoEvents()

            Try
                m_CuttingToolsImportExport.ImportXML(fname, PreserveOriginalIDs)
            Catch ex As Exception
                MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Returns an empty collection when the data holds no file drop or reading it throws. Otherwise
    ''' it returns only the paths whose extension is .etl, in any letter case.
    ''' </summary>
    Private Function GetprcFilesfromDataObject(ByRef data As IDataObject) As System.Collections.Specialized.StringCollection

        'Get only etl files
        Dim fname As String
        Dim s As String
        Dim es() As String

        GetprcFilesfromDataObject = New System.Collections.Specialized.StringCollection

        If data.GetDataPresent(DataFormats.FileDrop) Then
            Try
                es = CType(data.GetData(DataFormats.FileDrop), String())
                For Each s In es
                    fname = LCase(System.IO.Path.GetExtension(s))
                    If fname = ".etl" Then
                        GetprcFilesfromDataObject.Add(s)
                    End If
                Next
            Catch ex As Exception

            End Try
        Else
            Exit Function
        End If
    End Function

    ''' <summary>
    ''' Copy is offered on entry, and DragOver then narrows it for each mouse move.
    ''' </summary>
    Private Sub m_Toolgrid_DragEnter(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_ToolGrid.DragEnter
        e.Effect = DragDropEffects.Copy
    End Sub

    ''' <summary>
    ''' The temporary name carries the .etl extension, so receivers and GetprcFilesfromDataObject
    ''' accept the dragged file.
    ''' </summary>
    Private Function GetDragDropFileName() As String
        Return IxriRia.FileIO.GetTempFileName(".etl", False)
    End Function

    ''' <summary>
    ''' Needs Insert permission. It opens the group-membership dialog for the current group, and on
    ''' OK adds each selected tool to each group chosen there.
    ''' </summary>
    Private Sub Tools_AddToGroups()
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        Dim passed_groupids As New List(Of Guid)
        Dim bSingleTool As Boolean = False


        'if a single tool is selected, make sure it's the active row
        m_ToolGrid.ActiveRow.Selected = True

        If m_ToolGrid.Selected.Rows.Count = 1 Then
            bSingleTool = True

            If m_ToolGrid.ActiveRow.ListObject Is Nothing Then
                Exit Sub
            End If
            Dim tool As Collections.CuttingTools.CuttingTool = m_ToolGrid.ActiveRow.ListObject
            Dim groups As Collections.CuttingTools.CuttingToolGroups = tool.GetToolGroups
            For Each group As Collections.CuttingTools.CuttingToolGroup In groups
                passed_groupids.Add(group.Id)
            Next
        Else
            bSingleTool = False

            'current filter is on groups, so add the current group
            If m_CurrentToolGroupId.Equals(Nothing) = False Then
                passed_groupids.Add(m_CurrentToolGroupId)
            End If

        End If


        ' The dialog is seeded with m_CurrentToolGroupId, which is Guid.Empty in the AllTools and
        ' OrphanTools views.
        Dim Frm As New frmCuttingToolsGroupMembership(m_CurrentToolGroupId)
        Dim Result As DialogResult = Frm.ShowDialog(Me)
        Dim tools As New List(Of Collections.CuttingTools.CuttingTool)

        If Result = Windows.Forms.DialogResult.OK Then
            Dim row As Inf.UltraGridRow

            For Each row In m_ToolGrid.Selected.Rows

                Dim ctool As Collections.CuttingTools.CuttingTool = row.ListObject
                ' Every selected tool is paired with every chosen group, for example 2 tools and 3
                ' groups gives 6 calls. A failing pair is swallowed so the rest still run.
                For Each id As Guid In Frm.SelectedGroups
                    Try
                        BRIVORIO.KBMDAL.Collections.CuttingTools.CuttingToolUtilities.AddToolToToolGroup(ctool, id)
                    Catch ex As Exception

                    End Try
                Next
            Next

        End If

        Frm.Dispose()


    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStepsAddToGroup.Click
        Tools_AddToGroups()
    End Sub

    ''' <summary>
    ''' Rebuilds the New submenu each time the tool context menu opens. Only categories 102 and 103
    ''' get a submenu, each filled with the cutting cycles whose Category matches. SetToolMenu runs
    ''' next and sets MenuItemStepsNew.Enabled again.
    ''' </summary>
    Private Sub SetToolAddMenu()
        Dim TechCat As TechnologyUtilities.TechnologyCategory
        Dim currentGroup As KBMDAL.Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        If currentGroup Is Nothing Then
            MenuItemStepsNew.DropDownItems.Clear()
            MenuItemStepsNew.Enabled = False
            Exit Sub
        End If

        If CyclesConst Is Nothing Then
            CyclesConst = New Collections.Constants.espCuttingCycles
            CyclesConst.Fill()
        End If
        MenuItemStepsNew.DropDownItems.Clear()

        For Each TechCat In m_TechCategories
            If TechCat.CategoryID = 102 OrElse TechCat.CategoryID = 103 Then
                Dim NewCat As ToolStripItem = MenuItemStepsNew.DropDownItems.Add(TechCat.Category)
                For Each CuttingCycle As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycle In CyclesConst
                    If CuttingCycle.Category = TechCat.CategoryID Then
                        Dim ParentDD As ToolStripDropDownItem = Nothing
                        ParentDD = CType(NewCat, ToolStripDropDownItem)
                        ' Appending "" turns a cycle name of Nothing into an empty string. The
                        ' click handler is shared, and the Tag below tells it which cycle was
                        ' chosen.
                        Dim NewTech As ToolStripItem = ParentDD.DropDownItems.Add(CuttingCycle.Name & "", Utilities.GetTechnologyImage(CuttingCycle.Id), AddressOf TechMenuItemClick)
                        NewTech.Tag = "tech" & CuttingCycle.Id
                    End If
                Next
            End If
        Next
    End Sub


    ''' <summary>
    ''' Reads the cycle id back from the Tag written in SetToolAddMenu. Example: Tag "tech42"
    ''' contains "tech", Mid from position 5 gives "42", and Tools_AddTech(42, False) opens the
    ''' editor for a new tool of that type. A Tag without "tech" leaves techId at -1 and nothing
    ''' happens.
    ''' </summary>
    Private Sub TechMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
        Dim mnu As System.Windows.Forms.ToolStripMenuItem = CType(sender, System.Windows.Forms.ToolStripMenuItem)
        Dim techId As Integer = -1
        If mnu.Tag Is Nothing = False AndAlso mnu.Tag.GetType Is GetType(String) Then
            If InStr(CType(mnu.Tag, String), "tech") Then
                techId = CInt(Microsoft.VisualBasic.Mid(CType(mnu.Tag, String), 5))
            End If
        End If

        If techId <> -1 Then
            Tools_AddTech(techId, False)
        End If
    End Sub


    ''' <summary>
    ''' Needs Update permission. It edits the active tool's technology in a dialog owned by this
    ''' window's handle, with the user's default unit for new technologies. Only a successful edit
    ''' is written back to the tool, but SaveChanges runs either way.
    ''' </summary>
    Private Sub Tools_EditTech()
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Update) = False Then
            Exit Sub
        End If

        Dim tu As New ValvaFen.TechnologyUtility
        Dim uimgr As New KBMDAL.CYBERIOSettings.UserTechnology

        Dim objToolRow As Collections.CuttingTools.CuttingTool = Nothing
        objToolRow = GetActiveTool()

        If objToolRow Is Nothing Then
            Exit Sub
        End If
        Dim EspTech As ITechnology = objToolRow.GetTechnology

        Dim objMeasUI As New CuttingToolsUI
        Dim Success As Boolean = objMeasUI.EditTech(CType(EspTech, ValvaFen.Technology), Me.Handle.ToInt32, uimgr.DefaultNewTechnologyUnit)
        If Success Then
            objToolRow.SetTechnology(CType(EspTech, Technology))
        End If
        SaveChanges()
    End Sub

    ''' <summary>
    ''' Needs Insert permission. It creates a tool with a fresh Guid and the given technology type,
    ''' sets a default text for parameter "498" when that parameter is empty, and applies the last
    ''' user-file defaults. With bSilent it skips the editor and adds the tool as is. SaveChanges
    ''' runs whether or not the tool was added.
    ''' </summary>
    Private Sub Tools_AddTech(ByVal techtype As Integer, ByVal bSilent As Boolean)
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        Dim uimgr As New KBMDAL.CYBERIOSettings.UserTechnology

        Dim objToolRow As Collections.CuttingTools.CuttingTool = Nothing
        objToolRow = New Collections.CuttingTools.CuttingTool(Guid.NewGuid, techtype)

        Dim tu As New ValvaFen.TechnologyUtility
        Dim EspTech As ITechnology = objToolRow.GetTechnology

        If CStr(EspTech.Parameters("498").Value) = "" Then
            EspTech.Parameters("498").Value = "New Tool"
        End If

        Dim objMeasUI As New CuttingToolsUI

        Dim technologyProcessor As New TechnologyProcessor
        technologyProcessor.SetTechnologyLastUserFileDefaults(CType(EspTech, Technology))

        Dim Success As Boolean
        If bSilent Then
            Success = True
        Else
            Success = objMeasUI.EditTech(CType(EspTech, Technology), Me.Handle.ToInt32, uimgr.DefaultNewTechnologyUnit)
        End If

        If Success Then
            objToolRow.SetTechnology(CType(EspTech, Technology))
            ' m_UserAdd makes InitializeRow select and scroll to the new row as the collection
            ' adds it to the grid.
            m_UserAdd = True
            m_Tools.Add(objToolRow)
            m_UserAdd = False
        End If
        SaveChanges()
    End Sub

    Private Sub MenuItemToolsRemoveFromGroup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemToolsRemoveFromGroup.Click
        Tools_RemoveSelectedFromGroup()
    End Sub

    Private Sub MenuItemGroupsEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemGroupsEdit.Click
        ToolGroups_Edit()
    End Sub

    Private Sub MenuItemGroupsAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemGroupsAdd.Click
        ToolGroups_Add()
    End Sub

    Private Sub MenuItemGroupsDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemGroupsDelete.Click
        ToolGroups_Delete_Thread()
    End Sub

    ''' <summary>
    ''' Runs on the UI thread through Invoke. It clears the grid first, then, if the user asked for
    ''' it, deletes the group's tools by group id. Only after that is the group removed. The save
    ''' and the explicit PositionChanged call then load the tools of whichever group is current
    ''' afterwards.
    ''' </summary>
    Private Sub ToolGroups_Delete()
        Dim TG As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        If TG Is Nothing Then
            Exit Sub
        End If
        If TG Is Nothing = False Then
            Me.m_Tools.Clear()
            If m_DeleteToolsOnGroupDelete Then
                Dim GroupIds As New List(Of Guid)
                GroupIds.Add(TG.Id)
                KBMDAL.Collections.CuttingTools.CuttingToolUtilities.DeleteToolsByGroup(GroupIds)
            End If
        End If

        m_ToolGroups.Remove(TG)
        SaveChanges()
        m_CMToolGroups_PositionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' The group is chosen, and the delete-tools option is read, before the dialog is disposed. The
    ''' delete itself runs through the form's message queue after BeginProcessing has disabled the
    ''' controls. Invoke waits for it to finish before EndProcessing re-enables them.
    ''' </summary>
    Private Sub ToolGroups_Delete_Thread()
        Dim TG As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        If TG Is Nothing Then
            Exit Sub
        End If

        Dim Result As DialogResult = DialogResult.None
        Dim form As New frmDeleteToolGroups(TG.Name)
        Result = form.ShowDialog(Me)
        If Result = DialogResult.OK Then
            m_DeleteToolsOnGroupDelete = form.CheckBoxDeleteTools.Checked
            BeginProcessing()
            Dim ar As IAsyncResult = Nothing
            Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf ToolGroups_Delete))
        End If
        form.Dispose()
        EndProcessing()
    End Sub

    Private Sub MenuItemGroupsPaste_Click(ByVal sender As Object, ByVal e As EventArgs)
        Tools_Paste()
    End Sub

    Private Sub ContextMenuTools_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuTools.Opening
        SetToolAddMenu()
        SetToolMenu()
    End Sub

    Private Sub MenuItemStepsEdit_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsEdit.Click
        Tools_EditTech()
    End Sub

    ''' <summary>
    ''' Export, delete, export-all and edit need a current group; copy needs at least one group in
    ''' the list. Any exception leaves the items as they were.
    ''' </summary>
    Private Sub SetGroupMenu()
        Try
            Dim bGroups As Boolean = Not ToolGroups_GetCurrent() Is Nothing

            MenuItemExport.Enabled = bGroups
            MenuItemGroupsDelete.Enabled = bGroups
            MenuItemImport.Enabled = True
            MenuItemExportAll.Enabled = bGroups
            MenuItemGroupsRefresh.Enabled = True
            MenuItemGroupsEdit.Enabled = bGroups
            MenuItemGroupsCopy.Enabled = m_ToolGroups.Count > 0
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Polled by m_GuiTimer, so the edit and delete buttons follow the combo box selection within
    ''' 750 ms.
    ''' </summary>
    Private Sub SetGui()
        Dim bGroup As Boolean = Not ToolGroups_GetCurrent() Is Nothing
        Me.ButtonEditToolGroup.Enabled = bGroup
        Me.ButtonDeleteToolGroup.Enabled = bGroup
    End Sub

    ''' <summary>
    ''' bGroup is always True outside the Groups view; in the Groups view it needs a current group.
    ''' Selection-based items need at least one selected row. Select all and invert are disabled
    ''' while any column is sorted.
    ''' </summary>
    Private Sub SetToolMenu()
        Dim bGroup As Boolean
        If ToolViewStyle = ViewFilter.Groups Then
            bGroup = Not ToolGroups_GetCurrent() Is Nothing
        Else
            bGroup = True
        End If

        Try
            MenuItemStepsToolMembership.Enabled = m_ToolGrid.Selected.Rows.Count > 0
            MenuItemStepsCopy.Enabled = m_ToolGrid.Selected.Rows.Count > 0
            MenuItemToolsRemoveFromGroup.Enabled = m_ToolGrid.Selected.Rows.Count > 0
            MenuItemStepsAddToGroup.Enabled = m_ToolGrid.Selected.Rows.Count > 0
            MenuItemStepsPaste.Enabled = bGroup AndAlso Tools_CanPaste()
            MenuItemStepsNew.Enabled = bGroup
            MenuItemStepsEdit.Enabled = Me.m_ToolGrid.ActiveRow Is Nothing = False
            MenuItemStepsOpenPRC.Enabled = bGroup
            MenuItemStepsSavePRC.Enabled = Me.m_ToolGrid.ActiveRow Is Nothing = False
            MenuItemStepsDelete.Enabled = m_ToolGrid.Selected.Rows.Count > 0
            MenuItemStepsRefresh.Enabled = True
            If Me.m_ToolGrid.DisplayLayout.Bands(0).SortedColumns.Count > 0 Then
                MenuItemStepsSelectAll.Enabled = False
                MenuItemStepsInvertSelection.Enabled = False
            Else
                MenuItemStepsSelectAll.Enabled = m_ToolGrid.Rows.Count > 0
                MenuItemStepsInvertSelection.Enabled = m_ToolGrid.Rows.Count > 0
            End If
            MenuItemStepsCreateToolIdLookup.Enabled = m_ToolGrid.Selected.Rows.Count > 0
            MenuItemStepsCreateGuidLookup.Enabled = m_ToolGrid.Selected.Rows.Count > 0
        Catch ex As Exception
        End Try
        ' Applied after the Try, so removing from a group also needs bGroup, and this value
        ' replaces the one set inside the block even if that block threw.
        MenuItemToolsRemoveFromGroup.Enabled = bGroup AndAlso m_ToolGrid.Selected.Rows.Count > 0
    End Sub

    Private Sub ContextMenuGroups_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuGroups.Opening
        SetGroupMenu()
    End Sub

    Private Sub MenuItemStepsCreateGuidLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsCreateGuidLookup.Click
        If Me.m_ToolGrid.ActiveRow.ListObject Is Nothing Then Exit Sub
        Dim tool As Collections.CuttingTools.CuttingTool = Me.m_ToolGrid.ActiveRow.ListObject
        System.Windows.Forms.Clipboard.Clear()
        ' Puts a lookup expression on the clipboard. For a tool whose Id prints as abc, the text
        ' is GetToolByGuid("{abc}").
        System.Windows.Forms.Clipboard.SetText("GetToolByGuid(""{" & tool.Id.ToString & "}"")", TextDataFormat.Text)
    End Sub

    Private Sub MenuItemStepsCreateToolIdLookup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsCreateToolIdLookup.Click
        If Me.m_ToolGrid.ActiveRow.ListObject Is Nothing Then Exit Sub
        Dim tool As Collections.CuttingTools.CuttingTool = Me.m_ToolGrid.ActiveRow.ListObject
        System.Windows.Forms.Clipboard.Clear()
        ' Same as the Guid lookup but by ToolID: a tool with ToolID T1 gives GetToolById("T1").
        System.Windows.Forms.Clipboard.SetText("GetToolById(""" & tool.ToolID & """)", TextDataFormat.Text)
    End Sub

    Private Sub MenuItemStepsRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsRefresh.Click
        RefreshData()
    End Sub

    Private Sub MenuItemStepsSavePRC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsSavePRC.Click
        Tools_SaveFile("")
    End Sub

    Private Sub MenuItemStepsOpenPRC_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemStepsOpenPRC.Click
        Tools_OpenFile("")
    End Sub

    Private Sub MenuItemExport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemExport.Click
        ToolGroups_ExportToXML(False)
    End Sub

    Private Sub MenuItemImport_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemImport.Click
        ToolGroups_ImportXML()
    End Sub

    Private Sub m_ToolGrid_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles m_ToolGrid.QueryContinueDrag
        ' Escape cancels the drag, and SelectionDrag then deletes its temporary file as usual.
        If e.EscapePressed Then
            e.Action = DragAction.Cancel
        End If
    End Sub

    Private Sub ShowHelp()
        ' The topic id is passed through unchanged to the help viewer.
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10527")
    End Sub

    Private Sub MenuItemStepHelp_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Each view menu item only sets ToolViewStyle; the property setter reloads the data and
    ''' updates the filter button text.
    ''' </summary>
    Private Sub ShowAllToolsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllToolsToolStripMenuItem.Click
        Me.ToolViewStyle = ViewFilter.AllTools
    End Sub

    Private Sub ShowToolsByToolGroupsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowToolsByToolGroupsToolStripMenuItem.Click
        Me.ToolViewStyle = ViewFilter.Groups
    End Sub

    Private Sub ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ShowAllToolsNotBelongingToAToolGroupToolStripMenuItem.Click
        Me.ToolViewStyle = ViewFilter.OrphanTools
    End Sub

    Private Sub m_GuiTimer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles m_GuiTimer.Tick
        SetGui()
    End Sub

    Private Sub ButtonAddToolGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddToolGroup.Click
        ToolGroups_Add()
    End Sub

    Private Sub ButtonEditToolGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditToolGroup.Click
        ToolGroups_Edit()
    End Sub

    Private Sub ButtonDeleteToolGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteToolGroup.Click
        ToolGroups_Delete_Thread()
    End Sub

    Private Sub ComboBoxToolGroups_MouseHover(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxToolGroups.MouseHover
        Dim CTG As Collections.CuttingTools.CuttingToolGroup
        CTG = ToolGroups_GetCurrent()
        If CTG Is Nothing Then Exit Sub
        ' The tooltip shows the group name, followed by a blank line and the description when the
        ' description is not empty.
        m_ToolTip.SetToolTip(ComboBoxToolGroups, CTG.Name & IIf(CTG.Description = "", "", vbCrLf & vbCrLf & CTG.Description))
    End Sub

    ''' <summary>
    ''' Needs Insert permission and a current group. Each dropped .etl file is imported into that
    ''' group, and a failure is reported per file while the loop continues. A single save runs after
    ''' all files.
    ''' </summary>
    Private Sub m_ToolGrid_DragDrop(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles m_ToolGrid.DragDrop
        If Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.CuttingToolKBManager, SecurityUtilities.DBOperation.Insert) = False Then
            Exit Sub
        End If
        Dim TG As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        If TG Is Nothing = False Then
            Dim Files As New System.Collections.Specialized.StringCollection
            Files = GetprcFilesfromDataObject(e.Data)
            Dim Enu As System.Collections.Specialized.StringEnumerator
            Enu = Files.GetEnumerator
            Dim File As String
            ' The enumerator walks the files in drop order, and ImportPrc raises its Before/After
            ' events once per file.
            While Enu.MoveNext
                File = Enu.Current
                Try
                    m_Tools.ImportPrc(File, TG.Id)
                Catch ex As Exception
                    MessageBox.Show(ex.Message, AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
            End While
            SaveChanges()
        End If
    End Sub

    ''' <summary>
    ''' The handlers from here on pair the collections' begin events with BeginProcessing and their
    ''' complete events with EndProcessing.
    ''' </summary>
    Private Sub m_Tools_OnBeginSaveChanges(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnBeginSaveChanges
        BeginProcessing()
    End Sub

    Private Sub m_Tools_OnFillComplete(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnFillComplete
        EndProcessing()
    End Sub

    Private Sub m_Tools_OnSaveChangesComplete(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnSaveChangesComplete
        EndProcessing()
    End Sub

    Private Sub m_Tools_OnBeginFill(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnBeginFill
        BeginProcessing()
    End Sub

    Private Sub m_ToolGroups_OnBeginFill(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnBeginFill
        BeginProcessing()
    End Sub

    Private Sub m_ToolGroups_OnBeginPaste(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnBeginPaste
        BeginProcessing()
    End Sub

    Private Sub m_ToolGroups_OnBeginSaveChanges(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnBeginSaveChanges

    End Sub

    Private Sub m_ToolGroups_OnEndPaste(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnEndPaste
        EndProcessing()
    End Sub

    Private Sub m_ToolGroups_OnFillComplete(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnFillComplete
        ' The first group fill ends initialization. m_Initializing is cleared before
        ' SetSavedPosition so the position change it causes loads the saved group's tools.
        If m_Initializing Then
            m_Initializing = False
            SetSavedPosition()
        End If
        EndProcessing()
        EndProcessing()
    End Sub

    ''' <summary>
    ''' After a group is removed, the current position may point at another group, so its tools are
    ''' loaded.
    ''' </summary>
    Private Sub m_ToolGroups_OnRemoveItemComplete(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnRemoveItemComplete
        m_CMToolGroups_PositionChanged(Nothing, Nothing)
    End Sub

    Private Sub m_ToolGroups_OnSaveChangesComplete(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ToolGroups.OnSaveChangesComplete
        EndProcessing()
    End Sub

    Private Sub frmCuttingTools_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.F1
                ShowHelp()
                ' SuppressKeyPress keeps F1 from reaching the focused control after help opens.
                e.SuppressKeyPress = True
        End Select
    End Sub

    ''' <summary>
    ''' Restores the geometry saved by FormClosing when the form is not an MDI child. It reads
    ''' m_CYBERIOSettings, which exists only after Initialize. A saved minimized state was already
    ''' stored as maximized.
    ''' </summary>
    Private Sub frmCuttingTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim bUseMDIValues As Boolean = False
        If Parent Is Nothing Then
            bUseMDIValues = True
        Else
            If Parent.GetType.Equals(GetType(MdiClient)) = False Then
                bUseMDIValues = True
            End If
        End If

        If bUseMDIValues Then
            Select Case m_CYBERIOSettings.WindowState
                Case FormWindowState.Normal
                    Me.WindowState = FormWindowState.Normal
                    Me.Top = m_CYBERIOSettings.Top
                    Me.Left = m_CYBERIOSettings.Left
                    Me.Width = m_CYBERIOSettings.Width
                    Me.Height = m_CYBERIOSettings.Height
                Case FormWindowState.Maximized, FormWindowState.Minimized
                    Me.WindowState = FormWindowState.Maximized
            End Select
        End If
    End Sub

    Private Sub m_CuttingToolsImportExport_AfterExportXML(ByVal Sender As Object, ByVal e As EventArgs) Handles m_CuttingToolsImportExport.AfterExportXML
        EndProcessing()
    End Sub

    Private Sub m_CuttingToolsImportExport_AfterImportXML(ByVal Sender As Object, ByVal e As EventArgs) Handles m_CuttingToolsImportExport.AfterImportXML
        EndProcessing()
        ' Refilling the group list picks up any groups the XML import created.
        ToolGroups_Fill()
    End Sub

    Private Sub m_CuttingToolsImportExport_BeforeExportXML(ByVal Sender As Object, ByVal e As EventArgs) Handles m_CuttingToolsImportExport.BeforeExportXML
        BeginProcessing()
    End Sub

    Private Sub m_CuttingToolsImportExport_BeforeImportXML(ByVal Sender As Object, ByVal e As EventArgs) Handles m_CuttingToolsImportExport.BeforeImportXML
        BeginProcessing()
    End Sub

    Private Sub m_Tools_BeforeExportCSV(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.BeforeExportCSV
        BeginProcessing()
    End Sub

    Private Sub m_Tools_AfterImportCSV(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.AfterImportCSV
        EndProcessing()
        SaveChanges()
    End Sub

    Private Sub m_Tools_BeforeImportCSV(ByVal Sender As Object) Handles m_Tools.BeforeImportCSV
        BeginProcessing()
    End Sub

    Private Sub MenuItemExportAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemExportAll.Click
        ToolGroups_ExportToXML(True)
    End Sub

    ''' <summary>
    ''' Copy followed at once by Paste duplicates the current group in one step.
    ''' </summary>
    Private Sub MenuItemGroupsCopy_Click(ByVal sender As Object, ByVal e As EventArgs) Handles MenuItemGroupsCopy.Click
        Dim TG As Collections.CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
        If TG Is Nothing Then Exit Sub
        Dim Ids As New List(Of Guid)
        Ids.Add(TG.Id)
        m_ToolGroups.Copy(Ids)
        m_ToolGroups.Paste()
    End Sub

    Private Sub MenuItemGroupsPaste_Click_1(ByVal sender As Object, ByVal e As EventArgs)
        m_ToolGroups.Paste()
    End Sub

    Private Sub m_Tools_OnBeginPaste(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnBeginPaste
        BeginProcessing()
    End Sub

    Private Sub m_Tools_OnEndPaste(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnEndPaste
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Raises OnAddToolsToEsprit_ButtonClick with the tool objects behind the selected rows; with
    ''' no selection nothing is raised.
    ''' </summary>
    Private Sub ToolStripDropDownButton1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButtonAddToolsToEsprit.Click
        If m_ToolGrid.Selected.Rows.Count = 0 Then Exit Sub
        Dim ctools As New List(Of KBMDAL.Collections.CuttingTools.CuttingTool)
        Dim Row As Inf.UltraGridRow
        For Each Row In m_ToolGrid.Selected.Rows
            Dim ctool As KBMDAL.Collections.CuttingTools.CuttingTool = Row.ListObject
            ctools.Add(ctool)
        Next
        RaiseEvent OnAddToolsToEsprit_ButtonClick(ctools)
    End Sub
    Private Sub m_Tools_OnRemoveItemComplete(ByVal Sender As Object, ByVal e As EventArgs) Handles m_Tools.OnRemoveItemComplete

    End Sub

    Private Sub ToolStripDropDownButtonHelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowHelp()
    End Sub

    ''' <summary>
    ''' Shows which groups own the active tool. An empty name list chooses the first message;
    ''' otherwise a second message is followed by a blank line and the group names.
    ''' </summary>
    Private Sub MenuItemStepsToolMembership_Click(ByVal sender As System.Object, ByVal e As EventArgs) Handles MenuItemStepsToolMembership.Click
        Dim objToolRow As Collections.CuttingTools.CuttingTool = Nothing
        objToolRow = GetActiveTool()
        If objToolRow Is Nothing Then Exit Sub
        Dim ownerGroups As String = Collections.CuttingTools.CuttingToolUtilities.GetOwnerGroupNames(objToolRow)
        Dim batchOutPut As New System.Text.StringBuilder

        If ownerGroups = "" Then
            batchOutPut.AppendLine(objToolRow.ToolID + " " + My.Resources.String497)
        Else
            batchOutPut.AppendLine(objToolRow.ToolID + " " + My.Resources.String498)
            batchOutPut.AppendLine()
            batchOutPut.AppendLine(ownerGroups)
        End If

        MessageBox.Show(batchOutPut.ToString, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub

End Class
