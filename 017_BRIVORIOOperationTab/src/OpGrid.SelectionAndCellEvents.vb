' Handles the operation grid's header context menu, answers questions about the current row
' selection, runs in-place renaming of a tool or operation, and frees the stock automation images
' when the control is disposed. Selection helpers read each selected row's ListObject as an
' OperationItem. SelectedType decides whether tool rows count. A rename runs in order: Rename
' unlocks the grid and opens the Name cell for editing, then BeforeCellUpdate locks it again and
' writes the new name to the application document, then AfterCellUpdate refreshes and restores the
' view. InRename is set by Rename and cleared by the update handlers.
Imports System.Windows.Forms
Imports Microsoft.VisualBasic
Imports System.Drawing
Imports Esprit
Imports EspritTools
Imports ValvaFen
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win

Partial Friend Class OpGrid
    Inherits System.Windows.Forms.UserControl

#Region " Declarations "

    'Stock Automation - Images for Stock Images

    Public Enum StockAutomationEndType
        ''' <summary>
        ''' Values start at 1, so a variable of this type left at its default of zero matches none
        ''' of the named outcomes.
        ''' </summary>
        saAborted = 1
        saError = 2
        saComplete = 3
    End Enum

    Private Enum GridMode As Integer
        Milling = 0
        EDM = 1
    End Enum

    ''' <summary>
    ''' OperationsOnly lets the suppression and visibility checks ignore tool rows, while
    ''' AllSelected keeps tools in the list.
    ''' </summary>
    Private Enum SelectedType
        AllSelected = 0
        ToolsOnly = 1
        OperationsOnly = 2
    End Enum

#End Region

