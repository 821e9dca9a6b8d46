Imports System.ComponentModel
Imports EspritConstants
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

''' <summary>
''' The grid's set-up and the commands its menus and the host's events call: loading the document's
''' operations, layout and settings, sorting, grouping, and the operation commands that hand on to
''' the host (simulation, NC code, rebuild, suppress, hide, edit, delete, batch mode).
''' </summary>
Partial Friend Class OpGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The list the grid is bound to in New. It holds one item per operation plus the tool-change
    ''' rows (IsTool). Sorting, selection and stock-automation code look items up in it by Key.
    ''' </summary>
    Private m_OperationItems As OperationItems

    ''' <summary>
    ''' The columns shown at first, in their order; the others wait in the column chooser.
    ''' </summary>
    Private Shared ReadOnly DefaultColumns As String() = {"Image", "OpNumber", "Name", "ToolId", "ToolNumber", "ToolComment", "ToolStyle", "CycleType", "WCName", "Layer", "FeatureName", "Angle1", "Angle2", "sCycleTime", "IsVisible", "StockAutomation", "Comment"}

    ''' <summary>
    ''' Columns the rows need but no user reads.
    ''' </summary>
    Private Shared ReadOnly InternalColumns As String() = {"Key", "TechnologyType", "IsTool", "IsSimulating", "IsSuppressed", "CycleTime", "CustomSort1", "CustomSort2", "CustomSort3", "CustomSort4"}

    ''' <summary>
    ''' In wire EDM mode FormatGrid hides these columns and takes them out of the column chooser.
    ''' LoadColumnsSettings leaves Hidden alone for excluded columns, so a saved layout cannot show
    ''' them again.
    ''' </summary>
    Private Shared ReadOnly ToolColumns As String() = {"ToolId", "ToolNumber", "ToolComment", "ToolStyle", "Angle1", "Angle2"}

    Friend Sub New()
        InitializeComponent()

        ' Raised before any document is read, so the first RefreshOps formats the grid and loads
        ' the saved layout even when m_Mode still holds its default value.
        m_Initilizing = True
        m_OperationItems = New OperationItems

        ' Clicks select whole rows, and Ctrl or Shift extend the selection. GetSelectedOpItems
        ' reads Row.Selected, so every command acts on these row selections.
        With UltraGrid1.DisplayLayout.Override
            .CellClickAction = CellClickAction.RowSelect
            .SelectTypeRow = SelectType.Extended
            .HeaderClickAction = HeaderClickAction.Select
            .AllowUpdate = DefaultableBoolean.False
            .AllowDelete = DefaultableBoolean.False
        End With
        ' The unzoomed size is kept so that Zoom always scales from it and repeated zooms do not
        ' compound. For example, 8 pt at 150 gives 12 pt, and at 100 it returns to 8 pt.
        m_OriginalFontSize = UltraGrid1.Font.SizeInPoints

        ' Two draw filters are built once. The drag-drop filter is the normal one;
        ' SimulateOperation swaps in the row filter and EndSimulation swaps it back.
        m_GridDragDropDrawHandler = New UltraGridDropHightLightDrawFilter(UltraGrid1)
        m_GridRowDrawHandler = New UltraGridRowDrawFilter(UltraGrid1)
        UltraGrid1.DrawFilter = m_GridDragDropDrawHandler
        UltraGrid1.AllowDrop = True

        ' Blank placeholders of the stock-automation states.
        m_SA_WaitingImage = New Bitmap(16, 16)
        m_SA_ProcessingImage = New Bitmap(16, 16)
        m_SA_ProcessingImage1 = New Bitmap(16, 16)
        m_SA_CompleteImage = New Bitmap(16, 16)
        m_SA_AbortImage = New Bitmap(16, 16)
        m_SA_ErrorImage = New Bitmap(16, 16)

        ' The binding comes before RefreshSettings and Zoom. Zoom also writes the percent it used
        ' back into the settings.
        UltraGrid1.DataSource = m_OperationItems
        RefreshSettings()
        Zoom(AddInApp.Settings.Zoom)
    End Sub

#Region "Properties"

    Friend ReadOnly Property Grid() As UltraGrid
        Get
            Return UltraGrid1
        End Get
    End Property

    Friend ReadOnly Property OperationItems() As OperationItems
        Get
            Return m_OperationItems
        End Get
    End Property

    ''' <summary>
    ''' Cleared by GroupSelectedOps once the document's group has been written from the selection.
    ''' </summary>
    Friend Property InGridSelectionChange() As Boolean
        Get
            Return m_InGridSelectionChange
        End Get
        Set(ByVal value As Boolean)
            m_InGridSelectionChange = value
        End Set
    End Property

    ''' <summary>
    ''' True only while ShowAdvancedSort has the dialog's columns set as the band's sort.
    ''' </summary>
    Friend Property InAdvancedSort() As Boolean
        Get
            Return m_InAdvancedSort
        End Get
        Set(ByVal value As Boolean)
            m_InAdvancedSort = value
        End Set
    End Property

#End Region

