' Provides a grid editor for the variables of one Key. Each grid row is a Value loaded for that
' key, and each variable name becomes an extra unbound column whose cells hold that value's
' setting. IntitializeGrid binds the Values, adds the columns and stores each row's Variables
' collection in the row's Tag; AfterCellUpdate, AddNewVariable, EditVariable and DeleteVariable
' all read that Tag and save their changes straight away. A right-click records the header under
' the pointer in m_CurrentHElement, which the header context menu then uses for sorting, best fit,
' and renaming or deleting a variable. The card-view choice is read from and written back to the
' settings object passed into IntitializeGrid, and each editing path first checks the database
' permission it needs.
Imports BRIVORIO.KBMDAL
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Friend Class VariableEditBox
    Event ResetColumns(ByVal Sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Values bound to the grid for the current key; it is Nothing when no key is loaded, and
    ''' ContextMenuHeader_Opening uses that to cancel the menu.
    ''' </summary>
    Dim m_Values As KBMDAL.Collections.PartsFeaturesProcesses.Values
    Dim m_GridElementCreationFilter As GridElementCreationFilter
    ''' <summary>
    ''' Settings object passed into IntitializeGrid; the card-view menu item toggles and saves its
    ''' VariableCardView, so that toggle needs IntitializeGrid to have run first.
    ''' </summary>
    Private m_CYBERIOSettings As KBMDAL.CYBERIOSettings.CYBERIOPartFeaturesProcessesManager
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        m_GridElementCreationFilter = New GridElementCreationFilter()
        Grid.DisplayLayout.ViewStyleBand = ViewStyleBand.Vertical
        Grid.DisplayLayout.UseFixedHeaders = False
        ' The filter drop-down button is shown with this image. Through
        ' UltraGrid1_BeforeRowFilterDropDown it acts as a delete-variable button on each column
        ' header instead of opening a filter list.
        Grid.DisplayLayout.FilterDropDownButtonImage = ImageList1.Images(0)
        With Grid.DisplayLayout.Override
            .SelectTypeRow = SelectType.None
            .SelectTypeCol = SelectType.None
            .HeaderClickAction = HeaderClickAction.Select
            .AllowRowFiltering = DefaultableBoolean.True
            .AllowColSizing = AllowColSizing.Free
            .AllowColSwapping = AllowColSwapping.NotAllowed
            .AllowGroupBy = DefaultableBoolean.False
            .AllowGroupMoving = AllowGroupMoving.NotAllowed
            .AllowGroupSwapping = AllowGroupSwapping.NotAllowed
            ' Rows come only from the Values of the key, so adding and deleting rows in the grid
            ' is turned off; variables are added and removed as columns instead.
            .AllowAddNew = AllowAddNew.No
            .AllowDelete = DefaultableBoolean.False
            .RowSpacingAfter = 0
            .RowSpacingBefore = 0
            .AllowUpdate = DefaultableBoolean.True


            ' Without Update permission a click only selects the row, so cells cannot be entered
            ' for editing; with it, a click enters edit mode with the text selected.
            If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, Database.SecurityUtilities.DBOperation.Update, False) = False Then
                .CellClickAction = CellClickAction.RowSelect
            Else
                .CellClickAction = CellClickAction.EditAndSelectText
            End If

        End With
    End Sub
    ''' <summary>
    ''' The Top level Key to be edited
    ''' </summary>
    Dim m_Key As KBMDAL.Collections.PartsFeaturesProcesses.Key
    ''' <summary>
    ''' Key whose values are shown; IntitializeGrid compares its Id with the incoming key to decide
    ''' whether to skip reloading.
    ''' </summary>
    Public Property CurrentKey() As KBMDAL.Collections.PartsFeaturesProcesses.Key
        Get
            Return m_Key
        End Get
        Set(ByVal Value As KBMDAL.Collections.PartsFeaturesProcesses.Key)
            m_Key = Value
        End Set
    End Property
    ''' <summary>
    ''' Activates the row whose Id cell equals ValueID. For Guid.Empty the first row is activated
    ''' first; the loop keeps scanning after a match, so the last matching row ends up active.
    ''' </summary>
    Friend Sub SetActiveRow(ByVal ValueID As Guid)
        If ValueID.Equals(Guid.Empty) AndAlso UltraGrid1.Rows.Count > 0 Then
            UltraGrid1.ActiveRow = UltraGrid1.Rows(0)
        End If
        Dim oRow As UltraGridRow
        For Each oRow In UltraGrid1.Rows
            If oRow.Cells("Id").Value.Equals(ValueID) Then
                UltraGrid1.ActiveRow = oRow
            End If
        Next
    End Sub
    ''' <summary>
    ''' Applies the stored card-view setting before the same-key check, so it takes effect even when
    ''' the reload below is skipped. CYBERIOSettings is kept so the card-view toggle can write back to
    ''' it.
    ''' </summary>
    Friend Sub IntitializeGrid(ByVal oKey As KBMDAL.Collections.PartsFeaturesProcesses.Key, ByRef CYBERIOSettings As KBMDAL.CYBERIOSettings.CYBERIOPartFeaturesProcessesManager)
        m_CYBERIOSettings = CYBERIOSettings
        UltraGrid1.DisplayLayout.Bands(0).CardView = m_CYBERIOSettings.VariableCardView
        Dim ValueIndex As Integer
        Dim m_Value As KBMDAL.Collections.PartsFeaturesProcesses.Value
        Dim m_Variables As KBMDAL.Collections.PartsFeaturesProcesses.Variables
        Dim Col As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim MyRow As UltraGridRow
        Dim MyVariable As KBMDAL.Collections.PartsFeaturesProcesses.Variable

        ' Reloading is skipped only when both keys are set and share an Id; passing Nothing, or a
        ' key with another Id, always rebuilds the grid.
        If CurrentKey Is Nothing = False AndAlso oKey Is Nothing = False AndAlso CurrentKey.Id.Equals(oKey.Id) Then
            Exit Sub
        End If

        Me.CurrentKey = oKey

        ' Removes the variable columns added for the previous key; the bound columns of Values
        ' stay.
        UltraGrid1.DisplayLayout.Bands(0).Columns.ClearUnbound()

        ' A Nothing key empties the grid and the stored Values, which also makes the header menu
        ' cancel itself on opening.
        If oKey Is Nothing Then
            m_Values = Nothing
            UltraGrid1.Tag = Nothing
            UltraGrid1.DataSource = Nothing
            UltraGrid1.DataBind()
            Exit Sub
        End If

        m_Values = New KBMDAL.Collections.PartsFeaturesProcesses.Values
        m_Values.FillByKey(oKey.Id)

        ' The grid Tag carries the parent key that AfterCellUpdate, AddNewVariable and
        ' EditVariable read to build or rename variables.
        UltraGrid1.Tag = oKey
        UltraGrid1.DataSource = m_Values
        With UltraGrid1.DisplayLayout.Bands(0)
            ' The bookkeeping columns are hidden; Name remains as the fixed first column and
            ' identifies each value.
            .Columns("Id").Hidden = True
            .Columns("KeyId").Hidden = True
            .Columns("Priority").Hidden = True
            .Columns("RecognitionRule").Hidden = True
            .Columns("State").Hidden = True
            .Columns("Tag").Hidden = True
            .Columns("Name").Header.Caption = My.Resources.String110
            .Columns("Name").Header.Fixed = True
            .Columns("Name").AllowRowFiltering = DefaultableBoolean.False

            ' The Name column's header and cells share the system Control colour so they read as a
            ' label column; BeforeCellActivate keeps those cells from being activated.
            .Columns("Name").Header.Appearance.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
            .Columns("Name").Header.Appearance.BackColor2 = System.Drawing.Color.FromKnownColor(KnownColor.Control)
            .Columns("Name").CellAppearance.BackColor = .Columns("Name").Header.Appearance.BackColor
            .Columns("Name").CellAppearance.BackColor2 = .Columns("Name").Header.Appearance.BackColor2


            .Columns("Name").Width = 150

        End With

        ValueIndex = 0

        ' Each value's variables are fetched separately, and a column is added the first time a
        ' name appears, so the columns are the union of names over all values. For example, value
        ' A with Width and value B with Width and Depth give two columns, and A's Depth cell stays
        ' empty.
        For Each m_Value In m_Values

            m_Variables = New KBMDAL.Collections.PartsFeaturesProcesses.Variables
            m_Variables.FillByKeyId_ValueId(oKey.Id, m_Value.Id)
            For Each MyVariable In m_Variables
                If UltraGrid1.DisplayLayout.Bands(0).Columns.Exists(MyVariable.Name) = False Then
                    Col = UltraGrid1.DisplayLayout.Bands(0).Columns.Add(MyVariable.Name)
                End If


                MyRow = Nothing
                ' The row for this value is found by its Id; its Tag is set to this value's
                ' Variables so later edits save through the same collection.
                MyRow = FindVariableRowById(m_Value.Id)
                If Not MyRow Is Nothing Then
                    MyRow.Tag = m_Variables
                    MyRow.Cells(MyVariable.Name).Value = MyVariable.Value
                    MyRow.Update()
                End If
            Next
        Next

        ' Rows whose value had no variables still get an empty Variables collection, so every
        ' row's Tag is non-Nothing for AddNewVariable, AfterCellUpdate and the rename and delete
        ' loops.
        Dim Row As UltraGridRow
        For Each Row In UltraGrid1.Rows
            m_Variables = Row.Tag
            If m_Variables Is Nothing Then
                m_Variables = New KBMDAL.Collections.PartsFeaturesProcesses.Variables
                Row.Tag = m_Variables
            End If

        Next

        ' Best fit runs only in row view and only when a header was right-clicked earlier, since
        ' the band is taken from m_CurrentHElement.
        If UltraGrid1.DisplayLayout.Bands(0).CardView = False Then
            If m_CurrentHElement Is Nothing = False Then
                GridUtilities.BestFitAllColumns(m_CurrentHElement.Header.Band)
            End If
        End If

    End Sub
    ''' <summary>
    ''' Scans the top-level rows for the one whose Id cell equals Id; returns Nothing when no row
    ''' matches.
    ''' </summary>
    Private Function FindVariableRowById(ByVal Id As Guid) As UltraGridRow
        Dim MyRow As UltraGridRow
        For Each MyRow In UltraGrid1.Rows
            Dim MCID As Guid = MyRow.Cells("Id").Value
            If MCID.Equals(Id) Then
                Return MyRow
            End If
        Next
        Return Nothing
    End Function

    Private m_ColumnData As DataTable
    ''' <summary>
    ''' Created on first read as a table named after the control, with one column each for a grid
    ''' column's key, position, hidden flag, width and caption.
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
    ''' Exposes UltraGrid1; the constructor configures the grid through this property.
    ''' </summary>
    Public ReadOnly Property Grid() As UltraGrid
        Get
            Return UltraGrid1
        End Get
    End Property


    ''' <summary>
    ''' Writes an edited cell back to the row's Variables collection. If a variable named like the
    ''' column exists, its value is replaced (Nothing is stored as an empty string) and the
    ''' collection is saved. Otherwise a new Variable is built from the parent key in the grid Tag,
    ''' the row's value Id, the column key and the cell value, then saved.
    ''' </summary>
    Private Sub UltraGrid1_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles UltraGrid1.AfterCellUpdate

        ' Relies on IntitializeGrid having put a Variables collection in every row's Tag.
        Dim Variables As KBMDAL.Collections.PartsFeaturesProcesses.Variables = e.Cell.Row.Tag
        Dim Variable As KBMDAL.Collections.PartsFeaturesProcesses.Variable
        Dim ParentKey As KBMDAL.Collections.PartsFeaturesProcesses.Key
        For Each Variable In Variables
            If Variable.Name = e.Cell.Column.Key Then
                If e.Cell.Value Is Nothing = False Then
                    Variable.Value = CType(e.Cell.Value, String)
                    Variables.SaveChanges()
                Else
                    Variable.Value = ""
                    Variables.SaveChanges()
                End If
                ' Stops after the first match, so the add path below runs only when no variable of
                ' that name exists for this value.
                Exit Sub
            End If
        Next

        ParentKey = UltraGrid1.Tag
        Variables.Add(New KBMDAL.Collections.PartsFeaturesProcesses.Variable(ParentKey.Id, e.Cell.Row.Cells("Id").Value, e.Cell.Column.Key, e.Cell.Value))
        Variables.SaveChanges()
    End Sub

    ''' <summary>
    ''' Adds one variable to every value at once. After the Insert permission check and the dialog,
    ''' a column named after the new variable is added; each row gets a Variable with the default
    ''' value, saved per row, and its cell set to that value.
    ''' </summary>
    Private Sub AddNewVariable()
        If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, Database.SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        Dim ParentKey As KBMDAL.Collections.PartsFeaturesProcesses.Key
        ParentKey = UltraGrid1.Tag
        ' When the grid Tag holds no key, nothing is loaded and there is no parent to add to.
        If ParentKey Is Nothing Then Exit Sub
        Dim rst As frmAddEditVariable = New frmAddEditVariable(ParentKey, My.Resources.String134, "0")
        rst.EditMode = False

        If rst.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim VarName As String = rst.VariableName
            Dim VarDefaultValue As String = rst.VariableDefaultValue
            UltraGrid1.DisplayLayout.Bands(0).Columns.Add(VarName)
            Dim Row As UltraGridRow
            Dim variables As KBMDAL.Collections.PartsFeaturesProcesses.Variables
            For Each Row In UltraGrid1.Rows
                variables = Row.Tag
                variables.Add(New KBMDAL.Collections.PartsFeaturesProcesses.Variable(ParentKey.Id, Row.Cells("Id").Value, VarName, VarDefaultValue))
                variables.SaveChanges()
                Row.Cells(VarName).Value = VarDefaultValue
            Next
        End If
        rst.Dispose()

    End Sub

    ''' <summary>
    ''' Looks for a column whose key equals Name and, if one is found, appends the match count to
    ''' the base name. For example, with a column keyed Width, Width becomes Width1; a name not in
    ''' use is returned unchanged.
    ''' </summary>
    Private Function GetUniquieVariableName(ByVal Name As String) As String
        Dim ColumnIndex As Integer = 0
        Dim ColumnName As String = Name
        Dim WasUsed As Boolean = False
        While Not WasUsed
            WasUsed = False

            Dim Col As UltraGridColumn
            For Each Col In UltraGrid1.DisplayLayout.Bands(0).Columns
                If Col.Key = Name Then
                    ColumnIndex = ColumnIndex + 1
                    WasUsed = True
                End If
            Next
            If WasUsed Then
                Name = ColumnName & ColumnIndex.ToString
            Else
                WasUsed = True
            End If
        End While
        Return Name

    End Function

    ''' <summary>
    ''' Header under the pointer at the last right-click, or Nothing when it was outside any header;
    ''' read by the context menu handlers, DeleteVariable, EditVariable and the best-fit step of
    ''' IntitializeGrid.
    ''' </summary>
    Dim m_CurrentHElement As HeaderUIElement
    Dim m_InColumnSortClear As Boolean
    Private Sub UltraGrid1_Mousedown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles UltraGrid1.MouseDown

        ' Only right clicks update the header, so a left click does not change which column the
        ' menu acts on.
        If e.Button <> Windows.Forms.MouseButtons.Right Then Exit Sub

        Dim pt As Point = New Point(e.X, e.Y)
        Dim element As UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(pt)
        ' Cleared first so a right-click on a cell or empty area leaves no stale header.
        ' ElementFromPoint can return Nothing and GetAncestor then throws; the empty Catch keeps
        ' m_CurrentHElement at Nothing in that case.
        m_CurrentHElement = Nothing
        Try
            m_CurrentHElement = CType(element.GetAncestor(GetType(HeaderUIElement)), HeaderUIElement)
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the chosen header menu command against the column recorded in m_CurrentHElement.
    ''' </summary>
    Private Sub ContextMenuHeader_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuHeader.ItemClicked


        ContextMenuHeader.Close()
        Select Case e.ClickedItem.Name
            Case MenuItemSortAscending.Name

                ' Clearing the band's sorted columns first makes the chosen column the only sort
                ' key.
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = SortIndicator.Ascending

            Case MenuItemSortDescending.Name

                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = SortIndicator.Descending

            Case MenuItemBestFitColumn.Name
                m_CurrentHElement.Header.Column.PerformAutoResize()

            Case MenuItemBestFitAllColumns.Name
                If Not (m_CurrentHElement Is Nothing) Then
                    GridUtilities.BestFitAllColumns(m_CurrentHElement.Header.Band)
                End If

            Case MenuItemPrint.Name
                Me.PrintGrid()

        End Select

    End Sub


    ''' <summary>
    ''' Printer settings, page settings and document are each created on first read when none has
    ''' been set, so the print and page-setup dialogs always receive an object.
    ''' </summary>
    Public Property PrintSettings() As System.Drawing.Printing.PrinterSettings
        Get
            If m_PrintSettings Is Nothing Then
                m_PrintSettings = New System.Drawing.Printing.PrinterSettings()
            End If
            Return m_PrintSettings
        End Get
        Set(ByVal value As System.Drawing.Printing.PrinterSettings)
            m_PrintSettings = value
        End Set
    End Property
    Private m_PrintSettings As System.Drawing.Printing.PrinterSettings

    Public Property PageSettings() As System.Drawing.Printing.PageSettings
        Get
            If m_PageSettings Is Nothing Then
                m_PageSettings = New System.Drawing.Printing.PageSettings()
            End If
            Return m_PageSettings
        End Get
        Set(ByVal value As System.Drawing.Printing.PageSettings)
            m_PageSettings = value
        End Set
    End Property
    Private m_PageSettings As System.Drawing.Printing.PageSettings
    Public Property PrintDocument() As System.Drawing.Printing.PrintDocument
        Get
            If m_PrintDocument Is Nothing Then
                m_PrintDocument = New System.Drawing.Printing.PrintDocument()
            End If

            Return m_PrintDocument
        End Get
        Set(ByVal value As System.Drawing.Printing.PrintDocument)
            m_PrintDocument = value
        End Set
    End Property
    Private m_PrintDocument As System.Drawing.Printing.PrintDocument

    ''' <summary>
    ''' Shows a print dialog bound to the shared PrintDocument and PrinterSettings, with page-range
    ''' choices off so the whole grid is printed; on OK the grid is printed through the dialog's
    ''' document.
    ''' </summary>
    Friend Sub PrintGrid()

        Dim pddocument As System.Drawing.Printing.PrintDocument
        pddocument = New System.Drawing.Printing.PrintDocument()

        Dim pddialog As PrintDialog = New PrintDialog()

        With pddialog
            .Document = Me.PrintDocument
            .AllowSelection = False
            .AllowSomePages = False
            .AllowCurrentPage = False
            .PrinterSettings = Me.PrintSettings
            .ShowNetwork = True
            .PrintToFile = True
        End With
        If pddialog.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then

            Me.PrintDocument = pddialog.Document

            pddialog.Dispose()
            ' The dialog is disposed and pending window messages are processed, which lets the
            ' form repaint where the dialog was before printing starts.
            Application.DoEvents()

            Me.Grid.Print(Nothing, Me.PrintDocument)
        Else
            pddialog.Dispose()
        End If
    End Sub

    ''' <summary>
    ''' Shows the page-setup dialog over the shared settings and, on OK, stores its document,
    ''' printer settings and page settings back into the properties PrintGrid reads.
    ''' </summary>
    Private Sub PageSetup()
        Dim ppsdialog As PageSetupDialog = New PageSetupDialog()
        With ppsdialog
            .PrinterSettings = Me.PrintSettings
            .PageSettings = Me.PageSettings

        End With
        If ppsdialog.ShowDialog(Me.ParentForm) = Windows.Forms.DialogResult.OK Then
            Me.PrintDocument = ppsdialog.Document
            Me.PrintSettings = ppsdialog.PrinterSettings
            Me.PageSettings = ppsdialog.PageSettings

        End If

        ppsdialog.Dispose()
    End Sub

    ''' <summary>
    ''' Sets up the header menu each time it opens; with no key loaded the menu is cancelled.
    ''' </summary>
    Private Sub ContextMenuHeader_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuHeader.Opening
        If m_Values Is Nothing Then
            e.Cancel = True
            Exit Sub
        End If
        Me.ToolStripMenuItemCardView.Checked = UltraGrid1.DisplayLayout.Bands(0).CardView
        Me.MenuItemBestFitAllColumns.Enabled = True
        ToolStripMenuItemAddNewVariable.Enabled = True

        ' Best fit is offered only in row view, and single-column best fit also needs a
        ' right-clicked header.
        MenuItemBestFitAllColumns.Enabled = Not (UltraGrid1.DisplayLayout.Bands(0).CardView)
        If m_CurrentHElement Is Nothing Then
            MenuItemBestFitColumn.Enabled = False
        Else
            MenuItemBestFitColumn.Enabled = Not (UltraGrid1.DisplayLayout.Bands(0).CardView)
        End If

        ToolStripMenuItemDeleteVariable.Enabled = Not (m_CurrentHElement Is Nothing)
        ToolStripMenuItemEditVariable.Enabled = Not (m_CurrentHElement Is Nothing)

        MenuItemSortAscending.Enabled = Not (m_CurrentHElement Is Nothing)
        MenuItemSortDescending.Enabled = Not (m_CurrentHElement Is Nothing)
        ' The sort items and their separator are hidden on every opening, whatever their enabled
        ' state.
        MenuItemSortAscending.Visible = False
        MenuItemSortDescending.Visible = False
        MenuItemSeperator1.Visible = False
        If m_CurrentHElement Is Nothing = False Then
            ' The Name column holds the values themselves, not a variable, so it cannot be renamed
            ' or deleted; the key is compared in lower case.
            If LCase(m_CurrentHElement.Header.Column.Key) = "name" Then
                ToolStripMenuItemDeleteVariable.Enabled = False
                ToolStripMenuItemEditVariable.Enabled = False
            End If
        End If
    End Sub

    ''' <summary>
    ''' Selects and activates the first row not hidden by the filter; a VisibleIndex of -1 marks a
    ''' filtered-out row.
    ''' </summary>
    Private Sub ButtonMoveFirst_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        For i = 0 To Me.Grid.Rows.Count - 1
            If Me.Grid.Rows(i).VisibleIndex > -1 Then
                Me.Grid.Selected.Rows.Clear()
                Me.Grid.ActiveRow = Me.Grid.Rows(i)
                Me.Grid.ActiveRow.Selected = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same as ButtonMoveFirst_Click, but scanning from the last row back.
    ''' </summary>
    Private Sub ButtonMovelast_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        For i = Me.Grid.Rows.Count - 1 To 0 Step -1
            If Me.Grid.Rows(i).VisibleIndex > -1 Then
                Me.Grid.Selected.Rows.Clear()
                Me.Grid.ActiveRow = Me.Grid.Rows(i)
                Me.Grid.ActiveRow.Selected = True
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Moves to the next row after the active one that the filter leaves visible. There must be an
    ''' active row, since its Index is read first; at the last visible row nothing changes.
    ''' </summary>
    Private Sub ButtonMoveNext_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ActiveRowIndex As Integer = Me.Grid.ActiveRow.Index

        For i = ActiveRowIndex + 1 To Me.Grid.Rows.Count - 1
            If Me.Grid.Rows(i).VisibleIndex > -1 Then
                Me.Grid.Selected.Rows.Clear()
                Me.Grid.ActiveRow = Me.Grid.Rows(i)
                Me.Grid.ActiveRow.Selected = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Moves to the nearest visible row before the active one, which must exist; at the first
    ''' visible row nothing changes.
    ''' </summary>
    Private Sub ButtonMovePrevious_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Dim i As Integer
        Dim ActiveRowIndex As Integer = Me.Grid.ActiveRow.Index

        For i = ActiveRowIndex - 1 To 0 Step -1
            If Me.Grid.Rows(i).VisibleIndex > -1 Then
                Me.Grid.Selected.Rows.Clear()
                Me.Grid.ActiveRow = Me.Grid.Rows(i)
                Me.Grid.ActiveRow.Selected = True
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' Clears the previous selection, then selects every row the filter leaves visible.
    ''' </summary>
    Friend Sub SelectAll()
        Me.Grid.Selected.Rows.Clear()
        Dim oRow As UltraGridRow

        For Each oRow In Me.Grid.Rows
            If oRow.VisibleIndex > -1 Then
                oRow.Selected = True
            End If
        Next
    End Sub

    ''' <summary>
    ''' Flips selection on visible rows and deselects filtered-out ones. If the active row ends up
    ''' unselected, the first selected row is activated so the active row stays inside the
    ''' selection. For example, with rows 1 to 3 visible and only row 2 selected and active, rows 1
    ''' and 3 become selected and row 1 is activated.
    ''' </summary>
    Friend Sub InvertSelection()
        Dim oRow As UltraGridRow
        For Each oRow In Me.Grid.Rows
            If oRow.VisibleIndex > -1 Then
                oRow.Selected = Not oRow.Selected
            Else
                oRow.Selected = False
            End If
        Next
        If Me.Grid.ActiveRow Is Nothing = False AndAlso Me.Grid.ActiveRow.Selected = False Then
            For Each oRow In Me.Grid.Rows
                If oRow.Selected = True Then
                    oRow.Activate()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' After a filter change the old selection may include hidden rows, so it is cleared and the
    ''' first visible row is activated and selected.
    ''' </summary>
    Private Sub UltraGrid1_AfterRowFilterChanged(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterRowFilterChangedEventArgs) Handles UltraGrid1.AfterRowFilterChanged
        Me.Grid.Selected.Rows.Clear()
        Dim oRow As UltraGridRow
        For Each oRow In Me.Grid.Rows
            If oRow.VisibleIndex > -1 Then
                Me.Grid.ActiveRow = oRow
                Me.Grid.ActiveRow.Selected = True
                Exit For
            End If
        Next
    End Sub

    ''' <summary>
    ''' Returns the first row shown in the active scroll region, or Nothing when the region shows
    ''' none and indexing VisibleRows throws.
    ''' </summary>
    Private Function GetFirstVisibleRow() As UltraGridRow

        Dim count As Integer = Me.Grid.ActiveRowScrollRegion.VisibleRows.Count
        Dim ret As UltraGridRow = Nothing

        Try
            ret = Me.Grid.ActiveRowScrollRegion.VisibleRows(0).Row
        Catch ex As Exception

        End Try

        Return ret

    End Function


    ''' <summary>
    ''' Autos the scroll in drag.
    ''' </summary>
    Private m_AutoScrollInDrag As Boolean
    Public Property AutoScrollInDrag() As Boolean
        Get
            Return m_AutoScrollInDrag
        End Get
        Set(ByVal value As Boolean)
            m_AutoScrollInDrag = value
        End Set
    End Property

    ''' <summary>
    ''' Scrolls the grid during a drag when AutoScrollInDrag is on. Over a header it scrolls up one
    ''' row while rows are scrolled off the top; within 12 pixels of the bottom of the scroll region
    ''' it scrolls down one row while the scroll position is below the row count. Each step sleeps
    ''' 250 ms, which limits scrolling to about four rows per second while DragOver keeps firing.
    ''' </summary>
    Private Sub UltraGrid1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragOver
        If Me.AutoScrollInDrag = False Then Exit Sub
        ' Drag coordinates are screen-based, so they are converted to grid client coordinates
        ' before hit-testing.
        Dim tempPoint As Point = UltraGrid1.PointToClient(New Point(e.X, e.Y))
        Dim element As UIElement = CType(sender, UltraGrid).DisplayLayout.UIElement.ElementFromPoint(tempPoint)

        Dim headerelement As HeaderUIElement = Nothing
        Try
            headerelement = CType(element.GetAncestor(GetType(HeaderUIElement)), HeaderUIElement)
        Catch ex As Exception

        End Try


        If Not (headerelement Is Nothing) Then
            Dim i As Integer
            Dim firstrow As UltraGridRow = Me.GetFirstVisibleRow
            If Not (firstrow Is Nothing) Then
                i = firstrow.Index
            End If

            ' A first visible row index above 0 means rows are scrolled off the top. For index 0,
            ' or when no row is visible and i stays 0, nothing scrolls.
            If i > 0 Then
                System.Threading.Thread.Sleep(250)
                Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition = Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition - 1
            End If
        End If
        Dim rect As Rectangle = Me.UltraGrid1.ActiveRowScrollRegion.Rect
        If tempPoint.Y >= rect.Bottom - 12 AndAlso tempPoint.Y <= rect.Bottom Then
            If Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition < Me.UltraGrid1.Rows.Count Then
                System.Threading.Thread.Sleep(250)
                Me.UltraGrid1.ActiveRowScrollRegion.ScrollPosition += 1
            End If
        End If

    End Sub

    Private Sub MenuItemAllowRowFiltering_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItem1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemAddNewVariable.Click
        AddNewVariable()
    End Sub

    ''' <summary>
    ''' Deletes the variable whose header was last right-clicked.
    ''' </summary>
    Private Sub ToolStripMenuItemDeleteVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemDeleteVariable.Click
        If m_CurrentHElement Is Nothing Then Exit Sub
        DeleteVariable(m_CurrentHElement.Header.Column)
    End Sub
    ''' <summary>
    ''' Renames the right-clicked variable. After the Update permission check, the dialog opens with
    ''' the current name and its default-value box disabled; on OK the column key and caption and
    ''' every row's matching Variable are renamed and saved.
    ''' </summary>
    Private Sub EditVariable()
        If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, Database.SecurityUtilities.DBOperation.Update) = False Then Exit Sub
        If m_CurrentHElement Is Nothing Then Exit Sub
        Dim VariableName As String = m_CurrentHElement.Header.Column.Key
        Dim ParentKey As KBMDAL.Collections.PartsFeaturesProcesses.Key
        ParentKey = CType(UltraGrid1.Tag, KBMDAL.Collections.PartsFeaturesProcesses.Key)
        If ParentKey Is Nothing Then Exit Sub

        Dim rst As frmAddEditVariable = New frmAddEditVariable(ParentKey, VariableName, "")
        rst.Text = My.Resources.String135
        rst.TextBoxDefaultValue.Enabled = False
        rst.LabelDefaultValue.Enabled = False
        rst.EditMode = True

        If rst.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Dim VarName As String = rst.VariableName
            Dim VarDefaultValue As String = rst.VariableDefaultValue
            rst.Dispose()
            ' A new name that differs only in case is treated as unchanged, and nothing is
            ' renamed.
            If LCase(VarName).Equals(LCase(VariableName)) Then Exit Sub

            ' The caption is changed before the key because both lines look the column up by the
            ' old key.
            UltraGrid1.DisplayLayout.Bands(0).Columns(VariableName).Header.Caption = VarName
            UltraGrid1.DisplayLayout.Bands(0).Columns(VariableName).Key = VarName
            Dim Row As UltraGridRow
            Dim variables As KBMDAL.Collections.PartsFeaturesProcesses.Variables
            Dim variable As KBMDAL.Collections.PartsFeaturesProcesses.Variable

            For Each Row In UltraGrid1.Rows
                variables = Row.Tag
                For Each variable In variables
                    ' Variables are matched without regard to case, and only the first match in
                    ' each row is renamed and saved.
                    If LCase(variable.Name).Equals(LCase(VariableName)) Then
                        variable.Name = VarName
                        variables.SaveChanges()
                        Exit For
                    End If
                Next
            Next
        Else
            rst.Dispose()
        End If
    End Sub
    Private Sub ToolStripMenuItemEditVariable_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEditVariable.Click
        EditVariable()
    End Sub

    ''' <summary>
    ''' Removes a variable from all values after the Delete permission check and a Yes/No
    ''' confirmation naming the variable. The column goes first; then each row's first Variable with
    ''' that name, compared in lower case, is removed and saved.
    ''' </summary>
    Private Sub DeleteVariable(ByVal Col As UltraGridColumn)
        If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, Database.SecurityUtilities.DBOperation.Delete) = False Then Exit Sub
        Dim VariableName As String = Col.Key
        Dim r As DialogResult = DialogResult.No
        r = MessageBox.Show(My.Resources.String67 & " " & VariableName & My.Resources.String121, BRIVORIO.CYBERIOManagerUI.UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If r = DialogResult.No Then Exit Sub
        UltraGrid1.DisplayLayout.Bands(0).Columns.Remove(VariableName)
        Dim Row As UltraGridRow
        Dim variables As KBMDAL.Collections.PartsFeaturesProcesses.Variables
        Dim variable As KBMDAL.Collections.PartsFeaturesProcesses.Variable
        For Each Row In UltraGrid1.Rows
            variables = Row.Tag
            For Each variable In variables
                If LCase(variable.Name).Equals(LCase(VariableName)) Then
                    ' Leaving the loop right after Remove stops the enumeration over the
                    ' collection that was just changed.
                    variables.Remove(variable)
                    variables.SaveChanges()
                    Exit For
                End If
            Next

        Next

    End Sub
    ''' <summary>
    ''' The filter drop-down button serves as the delete button. The drop-down is always cancelled,
    ''' and DeleteVariable runs only when Delete permission holds, with its own check and
    ''' confirmation after that.
    ''' </summary>
    Private Sub UltraGrid1_BeforeRowFilterDropDown(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeRowFilterDropDownEventArgs) Handles UltraGrid1.BeforeRowFilterDropDown
        If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, Database.SecurityUtilities.DBOperation.Delete) = False Then
            e.Cancel = True
            Exit Sub
        End If
        DeleteVariable(e.Column)
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Name cells cannot be activated, so the value names in the first column cannot be edited in
    ''' the grid.
    ''' </summary>
    Private Sub UltraGrid1_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles UltraGrid1.BeforeCellActivate
        If LCase(e.Cell.Column.Key).Equals("name") Then
            e.Cancel = True
        End If
    End Sub

    ''' <summary>
    ''' Toggles card view from the stored setting rather than from the band, then saves the band's
    ''' new state into the settings so the next IntitializeGrid applies it.
    ''' </summary>
    Private Sub ToolStripMenuItemCardView_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCardView.Click
        UltraGrid1.DisplayLayout.Bands(0).CardView = Not m_CYBERIOSettings.VariableCardView

        m_CYBERIOSettings.VariableCardView = UltraGrid1.DisplayLayout.Bands(0).CardView
        m_CYBERIOSettings.Save()
    End Sub

End Class
