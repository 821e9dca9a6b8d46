' Wraps an Infragistics UltraGrid in a user control that adds a right-click header menu, Ctrl+P
' printing, row filtering and group-by switches, drag auto-scroll and per-user saving of layout
' and column settings. A right click on a column header stores the header element in
' m_CurrentHElement and opens ContextMenuHeader. Its Opening handler shows or enables items from
' the Allow flags and the current grid state, and ItemClicked acts on that stored header.
' SaveSettings writes band 0 column state to one XML file through the ColumnData table and the
' whole layout to a second file. LoadSettings reads the layout first and then reapplies hidden
' state, width and position to each column. Both file paths read ParentForm, so saving and loading
' work only once the control sits on a form.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports System.Drawing.Printing
Imports System.ComponentModel
Imports System.IO
Imports System.Environment

Friend Class CustomUltraGrid

    ''' <summary>
    ''' Raised only from the Reset Columns menu item after the user confirms, with Nothing as the
    ''' EventArgs; restoring the columns is left to whoever handles the event.
    ''' </summary>
    Public Event ResetColumns(ByVal Sender As Object, ByVal e As EventArgs)

    ''' <summary>
    ''' InitializeComponent must run before the property setters below, because those setters write
    ''' to Grid, which returns the designer-created UltraGrid1.
    ''' </summary>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The setter also turns on the grid's filter row UI; the header menu later reads
        ' AllowColumnFiltering to decide whether the filtering items are shown.
        AllowColumnFiltering = True
        ' Starts with drag auto-scroll off, so DragOver returns at once until a caller sets
        ' AutoScrollInDrag to True.
        AutoScrollInDrag = False

        ' Add any initialization after the InitializeComponent() call.

        AllowColumnChooser = True

        ' Setting AllowGroupBy to True also switches the band view to OutlookGroupBy, so the
        ' group-by box is visible from the start.
        AllowGroupBy = True

        Grid.DisplayLayout.Override.RowSpacingAfter = 0
        Grid.DisplayLayout.Override.RowSpacingBefore = 0
        With Grid.DisplayLayout.Override
            ' The Customizer is reached through the type rather than through this grid, so this
            ' prompt text applies to every UltraGrid in the process, not only this one.
            With Infragistics.Win.UltraWinGrid.Resources.Customizer
                .SetCustomizedString("GroupByBoxDefaultPrompt", My.Resources.GroupByBoxDefaultPrompt)
            End With
            ' With this mask, a group whose value is Open and that holds 3 rows shows Open: 3
            ' followed by the localized items word.
            .GroupByRowDescriptionMask = "[value]: [count] " & My.Resources.GroupByitems

        End With
    End Sub

    ''' <summary>
    ''' Clearing the sort first removes it from the live grid as well, so the layout saved below
    ''' carries no sort or group-by columns.
    ''' </summary>
    Public Sub SaveSettings()
        Grid.DisplayLayout.Bands(0).SortedColumns.Clear()

        Dim Col As UltraGridColumn
        ' ColumnData is reused across calls, so it is emptied before one row per band 0 column is
        ' added; Caption is written here but LoadSettings never reads it back.
        ColumnData.Clear()
        For Each Col In Grid.DisplayLayout.Bands(0).Columns
            Dim DR As DataRow
            DR = ColumnData.NewRow()
            With DR
                .Item("Key") = Col.Key
                .Item("Position") = Col.Header.VisiblePosition
                .Item("Hidden") = Col.Hidden
                .Item("Width") = Col.Width
                .Item("Caption") = Col.Header.Caption
            End With
            ColumnData.Rows.Add(DR)
        Next

        Try
            ' The old file is deleted and the folder is created on the first save, so WriteXml
            ' writes a fresh file.
            If File.Exists(GetColumnSettingsSaveFile()) Then
                IO.File.Delete(GetColumnSettingsSaveFile())
            End If
            If Not Directory.Exists(Path.GetDirectoryName(GetColumnSettingsSaveFile)) Then
                Directory.CreateDirectory(Path.GetDirectoryName(GetColumnSettingsSaveFile))
            End If
            ' The rows are written without an inline schema, so the column types come only from
            ' the table that ColumnData builds.
            ColumnData.WriteXml(GetColumnSettingsSaveFile, False)
            ' The layout goes to a separate file in the same folder, which already exists because
            ' of the check above.
            Me.UltraGrid1.DisplayLayout.SaveAsXml(Me.GetGridSettingsSaveFile)

        Catch ex As Exception
            ' Any failure is shown to the user and swallowed, so a failure between the two writes
            ' can leave the column file written without the layout file.
            MessageBox.Show("Error " & Me.Name & Environment.NewLine & Environment.NewLine & ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

    End Sub


    Private m_AllowGroupBy As Boolean

    ''' <summary>
    ''' Switching on selects OutlookGroupBy, which shows the group-by box; switching off selects
    ''' Vertical. The header menu's own group-by toggle changes ViewStyleBand directly and leaves
    ''' this flag alone; the flag only decides which group-by menu items are visible.
    ''' </summary>
    Friend Property AllowGroupBy() As Boolean
        Get
            Return m_AllowGroupBy
        End Get
        Set(ByVal Value As Boolean)
            m_AllowGroupBy = Value
            If m_AllowGroupBy Then
                Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
            Else
                Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical
            End If
        End Set
    End Property

    Private m_AllowColumnChooser As Boolean


    ''' <summary>
    ''' Only stored; the Opening handler reads it to show or hide the column chooser, remove-column
    ''' and reset items together with their separator.
    ''' </summary>
    Friend Property AllowColumnChooser() As Boolean
        Get
            Return m_AllowColumnChooser
        End Get
        Set(ByVal Value As Boolean)
            m_AllowColumnChooser = Value
        End Set
    End Property

    Private m_AllowColumnFiltering As Boolean

    ''' <summary>
    ''' Maps the Boolean onto the grid's DefaultableBoolean filter switch; the header menu can later
    ''' change AllowRowFiltering directly without updating this field.
    ''' </summary>
    Friend Property AllowColumnFiltering() As Boolean
        Get
            Return Me.m_AllowColumnFiltering
        End Get
        Set(ByVal Value As Boolean)
            m_AllowColumnFiltering = Value
            If Value Then
                Me.Grid.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.True
            Else
                Me.Grid.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
            End If
        End Set
    End Property


    ''' <summary>
    ''' The layout is loaded before the column file, so the per-column hidden, width and position
    ''' values applied afterwards win over what the layout restored. The cast number selects which
    ''' layout categories LoadFromXml applies.
    ''' </summary>
    Public Sub LoadSettings()
        If File.Exists(Me.GetGridSettingsSaveFile) Then
            Grid.DisplayLayout.LoadFromXml(GetGridSettingsSaveFile, CType(4332, Infragistics.Win.UltraWinGrid.PropertyCategories))
        End If

        ' Without a column file the method stops after the layout; a read error shows a message
        ' and leaves the columns as the layout set them.
        If File.Exists(Me.GetColumnSettingsSaveFile) Then
            Try
                ColumnData.ReadXml(GetColumnSettingsSaveFile)
            Catch ex As Exception
                MessageBox.Show(My.Resources.String2 & " " & Me.Name & Environment.NewLine & Environment.NewLine & ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try
            Dim DR As DataRow

            For Each DR In ColumnData.Rows
                Dim Col As UltraGridColumn
                Col = Nothing
                Try
                    ' The column indexer throws for a key the grid no longer has; the empty Catch
                    ' leaves Col as Nothing, so that saved row is skipped instead of ending the
                    ' loop.
                    Col = Grid.DisplayLayout.Bands(0).Columns(CStr(DR("Key")))
                Catch ex As Exception
                End Try
                If Not Col Is Nothing Then
                    With Col
                        .Hidden = CBool(DR("Hidden"))
                        .Width = CInt(DR("Width"))
                        .Header.VisiblePosition = CInt(DR("Position"))
                    End With
                End If
            Next
        End If
    End Sub

    Friend Function GetColumnSettingsSaveFile() As String
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        path &= "\CallaNia\BRIVORIO.CYBERIOManagerUI"
        ' Needs the control to be on a form: ParentForm is Nothing otherwise, and reading its Name
        ' throws. The file is keyed by form and control name, so a grid named GridParts on
        ' MainForm saves to ...\BRIVORIO.CYBERIOManagerUI\MainForm.GridParts_GridColumnSettings.xml.
        ' Two grids with the same form and control names share one file.
        path &= "\" & Me.ParentForm.Name & "." & Me.Name & "_GridColumnSettings.xml"
        Return path
    End Function

    ''' <summary>
    ''' Uses the same folder and naming as GetColumnSettingsSaveFile with a _GridUISettings.xml
    ''' suffix, so each grid owns two files side by side, and the same ParentForm requirement
    ''' applies.
    ''' </summary>
    Friend Function GetGridSettingsSaveFile() As String
        Dim path As String = System.Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData)
        path &= "\CallaNia\BRIVORIO.CYBERIOManagerUI"
        path &= "\" & Me.ParentForm.Name & "." & Me.Name & "_GridUISettings.xml"
        Return path
    End Function

    Private m_ColumnData As DataTable

    ''' <summary>
    ''' Built once, on first use, with the five columns that SaveSettings fills and LoadSettings
    ''' reads; TableName is the control's Name, which names the row elements in the XML file.
    ''' </summary>
    Private ReadOnly Property ColumnData() As DataTable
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
    ''' Public access to the inner grid; the other members go through either this property or
    ''' UltraGrid1, which are the same object.
    ''' </summary>
    Public ReadOnly Property Grid() As UltraGrid
        Get
            Return Me.UltraGrid1
        End Get
    End Property

    Private Sub UltraGrid1_BeforeRowFilterDropDown(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowFilterDropDownEventArgs) Handles UltraGrid1.BeforeRowFilterDropDown

    End Sub

    ''' <summary>
    ''' Ctrl+P prints from the keyboard through the same PrintGrid path as the menu item; other keys
    ''' are ignored here.
    ''' </summary>
    Private Sub UltraGrid1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UltraGrid1.KeyDown
        Dim Control As Boolean = e.Control
        Dim Key As System.Windows.Forms.Keys = e.KeyCode
        Select Case Key
            Case Keys.P
                If Control Then
                    Me.PrintGrid()
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Entry point for the header menu: only a right mouse-up opens it, and only when the hit
    ''' element or one of its ancestors is a column header.
    ''' </summary>
    Private Sub UltraGrid1_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseUp

        ' If not right-clicked then bail out early
        If e.Button <> MouseButtons.Right Then Exit Sub

        ' See what object was clicked
        Dim ClickPosition As Point = New System.Drawing.Point(e.X, e.Y)
        ' MouseEventArgs coordinates are already client coordinates of the grid, so they go
        ' straight to ElementFromPoint and are reused as the point where the menu appears.
        Dim UIElement As Infragistics.Win.UIElement = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(ClickPosition)
        ' Cleared first so that a right click off a header cannot leave a header from an earlier
        ' click for ItemClicked to act on.
        Me.m_CurrentHElement = Nothing

        ' See if the right-click was over a column header
        ' by searching up thnrough the parent chain of the
        ' element that was clicked on until a Header Element
        ' is reached (or nothing is returned)
        Try
            ' ElementFromPoint can return Nothing, and GetAncestor on Nothing then throws; the
            ' empty Catch turns that into no header and therefore no menu.
            m_CurrentHElement = DirectCast(UIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.HeaderUIElement)), Infragistics.Win.UltraWinGrid.HeaderUIElement)
        Catch ex As Exception

        End Try

        ' If a Header element was found then show the menu
        If (Not m_CurrentHElement Is Nothing) Then

            ' The check marks are synced from the grid's live state rather than from the Allow
            ' fields, because the menu items change the grid directly.
            If Grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True Then
                Me.MenuItemAllowRowFiltering.Checked = True
            Else
                Me.MenuItemAllowRowFiltering.Checked = False
            End If
            If Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy Then
                Me.MenuItemGroupByPane.Checked = True
            Else
                Me.MenuItemGroupByPane.Checked = False
            End If
            ContextMenuHeader.Show(Me.Grid, ClickPosition)
        End If

    End Sub

    ''' <summary>
    ''' Set by the right-click handler and read by ItemClicked; the menu opens only when it is not
    ''' Nothing.
    ''' </summary>
    Dim m_CurrentHElement As HeaderUIElement

    Private m_InColumnSortClear As Boolean

    ''' <summary>
    ''' Every branch except column chooser, print, reset and clear filtering works on the band or
    ''' column of the header that was right-clicked.
    ''' </summary>
    Private Sub ContextMenuHeader_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuHeader.ItemClicked
        ContextMenuHeader.Close()
        Select Case e.ClickedItem.Name
            Case MenuItemSortAscending.Name
                ' Clearing first drops any earlier sort and group-by columns, so only this column
                ' is sorted.
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Ascending
            Case MenuItemSortDescending.Name
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                Me.m_CurrentHElement.Header.Column.SortIndicator = Infragistics.Win.UltraWinGrid.SortIndicator.Descending
            Case MenuItemClearSorting.Name
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
            Case MenuItemRemoveThisColumn.Name
                ' At least one column must stay visible; when only one is left, the user gets a
                ' message instead.
                If GridUtilities.VisibleColumnCount(Me.m_CurrentHElement.Header.Band) > 1 Then
                    Me.m_CurrentHElement.Header.Column.Hidden = True
                Else
                    MessageBox.Show(My.Resources.String3, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Information)
                End If
            Case MenuItemGroupByThisColumn.Name
                ' Set the ViewStyleBand to OutlookGroupBy:
                Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy
                MenuItemGroupByPane.Checked = True
                ' Add the column to the SortedColumns collection
                ' to group by this column:
                m_CurrentHElement.Header.Band.SortedColumns.Add(Me.m_CurrentHElement.Header.Column, False, True)
            Case MenuItemGroupByPane.Name
                ' Toggling the pane first drops all sorting and grouping; turning the pane off
                ' picks Horizontal, while the AllowGroupBy setter picks Vertical.
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                If Me.Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.OutlookGroupBy Then
                    Me.Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Horizontal
                    MenuItemGroupByPane.Checked = False
                Else
                    Me.Grid.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
                    MenuItemGroupByPane.Checked = True
                End If
            Case MenuItemBestFitColumn.Name
                ' Get the UltraGridColumn from the HeaderUIElement and call the 
                ' PerformAutoResize method to auto-size the column contents
                m_CurrentHElement.Header.Column.PerformAutoResize()
            Case MenuItemBestFitAllColumns.Name
                ' Call the AutoSizeAllColumns routine in our AppStyling template
                GridUtilities.BestFitAllColumns(m_CurrentHElement.Header.Band)
            Case MenuItemColumnChooser.Name
                Grid.ShowColumnChooser(Me.Grid.Text, False)
            Case MenuItemPrint.Name
                ' Show the Print form
                Me.PrintGrid()
            Case Me.MenuItemAllowRowFiltering.Name
                If Me.Grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True Then
                    Me.Grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.False
                    Me.MenuItemAllowRowFiltering.Checked = True
                Else
                    Me.Grid.DisplayLayout.Override.AllowRowFiltering = DefaultableBoolean.True
                    Me.MenuItemAllowRowFiltering.Checked = False
                End If
            Case Me.MenuItemResetColumns.Name
                ' A Yes/No box asks first; only Yes raises ResetColumns.
                If MessageBox.Show(My.Resources.String4 & Environment.NewLine & Environment.NewLine & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    RaiseEvent ResetColumns(Me, Nothing)
                End If
            Case Me.MenuItemClearRowFiltering.Name
                ' Filters are cleared on band 0 only, the same root rows whose counts the Opening
                ' handler compares.
                Me.Grid.DisplayLayout.Bands(0).ColumnFilters.ClearAllFilters()
        End Select
    End Sub

    ''' <summary>
    ''' PrintSettings, PageSettings and PrintDocument each create a default object on first read, so
    ''' they never return Nothing; assigning Nothing makes the next read build a fresh default.
    ''' </summary>
    Private m_PrintSettings As System.Drawing.Printing.PrinterSettings

    Public Property PrintSettings() As System.Drawing.Printing.PrinterSettings
        Get
            If m_PrintSettings Is Nothing Then m_PrintSettings = New Printing.PrinterSettings
            Return m_PrintSettings
        End Get
        Set(ByVal Value As System.Drawing.Printing.PrinterSettings)
            m_PrintSettings = Value
        End Set
    End Property

    Private m_PageSettings As System.Drawing.Printing.PageSettings
    Public Property PageSettings() As System.Drawing.Printing.PageSettings
        Get
            If m_PageSettings Is Nothing Then m_PageSettings = New Printing.PageSettings
            Return m_PageSettings
        End Get
        Set(ByVal Value As System.Drawing.Printing.PageSettings)
            m_PageSettings = Value
        End Set
    End Property

    Private m_PrintDocument As PrintDocument
    Public Property PrintDocument() As System.Drawing.Printing.PrintDocument
        Get
            If m_PrintDocument Is Nothing Then m_PrintDocument = New PrintDocument
            Return m_PrintDocument
        End Get
        Set(ByVal Value As System.Drawing.Printing.PrintDocument)
            m_PrintDocument = Value
        End Set
    End Property

    ''' <summary>
    ''' A new print document bound to the grid is built for each call and disposed afterwards; it
    ''' does not use the PrintSettings or PageSettings properties, and printing happens only when
    ''' the dialog returns OK.
    ''' </summary>
    Friend Sub PrintGrid()
        Dim GridPrintDocument As UltraGridPrintDocument = New UltraGridPrintDocument
        GridPrintDocument.Grid = Me.UltraGrid1

        Dim pd As PrintDialog = New PrintDialog
        pd.Document = GridPrintDocument
        If pd.ShowDialog() = System.Windows.Forms.DialogResult.OK Then
            GridPrintDocument.Print()
        End If
        pd.Dispose()
        GridPrintDocument.Dispose()
    End Sub

    ''' <summary>
    ''' Hands the stored settings to the dialog and keeps the dialog's objects only on OK, so Cancel
    ''' leaves all three properties unchanged.
    ''' </summary>
    Private Sub PageSetup()
        Dim pgsd As New PageSetupDialog
        With pgsd
            .PrinterSettings = PrintSettings
            .PageSettings = PageSettings
        End With
        If pgsd.ShowDialog(Me.ParentForm) = DialogResult.OK Then
            PrintDocument = pgsd.Document
            PrintSettings = pgsd.PrinterSettings
            PageSettings = pgsd.PageSettings
        End If
        pgsd.Dispose()
    End Sub

    ''' <summary>
    ''' Runs before each show. Clear Sorting is enabled only when band 0 has sorted or grouped
    ''' columns, and Clear Row Filtering only when a filter hides at least one root row: 7
    ''' filtered-in rows out of 10 enables it. Each group of items is shown or hidden by its
    ''' matching Allow flag.
    ''' </summary>
    Private Sub ContextMenuHeader_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuHeader.Opening

        Me.MenuItemClearSorting.Enabled = (Me.Grid.DisplayLayout.Bands(0).SortedColumns.Count > 0)
        Me.MenuItemClearRowFiltering.Enabled = (Me.Grid.Rows.FilteredInRowCount <> Me.Grid.Rows.Count)
        Me.MenuItemGroupByPane.Visible = AllowGroupBy
        Me.MenuItemGroupByThisColumn.Visible = AllowGroupBy
        Me.MenuItemClearSorting.Visible = AllowGroupBy
        Me.MenuItemSeperator2.Visible = AllowGroupBy

        Me.MenuItemAllowRowFiltering.Visible = AllowColumnFiltering
        Me.MenuItemClearRowFiltering.Visible = AllowColumnFiltering
        Me.MenuItemSeperator5.Visible = AllowColumnFiltering

        Me.MenuItemColumnChooser.Visible = AllowColumnChooser
        Me.MenuItemRemoveThisColumn.Visible = AllowColumnChooser
        Me.MenuItemResetColumns.Visible = AllowColumnChooser
        Me.MenuItemSeperator3.Visible = AllowColumnChooser
    End Sub

    ''' <summary>
    ''' Moves to the first row still shown (VisibleIndex above -1) and replaces the selection with
    ''' that single row; when no row is shown, nothing changes.
    ''' </summary>
    Private Sub ButtonMoveFirst_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For index1 As Integer = 0 To Grid.Rows.Count - 1
            If Grid.Rows(index1).VisibleIndex > -1 Then
                Grid.Selected.Rows.Clear()
                Grid.ActiveRow = Grid.Rows(index1)
                Grid.ActiveRow.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as ButtonMoveFirst_Click but scans from the last row backward.
    ''' </summary>
    Private Sub ButtonMovelast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        For index1 As Integer = Grid.Rows.Count - 1 To 0 Step -1
            If Grid.Rows(index1).VisibleIndex > -1 Then
                Grid.Selected.Rows.Clear()
                Grid.ActiveRow = Grid.Rows(index1)
                Grid.ActiveRow.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Needs an active row, because its Index is read directly. Scans forward from the next row; if
    ''' no later row is shown, the active row and the selection stay as they were.
    ''' </summary>
    Private Sub ButtonMoveNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index1 As Integer
        Dim index2 As Integer
        Dim index3 As Integer

        index1 = Grid.ActiveRow.Index
        index2 = index1 + 1
        index3 = Grid.Rows.Count - 1
        For index1 = index2 To index3
            If Grid.Rows(index1).VisibleIndex > -1 Then
                Grid.Selected.Rows.Clear()
                Grid.ActiveRow = Grid.Rows(index1)
                Grid.ActiveRow.Selected = True
                Exit For
            End If
        Next

    End Sub

    ''' <summary>
    ''' Scans backward from the row before the active one; from row 0 the loop runs from -1 down to
    ''' 0 and does not execute at all.
    ''' </summary>
    Private Sub ButtonMovePrevious_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim index1 As Integer

        index1 = Grid.ActiveRow.Index

        For index1 = index1 - 1 To 0 Step -1
            If Grid.Rows(index1).VisibleIndex > -1 Then
                Grid.Selected.Rows.Clear()
                Grid.ActiveRow = Grid.Rows(index1)
                Grid.ActiveRow.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Replaces the selection with every shown root row; rows hidden by a filter stay unselected.
    ''' </summary>
    Friend Sub SelectAll()
        Dim Row As UltraGridRow
        Grid.Selected.Rows.Clear()
        For Each Row In Grid.Rows
            If Row.VisibleIndex > -1 Then
                Row.Selected = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flips selection on shown rows and forces hidden rows to unselected, so a filtered-out row
    ''' cannot stay selected.
    ''' </summary>
    Friend Sub InvertSelection()
        Dim Row As UltraGridRow
        For Each Row In Grid.Rows
            If Row.VisibleIndex > -1 Then
                Row.Selected = Not Row.Selected
            Else
                Row.Selected = False
            End If
        Next

        ' If the active row ends up unselected, the first selected row becomes active; if no row
        ' is selected, the active row is left alone.
        If Not Grid.ActiveRow Is Nothing Then
            If Not Grid.ActiveRow.Selected Then
                For Each Row In Grid.Rows
                    If Row.Selected Then
                        Row.Activate()
                        Exit For
                    End If
                Next
            End If
        End If
    End Sub

    ''' <summary>
    ''' After any filter change the selection is reset to the first row still shown, keeping the
    ''' active row among the visible rows; if the filter hides every row, the selection is only
    ''' cleared.
    ''' </summary>
    Private Sub UltraGrid1_AfterRowFilterChanged(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles UltraGrid1.AfterRowFilterChanged

        Grid.Selected.Rows.Clear()
        Dim Row As UltraGridRow

        For Each Row In Grid.Rows
            If Row.VisibleIndex > -1 Then
                Grid.ActiveRow = Row
                Grid.ActiveRow.Selected = True
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Returns the topmost row in the active scroll region, or Nothing when the region shows no
    ''' rows and indexing item 0 throws.
    ''' </summary>
    Private Function GetFirstVisibleRow() As UltraGridRow
        Dim row As UltraGridRow
        Dim count As Integer = Me.Grid.ActiveRowScrollRegion.VisibleRows.Count
        row = Nothing
        Try
            row = Me.Grid.ActiveRowScrollRegion.VisibleRows(0).Row
        Catch ex As Exception

        End Try
        Return (row)
    End Function

    Public Property AutoScrollInDrag() As Boolean
        Get
            Return m_AutoScrollInDrag
        End Get
        Set(ByVal Value As Boolean)
            m_AutoScrollInDrag = Value
        End Set
    End Property
    Private m_AutoScrollInDrag As Boolean

    Private Sub UltraGrid1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragOver
        If Not AutoScrollInDrag Then Exit Sub
        ' DragEventArgs coordinates are in screen space, unlike those in MouseUp, so they are
        ' converted to client coordinates before hit testing.
        Dim ClickPosition As Point = New System.Drawing.Point(e.X, e.Y)

        Dim mousePoint As Point = Me.UltraGrid1.PointToClient(ClickPosition)
        Dim UIElement As Infragistics.Win.UIElement = DirectCast(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(mousePoint)

        ' See if the mouse is over a column header
        ' by searching up through the parent chain of the
        ' element that was clicked on until a Header Element
        ' is reached (or nothing is returned)
        Dim HElement As Infragistics.Win.UltraWinGrid.HeaderUIElement = Nothing
        Try
            HElement = DirectCast(UIElement.GetAncestor(GetType(Infragistics.Win.UltraWinGrid.HeaderUIElement)), Infragistics.Win.UltraWinGrid.HeaderUIElement)
        Catch ex As Exception

        End Try
        ' Hovering over a header scrolls up one row while the top row is not row 0; RowNumber
        ' stays 0 when no row is found, so nothing scrolls. The 250 ms sleep slows this down
        ' because DragOver keeps firing during the drag.
        If Not HElement Is Nothing Then
            Dim row As UltraGridRow = GetFirstVisibleRow()
            Dim RowNumber As Integer
            If Not row Is Nothing Then
                RowNumber = row.Index
            End If
            If RowNumber > 0 Then
                System.Threading.Thread.Sleep(250)
                Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition = Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition - 1
            End If
        End If

        Dim myrect As Rectangle = Me.UltraGrid1.ActiveRowScrollRegion.Rect
        ' A 12-pixel strip at the bottom of the region scrolls down: with Bottom at 400, any Y
        ' from 388 to 400 moves one row per DragOver call.
        If mousePoint.Y >= myrect.Bottom - 12 AndAlso mousePoint.Y <= myrect.Bottom Then
            If Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition < Me.UltraGrid1.Rows.Count Then
                System.Threading.Thread.Sleep(250)
                Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition = Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition + 1

            End If
        End If
    End Sub

    Private Sub MenuItemAllowRowFiltering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemAllowRowFiltering.Click

    End Sub

End Class
