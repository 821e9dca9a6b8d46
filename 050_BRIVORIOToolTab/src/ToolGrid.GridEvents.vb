' Handles the tool grid's mouse, drag-and-drop and layout events, and applies the add-in settings
' to the grid's look. Dragging selected tools saves them to a temporary .etl file, and that file
' goes into a data object. DragOver then tells a move inside the grid apart from external .etl
' file drops and highlights the target row through the drag-drop draw filter. MouseDown sets
' SuspendSort and MouseUp clears it, so BeforeSortChange cancels sorting while a button is held.
' Column moves, chooser edits and field changes are written back to the settings per machining
' type through SaveColumnsSettings.
Imports System.ComponentModel.Design
Imports EspritConstants
Imports Infragistics.Win.UltraWinGrid
Imports Microsoft.Win32
Imports System.Text
Imports ESPRIT
Imports System.Collections.Specialized
Imports System.IO

Partial Public Class ToolGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Draw filter that paints the drop-target highlight. InitilizeGrid creates it and sets it as
    ''' the grid's DrawFilter, so it must exist before any drag reaches DragOver.
    ''' </summary>
    Private WithEvents m_GridDragDropDrawHandler As UltraGridDropHightLightDrawFilter
    Private WithEvents m_GridRowDrawHandler As UltraGridRowDrawFilter

#Region "Member Variables"
#End Region

