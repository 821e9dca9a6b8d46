''' <summary>
''' An Infragistics UltraGrid subclass that adds a header right-click menu, keyboard shortcuts,
''' printing, row-selection helpers, per-form layout saving and drag-and-drop reordering of rows.
''' InitializeGridDefaults must run first: it records the parent form, whose name the save-file
''' paths need, and it installs the drop-highlight draw filter that the drag handlers call. A
''' right-click on a header stores that header in m_CurrentHElement, and
''' ContextMenuHeader_ItemClicked then acts on it. A drag starts in SelectionDrag, which sets the
''' DragDropInitiatedFromGrid flag that DragEnter and DragOver check. DragDrop reads the row and
''' line position the draw filter last recorded, builds the new FeatureItem order and passes it to
''' the Features collection's Sort.
''' </summary>
Friend Class CustomGrid

    ''' <summary>
    ''' Raised with Nothing as its EventArgs, and only after the user confirms the reset menu item;
    ''' the grid restores no layout itself, so handlers must do that work.
    ''' </summary>
    Public Event ResetColumns(ByVal Sender As Object, e As EventArgs)
    ''' <summary>
    ''' Set by InitializeGridDefaults; both save-file path functions and PageSetup dereference it,
    ''' so they fail if called before initialization.
    ''' </summary>
    Private m_ParentForm As Form


    ''' <summary>
    ''' Assigned as the grid's DrawFilter in InitializeGridDefaults; the drag handlers use it both
    ''' to draw the drop line and to remember the last valid drop row and its position.
    ''' </summary>
    Private WithEvents m_GridDragDropDrawHandler As UltraGridDropHightLightDrawFilter
    Private WithEvents m_GridRowDrawHandler As UltraGridRowDrawFilter
    ''' <summary>
    ''' The three Allow properties are set through their setters, so AllowGroupBy = True also
    ''' switches ViewStyleBand to OutlookGroupBy and AllowColumnFiltering = True turns on row
    ''' filtering in the override.
    ''' </summary>
    Public Sub InitializeGridDefaults(ByVal Parent As Form)
        Dim objResources As Infragistics.Shared.ResourceCustomizer
        m_ParentForm = Parent
        AllowColumnFiltering = True
        AutoScrollInDrag = False
        AllowColumnChooser = True
        AllowGroupBy = True
        Me.DisplayLayout.Override.RowSpacingAfter = 0
        Me.DisplayLayout.Override.RowSpacingBefore = 0

        objResources = New Infragistics.Shared.ResourceCustomizer
        With objResources
        End With

        ' The filter is built with a reference to this grid and then configured; the
        ' BeforeAfterRow style matches DragDrop, which acts only on AboveRow or BelowRow positions
        ' and returns on OnRow.
        m_GridDragDropDrawHandler = New UltraGridDropHightLightDrawFilter(Me)
        With m_GridDragDropDrawHandler
            .DropStyle = DropStyle.BeforeAfterRow
            .DropLineColor = Color.Red
            .DropLineWidth = 3
            .EdgeSensitivity = 8
        End With
        Me.DrawFilter = m_GridDragDropDrawHandler


    End Sub

    ''' <summary>
    ''' Writes two files: a DataTable with the key, visible position, hidden flag, width and caption
    ''' of each band 0 column, and the grid's full layout via SaveAsXml. Band 0 sorting is cleared
    ''' first, so the saved layout holds no sort, and the live grid also loses its current sort.
    ''' </summary>
    Public Sub SaveSettings()

        Dim obRow As DataRow
        Dim obColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Me.DisplayLayout.Bands(0).SortedColumns.Clear()

        ' The table is cached between calls, so it is emptied before refilling; without this, each
        ' save would append a second set of rows for every column.
        ColumnData.Rows.Clear()
        For Each obColumn In Me.DisplayLayout.Bands(0).Columns
            obRow = ColumnData.NewRow
            With obRow
                .Item("Key") = obColumn.Key
                .Item("Position") = obColumn.Header.VisiblePosition
                .Item("Hidden") = obColumn.Hidden
                .Item("Width") = obColumn.Width
                .Item("Caption") = obColumn.Header.Caption
            End With
            ColumnData.Rows.Add(obRow)
        Next

        Try
            ' The old file is deleted before writing, and the folder is created when it is
            ' missing, so a first save on a fresh user profile still succeeds.
            If IO.File.Exists(GetColumnSettingsSaveFile) Then
                IO.File.Delete(GetColumnSettingsSaveFile)
            End If

            If Not IO.Directory.Exists(IO.Path.GetDirectoryName(GetColumnSettingsSaveFile)) Then
                IO.Directory.CreateDirectory(IO.Path.GetDirectoryName(GetColumnSettingsSaveFile))
            End If

            ' The False argument writes only this table and no related tables; no schema is
            ' written, so a reader must already know the five column types.
            ColumnData.WriteXml(GetColumnSettingsSaveFile, False)

            Me.DisplayLayout.SaveAsXml(GetGridSettingsSaveFile)

        Catch ex As Exception
            ' Any failure in the file, directory or write steps is caught here and shown to the
            ' user together with this grid's Name.
            Utilities.ShowError(My.Resources.sError & " " & Me.Name & vbCrLf + vbCrLf + ex.Message)
        End Try

    End Sub

    ''' <summary>
    ''' The setter switches between the OutlookGroupBy view, which shows the group-by area, and the
    ''' plain Vertical view; ContextMenuHeader_Opening reads the stored flag to show or hide the
    ''' group-by menu items.
    ''' </summary>
    Friend Property AllowGroupBy As Boolean
        Get
            Return m_AllowGroupBy
        End Get
        Set(ByVal value As Boolean)
            m_AllowGroupBy = value
            If m_AllowGroupBy Then
                Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
            Else
                Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.Vertical
            End If
        End Set
    End Property

    ''' <summary>
    ''' Only stored; its effect is the visibility of the column chooser, remove-column and
    ''' reset-columns items and a separator when the header menu opens.
    ''' </summary>
    Friend Property AllowColumnChooser As Boolean
        Get
            Return m_AllowColumnChooser
        End Get
        Set(ByVal value As Boolean)
            m_AllowColumnChooser = value
        End Set
    End Property

    ''' <summary>
    ''' The setter mirrors the flag into Override.AllowRowFiltering; the menu toggle changes the
    ''' override directly without touching this field, so the field and the override can differ.
    ''' </summary>
    Friend Property AllowColumnFiltering As Boolean
        Get
            Return m_AllowColumnFiltering
        End Get
        Set(ByVal value As Boolean)
            m_AllowColumnFiltering = value
            If value Then
                Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
            Else
                Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
            End If
        End Set
    End Property

    Private m_AllowGroupBy As Boolean
    Private m_AllowColumnChooser As Boolean
    Private m_AllowColumnFiltering As Boolean

    ''' <summary>
    ''' Combines the per-user roaming application-data folder, a fixed subfolder and a file name
    ''' built from the parent form's Name and this grid's Name, so each grid on each form gets its
    ''' own file. For example, form frmMain and grid Grid1 give
    ''' ...\frmMain.Grid1_GridColumnSettings.xml.
    ''' </summary>
    Friend Function GetColumnSettingsSaveFile() As String
        Dim strFile As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        strFile = strFile & "\CallaNia\ESPRIT.CYBERIOManagerUI"
        strFile = strFile & "\" & m_ParentForm.Name & "." & Me.Name & "_GridColumnSettings.xml"
        Return strFile
    End Function

    ''' <summary>
    ''' Same folder and naming as GetColumnSettingsSaveFile but with the _GridUISettings.xml suffix;
    ''' this file receives the full SaveAsXml layout.
    ''' </summary>
    Friend Function GetGridSettingsSaveFile() As String
        Dim strFile As String = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        strFile = strFile & "\CallaNia\ESPRIT.CYBERIOManagerUI"
        strFile = strFile & "\" & m_ParentForm.Name & "." & Me.Name & "_GridUISettings.xml"
        Return strFile
    End Function

    Private m_ColumnData As DataTable
    ''' <summary>
    ''' Created on first access with five typed columns and named after the grid, and that name
    ''' becomes the row element name in the written XML; later calls reuse the same instance.
    ''' </summary>
    Private ReadOnly Property ColumnData As DataTable
        Get
            If m_ColumnData Is Nothing Then
                m_ColumnData = New DataTable
                With m_ColumnData
                    .TableName = Me.Name
                    .Columns.Add("Key", GetType(String))
                    .Columns.Add("Position", GetType(Integer))
                    .Columns.Add("Hidden", GetType(Boolean))
                    .Columns.Add("Width", GetType(Integer))
                    .Columns.Add("Caption", GetType(String))
                End With
            End If
            Return m_ColumnData
        End Get
    End Property

    ''' <summary>
    ''' Invalidate requests a full repaint of the control after any committed cell change.
    ''' </summary>
    Private Sub CustomGrid_AfterCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles MyBase.AfterCellUpdate
        Me.Invalidate()
    End Sub

    Private Sub CustomGrid_AfterRowUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles MyBase.AfterRowUpdate
        Me.Invalidate()
    End Sub

    ''' <summary>
    ''' Cancelling every attempt keeps cells from entering edit mode in the UI, so values change
    ''' only through code such as the frmEditFeatureType dialog used below.
    ''' </summary>
    Private Sub CustomGrid_BeforeEnterEditMode(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.BeforeEnterEditMode
        e.Cancel = True
    End Sub

    Private Sub UltraGrid1_BeforeRowFilterDropDown(sender As Object, e As Infragistics.Win.UltraWinGrid.BeforeRowFilterDropDownEventArgs) Handles MyBase.BeforeRowFilterDropDown

    End Sub

#Region "Header Context Menu"
    ''' <summary>
    ''' Ctrl+P opens the print dialog and Ctrl+A selects only the rows currently visible; other keys
    ''' pass through untouched.
    ''' </summary>
    Private Sub UltraGrid1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyCode
            Case Keys.P
                If e.Control Then
                    PrintGrid()
                End If
            Case Keys.A
                If e.Control Then
                    SelectAll()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Only a right-click that lands inside a column header opens the menu. The mouse coordinates
    ''' here are already client-relative, so ElementFromPoint takes them as given, unlike in
    ''' DragOver.
    ''' </summary>
    Private Sub UltraGrid1_MouseUp(sender As Object, e As MouseEventArgs) Handles Me.MouseUp
        If e.Button = Windows.Forms.MouseButtons.Right Then

            Dim pointFix As New Point(e.X, e.Y)
            Dim uiEle As Infragistics.Win.UIElement = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid).DisplayLayout.UIElement.ElementFromPoint(pointFix)
            ' Reset before the lookup so a click off any header leaves Nothing rather than the
            ' previous header; when no UI element lies under the point, GetAncestor is called on
            ' Nothing, and the empty Catch makes that case act like a non-header click.
            m_CurrentHElement = Nothing
            Try
                m_CurrentHElement = CType(uiEle.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.HeaderUIElement)), Infragistics.Win.UltraWinGrid.HeaderUIElement)
            Catch ex As Exception
            End Try

            If m_CurrentHElement IsNot Nothing Then
                ' The check marks are synced from the live layout rather than from the Allow
                ' properties, so they reflect changes made through the menu itself.
                If Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True Then
                    MenuItemAllowRowFiltering.Checked = True
                Else
                    MenuItemAllowRowFiltering.Checked = False
                End If
                If Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy Then
                    MenuItemGroupByPane.Checked = True
                Else
                    MenuItemGroupByPane.Checked = False
                End If

                ContextMenuHeader.Show(Me, pointFix)
            End If

        End If
    End Sub
    ''' <summary>
    ''' The header under the last right-click; ItemClicked dereferences it, and the shown code opens
    ''' the menu only after a header was found.
    ''' </summary>
    Private m_CurrentHElement As Infragistics.Win.UltraWinGrid.HeaderUIElement
    Private m_InColumnSortClear As Boolean
    ''' <summary>
    ''' Items are matched by Name, so each Case compares against the designer item's name string.
    ''' </summary>
    Private Sub ContextMenuHeader_ItemClicked(sender As Object, e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuHeader.ItemClicked
        ContextMenuHeader.Close()

        Select Case e.ClickedItem.Name
            Case MenuItemSortAscending.Name
                ' Clearing first makes the chosen column the only sort key instead of adding it to
                ' a multi-column sort.
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            Case MenuItemSortDescending.Name
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            Case MenuItemClearSorting.Name
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
            Case MenuItemRemoveThisColumn.Name
                ' At least one column must stay visible; when only one visible column is left, the
                ' user gets an information message instead.
                If GridUtilities.VisibleColumnCount(m_CurrentHElement.Header.Band) > 1 Then
                    m_CurrentHElement.Header.Column.Hidden = True
                Else
                    Utilities.ShowInformation(My.Resources.String3)
                End If
            Case MenuItemGroupByThisColumn.Name
                Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
                MenuItemGroupByPane.Checked = True
                ' Adding with descending False and groupBy True groups by this column, and
                ' existing group-by columns are kept because the sorted list is not cleared first.
                m_CurrentHElement.Header.Band.SortedColumns.Add(m_CurrentHElement.Header.Column, False, True)
            Case MenuItemGroupByPane.Name
                ' Toggling the pane first clears every sort and group-by column, then switches
                ' between OutlookGroupBy and Horizontal; the AllowGroupBy setter uses Vertical for
                ' its off state instead.
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                If Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy Then
                    Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.Horizontal
                    MenuItemGroupByPane.Checked = False
                Else
                    Me.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
                    MenuItemGroupByPane.Checked = True
                End If
            Case MenuItemBestFitColumn.Name
                m_CurrentHElement.Header.Column.PerformAutoResize()
            Case MenuItemBestFitAllColumns.Name
                GridUtilities.BestFitAllColumns(m_CurrentHElement.Header.Band)
            Case MenuItemColumnChooser.Name
                ShowColumnChooser(Me.Text, False)
            Case MenuItemPrint.Name
                PrintGrid()
            Case MenuItemAllowRowFiltering.Name
                ' Each click flips the override between True and False.
                If Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True Then
                    Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
                    MenuItemAllowRowFiltering.Checked = True
                Else
                    Me.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
                    MenuItemAllowRowFiltering.Checked = False
                End If
            Case MenuItemResetColumns.Name
                ' ResetColumns is raised only on a Yes answer.
                If Utilities.ShowYesNoQuestion(My.Resources.String4 & vbCrLf + vbCrLf + My.Resources.AreYouSure) = Windows.Forms.DialogResult.Yes Then
                    RaiseEvent ResetColumns(Me, Nothing)
                End If
            Case MenuItemClearRowFiltering.Name
                ' Clears the filters on band 0 only; Opening enables this item only while some
                ' rows are filtered out.
                Me.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
        End Select

    End Sub

    Private m_PrintSettings As Drawing.Printing.PrinterSettings
    ''' <summary>
    ''' Created on first read so PageSetup always hands the dialog a non-null value; replaced by the
    ''' dialog's result on OK.
    ''' </summary>
    Public Property PrintSettings As Drawing.Printing.PrinterSettings
        Get
            If m_PrintSettings Is Nothing Then m_PrintSettings = New Drawing.Printing.PrinterSettings
            Return m_PrintSettings
        End Get
        Set(value As Drawing.Printing.PrinterSettings)
            m_PrintSettings = value
        End Set
    End Property

    Private m_PageSettings As Drawing.Printing.PageSettings
    ''' <summary>
    ''' Created on first read, like PrintSettings, and replaced by PageSetup on OK.
    ''' </summary>
    Public Property PageSettings As Drawing.Printing.PageSettings
        Get
            If m_PageSettings Is Nothing Then m_PageSettings = New Drawing.Printing.PageSettings
            Return m_PageSettings
        End Get
        Set(value As Drawing.Printing.PageSettings)
            m_PageSettings = value
        End Set
    End Property

    Private m_PrintDocument As Drawing.Printing.PrintDocument
    ''' <summary>
    ''' Created on first read; PageSetup overwrites it with the dialog's Document on OK.
    ''' </summary>
    Public Property PrintDocument As Drawing.Printing.PrintDocument
        Get
            If m_PrintDocument Is Nothing Then m_PrintDocument = New Drawing.Printing.PrintDocument
            Return m_PrintDocument
        End Get
        Set(value As Drawing.Printing.PrintDocument)
            m_PrintDocument = value
        End Set
    End Property

    ''' <summary>
    ''' Builds a fresh UltraGridPrintDocument bound to this grid on each call, so the PrintSettings,
    ''' PageSettings and PrintDocument properties play no part here; Using disposes the document and
    ''' the dialog even if printing throws.
    ''' </summary>
    Friend Sub PrintGrid()
        Using pd As New Infragistics.Win.UltraWinGrid.UltraGridPrintDocument
            pd.Grid = Me
            Using pdg As New PrintDialog
                pdg.Document = pd
                If pdg.ShowDialog() = Windows.Forms.DialogResult.OK Then
                    pd.Print()
                End If
            End Using
        End Using
    End Sub

    ''' <summary>
    ''' Seeds the dialog with the current settings, which are created on first read, and copies the
    ''' results back only on OK, so Cancel leaves the earlier settings unchanged.
    ''' </summary>
    Private Sub PageSetup()
        Dim dlg As New PageSetupDialog()
        With dlg
            .PrinterSettings = PrintSettings
            .PageSettings = PageSettings
        End With

        If dlg.ShowDialog(m_ParentForm) = DialogResult.OK Then
            PrintDocument = dlg.Document
            PrintSettings = dlg.PrinterSettings
            PageSettings = dlg.PageSettings
        End If
        dlg.Dispose()
    End Sub

    Private Sub ContextMenuHeader_Opening(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles ContextMenuHeader.Opening
        ' Clear Sorting is enabled only while band 0 has a sort or group-by column. Clear Row
        ' Filtering is enabled only when the filtered-in count differs from the total: with 7 of
        ' 10 rows shown, 7 = 10 is False, so the item is enabled.
        MenuItemClearSorting.Enabled = Me.DisplayLayout.Bands(0).SortedColumns.Count > 0
        MenuItemClearRowFiltering.Enabled = (Me.Rows.FilteredInRowCount = Me.Rows.Count) = False

        ' Visibility follows the stored Allow flags, so a grid set up with AllowGroupBy False
        ' hides every group-by item and its separator.
        MenuItemGroupByPane.Visible = AllowGroupBy
        MenuItemGroupByThisColumn.Visible = AllowGroupBy
        MenuItemClearSorting.Visible = AllowGroupBy
        MenuItemSeperator2.Visible = AllowGroupBy

        MenuItemAllowRowFiltering.Visible = AllowColumnFiltering
        MenuItemClearRowFiltering.Visible = AllowColumnFiltering
        MenuItemSeperator5.Visible = AllowColumnFiltering
        MenuItemColumnChooser.Visible = AllowColumnChooser
        MenuItemRemoveThisColumn.Visible = AllowColumnChooser
        MenuItemResetColumns.Visible = AllowColumnChooser
        MenuItemSeperator3.Visible = AllowColumnChooser
    End Sub
#End Region
    ''' <summary>
    ''' Activates and selects the first row, in Rows order, whose VisibleIndex is not -1, which
    ''' skips rows that aren't shown, such as filtered-out rows; if no row qualifies, nothing
    ''' changes.
    ''' </summary>
    Private Sub ButtonMoveFirst_Click(sender As Object, e As EventArgs)
        Dim i As Integer = 0
        While i < Me.Rows.Count
            If Me.Rows(i).VisibleIndex > -1 Then
                Me.Selected.Rows.Clear()
                Me.ActiveRow = Me.Rows(i)
                Me.ActiveRow.Selected = True
                Exit While
            End If
            i = i + 1
        End While
    End Sub

    ''' <summary>
    ''' Same as ButtonMoveFirst_Click, but the scan runs from the last index downward.
    ''' </summary>
    Private Sub ButtonMovelast_Click(sender As Object, e As EventArgs)
        Dim i As Integer = Me.Rows.Count - 1
        While (i >= 0)
            If Me.Rows(i).VisibleIndex > -1 Then
                Me.Selected.Rows.Clear()
                Me.ActiveRow = Me.Rows(i)
                Me.ActiveRow.Selected = True
                Exit While
            End If
            i = i - 1
        End While
    End Sub

    Private Sub ButtonMoveNext_Click(sender As Object, e As EventArgs)
        ' Starts just after the active row's index, so ActiveRow must not be Nothing; if no later
        ' row is visible, the selection stays as it is.
        Dim i As Integer = Me.ActiveRow.Index + 1
        While (i < Me.Rows.Count)
            If Me.Rows(i).VisibleIndex > -1 Then
                Me.Selected.Rows.Clear()
                Me.ActiveRow = Me.Rows(i)
                Me.ActiveRow.Selected = True
                Exit While
            End If
            i = i + 1
        End While
    End Sub

    Private Sub ButtonMovePrevious_Click(sender As Object, e As EventArgs)
        ' Mirror of ButtonMoveNext_Click that scans down from the index before the active row;
        ' ActiveRow must not be Nothing.
        Dim i As Integer = Me.ActiveRow.Index - 1
        While (i >= 0)
            If Me.Rows(i).VisibleIndex > -1 Then
                Me.Selected.Rows.Clear()
                Me.ActiveRow = Me.Rows(i)
                Me.ActiveRow.Selected = True
                Exit While
            End If
            i = i - 1
        End While
    End Sub

    ''' <summary>
    ''' Replaces the selection with every visible top-level row, leaving filtered-out rows
    ''' unselected.
    ''' </summary>
    Friend Sub SelectAll()
        Me.Selected.Rows.Clear()
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        For Each row In Me.Rows
            If row.VisibleIndex > -1 Then
                row.Selected = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Visible rows flip their selection and rows that aren't shown are always deselected, so a
    ''' filtered-out row can't end up selected. For example, A selected, B unselected and C hidden
    ''' but selected leave only B selected.
    ''' </summary>
    Friend Sub InvertSelection()
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        For Each row In Me.Rows
            If row.VisibleIndex > -1 Then
                row.Selected = Not row.Selected
            Else
                row.Selected = False
            End If
        Next

        ' If the active row is no longer selected, the first selected row in Rows order becomes
        ' active, which keeps the active row inside the selection; if nothing is selected, the
        ' active row is left as it is.
        If Me.ActiveRow IsNot Nothing Then
            If Me.ActiveRow.Selected Then
            Else
                For Each row In Me.Rows
                    If row.Selected Then
                        row.Activate()
                        Exit For
                    End If
                Next
            End If
        End If

    End Sub

    ''' <summary>
    ''' After each filter change the selection is reset to the first row still visible, so the
    ''' active row doesn't stay on a filtered-out row; if every row is filtered out, the selection
    ''' is simply cleared.
    ''' </summary>
    Private Sub UltraGrid1_AfterRowFilterChanged(sender As Object, e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles MyBase.AfterRowFilterChanged
        Selected.Rows.Clear()

        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        For Each row In Me.Rows
            If row.VisibleIndex > -1 Then
                Me.ActiveRow = row
                Me.ActiveRow.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the row behind the first visible row of the active scroll region, or Nothing when
    ''' that region shows no rows, because indexing an empty VisibleRows collection throws and the
    ''' Catch swallows it.
    ''' </summary>
    Private Function GetFirstVisibleRow() As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim j As Integer = Me.ActiveRowScrollRegion.VisibleRows.Count
        Dim res As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
        Try
            res = Me.ActiveRowScrollRegion.VisibleRows(0).Row
        Catch ex As Exception

        End Try
        Return res
    End Function

    Public Property AutoScrollInDrag As Boolean
        Get
            Return m_AutoScrollInDrag
        End Get
        Set(value As Boolean)
            m_AutoScrollInDrag = value
        End Set
    End Property
    Private m_AutoScrollInDrag As Boolean

    ''' <summary>
    ''' Each drag move covers three tasks: scroll up one step when the pointer is over a header
    ''' while rows above are hidden, scroll down one step near the region's bottom, and choose the
    ''' drop effect and highlight. DragEventArgs carries screen coordinates, so they are converted
    ''' to client coordinates before hit-testing.
    ''' </summary>
    Private Sub UltraGrid1_DragOver(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        Dim pointFix As New Point(e.X, e.Y)
        Dim pointClient As Point = Me.PointToClient(pointFix)
        Dim uiEle As Infragistics.Win.UIElement = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid).DisplayLayout.UIElement.ElementFromPoint(pointClient)
        Dim headUIElement As Infragistics.Win.UltraWinGrid.HeaderUIElement = Nothing
        Try
            headUIElement = CType(uiEle.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.HeaderUIElement)), Infragistics.Win.UltraWinGrid.HeaderUIElement)
        Catch ex As Exception

        End Try
        ' A header under the pointer acts as the top scroll zone: if the first visible row's index
        ' is above 0, the region scrolls back by one. For example, a first visible index of 5
        ' scrolls back one position, while index 0 does nothing.
        If headUIElement IsNot Nothing Then
            Dim first As Infragistics.Win.UltraWinGrid.UltraGridRow = GetFirstVisibleRow()
            Dim index As Integer
            If first IsNot Nothing Then index = first.Index
            If index > 0 Then
                Me.ActiveRowScrollRegion.ScrollPosition = Me.ActiveRowScrollRegion.ScrollPosition - 1
            End If

        End If


        Dim viewRect As Rectangle = Me.ActiveRowScrollRegion.Rect
        ' The bottom scroll zone is the last 10 pixels of the scroll region, bounds included. With
        ' Rect.Bottom at 400, Y from 390 to 400 scrolls; the Rows.Count bound keeps ScrollPosition
        ' from passing the row total.
        If pointClient.Y >= (viewRect.Bottom - 10) AndAlso pointClient.Y <= (viewRect.Bottom) Then
            If Me.ActiveRowScrollRegion.ScrollPosition < Me.Rows.Count Then
                Me.ActiveRowScrollRegion.ScrollPosition += 1
            End If
        End If

        Dim rowEle As Infragistics.Win.UltraWinGrid.RowUIElement = Nothing
        Try
            rowEle = CType(uiEle.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.RowUIElement)), Infragistics.Win.UltraWinGrid.RowUIElement)
        Catch ex As Exception
        End Try

        ' With no row under the pointer, such as empty space or a header, the drop is refused and
        ' any drawn line is removed.
        If rowEle Is Nothing Then
            e.Effect = DragDropEffects.None
            m_GridDragDropDrawHandler.ClearDropHighlight()
            Exit Sub
        Else
            Dim myFeature As FeatureItem = CType(rowEle.Row.ListObject, FeatureItem)

            Dim n As Infragistics.Win.UltraWinGrid.UltraGridRow = Nothing
            ' The drop is refused when the next row by index is selected; the last row has no
            ' successor, so n stays Nothing and this check is skipped.
            If rowEle.Row.Index + 1 < Me.Rows.Count Then n = Me.Rows(rowEle.Row.Index + 1)

            If n IsNot Nothing AndAlso n.Selected Then
                e.Effect = DragDropEffects.None
                Exit Sub

            End If

            ' A selected row can't be a target: DragDrop skips selected rows in its walk, so it
            ' would never meet the anchor and the moved rows would be left out of the new order.
            If rowEle.Row.Selected Then
                m_GridDragDropDrawHandler.ClearDropHighlight()
                e.Effect = DragDropEffects.None
                Exit Sub
            End If

            ' Records the row and client point in the draw filter; DragDrop later reads
            ' LastValidDropRow and DropLinePosition back from it.
            m_GridDragDropDrawHandler.SetDropHighlightRow(rowEle.Row, pointClient)

            ' Only drags started by this grid's SelectionDrag count as moves; other drags are
            ' highlighted but refused.
            If DragDropInitiatedFromGrid Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None

            End If
        End If
    End Sub

    ''' <summary>
    ''' Opens frmEditFeatureType for the active row's FeatureItem with False as the second argument,
    ''' then reloads all row data whatever the dialog returns; EditFeatureType passes True instead.
    ''' </summary>
    Friend Sub AddNewFeatureType()
        If Me.DisplayLayout.ActiveRow Is Nothing Then Exit Sub
        Dim myfeat As FeatureItem = CType(Me.DisplayLayout.ActiveRow.ListObject, FeatureItem)
        Dim dlg As New frmEditFeatureType(myfeat, False)
        dlg.ShowDialog(Me)
        Me.Rows.Refresh(Infragistics.Win.UltraWinGrid.RefreshRow.ReloadData)
    End Sub

    Friend Sub EditFeatureType()
        If Me.DisplayLayout.ActiveRow Is Nothing Then Exit Sub
        Dim myfeat As FeatureItem = CType(Me.DisplayLayout.ActiveRow.ListObject, FeatureItem)
        Dim dlg As New frmEditFeatureType(myfeat, True)
        dlg.ShowDialog(Me)
        Me.Rows.Refresh(Infragistics.Win.UltraWinGrid.RefreshRow.ReloadData)
    End Sub

    ''' <summary>
    ''' True only when exactly one row is selected and its item has FromCYBERIO False and a
    ''' FeatureTypeName equal to the empty string; zero or several selected rows give False.
    ''' </summary>
    Friend Function CanAddNewFeatureType() As Boolean
        If Me.Selected.Rows.Count <> 1 Then Return False
        Dim myfeat As FeatureItem = CType(Me.Selected.Rows(0).ListObject, FeatureItem)
        If myfeat.FromCYBERIO = False AndAlso myfeat.FeatureTypeName = "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' For one selected row this condition is the exact negation of CanAddNewFeatureType's, so
    ''' exactly one of the two returns True; with any other selection count, both return False.
    ''' </summary>
    Friend Function CanEditFeatureType() As Boolean
        If Me.Selected.Rows.Count <> 1 Then Return False
        Dim myfeat As FeatureItem = CType(Me.Selected.Rows(0).ListObject, FeatureItem)
        If myfeat.FromCYBERIO = True OrElse myfeat.FeatureTypeName <> "" Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Removes the drop line when the pointer leaves the grid so no stale highlight remains.
    ''' </summary>
    Private Sub CustomGrid_DragLeave(sender As Object, e As System.EventArgs) Handles Me.DragLeave
        m_GridDragDropDrawHandler.ClearDropHighlight()
    End Sub

    ''' <summary>
    ''' Uses the same flag test as the end of DragOver, so a drag from outside the grid is refused
    ''' from the moment it enters.
    ''' </summary>
    Private Sub CustomGrid_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragEnter
        If DragDropInitiatedFromGrid Then
            e.Effect = DragDropEffects.Move
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    Private Sub CustomGrid_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        ' Both flags are reset first, so they are already False if the method returns early for an
        ' OnRow drop.
        DragDropInitiatedFromGrid = False
        InDragDrop = False

        ' The target comes from the draw filter's last valid row, not from the drop coordinates in
        ' e.
        Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow = m_GridDragDropDrawHandler.LastValidDropRow

        Dim bTargetAboveActiveRow As Boolean

        'We only support above or below, not on.
        Select Case m_GridDragDropDrawHandler.DropLinePosition
            Case DropLinePosition.AboveRow
                bTargetAboveActiveRow = True
            Case DropLinePosition.BelowRow
                bTargetAboveActiveRow = False
            Case DropLinePosition.OnRow
                Exit Sub
        End Select

        m_GridDragDropDrawHandler.ClearDropHighlight()

        'Build a new list of the items to move

        Dim movedTasks As New List(Of FeatureItem)
        Dim aRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        ' Walks the rows in Rows order, copying unselected items and inserting all selected items
        ' right before or after the anchor row; the selected items keep the order of
        ' Selected.Rows. For rows A, B, C, D with B and D selected, a drop below C gives A, C, B,
        ' D, and a drop above A gives B, D, A, C.
        For Each aRow In Me.Rows
            If aRow.Selected = False Then
                If aRow.Equals(r) Then
                    If bTargetAboveActiveRow Then
                        'Add the active rows first. 

                        Dim x As Infragistics.Win.UltraWinGrid.UltraGridRow
                        For Each x In Me.Selected.Rows
                            movedTasks.Add(CType(x.ListObject, FeatureItem))
                        Next

                        movedTasks.Add(CType(aRow.ListObject, FeatureItem))

                    Else
                        movedTasks.Add(CType(aRow.ListObject, FeatureItem))

                        'Add the active rows after.
                        Dim x As Infragistics.Win.UltraWinGrid.UltraGridRow
                        For Each x In Me.Selected.Rows
                            movedTasks.Add(CType(x.ListObject, FeatureItem))
                        Next

                    End If
                Else
                    movedTasks.Add(CType(aRow.ListObject, FeatureItem))
                End If
            End If
        Next

        Dim m As FeatureItem
        For Each m In movedTasks
        Next

        ' The grid sort is cleared before the list goes to the Features collection's Sort, so a
        ' column sort does not reorder what was just arranged.
        Me.DisplayLayout.Bands(0).SortedColumns.Clear()
        Commands.AddInApp.PMTab.PMWindow.Features.Sort(movedTasks)
    End Sub

    ''' <summary>
    ''' Starts a move with the selected-rows collection as payload and sets both flags for the other
    ''' drag handlers. DoDragDrop blocks until the drag ends, so the flags are cleared afterward
    ''' whatever the outcome, and exceptions raised during the drag are swallowed.
    ''' </summary>
    Private Sub CustomGrid_SelectionDrag(sender As Object, e As System.ComponentModel.CancelEventArgs) Handles MyBase.SelectionDrag
        InDragDrop = True
        DragDropInitiatedFromGrid = True

        Dim dObj As New DataObject()
        dObj.SetData(Me.Selected.Rows)
        Try
            Me.DoDragDrop(dObj, DragDropEffects.Move Or DragDropEffects.Copy)

        Catch ex As Exception

        End Try
        InDragDrop = False
        DragDropInitiatedFromGrid = False

    End Sub
    Private InDragDrop As Boolean = False
    ''' <summary>
    ''' True only between SelectionDrag starting a drag and that drag ending by drop, Escape or the
    ''' return from DoDragDrop.
    ''' </summary>
    Private DragDropInitiatedFromGrid As Boolean = False
    ''' <summary>
    ''' Escape cancels the drag; clearing the flags here as well keeps DragEnter and DragOver from
    ''' accepting the cancelled drag.
    ''' </summary>
    Private Sub CustomGrid_QueryContinueDrag(sender As Object, e As System.Windows.Forms.QueryContinueDragEventArgs) Handles MyBase.QueryContinueDrag
        If e.EscapePressed Then
            e.Action = DragAction.Cancel
            InDragDrop = False
            DragDropInitiatedFromGrid = False
        End If

    End Sub
    ''' <summary>
    ''' While no row is selected, the row being initialized becomes selected and active; once one
    ''' row is selected, later rows are left alone, so after a data load the first initialized row
    ''' is the selected one.
    ''' </summary>
    Private Sub CustomGrid_InitializeRow(sender As Object, e As Infragistics.Win.UltraWinGrid.InitializeRowEventArgs) Handles MyBase.InitializeRow
        If Me.Selected.Rows.Count = 0 Then
            Me.Selected.Rows.Add(e.Row)
            Me.ActiveRow = e.Row
        End If
    End Sub

End Class
