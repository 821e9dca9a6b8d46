' A modal dialog that lets the user pick a cutting tool from a tool group and hands back that
' tool's technology through SelectedTool. A caller runs initialize, optionally with an operation
' technology filter, before showing the form. initialize binds the grid to the tool list and the
' combo box to the group list. The Shown handler then fills the groups and restores the saved
' group, and each group position change refills the tools. Every tool fill raises begin and
' complete events, which go through a nesting counter that locks and unlocks the form. On close,
' the chosen group and tool ids, the window bounds and the grid layout are all saved.
Option Strict On
Option Explicit On
Option Infer Off
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Linq
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Friend Class frmSelectCuttingTools
    Inherits System.Windows.Forms.Form
    Friend Event InitializeComplete(ByVal Sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Declared WithEvents so the combo box's group list and the grid's tool list can raise events
    ''' into the handlers below; the tool list's OnBeginFill and OnFillComplete drive the busy
    ''' state.
    ''' </summary>
    Private WithEvents m_ToolGroups As CuttingTools.CuttingToolGroups
    Private WithEvents m_Tools As CuttingTools.CuttingTools
    Private WithEvents m_ToolGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    ''' <summary>
    ''' Taken from the form's BindingContext for the same list the combo box is bound to, so picking
    ''' a group in the combo moves Position and raises PositionChanged.
    ''' </summary>
    Private WithEvents m_CMToolGroups As CurrencyManager
    Private m_IsProcessing As Boolean
    ''' <summary>
    ''' Nesting depth of BeginProcessing and EndProcessing calls; the form is locked only on the
    ''' outermost transition.
    ''' </summary>
    Private m_RunningThreads As Integer
    ''' <summary>
    ''' While True, PositionChanged does nothing; initialize sets it and leaves it set, and Shown
    ''' clears it only after the groups are filled.
    ''' </summary>
    Private m_Initializing As Boolean = False
    Private m_TechImages As TechnologyImages
    Private m_TechCategories As TechnologyUtilities.TechnologyCategories
    Private m_CYBERIOSettings As CYBERIOSettings.CYBERIOCuttingToolManager
    ''' <summary>
    ''' True while a fill is in progress; FormClosing reads it to refuse a user close during that
    ''' time.
    ''' </summary>
    Private m_Processing As Boolean
    Private m_techUtils As ValvaFen.TechnologyUtility
    ''' <summary>
    ''' Set only in FormClosing, when the dialog closes with OK and a tool row is active.
    ''' </summary>
    Private m_SelectedTool As ValvaFen.Technology

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        System.Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
    End Sub
    ''' <summary>
    ''' Passes -1 as the OperationTechnologyFilter.
    ''' </summary>
    Friend Sub initialize()
        initialize(-1)
    End Sub
    ''' <summary>
    ''' Must run before the form is shown, because Load and Shown use m_CYBERIOSettings, m_Tools and
    ''' m_ToolGroups, which are created here.
    ''' </summary>
    Friend Sub initialize(ByVal OpTechnologyType As Integer)
        m_Initializing = True
        m_TechImages = New TechnologyImages()
        m_TechCategories = New TechnologyUtilities.TechnologyCategories(True)
        m_CYBERIOSettings = New CYBERIOSettings.CYBERIOCuttingToolManager()
        m_ToolGrid = CustomUltraGrid1.UltraGrid1
        m_Tools = New CuttingTools.CuttingTools()
        m_Tools.OperationTechnologyFilter = OpTechnologyType
        m_ToolGroups = New CuttingTools.CuttingToolGroups()

        m_ToolGrid.AllowDrop = True


        ' Band 0 and its bound columns come from this binding, so it has to happen before the
        ' unbound Category and Image columns are added to that band.
        m_ToolGrid.DataSource = m_Tools
        CustomUltraGrid1.AutoScrollInDrag = False

        m_CMToolGroups = DirectCast(BindingContext(m_ToolGroups), CurrencyManager)
        ComboBoxToolGroups.DataSource = m_ToolGroups
        ComboBoxToolGroups.DisplayMember = "Name"

        'setup the grid settings
        m_ToolGrid.DisplayLayout.ViewStyle = ViewStyle.SingleBand
        With m_ToolGrid.DisplayLayout.Bands(0)
            ' Unbound Int32 column that InitializeRow fills with each row's category ID.
            .Columns.Add("Category", "Category")
            .Columns("Category").DataType = GetType(System.Int32)
            ' Unbound column whose cells get a per-row icon in InitializeRow.
            .Columns.Add("Image", "")
        End With

        ' Default visibility and order are applied first; LoadSettings then runs over them, and
        ' the captions are set again afterwards so they always come from the resources.
        ResetToolGridColumns()

        m_ToolGrid.DisplayLayout.Override.SelectTypeCell = SelectType.None
        m_ToolGrid.DisplayLayout.Override.SelectTypeRow = SelectType.Single

        CustomUltraGrid1.LoadSettings()

        SetColumnCaptions()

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

        ' Lets pending messages run before listeners of InitializeComplete are called.
        System.Windows.Forms.Application.DoEvents()

        RaiseEvent InitializeComplete(Me, Nothing)
        ' No BeginProcessing precedes this call, so the counter drops from 0 to -1 and the
        ' unlocked state is applied. The next BeginProcessing brings it to 0 and still locks the
        ' form, because only values above 1 skip locking.
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Restores the default layout: only Image, ToolId and the cutting cycle column are shown, and
    ''' four columns get fixed positions. Besides initialize, it also runs when CustomUltraGrid1
    ''' raises ResetColumns.
    ''' </summary>
    Private Sub ResetToolGridColumns()

        Dim col As UltraGridColumn

        With m_ToolGrid.DisplayLayout.Bands(0)
            For Each col In .Columns
                ' Keys are lower-cased, so "ToolID" and "ToolId" both match the "toolid" case.
                Select Case LCase(col.Key)
                    Case "id"
                        col.ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                        col.Hidden = True
                        col.AllowRowFiltering = DefaultableBoolean.False
                    Case "image"
                        col.Hidden = False
                        col.Header.Fixed = True
                        col.Header.Enabled = False
                        col.AutoSizeMode = ColumnAutoSizeMode.AllRowsInBand
                        col.ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                        col.Width = 22
                        col.MaxWidth = 22
                        col.ColumnChooserCaption = My.Resources.String17
                        col.AllowRowFiltering = DefaultableBoolean.False
                    ' These two columns are hidden and also kept out of the column chooser, so the
                    ' user cannot bring them back.
                    Case "state", "tag"
                        col.ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                        col.Hidden = True
                    Case "toolid", "espcuttingcycle"
                        col.ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                        col.Hidden = False
                    ' Every other column is hidden but stays in the column chooser, so the user
                    ' can show it again.
                    Case Else
                        col.ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                        col.Hidden = True
                End Select
            Next
        End With
        ' Category gets position 3 even though the Case Else branch above has hidden it.
        With m_ToolGrid.DisplayLayout.Bands(0)
            .Columns("Image").Header.VisiblePosition = 0
            .Columns("ToolId").Header.VisiblePosition = 1
            .Columns("ESPCuttingCycle").Header.VisiblePosition = 2
            .Columns("Category").Header.VisiblePosition = 3
        End With
        SetColumnCaptions()
    End Sub

    ''' <summary>
    ''' Header captions are looked up by column key; the keys must match the bound property names or
    ''' the two unbound columns added in initialize.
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
    ''' Nothing until the form has closed with OK and a selected tool.
    ''' </summary>
    Public ReadOnly Property SelectedTool() As ValvaFen.Technology
        Get
            Return m_SelectedTool
        End Get
    End Property

    ''' <summary>
    ''' Ignored during initialization and when no group is current (Position -1). Otherwise it
    ''' refills the tool list for the current group's Id, and that fill raises OnBeginFill and
    ''' OnFillComplete.
    ''' </summary>
    Private Sub m_CMToolGroups_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMToolGroups.PositionChanged
        Dim g As CuttingTools.CuttingToolGroup

        If m_Initializing Then Exit Sub
        If m_CMToolGroups.Position = -1 Then Exit Sub

        g = CType(m_CMToolGroups.Current, CuttingTools.CuttingToolGroup)
        m_Tools.FillByGroupId(g.Id)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Only the first of nested calls locks the form. For example, a counter going 0→1 disables the
    ''' group boxes and buttons and suspends grid painting, while 1→2 returns at once.
    ''' </summary>
    Private Sub BeginProcessing()
        m_RunningThreads += 1
        If m_RunningThreads > 1 Then Exit Sub
        m_Processing = True

        Me.Cursor = Cursors.WaitCursor
        m_ToolGrid.BeginUpdate()
        GroupBoxToolGroups.Enabled = False
        GroupBoxTools.Enabled = False
        ButtonCancel.Enabled = False
        ButtonOK.Enabled = False
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Undoes BeginProcessing only when the counter falls to 0 or below. For example, 2→1 returns,
    ''' while 1→0 restores the cursor, resumes grid painting and re-enables the controls.
    ''' </summary>
    Private Sub EndProcessing()
        m_RunningThreads -= 1
        If m_RunningThreads > 0 Then Exit Sub
        m_Processing = False

        Me.Cursor = Cursors.Default
        m_ToolGrid.EndUpdate()
        GroupBoxToolGroups.Enabled = True
        GroupBoxTools.Enabled = True
        ButtonCancel.Enabled = True
        ButtonOK.Enabled = True
        Application.DoEvents()
    End Sub  'EndProcessing

    ''' <summary>
    ''' The clicked row is made active first, so GetActiveTool in FormClosing returns this row's
    ''' tool when the OK result is checked.
    ''' </summary>
    Private Sub m_ToolGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_ToolGrid.DoubleClickRow
        m_ToolGrid.ActiveRow = e.Row
        Me.DialogResult = Windows.Forms.DialogResult.OK
        Me.Close()
    End Sub

    ''' <summary>
    ''' The icon is looked up by the row's cutting cycle value, and the Category cell gets the
    ''' category ID for that value. A failed icon lookup is swallowed on its own so the category is
    ''' still set; any other failure leaves the row as it was.
    ''' </summary>
    Private Sub m_ToolGrid_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles m_ToolGrid.InitializeRow
        Try
            Dim cell As Infragistics.Win.UltraWinGrid.UltraGridCell
            Dim tool As CuttingTools.CuttingTool
            Dim techtype As Integer
            Dim techcategory As TechnologyUtilities.TechnologyCategory

            tool = DirectCast(e.Row.ListObject, CuttingTools.CuttingTool)
            techtype = CInt(e.Row.Cells("espCuttingCycle").Value)
            Try
                e.Row.Cells("Image").Appearance.Image = m_TechImages(techtype).Image
            Catch ex As Exception

            End Try

            cell = e.Row.Cells("Category")
            techcategory = m_TechCategories.GetCategoryByTechnologyType(CType(e.Row.Cells("espCuttingCycle").Value, Integer))
            cell.Value = techcategory.CategoryID

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Together with OnFillComplete, this brackets every FillByGroupId call, including the ones
    ''' made from PositionChanged and Shown.
    ''' </summary>
    Private Sub m_Tools_OnBeginFill(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_Tools.OnBeginFill
        BeginProcessing()
    End Sub

    Private Sub m_Tools_OnFillComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_Tools.OnFillComplete
        EndProcessing()
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns Nothing instead of throwing when the currency manager has no current item, for
    ''' example when the group list is empty.
    ''' </summary>
    Private Function ToolGroups_GetCurrent() As CuttingTools.CuttingToolGroup
        Dim g As CuttingTools.CuttingToolGroup = Nothing
        Try
            g = DirectCast(m_CMToolGroups.Current, CuttingTools.CuttingToolGroup)
        Catch ex As Exception
            'do nothing
        End Try

        Return g

    End Function
    ''' <summary>
    ''' This returns True only when a saved id exists and a loaded group with that id was selected.
    ''' </summary>
    Private Function SetSavedPosition() As Boolean
        Dim g As Guid

        g = m_CYBERIOSettings.ToolGroupId
        If g.Equals(Nothing) = False AndAlso g.Equals(Guid.Empty) = False Then
            SelectToolGroupById(g)
            ' The saved id may match none of the loaded groups, in which case Position is left
            ' unchanged, so the result is checked against the current group.
            Dim cur As CuttingTools.CuttingToolGroup = ToolGroups_GetCurrent()
            Return Not cur Is Nothing AndAlso cur.Id.Equals(g)
        End If
        Return False
    End Function
    ''' <summary>
    ''' Scans the bound list for the id and moves Position to the match. Setting Position to the
    ''' value it already has raises no PositionChanged, so in that case the handler is called
    ''' directly to refill the tools.
    ''' </summary>
    Private Sub SelectToolGroupById(ByVal ID As Guid)
        Dim tg As CuttingTools.CuttingToolGroup
        Dim i As Integer
        Dim preChangedIndex As Boolean = False

        With m_CMToolGroups
            For i = 0 To m_CMToolGroups.List.Count - 1
                tg = CType(m_CMToolGroups.List(i), CuttingTools.CuttingToolGroup)
                If tg.Id.Equals(ID) Then
                    ' If this index was already selected it will not fire the grid refresh so we have to fire it manually.
                    If i = m_CMToolGroups.Position Then
                        preChangedIndex = True
                    End If
                    m_CMToolGroups.Position = i
                    If preChangedIndex Then
                        m_CMToolGroups_PositionChanged(Nothing, Nothing)
                    End If
                End If
            Next i
        End With
    End Sub
    ''' <summary>
    ''' Returns Nothing when the grid has no active row.
    ''' </summary>
    Private Function GetActiveTool() As CuttingTools.CuttingTool
        Dim tool As CuttingTools.CuttingTool = Nothing
        Try
            tool = DirectCast(m_ToolGrid.ActiveRow.ListObject, CuttingTools.CuttingTool)
        Catch ex As Exception
            'do nothing
        End Try
        Return tool
    End Function

    ''' <summary>
    ''' While a fill is running, a user close is cancelled. Otherwise the current group id is
    ''' stored, and with OK and an active tool the tool's technology is built and checked. The tool
    ''' id and window bounds are saved on every close that gets past these checks, whether OK or
    ''' Cancel.
    ''' </summary>
    Private Sub frmSelectCuttingTools_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        Dim tool As CuttingTools.CuttingTool
        Dim grp As CuttingTools.CuttingToolGroup

        If m_Processing AndAlso (e.CloseReason = CloseReason.UserClosing) Then
            e.Cancel = True
            Me.DialogResult = Windows.Forms.DialogResult.None
            Exit Sub
        End If
        tool = GetActiveTool()
        grp = ToolGroups_GetCurrent()

        If Not grp Is Nothing Then
            m_CYBERIOSettings.ToolGroupId = grp.Id

            ' The OK check only runs when a group is current; with no group, the tool is not
            ' validated and SelectedTool stays unset.
            If DialogResult = Windows.Forms.DialogResult.OK AndAlso Not tool Is Nothing Then
                'Check if workpiece material is null

                m_SelectedTool = CType(tool.GetTechnology(), ValvaFen.Technology)
                ' An empty value shows an error, cancels the close and clears DialogResult, so the
                ' dialog stays open for another choice.
                If CStr(SelectedTool("498").Value) = "" Then
                    MessageBox.Show(My.Resources.String467, UIManager.AppName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Error)
                    e.Cancel = True
                    Me.DialogResult = Windows.Forms.DialogResult.None
                    Exit Sub
                End If
            End If
        Else
            m_CYBERIOSettings.ToolGroupId = Guid.Empty
        End If

        ' Stored even when the dialog is cancelled, unlike SelectedTool.
        If Not tool Is Nothing Then
            m_CYBERIOSettings.ToolId = tool.Id
        Else
            m_CYBERIOSettings.ToolId = Guid.Empty
        End If
        m_CYBERIOSettings.TechnologySelectToolDialogTop = Me.Top
        m_CYBERIOSettings.TechnologySelectToolDialogLeft = Me.Left
        m_CYBERIOSettings.TechnologySelectToolDialogWidth = Me.Width
        m_CYBERIOSettings.TechnologySelectToolDialogHeight = Me.Height
        m_CYBERIOSettings.Save()

        ' Counterpart of the LoadSettings call in initialize.
        CustomUltraGrid1.SaveSettings()

    End Sub

    ''' <summary>
    ''' Restores the saved bounds; m_CYBERIOSettings is created in initialize, so that has to run
    ''' before the form loads.
    ''' </summary>
    Private Sub frmSelectCuttingTools_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Me.Top = m_CYBERIOSettings.TechnologySelectToolDialogTop
        Me.Left = m_CYBERIOSettings.TechnologySelectToolDialogLeft
        Me.Width = m_CYBERIOSettings.TechnologySelectToolDialogWidth
        Me.Height = m_CYBERIOSettings.TechnologySelectToolDialogHeight
    End Sub

    Private Sub CustomUltraGrid1_ResetColumns(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles CustomUltraGrid1.ResetColumns
        ResetToolGridColumns()
    End Sub

    ''' <summary>
    ''' Makes the first selected row the active row, so the tool read at closing is the one the user
    ''' selected.
    ''' </summary>
    Private Sub m_ToolGrid_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_ToolGrid.MouseUp
        If (m_ToolGrid.Selected.Rows.Count > 0) Then
            m_ToolGrid.ActiveRow = m_ToolGrid.Selected.Rows(0)
        End If
    End Sub

    Private Sub CustomUltraGrid1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomUltraGrid1.Load
    End Sub

    Private Sub Buttonhelp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Buttonhelp.Click
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10526")
    End Sub

    Private Sub frmSelectCuttingTools_Shown(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Shown
        Dim success As Boolean
        Dim grp As CuttingTools.CuttingToolGroup

        ' Set again so PositionChanged events raised while the group list is filled and bound do
        ' not start tool fills for a group that is about to be replaced.
        m_Initializing = True

        m_ToolGroups.Fill()

        m_Initializing = False

        ' The saved group drives the first tool fill. Without a matching saved group, the current
        ' group is filled here.
        success = SetSavedPosition()
        If success = False Then
            grp = ToolGroups_GetCurrent()
            If Not grp Is Nothing Then
                m_Tools.FillByGroupId(grp.Id)
            End If
        End If
    End Sub

End Class