#Region "Col Resize/Reposition"

    ''' <summary>
    ''' Tool collection that RemoveStationRow searches and removes station placeholders from; it is
    ''' declared WithEvents so its events can be handled in this class.
    ''' </summary>
    Private WithEvents m_Tools As Tools

    ''' <summary>
    ''' Decides the drop effect and drop highlight while something is dragged over the grid, and
    ''' auto-scrolls the grid during drags within it.
    ''' </summary>
    Private Sub UltraGrid1_DragOver(ByVal sender As Object, ByVal e As DragEventArgs) Handles UltraGrid1.DragOver


        ' External drags only need a file check; none of the in-grid scrolling or highlighting
        ' below applies to them.
        If Not DDInitiatedFromGrid(e.Data) Then
            ' Only files with the .etl extension count, so a drop of other file types gets no
            ' effect and is refused.
            Dim ddFileList As StringCollection = GetFilesfromDataObject(e.Data, ".etl") 'using etl file for compatiblity with tool table
            If ddFileList.Count > 0 Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.None
            End If
            Exit Sub
        End If
        'Drag and drop within the grid
        Dim dropPoint As System.Drawing.Point = System.Drawing.Point.Empty
        Dim dropUIElement As Infragistics.Win.UIElement
        dropPoint = UltraGrid1.PointToClient(New System.Drawing.Point(e.X, e.Y))
        ' The client point is mapped to the innermost UI element. The ancestor lookups below then
        ' find which header, group-by row or data row contains it.
        dropUIElement = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(dropPoint)

        'This device will prevent any dragging around on the column head.
        Dim HeadUIElem As HeaderUIElement = Nothing
        ' GetAncestor can throw when no element is under the point, so each lookup is wrapped and
        ' a failure just leaves the result Nothing.
        Try
            HeadUIElem = dropUIElement.GetAncestor(GetType(HeaderUIElement))
        Catch ex As Exception
        End Try

        'Turn off expanding row when hover drag
        Dim UGridByRowUIElem As GroupByRowDescriptionUIElement = Nothing
        Try
            UGridByRowUIElem = dropUIElement.GetAncestor(GetType(GroupByRowDescriptionUIElement))
        Catch ex As Exception
        End Try
        ' Hovering a group-by row expands all of its rows so the user can reach its children, but
        ' the group-by row itself is never a drop target.
        If UGridByRowUIElem IsNot Nothing Then
            UGridByRowUIElem.GroupByRow.ExpandAll()
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        ' Hovering the column header scrolls up one row per DragOver event, for example from first
        ' visible index 5 to 4. Nothing happens once index 0 is showing.
        If HeadUIElem IsNot Nothing Then
            Dim firstRow As UltraGridRow = Me.GetFirstVisibleRow()
            Dim ind As Integer = 0
            If firstRow IsNot Nothing Then
                ind = firstRow.Index
            End If
            If ind > 0 Then
                UltraGrid1.ActiveRowScrollRegion.ScrollPosition -= 1
            End If
        End If

        'check to see if the drop location is in last row.  If so, scroll down one row.
        Dim view As Rectangle
        view = UltraGrid1.ActiveRowScrollRegion.Rect
        ' A band 10 pixels high at the bottom of the scroll region scrolls down one row. The
        ' position is capped at the row count so it cannot keep growing.
        If dropPoint.Y >= (view.Bottom - 10) AndAlso dropPoint.Y <= view.Bottom AndAlso _
            UltraGrid1.ActiveRowScrollRegion.ScrollPosition < UltraGrid1.Rows.Count Then

            UltraGrid1.ActiveRowScrollRegion.ScrollPosition += 1
        End If

        'Retrieve the target row.
        Dim rowUIElement As Infragistics.Win.UltraWinGrid.RowUIElement = Nothing
        Try
            rowUIElement = dropUIElement.GetAncestor(GetType(RowUIElement))
        Catch ex As Exception
        End Try

        'If the mouse is over no row then we don't
        'have to do any further processing.
        If rowUIElement Is Nothing Then
            Me.m_GridDragDropDrawHandler.ClearDropHighlight()
            Exit Sub
        End If

        'exit if the dropped row is selected, ie cannot drop on item being dragged
        If rowUIElement.Row.Selected Then
            Me.m_GridDragDropDrawHandler.ClearDropHighlight()
            e.Effect = DragDropEffects.None
            Exit Sub
        End If

        'highlight the row to be dropped on.
        Me.m_GridDragDropDrawHandler.SetDropHighlightRow(rowUIElement.Row, dropPoint)
        ' KeyState is a bit mask: 1 means the left button alone and 8 means Ctrl, so 9 is left
        ' button with Ctrl. Ctrl-drag copies and a plain left drag moves. Any other key state
        ' leaves the effect unchanged.
        If e.KeyState = 9 Then e.Effect = DragDropEffects.Copy
        If e.KeyState = 1 Then e.Effect = DragDropEffects.Move
        'end dragdrop
    End Sub

    ''' <summary>
    ''' Pressing Escape cancels the drag and clears InDragDrop so the grid leaves drag mode.
    ''' </summary>
    Private Sub UltraGrid1_QueryContinueDrag(ByVal sender As Object, ByVal e As QueryContinueDragEventArgs) Handles UltraGrid1.QueryContinueDrag
        If e.EscapePressed Then
            e.Action = DragAction.Cancel
            Me.InDragDrop = False
        End If
    End Sub

    ''' <summary>
    ''' Starts a drag of the selected tools by packing them as a temporary file, so another window
    ''' can take them as an ordinary file drop.
    ''' </summary>
    Private Sub UltraGrid1_SelectionDrag(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles UltraGrid1.SelectionDrag

        Dim tlList As List(Of Tool) = Tools_GetSelectedTools(True)
        If tlList.Count = 0 Then Exit Sub


        ' The drag is abandoned quietly if no file was written.
        Dim tmpFile As String = Tools.SaveToolsToTempFolder(tlList)
        If Not File.Exists(tmpFile) Then Exit Sub

        Dim ddFileList As StringCollection = New StringCollection
        ddFileList.Add(tmpFile)

        dim ddObject as DataObject = New DataObject
        ddObject.SetFileDropList(ddFileList)
        ' Besides the file list, a text marker holding the host application's window handle is
        ' attached to the data object.
        ddObject.SetText("DragDropInitiatedFromGrid" & AddInApp.espApplication.HWND.ToString)

        ' This call blocks until the drop ends or is cancelled.
        UltraGrid1.DoDragDrop(ddObject, DragDropEffects.Copy Or DragDropEffects.Move) 'move or copy

    End Sub

    ''' <summary>
    ''' Returns the row at the top of the active scroll region. It returns Nothing when no rows are
    ''' visible, because the indexing exception is swallowed.
    ''' </summary>
    Private Function GetFirstVisibleRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim num As Integer = UltraGrid1.ActiveRowScrollRegion.VisibleRows.Count
        Dim row As UltraGridRow = Nothing
        Try
            row = UltraGrid1.ActiveRowScrollRegion.VisibleRows(0).Row
        Catch ex As Exception

        End Try
        Return row

    End Function

    Private Sub UltraGrid1_AfterColPosChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterColPosChangedEventArgs) Handles UltraGrid1.AfterColPosChanged
        ' mInFormat is set while code is changing the layout, so moves made by code are not
        ' written to the settings.
        If mInFormat Then Exit Sub

        SaveColumnsSettings()

    End Sub
#End Region

#Region "Column Actions"

#Region "Mouse Handlers"

    ''' <summary>
    ''' Clears the sort suspension set in MouseDown, then on a right click shows the header context
    ''' menu only over a column header, the group-by box or a group-by row.
    ''' </summary>
    Private Sub UltraGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseUp
        SuspendSort = False

        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim point As New System.Drawing.Point(e.X, e.Y)

            Dim UiElemet As Infragistics.Win.UIElement
            UiElemet = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(point)

            CurrentHeaderUIElement = Nothing
            Dim UGridByBoxUIElem As GroupByBoxUIElement = Nothing
            Dim UGridByRowUIElem As GroupByRowDescriptionUIElement = Nothing
            Try
                UGridByBoxUIElem = UiElemet.GetAncestor(GetType(GroupByBoxUIElement))
            Catch ex As Exception
            End Try
            Try
                UGridByRowUIElem = UiElemet.GetAncestor(GetType(GroupByRowDescriptionUIElement))
            Catch ex As Exception
            End Try
            Try
                CurrentHeaderUIElement = UiElemet.GetAncestor(GetType(HeaderUIElement))
            Catch ex As Exception
            End Try

            ' Column-specific menu items need a header, so they are disabled when the click was on
            ' the group-by box or a group-by row.
            MenuItemBestFitColumn.Enabled = Not (CurrentHeaderUIElement Is Nothing)
            MenuItemBestFitAllColumns.Enabled = Not (CurrentHeaderUIElement Is Nothing)
            MenuItemRemoveThisColumn.Enabled = Not (CurrentHeaderUIElement Is Nothing)

            MenuItemSortAscending.Enabled = Not (CurrentHeaderUIElement Is Nothing)
            MenuItemSortDescending.Enabled = Not (CurrentHeaderUIElement Is Nothing)

            MenuItemRemoveThisColumn.Enabled = Not (CurrentHeaderUIElement Is Nothing)

            If CurrentHeaderUIElement IsNot Nothing OrElse UGridByBoxUIElem IsNot Nothing OrElse UGridByRowUIElem IsNot Nothing Then
                ContextMenuHeader.Show(UltraGrid1, point)
            End If


        End If
    End Sub

    ''' <summary>
    ''' On a right click over an unselected row, that row becomes the only selected and active row,
    ''' so context actions apply to it. Right-clicking an already selected row keeps a multi-row
    ''' selection intact.
    ''' </summary>
    Private Sub UltraGrid1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseDown

        'Fix mouse down on not alternated tool rows to be deselected
        'Problem is that grid default behaviour resets row selection on mouse down
        'so in orfer to alternate seletion, mouse down must select and mouse up must unselect rows 

        If m_InSimulation Then Exit Sub

        ' Set before the simulation check is passed, so from here until MouseUp any sort change
        ' the grid tries is cancelled in BeforeSortChange.
        Me.SuspendSort = True

        If e.Button = MouseButtons.Right Then
            Dim point As New System.Drawing.Point(e.X, e.Y)
            Dim active As Infragistics.Win.UltraWinGrid.UltraGridRow
            Dim UiElemet As Infragistics.Win.UIElement
            UiElemet = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(point)

            Dim rowUIElement As Infragistics.Win.UltraWinGrid.RowUIElement = Nothing
            Try
                rowUIElement = UiElemet.GetAncestor(GetType(RowUIElement))
            Catch ex As Exception
            End Try

            If rowUIElement IsNot Nothing Then
                active = rowUIElement.Row
                If active.Selected Then Exit Sub
                UltraGrid1.ActiveRow = active
                UltraGrid1.Selected.Rows.Clear()
                active.Selected = True
            End If
        End If
    End Sub

    Private Sub UltraGrid1_BeforeSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSortChangeEventArgs) Handles UltraGrid1.BeforeSortChange
        ' Cancels sorting only while SuspendSort is True, that is, between MouseDown and MouseUp
        ' on the grid.
        e.Cancel = SuspendSort

    End Sub