#Region "Handle ContextMenuHeader HEADER Events"
    ''' <summary>
    ''' Every branch acts on the header element held in m_CurrentHElement, so that field must refer
    ''' to the clicked header before this runs.
    ''' </summary>
    Private Sub ContextMenuHeader_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuHeader.ItemClicked
        'Closemenu
        ContextMenuHeader.Close()

        Select Case e.ClickedItem.Name
            Case MenuItemSortAscending.Name
                ' With fewer than two rows there is nothing to order. BeginUpdate and EndUpdate
                ' suspend painting while the steps run. InAdvancedSort is true only around
                ' ReorderOps and GroupChanged. The sort indicator is set only for that span, then
                ' reset to None, so the column is not left showing a sort.
                If UltraGrid1.Rows.Count < 2 Then Exit Sub
                Grid.BeginUpdate()
                InAdvancedSort = True
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = SortIndicator.Ascending
                ReorderOps()
                GroupChanged()
                m_CurrentHElement.Header.Column.SortIndicator = SortIndicator.None
                InAdvancedSort = False
                Grid.EndUpdate()
            Case MenuItemSortDescending.Name
                If UltraGrid1.Rows.Count < 2 Then Exit Sub
                Grid.BeginUpdate()
                InAdvancedSort = True
                m_CurrentHElement.Header.Band.SortedColumns.Clear()
                m_CurrentHElement.Header.Column.SortIndicator = SortIndicator.Descending
                ReorderOps()
                m_CurrentHElement.Header.Column.SortIndicator = SortIndicator.None
                InAdvancedSort = False
                GroupChanged()
                Grid.EndUpdate()
            Case MenuItemRemoveThisColumn.Name
                ' Hiding is refused when this is the band's last visible column; an information
                ' message is shown instead and the settings are not saved.
                If GridUtilities.VisibleColumnCount(m_CurrentHElement.Header.Band) > 1 Then
                    m_CurrentHElement.Header.Column.Hidden = True
                    SaveColumnsSettings()
                Else
                    System.Windows.Forms.MessageBox.Show(My.Resources.Resources.Error_MinimumColumnReq, Commands.AddInApp.ApplicationName, System.Windows.Forms.MessageBoxButtons.OK, System.Windows.Forms.MessageBoxIcon.Information)
                End If
            Case MenuItemBestFitColumn.Name
                m_CurrentHElement.Header.Column.PerformAutoResize()
                SaveColumnsSettings()
            Case MenuItemBestFitAllColumns.Name
                GridUtilities.BestFitAllColumns(m_CurrentHElement.Header.Band)
                SaveColumnsSettings()
            Case MenuItemColumnChooser.Name
                ShowColumnChooser()
            Case MenuItemPrint.Name
                PrintGrid()
            Case MenuItemResetColumns.Name
                ' The reset runs only if the user answers Yes to the confirmation prompt.
                If MessageBox.Show(My.Resources.Resources.ResetColumns + vbCrLf + vbCrLf + My.Resources.Resources.AreYouSure, Commands.AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
                    ResetGridColumns()
                End If
        End Select

    End Sub

#End Region

#Region "Functions Used for selecting rows"

    ''' <summary>
    ''' Returns the first row in the selection collection's order, or Nothing when no row is
    ''' selected.
    ''' </summary>
    Private Function GetFirstSelectedRow() As UltraGridRow
        Dim Row As UltraGridRow
        For Each Row In Grid.Selected.Rows
            Return Row
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Returns Nothing when the selection is empty; otherwise it casts the first selected row's
    ''' ListObject without checking its type.
    ''' </summary>
    Private Function GetFirstSelectedOpItem() As OperationItem
        Dim tOpItem As OperationItem = Nothing
        Dim Row As UltraGridRow
        For Each Row In Grid.Selected.Rows
            tOpItem = CType(Row.ListObject, OperationItem)
            Exit For
        Next
        Return tOpItem
    End Function

    ''' <summary>
    ''' When no operation rows are selected the loop never runs and the result is True. For that
    ''' reason, this function and AllSelectedItemsUnSuppressed can both return True for a tools-only
    ''' or empty selection.
    ''' </summary>
    Private Function AllSelectedItemsSuppressed() As Boolean

        Dim tOpItemCol As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
        Dim tOpItemEnum As List(Of OperationItem).Enumerator = tOpItemCol.GetEnumerator

        Do While tOpItemEnum.MoveNext

            If Not tOpItemEnum.Current.IsSuppressed Then Return False

        Loop

        Return True

    End Function
    ''' <summary>
    ''' Returns True only if no selected operation is visible, and also returns True when no
    ''' operations are selected.
    ''' </summary>
    Private Function AllSelectedItemsHidden() As Boolean

        Dim tOpItemCol As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
        Dim tOpItemEnum As List(Of OperationItem).Enumerator = tOpItemCol.GetEnumerator

        Do While tOpItemEnum.MoveNext

            If tOpItemEnum.Current.IsVisible Then Return False

        Loop

        Return True

    End Function

    ''' <summary>
    ''' Tool and operation rows are both checked here, so any selected operation makes this False,
    ''' while an empty selection gives True.
    ''' </summary>
    Private Function AllItemsAreTools() As Boolean
        Dim tOpItemCol As List(Of OperationItem) = GetSelectedOpItems(SelectedType.AllSelected)
        Dim tOpItemEnum As List(Of OperationItem).Enumerator = tOpItemCol.GetEnumerator
        Do While tOpItemEnum.MoveNext
            If Not tOpItemEnum.Current.IsTool Then Return False
        Loop
        Return True

    End Function

    Private Function AllSelectedItemsUnSuppressed() As Boolean

        Dim tOpItemCol As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
        Dim tOpItemEnum As List(Of OperationItem).Enumerator = tOpItemCol.GetEnumerator

        Do While tOpItemEnum.MoveNext

            If tOpItemEnum.Current.IsSuppressed Then Return False

        Loop

        Return True

    End Function
    Private Function AllSelectedItemsShow() As Boolean

        Dim tOpItemCol As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)
        Dim tOpItemEnum As List(Of OperationItem).Enumerator = tOpItemCol.GetEnumerator

        Do While tOpItemEnum.MoveNext

            If Not tOpItemEnum.Current.IsVisible Then Return False

        Loop

        Return True

    End Function

    ''' <summary>
    ''' Walks Grid.Rows in display order and counts selected rows that are not tools. It returns
    ''' True as soon as the count reaches 3. For example, two selected operations plus any number of
    ''' tools give False, and a third operation gives True.
    ''' </summary>
    Private Function IsTwoOpsGrouped() As Boolean

        Dim tCount As Integer = 0
        Dim objRow As UltraGridRow
        Dim tOpItem As OperationItem

        For Each objRow In Grid.Rows

            If objRow.Selected Then

                tOpItem = objRow.ListObject

                If Not tOpItem.IsTool Then
                    tCount += 1
                End If

                If tCount = 3 Then Return True

            End If

        Next

        Return False

    End Function
    Private Function GetFirstVisibleRow() As UltraGridRow
        'This should return first visible row

        Dim NumberOfVisibleRows As Integer = Grid.ActiveRowScrollRegion.VisibleRows.Count
        ' The result stays Nothing when the active scroll region has no visible rows, because the
        ' failed index access is caught.
        GetFirstVisibleRow = Nothing

        Try
            GetFirstVisibleRow = Grid.ActiveRowScrollRegion.VisibleRows(0).Row
        Catch ex As Exception

        End Try

    End Function

    ''' <summary>
    ''' Reads the IsTool cell value of each row rather than its OperationItem. The result is True if
    ''' at least one selected row is not a tool.
    ''' </summary>
    Private Function OpSelected() As Boolean
        Dim Row As UltraGridRow
        For Each Row In Grid.Selected.Rows
            If Not CBool(Row.Cells("IsTool").Value) Then Return True
        Next
        Return False
    End Function

    Private Function ToolSelected() As Boolean
        Dim Row As UltraGridRow
        For Each Row In Grid.Selected.Rows
            If CBool(Row.Cells("IsTool").Value) Then Return True
        Next
        Return False
    End Function

    'Rename will open a cell for editing
    Private Sub Rename()
        ' Renaming needs exactly one selected row. The grid is then focused, updates are allowed,
        ' the Name cell is activated and edit mode is entered. BeforeCellUpdate switches
        ' AllowUpdate back off.
        If UltraGrid1.Selected.Rows.Count <> 1 Then Exit Sub
        InRename = True

        'Get row for editing
        Dim URow As UltraGridRow = UltraGrid1.Selected.Rows(0)
        UltraGrid1.Select()

        UltraGrid1.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True
        URow.Cells("Name").Activate()
        UltraGrid1.PerformAction(UltraGridAction.EnterEditMode, False, False)
    End Sub

    Private Sub CellsMenuItemRename_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemRename.Click
        Rename()
    End Sub

#End Region

    ''' <summary>
    ''' True from the moment Rename starts editing until an update handler finishes with the edited
    ''' cell.
    ''' </summary>
    Friend Property InRename() As Boolean
        Get
            Return Me.m_InRename
        End Get
        Set(ByVal value As Boolean)
            Me.m_InRename = value
        End Set
    End Property

    Private Sub UltraGrid1_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles UltraGrid1.BeforeCellUpdate
        ' Locking the grid first means it becomes read-only again whatever the outcome of the edit
        ' below.
        Me.UltraGrid1.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
        Dim tOpItem As OperationItem = CType(e.Cell.Row.ListObject, OperationItem)
        e.Cancel = False

        ' An empty name cancels the edit, and the method returns before InRename is cleared.
        If CStr(e.NewValue) = "" Then
            e.Cancel = True
            Exit Sub
        End If

        'Name Edited
        If tOpItem.IsTool Then

            Dim tTechnology As ValvaFen.Technology
            Dim tTools As EspritTools.Tools = Nothing

            tTools = Commands.AddInApp.espApplication.Document.Tools
            tTechnology = Nothing

            Try
                ' The tool is found by the cell's original value, which is the name before the
                ' edit. Parameter "498" then receives the new name and its Expression is emptied.
                ' Any exception, such as no tool having the old name, cancels the edit so the cell
                ' keeps its old text.
                tTechnology = tTools.Item(CStr(e.Cell.OriginalValue))
                tTechnology("498").Value = CStr(e.NewValue)
                tTechnology("498").Expression = ""
            Catch ex As Exception
                e.Cancel = True
            End Try

            If Not tTechnology Is Nothing Then tTechnology = Nothing
            If Not tTools Is Nothing Then tTools = Nothing

        Else
            'Name Edited
            Dim tOperation As Operation = Nothing
            Try
                ' Operations are looked up by the item's Key rather than by name. A failed lookup
                ' or assignment cancels the edit.
                tOperation = Commands.AddInApp.espApplication.Document.Operations.Item(tOpItem.Key.ToString)
                tOperation.Name = CStr(e.NewValue)
                tOperation = Nothing

            Catch ex As Exception
                e.Cancel = True
            End Try

            If Not tOperation Is Nothing Then tOperation = Nothing

        End If
        InRename = False
    End Sub

    Private Sub UltraGrid1_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles UltraGrid1.AfterCellUpdate
        Dim tOpItem As OperationItem = CType(e.Cell.Row.ListObject, OperationItem)

        ' For a tool, RefreshOps rebuilds the rows, so the row index and scroll position are
        ' captured before it and restored after it. This reselects whichever row now sits at the
        ' same index.
        If tOpItem.IsTool Then
            Dim tScrollPosition As Integer
            Dim tIndex As Integer = e.Cell.Row.Index
            tScrollPosition = UltraGrid1.ActiveRowScrollRegion.ScrollPosition
            RefreshOps()
            UltraGrid1.Rows(tIndex).Selected = True
            UltraGrid1.ActiveRowScrollRegion.ScrollPosition = tScrollPosition
        End If
        InRename = False
        ' Reselects the active row. The exception raised when there is no active row is ignored.
        Try
            UltraGrid1.ActiveRow.Selected = True
        Catch ex As Exception

        End Try
    End Sub

    Private Sub UltraGrid1_InitializeLayout(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeLayoutEventArgs) Handles UltraGrid1.InitializeLayout

    End Sub

    Private Sub UltraGrid1_BeforeCellActivate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles UltraGrid1.BeforeCellActivate

    End Sub

    Private Sub UltraGrid1_InitializeRowsCollection(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.InitializeRowsCollectionEventArgs) Handles UltraGrid1.InitializeRowsCollection

    End Sub

    Private Sub OpGrid_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        ' Each of the six images is disposed and its field set to Nothing, skipping ones already
        ' Nothing. An exception on one image stops the remaining disposals without being reported.
        Try

            If Me.m_SA_AbortImage IsNot Nothing Then
                Me.m_SA_AbortImage.Dispose()
                Me.m_SA_AbortImage = Nothing
            End If

            If Me.m_SA_CompleteImage IsNot Nothing Then
                Me.m_SA_CompleteImage.Dispose()
                Me.m_SA_CompleteImage = Nothing
            End If

            If Me.m_SA_ErrorImage IsNot Nothing Then
                Me.m_SA_ErrorImage.Dispose()
                Me.m_SA_ErrorImage = Nothing
            End If

            If Me.m_SA_ProcessingImage IsNot Nothing Then
                Me.m_SA_ProcessingImage.Dispose()
                Me.m_SA_ProcessingImage = Nothing
            End If

            If Me.m_SA_ProcessingImage1 IsNot Nothing Then
                Me.m_SA_ProcessingImage1.Dispose()
                Me.m_SA_ProcessingImage1 = Nothing
            End If

            If Me.m_SA_WaitingImage IsNot Nothing Then
                Me.m_SA_WaitingImage.Dispose()
                Me.m_SA_WaitingImage = Nothing
            End If

        Catch ex As Exception

        End Try

    End Sub

#Region "CellMenu Event Handlers"


    Private Sub CellsMenuItemAdvancedNCCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemAdvancedNCCode.Click
        NCCodeSelected(True)
    End Sub


#End Region

End Class