#Region "Loading and layout"

    ''' <summary>
    ''' Lists the document's operations again; a document of another kind (wire EDM or milling) gets
    ''' its own column layout first.
    ''' </summary>
    Friend Sub RefreshOps()
        Dim Mode As espMachiningType = AddInApp.espApplication.Document.MachiningType
        ' Modes are compared through GridModeOf, so only a switch between wire and any other kind
        ' reformats. Switching between two non-wire types maps both to Milling and keeps the
        ' layout. Going from espWire to any other type gives EDM against Milling, so
        ' FormatGrid(True) runs.
        If m_Initilizing OrElse GridModeOf(Mode) <> GridModeOf(m_Mode) Then
            m_Mode = Mode
            FormatGrid(True)
            m_Initilizing = False
        End If
        ' Assigned again outside the If so m_Mode holds the exact type even when the grid mode did
        ' not change.
        m_Mode = Mode

        ' The scroll position is read before the list is rebuilt. It is put back only if that row
        ' still exists: position 40 with 30 rows left stays where the refresh leaves it.
        Dim ScrollPosition As Integer = Grid.ActiveRowScrollRegion.ScrollPosition
        ' Repainting is held off while every item is read again. GroupChanged then reselects the
        ' rows of grouped operations, because the refresh replaces the rows.
        Grid.BeginUpdate()
        m_OperationItems.Refresh()
        Grid.EndUpdate()
        GroupChanged()
        If ScrollPosition < Grid.Rows.Count Then Grid.ActiveRowScrollRegion.ScrollPosition = ScrollPosition
    End Sub

    ''' <summary>
    ''' Every machining type except wire is treated as Milling.
    ''' </summary>
    Private Shared Function GridModeOf(ByVal Mode As espMachiningType) As GridMode
        If Mode = espMachiningType.espWire Then Return GridMode.EDM
        Return GridMode.Milling
    End Function

    ''' <summary>
    ''' Captions, the columns shown and their order; with LoadSettings the layout the user saved for
    ''' this kind of document is put over it.
    ''' </summary>
    Private Sub FormatGrid(ByVal LoadSettings As Boolean)
        ' Set for the whole of formatting and the loading of a saved layout, and cleared only at
        ' the end.
        m_SettingMode = True
        With Grid.DisplayLayout.Bands(0)
            For Each C As UltraGridColumn In .Columns
                ' The caption comes from the resource "Column_" plus the column key. Without such
                ' a resource, the bound caption stays.
                Dim Caption As String = My.Resources.ResourceManager.GetString("Column_" & C.Key, My.Resources.Culture)
                If Caption IsNot Nothing Then C.Header.Caption = Caption
                ' A column is visible only if it is listed in DefaultColumns, so internal and
                ' extra columns start hidden.
                C.Hidden = Array.IndexOf(DefaultColumns, C.Key) < 0
                If Array.IndexOf(InternalColumns, C.Key) >= 0 Then
                    C.ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                Else
                    C.ExcludeFromColumnChooser = ExcludeFromColumnChooser.False
                End If
            Next
            ' Positions follow the array: Image 0, OpNumber 1, Name 2 and so on. Each listed key
            ' must exist in band 0, or the lookup fails.
            For i As Integer = 0 To DefaultColumns.Length - 1
                .Columns(DefaultColumns(i)).Header.VisiblePosition = i
            Next
            ' The picture column has no header text so it fits in 24 pixels, but the chooser still
            ' lists it by its resource name.
            .Columns("Image").Header.Caption = ""
            .Columns("Image").ColumnChooserCaption = My.Resources.ResourceManager.GetString("Column_Image", My.Resources.Culture)
            .Columns("Image").Width = 24
            ' Rename opens the name cell for editing.
            .Columns("Name").CellClickAction = CellClickAction.Edit
            ' Wire EDM operations have no tool.
            If GridModeOf(m_Mode) = GridMode.EDM Then
                For Each Key As String In ToolColumns
                    .Columns(Key).Hidden = True
                    .Columns(Key).ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
                Next
            End If
        End With
        ' The saved entries go over the defaults just set. Columns missing from the saved string
        ' keep their default place and visibility.
        If LoadSettings Then LoadColumnsSettings()
        m_SettingMode = False
    End Sub

    ''' <summary>
    ''' The layout is kept per kind of document as "Key|position|hidden|width" entries joined by
    ''' commas.
    ''' </summary>
    Friend Sub SaveColumnsSettings()
        ' One entry per column of band 0, hidden ones included, e.g.
        ' "OpNumber|1|0|60,Comment|16|-1|120". CInt of True is -1 in VB, so a hidden column is
        ' stored as -1 and LoadColumnsSettings reads any non-zero value as hidden.
        Dim sb As New System.Text.StringBuilder
        For Each col As UltraGridColumn In Grid.DisplayLayout.Bands(0).Columns
            If sb.Length > 0 Then sb.Append(",")
            sb.Append(col.Key).Append("|")
            sb.Append(col.Header.VisiblePosition).Append("|")
            sb.Append(CInt(col.Hidden)).Append("|")
            sb.Append(col.Width)
        Next
        ' The string goes to the setting of the current grid mode and is saved at once.
        If GridModeOf(m_Mode) = GridMode.EDM Then
            AddInApp.Settings.ColumnSettingsEDM = sb.ToString
        Else
            AddInApp.Settings.ColumnSettingsMilling = sb.ToString
        End If
        AddInApp.Settings.Save()
    End Sub

    Private Sub LoadColumnsSettings()
        Dim ColumnSettings As String
        If GridModeOf(m_Mode) = GridMode.EDM Then
            ColumnSettings = AddInApp.Settings.ColumnSettingsEDM
        Else
            ColumnSettings = AddInApp.Settings.ColumnSettingsMilling
        End If
        ' With nothing saved, the defaults from FormatGrid stay as they are.
        If String.IsNullOrEmpty(ColumnSettings) Then Exit Sub

        ' Positions are set in the saved order so that each column lands where it was.
        Dim Entries As New List(Of String())
        For Each ColumnDef As String In Split(ColumnSettings, ",")
            Dim Parts As String() = Split(ColumnDef, "|")
            ' Entries without exactly four parts, or naming a column the band lacks, are dropped,
            ' so a layout saved with another column set does not fail on the column lookup.
            If Parts.Length = 4 AndAlso Grid.DisplayLayout.Bands(0).Columns.Exists(Parts(0)) Then Entries.Add(Parts)
        Next
        ' Applying positions from lowest to highest lets each column push later ones along. For
        ' example, saved positions 2, 0, 1 are applied as 0, 1, 2.
        Entries.Sort(Function(a, b) CInt(a(1)).CompareTo(CInt(b(1))))
        For Each Parts As String() In Entries
            With Grid.DisplayLayout.Bands(0).Columns(Parts(0))
                ' Columns excluded from the chooser (the internal ones, and the tool columns in
                ' EDM) keep the visibility FormatGrid gave them; width and position are still
                ' restored.
                If .ExcludeFromColumnChooser <> ExcludeFromColumnChooser.True Then .Hidden = (CInt(Parts(2)) <> 0)
                .Width = CInt(Parts(3))
                .Header.VisiblePosition = CInt(Parts(1))
            End With
        Next
    End Sub

    ''' <summary>
    ''' The saved string of the current mode is emptied, the defaults are rebuilt without loading,
    ''' and SaveColumnsSettings then stores the default layout as the new setting.
    ''' </summary>
    Friend Sub ResetGridColumns()
        If GridModeOf(m_Mode) = GridMode.EDM Then
            AddInApp.Settings.ColumnSettingsEDM = ""
        Else
            AddInApp.Settings.ColumnSettingsMilling = ""
        End If
        FormatGrid(False)
        SaveColumnsSettings()
    End Sub

    ''' <summary>
    ''' Colours, grid lines and empty rows from the settings.
    ''' </summary>
    Private Sub RefreshSettings()
        ' Called from New and after the options dialog returns OK. Rows styled by SetRowGui take
        ' their own colours over these.
        With Grid.DisplayLayout
            .Appearance.BackColor = AddInApp.Settings.BackgroundColor
            .Appearance.BackColor2 = AddInApp.Settings.BackgroundColor2
            .Override.RowAppearance.BackColor = AddInApp.Settings.OpRowBackColor
            .Override.RowAppearance.ForeColor = AddInApp.Settings.OpRowForeColor
            .Override.RowAppearance.BorderColor = AddInApp.Settings.GridColor
            .Override.SelectedRowAppearance.BackColor = AddInApp.Settings.SelectionBackColor
            .Override.SelectedRowAppearance.ForeColor = AddInApp.Settings.SelectionForeColor
            .Override.ActiveRowAppearance.BackColor = AddInApp.Settings.SelectionBackColor
            .Override.ActiveRowAppearance.ForeColor = AddInApp.Settings.SelectionForeColor
            .Override.RowSelectors = If(AddInApp.Settings.RowHeadersVisible, DefaultableBoolean.True, DefaultableBoolean.False)
            .EmptyRowSettings.ShowEmptyRows = AddInApp.Settings.ShowEmptyRows
            If AddInApp.Settings.GridLines Then
                .Override.BorderStyleCell = UIElementBorderStyle.Default
                .Override.BorderStyleRow = UIElementBorderStyle.Default
            Else
                .Override.BorderStyleCell = UIElementBorderStyle.None
                .Override.BorderStyleRow = UIElementBorderStyle.None
            End If
        End With
        ' The thickness setting reaches only the drag-drop draw filter.
        m_GridDragDropDrawHandler.DropLineWidth = AddInApp.Settings.DragIndicatorThickness
    End Sub

    ''' <summary>
    ''' Tool-change rows, suppressed and hidden operations each look their own way.
    ''' </summary>
    Private Sub SetRowGui(ByVal Row As UltraGridRow)
        ' Rows whose list object is not an OperationItem are left alone. IsTool is tested first,
        ' so a tool-change row is never greyed, even if suppressed.
        Dim Item As OperationItem = TryCast(Row.ListObject, OperationItem)
        If Item Is Nothing Then Exit Sub
        If Item.IsTool Then
            Row.Appearance.BackColor = AddInApp.Settings.ToolRowBackColor
            Row.Appearance.ForeColor = AddInApp.Settings.ToolRowForeColor
        ElseIf Item.IsSuppressed OrElse Not Item.IsVisible Then
            Row.Appearance.BackColor = AddInApp.Settings.OpRowBackColor
            Row.Appearance.ForeColor = SystemColors.GrayText
        Else
            Row.Appearance.BackColor = AddInApp.Settings.OpRowBackColor
            Row.Appearance.ForeColor = AddInApp.Settings.OpRowForeColor
        End If
    End Sub

    Friend Sub Zoom(ByVal Percent As Integer)
        ' A zero or negative percent falls back to 100.
        If Percent <= 0 Then Percent = 100
        Grid.DisplayLayout.Override.RowAppearance.FontData.SizeInPoints = m_OriginalFontSize * Percent / 100
        AddInApp.Settings.Zoom = Percent
    End Sub

    ''' <summary>
    ''' The cells' menu is the grid's context menu; over a column header the header's menu, which
    ''' MouseUp opens, stands instead.
    ''' </summary>
    Private Sub ContextMenuStripCells_OpeningOverHeader(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripCells.Opening
        ' Cursor.Position is in screen coordinates, so it is converted to the grid's client
        ' coordinates before hit-testing. Any element inside a header cancels the cells' menu.
        Dim Element As UIElement = Grid.DisplayLayout.UIElement.ElementFromPoint(Grid.PointToClient(Cursor.Position))
        If Element IsNot Nothing AndAlso Element.GetAncestor(GetType(HeaderUIElement)) IsNot Nothing Then e.Cancel = True
    End Sub

    Private Sub ShowOptions()
        Dim OptionDlg As New FrmOptions
        ' Settings are applied, and the rows listed again, only on OK. The dialog is disposed
        ' either way.
        If OptionDlg.ShowDialog(Me) = DialogResult.OK Then
            RefreshSettings()
            RefreshOps()
        End If
        OptionDlg.Dispose()
    End Sub

#End Region

#Region "Rows and the document"

    ''' <summary>
    ''' Only the item is added; tool-change rows are not adjusted here.
    ''' </summary>
    Friend Sub AddOp(ByVal Op As Esprit.Operation)
        m_OperationItems.Add(Op)
    End Sub

    ''' <summary>
    ''' After rows were removed: a tool-change row stays only where the next row is an operation of
    ''' that tool and the tool differs from the one before.
    ''' </summary>
    Friend Sub FixTools()
        ' Example: T1, A(T1), T1, B(T1), T2. The first T1 stays and LastToolId becomes T1. The
        ' second T1 matches LastToolId and is removed. The trailing T2 has no next row and is
        ' removed. The result is T1, A, B.
        Dim LastToolId As String = ""
        Dim i As Integer = 0
        While i < m_OperationItems.Count
            Dim Item As OperationItem = m_OperationItems(i)
            If Item.IsTool Then
                Dim NextItem As OperationItem = If(i + 1 < m_OperationItems.Count, m_OperationItems(i + 1), Nothing)
                If NextItem Is Nothing OrElse NextItem.IsTool OrElse NextItem.ToolId <> Item.ToolId OrElse Item.ToolId = LastToolId Then
                    ' Continue While leaves i unchanged because the removal shifts the next item
                    ' into index i.
                    m_OperationItems.Remove(Item)
                    Continue While
                End If
                LastToolId = Item.ToolId
            End If
            i += 1
        End While
    End Sub

    ''' <summary>
    ''' Walks the top-level rows in their shown order, so items come back in grid order. Case Else
    ''' covers AllSelected.
    ''' </summary>
    Private Function GetSelectedOpItems(ByVal Type As SelectedType) As List(Of OperationItem)
        Dim Items As New List(Of OperationItem)
        For Each Row As UltraGridRow In Grid.Rows
            If Row.Selected Then
                Dim Item As OperationItem = CType(Row.ListObject, OperationItem)
                Select Case Type
                    Case SelectedType.ToolsOnly
                        If Item.IsTool Then Items.Add(Item)
                    Case SelectedType.OperationsOnly
                        If Not Item.IsTool Then Items.Add(Item)
                    Case Else
                        Items.Add(Item)
                End Select
            End If
        Next
        Return Items
    End Function

    ''' <summary>
    ''' The document operations of the selected operation rows, in grid order.
    ''' </summary>
    Private Function GetSelectedOperations(ByVal SkipSuppressed As Boolean) As List(Of Esprit.Operation)
        ' Each operation is looked up in the document by its row's Key. Simulate, NC code, edit
        ' and rebuild pass True to drop suppressed operations. Delete, suppress, hide and grouping
        ' pass False so they reach suppressed ones too.
        Dim Ops As Esprit.Operations = AddInApp.espApplication.Document.Operations
        Dim Result As New List(Of Esprit.Operation)
        For Each Item As OperationItem In GetSelectedOpItems(SelectedType.OperationsOnly)
            Dim Op As Esprit.Operation = Ops.Item(Item.Key)
            If Not (SkipSuppressed AndAlso Op.Suppress) Then Result.Add(Op)
        Next
        Return Result
    End Function

    ''' <summary>
    ''' A linear search of the top-level rows; Nothing when no row has the key.
    ''' </summary>
    Private Function FindRow(ByVal Key As String) As UltraGridRow
        For Each Row As UltraGridRow In Grid.Rows
            If CType(Row.ListObject, OperationItem).Key = Key Then Return Row
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Reads the rows of these operations again from the document.
    ''' </summary>
    Private Sub RefreshItems(ByVal Ops As List(Of Esprit.Operation))
        ' The item and the row are found separately by key. Either may be missing and is then
        ' skipped; SetRowGui recolours the row after the data is read again.
        For Each Op As Esprit.Operation In Ops
            Dim Item As OperationItem = m_OperationItems.Find(Op.Key)
            If Item IsNot Nothing Then Item.RefreshOpProperties(Op)
            Dim Row As UltraGridRow = FindRow(Op.Key)
            If Row IsNot Nothing Then SetRowGui(Row)
        Next
    End Sub

    ''' <summary>
    ''' The document's group shown as the grid's selection.
    ''' </summary>
    Friend Sub GroupChanged()
        ' This flag stops re-entry while rows are selected here. GroupSelectedOps raises the same
        ' flag while it writes the group, and Finally clears it even when something fails.
        If m_InGroupChange Then Exit Sub
        m_InGroupChange = True
        Try
            Dim Ops As Esprit.Operations = AddInApp.espApplication.Document.Operations
            For Each Row As UltraGridRow In Grid.Rows
                Dim Item As OperationItem = CType(Row.ListObject, OperationItem)
                Dim Grouped As Boolean = False
                ' Tool-change rows are never selected by the group. An operation the document
                ' cannot find counts as not grouped.
                If Not Item.IsTool Then
                    Try
                        Grouped = Ops.Item(Item.Key).Grouped
                    Catch ex As Exception
                    End Try
                End If
                ' Only rows whose state differs are written, so unchanged rows see no selection
                ' change.
                If Row.Selected <> Grouped Then Row.Selected = Grouped
            Next
        Finally
            m_InGroupChange = False
        End Try
    End Sub

    ''' <summary>
    ''' The grid's selection made the document's group.
    ''' </summary>
    Private Sub GroupSelectedOps()
        ' The group is cleared and rebuilt from the selected operation rows, suppressed ones
        ' included; selected tool-change rows add nothing. The flag keeps GroupChanged from
        ' turning the half-written group back into the selection.
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document
        m_InGroupChange = True
        Try
            Doc.Group.Clear()
            For Each Op As Esprit.Operation In GetSelectedOperations(False)
                Op.Grouped = True
            Next
        Finally
            m_InGroupChange = False
            InGridSelectionChange = False
        End Try
        ' The document is refreshed only after both flags are cleared.
        Doc.Refresh()
    End Sub

    ''' <summary>
    ''' Marks the host as busy and shows the wait cursor. EndProcessing undoes both in reverse
    ''' order, and callers put it after their Try blocks.
    ''' </summary>
    Private Sub BeginProcessing()
        AddInApp.espApplication.Processing = True
        Me.Cursor = Cursors.WaitCursor
    End Sub

    Private Sub EndProcessing()
        Me.Cursor = Cursors.Default
        AddInApp.espApplication.Processing = False
    End Sub

#End Region

#Region "Sorting"

    ''' <summary>
    ''' Puts the document's operations in the order of the grid's sorted columns; with SelectionOnly
    ''' only the selected operations change places among themselves.
    ''' </summary>
    Friend Sub ReorderOps(Optional ByVal SelectionOnly As Boolean = False)
        ' The band's sorted columns are copied in their sort order, so the first one is the main
        ' key. With no sorted columns nothing moves.
        Dim SortColumns As New List(Of UltraGridColumn)
        For Each C As UltraGridColumn In Grid.DisplayLayout.Bands(0).SortedColumns
            SortColumns.Add(C)
        Next
        If SortColumns.Count = 0 Then Exit Sub

        ' Only operations take part; tool-change rows have no place in the document's order.
        Dim Items As New List(Of OperationItem)
        For Each Item As OperationItem In m_OperationItems
            If Not Item.IsTool Then Items.Add(Item)
        Next
        Dim Selected As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
        Dim ToSort As New List(Of OperationItem)
        For Each Item As OperationItem In Items
            If Not SelectionOnly OrElse Selected.Contains(Item) Then ToSort.Add(Item)
        Next
        ' Fewer than two operations to sort leaves the order as it is.
        If ToSort.Count < 2 Then Exit Sub

        ' A stable sort: equal rows keep their order.
        Dim Sorted As List(Of OperationItem) = ToSort.Select(Function(Item, Index) New KeyValuePair(Of OperationItem, Integer)(Item, Index)).
            OrderBy(Function(p) p, New ItemComparer(m_OperationItems, SortColumns)).Select(Function(p) p.Key).ToList()

        ' All operations are walked in their current order. Each place held by a sorted item takes
        ' the next one from Sorted, and the others stay put. Example: A, B, C, D with B and D
        ' selected, sorted as D, B, gives A, D, C, B.
        Dim NewOrder As New List(Of OperationItem)
        Dim n As Integer = 0
        For Each Item As OperationItem In Items
            If ToSort.Contains(Item) Then
                NewOrder.Add(Sorted(n))
                n += 1
            Else
                NewOrder.Add(Item)
            End If
        Next

        Dim Doc As Esprit.Document = AddInApp.espApplication.Document
        Dim Ops As Esprit.Operations = Doc.Operations
        ' The array holds every operation in its new order, not only the sorted ones, so the
        ' document receives the whole order.
        Dim OpArray(NewOrder.Count - 1) As Esprit.Operation
        For i As Integer = 0 To NewOrder.Count - 1
            OpArray(i) = Ops.Item(NewOrder(i).Key)
        Next
        BeginProcessing()
        Try
            ' The reorder is one undo step. It is committed with True; on an exception it is
            ' closed with False and the message is shown.
            Doc.OpenUndoTransaction()
            Ops.Reorder(OpArray, 1, False)
            Doc.CloseUndoTransaction(True)
        Catch ex As Exception
            Doc.CloseUndoTransaction(False)
            MessageBox.Show(ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Compares rows by the sorted columns in turn, then by their place before the sort.
    ''' </summary>
    Private Class ItemComparer
        Implements IComparer(Of KeyValuePair(Of OperationItem, Integer))

        ''' <summary>
        ''' One comparer per sorted column that has a property descriptor; columns without one are
        ''' skipped.
        ''' </summary>
        Private ReadOnly m_Comparers As New List(Of DataObjectComparer)

        Friend Sub New(ByVal Items As OperationItems, ByVal Columns As List(Of UltraGridColumn))
            For Each C As UltraGridColumn In Columns
                ' Any indicator other than Descending sorts ascending.
                Dim Direction As ListSortDirection = If(C.SortIndicator = SortIndicator.Descending, ListSortDirection.Descending, ListSortDirection.Ascending)
                Dim Descriptor As PropertyDescriptor = Items.GetPropertyDescriptor(C.Key)
                If Descriptor IsNot Nothing Then m_Comparers.Add(New DataObjectComparer(Descriptor, Direction))
            Next
        End Sub

        ''' <summary>
        ''' The first column that differs decides. Ties fall back to the index before the sort, so
        ''' rows at indexes 3 and 5 with equal values keep 3 first.
        ''' </summary>
        Public Function Compare(ByVal x As KeyValuePair(Of OperationItem, Integer), ByVal y As KeyValuePair(Of OperationItem, Integer)) As Integer Implements IComparer(Of KeyValuePair(Of OperationItem, Integer)).Compare
            For Each C As DataObjectComparer In m_Comparers
                Dim r As Integer = C.Compare(x.Key, y.Key)
                If r <> 0 Then Return r
            Next
            Return x.Value.CompareTo(y.Value)
        End Function
    End Class

    ''' <summary>
    ''' Up to four sort columns, each ascending or descending, chosen in a dialog; OK reorders the
    ''' document's operations by them.
    ''' </summary>
    Private Sub ShowAdvancedSort()
        ' The dialog is given band 0 to list its columns.
        Dim SortDlg As New FrmAdvancedSort(Grid.DisplayLayout.Bands(0))
        If SortDlg.ShowDialog(Me) = DialogResult.OK Then
            ' The dialog's choices briefly become the band's sort so ReorderOps can read them from
            ' SortedColumns. They are cleared again so the grid is not left sorted.
            Grid.BeginUpdate()
            InAdvancedSort = True
            Dim Band As UltraGridBand = Grid.DisplayLayout.Bands(0)
            Band.SortedColumns.Clear()
            For Each Entry As KeyValuePair(Of String, Boolean) In SortDlg.SortColumns
                ' Entry.Value is passed as the descending flag of SortedColumns.Add.
                Band.SortedColumns.Add(Band.Columns(Entry.Key), Entry.Value)
            Next
            ' The SortSelectionOnly setting decides whether only the selected operations are
            ' reordered.
            ReorderOps(AddInApp.Settings.SortSelectionOnly)
            Band.SortedColumns.Clear()
            InAdvancedSort = False
            ' Rows are reselected from the document's group after the reorder.
            GroupChanged()
            Grid.EndUpdate()
        End If
        SortDlg.Dispose()
    End Sub