#End Region

    ''' <summary>
    ''' Runs for each row the grid binds or refreshes. It updates the row's icons and colours, then
    ''' moves the row to its sorted place because those values may have changed.
    ''' </summary>
    Private Sub UltraGrid1_InitializeRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles UltraGrid1.InitializeRow
        ResetRowData(e.Row)
        e.Row.RefreshSortPosition()
    End Sub

#Region "Init"

    ''' <summary>
    ''' Sets the grid's fixed behaviour, then applies the user settings and zoom. This must run
    ''' before any drag, because DragOver uses the draw filter created here.
    ''' </summary>
    Private Sub InitilizeGrid()

        With UltraGrid1.DisplayLayout.Override
            .GroupByRowAppearance.BackColor = Color.White
            .GroupByRowAppearance.BackColor2 = Color.White
            .HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortSingle
            .CellMultiLine = Infragistics.Win.DefaultableBoolean.False
            .TipStyleCell = Infragistics.Win.UltraWinGrid.TipStyle.Show

            .RowSpacingAfter = 0
            .RowSpacingBefore = 0
            .CellSpacing = 0
        End With

        ' The font size is captured before Zoom runs, so the original size is kept as a reference.
        m_OriginalFontSize = UltraGrid1.Font.SizeInPoints

        m_GridDragDropDrawHandler = New UltraGridDropHightLightDrawFilter(UltraGrid1)
        m_GridDragDropDrawHandler.DropStyle = DropStyle.OnRow

        m_GridRowDrawHandler = New UltraGridRowDrawFilter(UltraGrid1)
        UltraGrid1.DrawFilter = m_GridDragDropDrawHandler

        ' A cell click selects the whole row, which the row-based drag and context-menu logic rely
        ' on.
        UltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        UltraGrid1.AllowDrop = True

        RefreshSettings()

        Zoom(AddInApp.Settings.Zoom)
    End Sub

#End Region

    ''' <summary>
    ''' Takes a copy of the turret colours and the empty-station flag before the dialog opens, so
    ''' the tool list is rebuilt only if one of them changed. If both changed, Tools.Refresh runs
    ''' twice.
    ''' </summary>
    Private Sub ShowOptions()
        Dim backColor As Color = AddInApp.Settings.AlternatingTurretColorBackColor
        Dim foreColor As Color = AddInApp.Settings.AlternatingTurretColorForeColor
        Dim showEmpty As Boolean = AddInApp.Settings.ShowEmptyToolStations

        Dim OptionDlg As New FrmOptions

        If OptionDlg.ShowDialog(Me) = DialogResult.OK Then
            RefreshSettings()
        End If
        OptionDlg.Dispose()

        If backColor.Equals(AddInApp.Settings.AlternatingTurretColorBackColor) = False Or _
        foreColor.Equals(AddInApp.Settings.AlternatingTurretColorForeColor) = False Then _
        Tools.Refresh()

        If showEmpty.Equals(AddInApp.Settings.ShowEmptyToolStations) = False Then _
        Tools.Refresh()


    End Sub

    ''' <summary>
    ''' Copies the colour, empty-row and grid-line settings onto the grid layout. It is called at
    ''' start-up and after the options dialog is accepted.
    ''' </summary>
    Private Sub RefreshSettings()

        Me.UltraGrid1.DisplayLayout.Override.RowAppearance.BackColor = AddInApp.Settings.ToolRowBackColor
        Me.UltraGrid1.DisplayLayout.Override.RowAppearance.ForeColor = AddInApp.Settings.ToolRowForeColor
        Me.UltraGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.False

        ' Show Empty Rows
        Me.UltraGrid1.DisplayLayout.EmptyRowSettings.ShowEmptyRows = AddInApp.Settings.ShowEmptyRows
        Me.UltraGrid1.DisplayLayout.Appearance.BackColor = AddInApp.Settings.BackgroundColor
        Me.UltraGrid1.DisplayLayout.Appearance.BackColor2 = AddInApp.Settings.BackgroundColor2

        Me.UltraGrid1.DisplayLayout.Override.RowAppearance.BorderColor = AddInApp.Settings.GridColor
        Me.UltraGrid1.DisplayLayout.Override.SelectedRowAppearance.BackColor = AddInApp.Settings.SelectionBackColor
        Me.UltraGrid1.DisplayLayout.Override.SelectedRowAppearance.ForeColor = AddInApp.Settings.SelectionForeColor
        Me.UltraGrid1.DisplayLayout.Override.ActiveRowAppearance.BackColor = AddInApp.Settings.SelectionBackColor
        Me.UltraGrid1.DisplayLayout.Override.ActiveRowAppearance.ForeColor = AddInApp.Settings.SelectionForeColor

        Me.UltraGrid1.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False

        'Grid Lines
        If AddInApp.Settings.ShowGridLines Then
            Me.UltraGrid1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Default
            Me.UltraGrid1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Default
        Else
            Me.UltraGrid1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.None
            Me.UltraGrid1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.None
        End If

    End Sub

#End Region

#Region "Row Actions"

    ''' <summary>
    ''' Column settings are saved after the chooser closes, even if showing it threw, so any changes
    ''' made in the chooser are kept.
    ''' </summary>
    Private Sub ShowColumnChooser()

        Dim frmFieldChooser As New FrmFieldChooser(UltraGrid1)
        Try
            frmFieldChooser.ShowDialog(Me)
        Catch ex As Exception
        End Try

        SaveColumnsSettings()

        frmFieldChooser.Dispose()

    End Sub

    Public Property SuspendSort() As Boolean
        Get
            Return m_SuspendSort
        End Get
        Set(ByVal value As Boolean)
            m_SuspendSort = value
        End Set
    End Property

    ''' <summary>
    ''' Only rows in child bands are selected; the top-level rows that group them are not.
    ''' BeginUpdate and EndUpdate wrap the loop so the grid repaints once.
    ''' </summary>
    Private Sub SelectAll()
        UltraGrid1.BeginUpdate()
        For Each row As UltraGridRow In UltraGrid1.Rows
            For Each childband As UltraGridChildBand In row.ChildBands
                For Each cbRow As UltraGridRow In childband.Rows
                    cbRow.Selected = True
                Next

            Next
        Next
        UltraGrid1.EndUpdate()

    End Sub

    ''' <summary>
    ''' Toggles each child-band row, then makes the first child row active. If there are no child
    ''' rows, ActiveRow becomes Nothing.
    ''' </summary>
    Private Sub InvertSelection()

        'Turn off updating to the grid to speed up the process
        UltraGrid1.BeginUpdate()

        Dim row1 As UltraGridRow = Nothing
        For Each row As UltraGridRow In UltraGrid1.Rows

            For Each childband As UltraGridChildBand In row.ChildBands
                For Each cbRow As UltraGridRow In childband.Rows
                    cbRow.Selected = Not cbRow.Selected
                    If row1 Is Nothing Then row1 = cbRow
                Next
            Next
        Next

        UltraGrid1.ActiveRow = row1

        'Turn updating back on
        UltraGrid1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Finds the placeholder entry (not a real tool) for a turret and station. If several match,
    ''' the last one wins. The placeholder is removed only when a real tool shares that turret and
    ''' station; for example, station 3 on turret 1 holding tool T5 loses its placeholder, while an
    ''' empty station keeps it.
    ''' </summary>
    Private Sub RemoveStationRow(ByVal Turret As Integer, ByVal Station As Integer)

        'For Each Tool
        Dim StationTool As Tool = Nothing
        For Each tl As Tool In m_Tools
            If Not tl.IsTool AndAlso tl.TurretId = Turret AndAlso tl.StationId = Station Then
                StationTool = tl
            End If
        Next

        'Determine if there are turret\station tools
        Dim HasTurretStationToolData As Boolean = False
        If StationTool IsNot Nothing Then
            For Each tl As Tool In m_Tools
                If tl.IsTool AndAlso tl.TurretId = Turret AndAlso tl.StationId = Station Then HasTurretStationToolData = True
            Next
        End If

        If HasTurretStationToolData Then m_Tools.Remove(StationTool)

    End Sub

    Private Function HasTurretStationTool(ByVal Turret As Integer, ByVal Station As Integer) As Boolean


    End Function

    ''' <summary>
    ''' Called from InitializeRow. A row with a tool ID first removes its station's placeholder,
    ''' then sets the turret, station and tool icons and the alternating station colours.
    ''' </summary>
    Private Sub ResetRowData(ByRef Row As Infragistics.Win.UltraWinGrid.UltraGridRow)

        Dim Tool As Tool = DirectCast(Row.ListObject, Tool)

        If Not Tool.ToolID = "" Then
            RemoveStationRow(Tool.TurretId, Tool.StationId)
        End If

        If CInt(Row.Cells("TurretId").Value) > 0 Then
            Row.Cells("TurretName").Appearance.Image = AddInApp.AppImages.Turret
        Else
            Row.Cells("TurretName").Appearance.Image = Nothing
        End If

        If CInt(Row.Cells("StationId").Value) > 0 Then
            Dim StationId As Integer = Row.Cells("StationId").Value
            Row.Cells("StationName").Appearance.Image = AddInApp.AppImages.Station

            ' Only even station IDs get the alternating colours here: station 4 gives 4 Mod 2 = 0
            ' and is recoloured, while station 3 keeps its current appearance.
            If (StationId Mod 2 = 0) Then
                Row.Appearance.BackColor = AddInApp.Settings.AlternatingTurretColorBackColor
                Row.Appearance.ForeColor = AddInApp.Settings.AlternatingTurretColorForeColor
            End If

        Else
            Row.Cells("StationName").Appearance.Image = Nothing
            Row.Appearance.ResetBackColor()
            Row.Appearance.ResetForeColor()
        End If

        ' The tool icon is looked up from the image list by the row's cutting-cycle value, cast to
        ' the technology type.
        If Row.Cells("ToolId").Value IsNot Nothing Then
            Row.Cells("ToolId").Appearance.Image = AddInApp.AppImages.Item(CType(Row.Cells("espCuttingCycle").Value, espTechnologyType)).Image
        Else
            Row.Cells("ToolId").Appearance.Image = Nothing
        End If


    End Sub

    ''' <summary>
    ''' Binds a fixed list of technology-type values and display names to one column as a validated
    ''' drop-down.
    ''' </summary>
    Private Sub SetesptoolTypeValueList(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal ColumnKey As String)

        ' The list is created once per layout, so later calls return without adding duplicate
        ' items or rebinding the column.
        If Grid.DisplayLayout.ValueLists.Exists("VLesptoolType") Then Exit Sub

        Dim ValueList As Infragistics.Win.ValueList = Grid.DisplayLayout.ValueLists.Add("VLesptoolType")
        ValueList.ValueListItems.Add(264, My.Resources.TechName264)
        ValueList.ValueListItems.Add(162, My.Resources.TechName162)
        ValueList.ValueListItems.Add(163, My.Resources.TechName163)
        ValueList.ValueListItems.Add(159, My.Resources.TechName159)
        ValueList.ValueListItems.Add(266, My.Resources.TechName266)
        ValueList.ValueListItems.Add(267, My.Resources.TechName267)
        ValueList.ValueListItems.Add(101, My.Resources.TechName101)
        ValueList.ValueListItems.Add(268, My.Resources.TechName268)
        ValueList.ValueListItems.Add(156, My.Resources.TechName156)
        ValueList.ValueListItems.Add(155, My.Resources.TechName155)
        ValueList.ValueListItems.Add(164, My.Resources.TechName164)
        ValueList.ValueListItems.Add(167, My.Resources.TechName167)
        ValueList.ValueListItems.Add(157, My.Resources.TechName157)
        ValueList.ValueListItems.Add(261, My.Resources.TechName261)
        ValueList.ValueListItems.Add(282, My.Resources.TechName282)
        ValueList.ValueListItems.Add(281, My.Resources.TechName281)
        ValueList.ValueListItems.Add(280, My.Resources.TechName280)
        ValueList.ValueListItems.Add(260, My.Resources.TechName260)
        ValueList.ValueListItems.Add(137, My.Resources.TechName137)
        ValueList.ValueListItems.Add(158, My.Resources.TechName158)
        ValueList.ValueListItems.Add(239, My.Resources.TechName239)
        ValueList.ValueListItems.Add(166, My.Resources.TechName166)
        ValueList.ValueListItems.Add(161, My.Resources.TechName161)
        ValueList.ValueListItems.Add(160, My.Resources.TechName160)
        ValueList.ValueListItems.Add(265, My.Resources.TechName265)
        ValueList.ValueListItems.Add(269, My.Resources.TechName269)
        ValueList.ValueListItems.Add(393, My.Resources.TechName393)

        ValueList.ValueListItems.Add(-100, My.Resources.Non_Applicable) ' Used to indicate a cutting cycle from CAD

        With Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
            .ValueList = ValueList
            ' DropDownValidate accepts only values that are in the list, and AutoEdit off stops
            ' partial typing from being completed automatically.
            .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
            .AutoEdit = False
        End With

    End Sub

    Public Property CurrentHeaderUIElement() As Infragistics.Win.UltraWinGrid.HeaderUIElement
        Get
            Return m_CurrentHElement
        End Get
        Set(ByVal value As Infragistics.Win.UltraWinGrid.HeaderUIElement)
            m_CurrentHElement = value
        End Set
    End Property

    ''' <summary>
    ''' Serialises every band-0 column as Key|VisiblePosition|Hidden|Width, separated by commas. For
    ''' example, a visible column ToolId at position 0 with width 80 gives "ToolId|0|0|80". Because
    ''' CInt(True) is -1 in Visual Basic, a hidden column gives "-1" in the third field.
    ''' </summary>
    Public Sub SaveColumnsSettings()

        Dim sb As New StringBuilder()
        Dim i = 0

        For Each col As Infragistics.Win.UltraWinGrid.UltraGridColumn In UltraGrid1.DisplayLayout.Bands(0).Columns
            If i > 0 Then sb.Append(",")
            sb.Append(col.Key).Append("|")
            sb.Append(col.Header.VisiblePositionWithinBand).Append("|")
            sb.Append(CInt(col.Hidden).ToString).Append("|")
            sb.Append(col.Width)
            i += 1
        Next


        ' Turning and Wire EDM documents share the lathe layout. Other machining types store
        ' nothing, though the settings are still saved.
        Select Case AddInApp.espApplication.Document.MachiningType
            Case espMachiningType.espTurning, espMachiningType.espWireEDM
                AddInApp.Settings.ColumnSettingsLathe = sb.ToString()
            Case espMachiningType.espMilling
                AddInApp.Settings.ColumnSettingsMilling = sb.ToString()
        End Select

        AddInApp.Settings.Save()

    End Sub

#End Region

End Class