#End Region

#Region "Operation commands"

    Private Sub SavePRC()
        SavePRC("")
    End Sub

    Private Sub DeleteSelected()
        ' Keys are taken from the selection before anything is removed. All removals form one undo
        ' step, which is closed with False if one fails.
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(False)
        If Ops.Count = 0 Then Exit Sub
        BeginProcessing()
        Try
            Doc.OpenUndoTransaction()
            For Each Op As Esprit.Operation In Ops
                Doc.Operations.Remove(Op.Key)
            Next
            Doc.CloseUndoTransaction(True)
        Catch ex As Exception
            Doc.CloseUndoTransaction(False)
            MessageBox.Show(ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EndProcessing()
        Doc.Refresh()
    End Sub

    Private Sub SimulateSelected()
        ' Suppressed operations are not played; with none left, nothing starts.
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(True)
        If Ops.Count = 0 Then Exit Sub
        AddInApp.espApplication.Document.Simulation.PlayMultiple(Ops.ToArray)
    End Sub

    Private Sub NCCodeSelected(ByVal Advanced As Boolean)
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(True)
        If Ops.Count = 0 Then Exit Sub
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document
        ' The operations are handed to the NC code first; Advanced then chooses which host view
        ' opens.
        Doc.NCCode.Add(Ops.ToArray)
        If Advanced Then
            Doc.GUI.NCCodeAdvanced(False)
        Else
            Doc.GUI.NCCode(False)
        End If
    End Sub

    ''' <summary>
    ''' Rebuilds the selected operations, or every operation that needs it.
    ''' </summary>
    Private Sub Rebuild(ByVal SelectedOnly As Boolean)
        ' The selected, non-suppressed operations are rebuilt one by one. Otherwise the host
        ' rebuilds all dirty ones, and every operation's row is read again.
        Dim Doc As Esprit.Document = AddInApp.espApplication.Document
        BeginProcessing()
        Dim Ops As New List(Of Esprit.Operation)
        If SelectedOnly Then
            Ops = GetSelectedOperations(True)
            For Each Op As Esprit.Operation In Ops
                Op.Rebuild()
            Next
        Else
            Doc.Operations.RebuildAllDirty()
            For Each Op As Esprit.Operation In Doc.Operations
                Ops.Add(Op)
            Next
        End If
        EndProcessing()
        RefreshItems(Ops)
        Doc.Refresh()
    End Sub

    ''' <summary>
    ''' Suppressed operations are included so that unsuppressing reaches them. RefreshItems then
    ''' greys or restores their rows.
    ''' </summary>
    Private Sub SupressSelected(ByVal Suppress As Boolean)
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(False)
        For Each Op As Esprit.Operation In Ops
            Op.Suppress = Suppress
        Next
        RefreshItems(Ops)
        AddInApp.espApplication.Document.Refresh()
    End Sub

    Private Sub HideSelected(ByVal Hide As Boolean)
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(False)
        For Each Op As Esprit.Operation In Ops
            ' Hide True makes the operation invisible; False shows it again.
            Op.Visible = Not Hide
        Next
        RefreshItems(Ops)
        AddInApp.espApplication.Document.Refresh()
    End Sub

    Private Sub ToggleBatchMode()
        Dim Ops As Esprit.Operations = AddInApp.espApplication.Document.Operations
        ' Each call flips the document's batch mode.
        Ops.BatchMode = Not Ops.BatchMode
    End Sub

    ''' <summary>
    ''' The host's technology page for the first selected operation.
    ''' </summary>
    Private Sub EditSelected()
        ' Suppressed operations are skipped, so the first non-suppressed selected operation is
        ' edited.
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(True)
        If Ops.Count = 0 Then Exit Sub
        EditOperation(Ops(0))
    End Sub

    Private Sub EditOpParent()
        Dim Ops As List(Of Esprit.Operation) = GetSelectedOperations(False)
        If Ops.Count = 0 Then Exit Sub
        ' Nothing opens when the first selected operation's parent is not an operation.
        Dim Parent As Esprit.Operation = TryCast(Ops(0).Parent, Esprit.Operation)
        If Parent IsNot Nothing Then EditOperation(Parent)
    End Sub

    Private Sub EditOperation(ByVal Op As Esprit.Operation)
        ' Only when the page returns 0 is the operation made dirty and its row read again.
        If AddInApp.espApplication.Document.GUI.EditTechnology(Op.Technology) = 0 Then
            Op.MakeDirty()
            RefreshItems(New List(Of Esprit.Operation) From {Op})
        End If
    End Sub

    ''' <summary>
    ''' The host's tool page for the tool of the first selected operation; every row of that tool
    ''' shows what was changed.
    ''' </summary>
    Private Sub EditOpTool()
        ' AllSelected lets a tool-change row be the first selection. An empty ToolId or a failed
        ' tool lookup ends quietly. On 0 every row is listed again, since other rows share the
        ' tool.
        Dim Items As List(Of OperationItem) = GetSelectedOpItems(SelectedType.AllSelected)
        If Items.Count = 0 OrElse String.IsNullOrEmpty(Items(0).ToolId) Then Exit Sub
        Dim Tool As Object = Nothing
        Try
            Tool = AddInApp.espApplication.Document.Tools.Item(Items(0).ToolId)
        Catch ex As Exception
            Exit Sub
        End Try
        If AddInApp.espApplication.Document.GUI.EditTool(Tool) = 0 Then RefreshOps()
    End Sub

#End Region

#Region "Simulation and stock automation"

    ''' <summary>
    ''' The row of the operation the host simulates is framed; selection and menus wait for the end.
    ''' </summary>
    Friend Sub SimulateOperation(ByVal Operation As Esprit.Operation)
        ' While the row filter is active, the drag-drop highlight is not drawn. If the key has no
        ' row, HighlightRow is Nothing and no frame is drawn.
        m_InSimulation = True
        Grid.DrawFilter = m_GridRowDrawHandler
        m_GridRowDrawHandler.BorderColor = AddInApp.Settings.SimulationRowBorderColor
        If m_PreviousSimRow IsNot Nothing Then CType(m_PreviousSimRow.ListObject, OperationItem).IsSimulating = False
        m_PreviousSimRow = FindRow(Operation.Key)
        m_GridRowDrawHandler.HighlightRow = m_PreviousSimRow
        If m_PreviousSimRow IsNot Nothing Then CType(m_PreviousSimRow.ListObject, OperationItem).IsSimulating = True
        Grid.Refresh()
    End Sub

    Friend Sub EndSimulation()
        ' Clears the last framed row and returns to the drag-drop draw filter.
        If m_PreviousSimRow IsNot Nothing Then CType(m_PreviousSimRow.ListObject, OperationItem).IsSimulating = False
        m_PreviousSimRow = Nothing
        m_GridRowDrawHandler.HighlightRow = Nothing
        Grid.DrawFilter = m_GridDragDropDrawHandler
        m_InSimulation = False
        Grid.Refresh()
    End Sub

    Friend Sub StartStockAutomation(ByVal Operation As Esprit.Operation)
        ' The bar restarts at 0 for each operation.
        SetStockAutomation(Operation, My.Resources.StockAutomation_Processing, m_SA_ProcessingImage)
        UltraProgressBar1.Value = 0
        UltraProgressBar1.Visible = True
    End Sub

    Friend Sub ReportStockAutomationProgress(ByVal Operation As Esprit.Operation, ByVal Progress As Integer)
        ' Progress is clamped to 0..100, e.g. 130 shows 100. The picture alternates on the parity
        ' of the raw value, so successive reports switch between two processing pictures.
        UltraProgressBar1.Value = Math.Max(0, Math.Min(100, Progress))
        SetStockAutomation(Operation, My.Resources.StockAutomation_Processing & " " & CStr(UltraProgressBar1.Value) & "%", If(Progress Mod 2 = 0, m_SA_ProcessingImage, m_SA_ProcessingImage1))
    End Sub

    Friend Sub EndStockAutomation(ByVal Operation As Esprit.Operation, ByVal EndType As StockAutomationEndType)
        ' Every end type other than complete or aborted is shown as an error.
        Select Case EndType
            Case StockAutomationEndType.saComplete
                SetStockAutomation(Operation, My.Resources.StockAutomation_Complete, m_SA_CompleteImage)
            Case StockAutomationEndType.saAborted
                SetStockAutomation(Operation, My.Resources.StockAutomation_Aborted, m_SA_AbortImage)
            Case Else
                SetStockAutomation(Operation, My.Resources.StockAutomation_Error, m_SA_ErrorImage)
        End Select
        UltraProgressBar1.Visible = False
    End Sub

    Friend Sub StockAutomationNeedsRecalculation(ByVal Operation As Esprit.Operation)
        SetStockAutomation(Operation, My.Resources.StockAutomation_Waiting, m_SA_WaitingImage)
    End Sub

    ''' <summary>
    ''' Each row's stock-automation cell shows the picture of its state again.
    ''' </summary>
    Friend Sub RefreshStockAutomationImages()
        ' The picture is recovered from the state text kept on the item. Text matching none of the
        ' four resources, such as a processing percentage, gets the processing picture; empty text
        ' gets none.
        For Each Row As UltraGridRow In Grid.Rows
            Dim State As String = CType(Row.ListObject, OperationItem).StockAutomation
            Dim Image As Image = Nothing
            If State = My.Resources.StockAutomation_Complete Then
                Image = m_SA_CompleteImage
            ElseIf State = My.Resources.StockAutomation_Aborted Then
                Image = m_SA_AbortImage
            ElseIf State = My.Resources.StockAutomation_Error Then
                Image = m_SA_ErrorImage
            ElseIf State = My.Resources.StockAutomation_Waiting Then
                Image = m_SA_WaitingImage
            ElseIf Not String.IsNullOrEmpty(State) Then
                Image = m_SA_ProcessingImage
            End If
            Row.Cells("StockAutomation").Appearance.Image = Image
        Next
    End Sub

    Private Sub SetStockAutomation(ByVal Operation As Esprit.Operation, ByVal State As String, ByVal Image As Image)
        ' An unknown key does nothing. The list-changed event redraws the state text, and the
        ' picture is set separately because it lives on the cell's appearance.
        Dim Item As OperationItem = m_OperationItems.Find(Operation.Key)
        If Item Is Nothing Then Exit Sub
        Item.StockAutomation = State
        m_OperationItems.FireListChangedEvent(Item)
        Dim Row As UltraGridRow = FindRow(Operation.Key)
        If Row IsNot Nothing Then Row.Cells("StockAutomation").Appearance.Image = Image
    End Sub

#End Region

#Region "Printing"

    Private Sub PrintGrid()
        ' Printer settings and the print document are created once and kept, so choices made in
        ' the dialog carry over to later prints.
        If m_PrintSettings Is Nothing Then m_PrintSettings = New System.Drawing.Printing.PrinterSettings
        If m_PrintDocument Is Nothing Then m_PrintDocument = New System.Drawing.Printing.PrintDocument
        Dim PrintDlg As New PrintDialog
        With PrintDlg
            .AllowSelection = False
            .AllowSomePages = False
            .PrinterSettings = m_PrintSettings
            .Document = m_PrintDocument
        End With
        ' The dialog is disposed before printing, and the grid prints only on OK.
        Dim Result As DialogResult = PrintDlg.ShowDialog(Me.ParentForm)
        PrintDlg.Dispose()
        If Result = DialogResult.OK Then
            m_PrintDocument.DocumentName = My.Resources.Operations
            UltraGrid1.Print(Nothing, m_PrintDocument)
        End If
    End Sub

#End Region

End Class
