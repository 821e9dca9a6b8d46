' Lets the user reorder operations by dragging rows within the grid, and drives the cell and
' header context menus. SelectionDrag saves the selection to a temporary .prc or .etl file and
' starts a file drag. DragOver auto-scrolls and highlights valid drop rows, and DropReorder
' applies the new order through Operations.Reorder inside an undo transaction. The drag handlers
' share m_DragToolSelected, InDragDrop and DragDropInitiatedFromGrid, which are set when a drag
' starts and cleared on Escape. The menu Opening handlers cancel the menu for some machining types
' or during simulation; otherwise they set each item's state from the current selection, and the
' click handlers delegate to other methods of the class.
Option Strict Off
Option Explicit On

Imports ESPRIT.Forms
Imports ESPRIT.Utilities
Imports ESPRIT.OperationProperties
Imports System.Runtime.InteropServices
Imports ESPRIT
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class OpGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs repeatedly while the pointer moves during a drag. It finds the UI element under the
    ''' pointer, auto-scrolls, and then picks the drop effect and the insertion highlight for the
    ''' row under the pointer.
    ''' </summary>
    Private Sub UltraGrid1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragOver
        With UltraGrid1

            Dim oOpItem As OperationItem

            Dim pt As New System.Drawing.Point(e.X, e.Y)
            ' e.X and e.Y are screen coordinates, but ElementFromPoint expects grid client
            ' coordinates.
            Dim MousePoint As System.Drawing.Point = .PointToClient(pt)

            Dim elem As Infragistics.Win.UIElement
            elem = CType(sender, Infragistics.Win.UltraWinGrid.UltraGrid).DisplayLayout.UIElement.ElementFromPoint(MousePoint)

            Dim headerElem As HeaderUIElement = Nothing
            ' Wrapped in Try so that when no element is under the pointer, or no header ancestor
            ' exists, headerElem simply stays Nothing.
            Try
                headerElem = DirectCast(elem.GetAncestor(GetType(HeaderUIElement)), HeaderUIElement)
            Catch ex As Exception
            End Try


            ' Hovering over the column header scrolls up one row per DragOver event. For example,
            ' a first visible index of 5 moves ScrollPosition to 4; at index 0 nothing happens.
            If Not headerElem Is Nothing Then
                Dim firstvisiblerow As UltraGridRow = GetFirstVisibleRow()
                Dim nFirstVisibleRow As Integer = 0
                If Not firstvisiblerow Is Nothing Then nFirstVisibleRow = firstvisiblerow.Index
                If nFirstVisibleRow > 0 Then
                    Grid.ActiveRowScrollRegion.ScrollPosition = Grid.ActiveRowScrollRegion.ScrollPosition - 1
                End If
            End If


            ' scroll down
            Dim rect As System.Drawing.Rectangle
            rect = Grid.ActiveRowScrollRegion.Rect
            ' The scroll-down band is the bottom 10 pixels of the scroll region. With rect.Bottom
            ' = 400, any Y from 390 to 400 advances one row per event, bounded by Rows.Count.
            If MousePoint.Y >= rect.Bottom - 10 AndAlso MousePoint.Y <= rect.Bottom Then
                If Grid.ActiveRowScrollRegion.ScrollPosition < Grid.Rows.Count Then
                    Grid.ActiveRowScrollRegion.ScrollPosition += 1
                End If
            End If

            Dim rowElem As RowUIElement = Nothing

            'displays insertion mark in the grid when dragging operations
            Try
                rowElem = DirectCast(elem.GetAncestor(GetType(RowUIElement)), RowUIElement)
            Catch ex As Exception
            End Try

            Dim r As Infragistics.Win.UltraWinGrid.UltraGridRow


            ' m_DragToolSelected was taken from ToolSelected() when the drag began, so a drag
            ' whose selection includes a tool row never gets a drop target.
            If m_DragToolSelected Then
                e.Effect = DragDropEffects.None
                Exit Sub
            End If
            '
            'rowelem is null when mouse is over the last row
            '
            If (rowElem Is Nothing) Then
                e.Effect = DragDropEffects.None
                m_GridDragDropDrawHandler.ClearDropHighlight()
                Exit Sub
            End If

            ' A tool row is judged by the row below it, because DropReorder redirects a drop on a
            ' tool row to the following row and abandons it if that row is selected.
            oOpItem = CType(rowElem.Row.ListObject, OperationItem)
            If oOpItem.IsTool Then
                r = Grid.Rows(rowElem.Row.Index + 1)
                If r.Selected Then
                    e.Effect = DragDropEffects.None
                    Exit Sub
                End If
            End If

            ' A selected row cannot be a target, since the selection would be moved relative to
            ' itself; the highlight is cleared so no stale mark remains.
            If (rowElem.Row.Selected) Then
                m_GridDragDropDrawHandler.ClearDropHighlight()
                e.Effect = DragDropEffects.None
                Exit Sub
            End If

            m_GridDragDropDrawHandler.SetDropHighlightRow(rowElem.Row, MousePoint)
            ' Only drags started by this grid's SelectionDrag get Move. Drags coming from
            ' elsewhere are shown the highlight but get no drop effect.
            If Me.DragDropInitiatedFromGrid Then
                e.Effect = DragDropEffects.Move
            Else
                e.Effect = DragDropEffects.None
            End If

        End With

    End Sub
    ''' <summary>
    ''' Walks the visible rows from the bottom up and returns the first whose element ends strictly
    ''' above the scroll region's bottom edge. Returns Nothing when no visible row qualifies.
    ''' </summary>
    Private Function GetLastVisibleRow() As UltraGridRow
        Dim rect As System.Drawing.Rectangle
        rect = Grid.ActiveRowScrollRegion.Rect
        Dim i As Integer

        For i = Grid.ActiveRowScrollRegion.VisibleRows.Count - 1 To 0 Step -1

            Dim lastvisiblerow As Infragistics.Win.UltraWinGrid.UltraGridRow = Grid.ActiveRowScrollRegion.VisibleRows(i).Row
            Dim lastvisiblerowRect As Drawing.Rectangle
            Try
                lastvisiblerowRect = lastvisiblerow.GetUIElement.Rect
            Catch ex As Exception

            End Try


            If lastvisiblerowRect.Bottom < rect.Bottom Then
                Return lastvisiblerow
            End If
        Next

        Return Nothing

    End Function

    ''' <summary>
    ''' Fires when the user starts dragging selected rows. The flags are set before DoDragDrop,
    ''' which does not return until the drag ends, so DragOver sees them throughout.
    ''' </summary>
    Private Sub UltraGrid1_SelectionDrag(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles UltraGrid1.SelectionDrag

        m_DragToolSelected = ToolSelected()

        InDragDrop = True
        DragDropInitiatedFromGrid = True

        Dim sNewFile As String = ""

        If System.IO.File.Exists(sNewFile) Then
            System.IO.File.Delete(sNewFile)
        End If

        ' If the selection holds any operation, it is saved as a .prc through SavePRC. Only when
        ' every item is a tool is it saved as an .etl through SaveTools.
        If Not AllItemsAreTools() Then
            sNewFile = GetUniqueCopyFileName(".prc")
            SavePRC(sNewFile)
        Else
            sNewFile = GetUniqueCopyFileName(".etl")
            SaveTools(sNewFile)
        End If


        ' The drag starts only if the save actually produced the file.
        If System.IO.File.Exists(sNewFile) Then

            Dim sc As New System.Collections.Specialized.StringCollection()
            sc.Add(sNewFile)

            ' The saved file goes into the DataObject as a file drop list, so file-accepting
            ' targets can take it, while this grid itself reacts with a reorder.
            Dim da As New DataObject()
            da.SetFileDropList(sc)
            Dim effect As DragDropEffects
            ' Copy and Move are both offered here; within this grid, DragOver narrows the effect
            ' to Move or None.
            effect = DragDropEffects.Copy Or DragDropEffects.Move

            Grid.DoDragDrop(da, effect)

        End If

    End Sub

    ''' <summary>
    ''' On Escape the drag is cancelled and both flags are reset, so nothing after the cancelled
    ''' drag sees it as still in progress.
    ''' </summary>
    Private Sub UltraGrid1_QueryContinueDrag(ByVal sender As Object, ByVal e As System.Windows.Forms.QueryContinueDragEventArgs) Handles UltraGrid1.QueryContinueDrag

        If e.EscapePressed = True Then
            e.Action = DragAction.Cancel
            InDragDrop = False
            DragDropInitiatedFromGrid = False
        End If

    End Sub

    ''' <summary>
    ''' Moves the selected operations as one block before (bAbove True) or after the drop row's
    ''' operation. For example, with ops A B C D E, selection B and D, and a drop below E: the
    ''' remaining ops are A C E, and the new order is A C E B D.
    ''' </summary>
    Private Sub DropReorder(ByVal DropRow As Infragistics.Win.UltraWinGrid.UltraGridRow, ByVal bAbove As Boolean)

        ' Captured before any change and restored at the end, so the view returns to the same
        ' scroll position after the reorder.
        Dim StartRow As Integer = Me.Grid.ActiveRowScrollRegion.ScrollPosition
        
        If DropRow Is Nothing Then Exit Sub

        Dim dropOpItem As OperationItem
        dropOpItem = CType(DropRow.ListObject, OperationItem)

        ' Tool rows are not operations. A drop on a tool row becomes a drop above the next row's
        ' operation: with tool T followed by op F, the selection lands before F. It is abandoned
        ' if F is selected.
        If dropOpItem.IsTool Then
            bAbove = True
            Dim dropRow2 As Infragistics.Win.UltraWinGrid.UltraGridRow = Grid.Rows(DropRow.Index + 1)
            dropOpItem = CType(dropRow2.ListObject, OperationItem)
            If dropRow2.Selected Then
                Exit Sub
            End If

        End If

        '
        'Reorder operations in Esprit
        '   Move selected op(s) before or after the operation under the drop point
        '
        BeginProcessing()

        Dim ops As New List(Of OperationItem)
        Dim selectedOps As New List(Of OperationItem)
        Dim selectedRows As New List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)

        Dim opItem As OperationItem
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        ' Tools are left out of both lists because only operations are reordered. Selected tool
        ' rows are collected in selectedRows but play no part in the new order.
        For Each row In Grid.Rows
            opItem = CType(row.ListObject, OperationItem)
            If Not opItem.IsTool Then ops.Add(opItem)
        Next
        For Each row In Grid.Rows
            If row.Selected Then
                selectedRows.Add(row)
                opItem = CType(row.ListObject, OperationItem)
                If Not opItem.IsTool Then selectedOps.Add(opItem)
            End If
        Next

        ' What remains is every unselected operation in grid order; the selected ones keep their
        ' relative grid order for reinsertion.
        For Each opItem In selectedOps
            ops.Remove(opItem)
        Next

        'Now we have the original list of ops minus the selected ops. Now insert them before or after the drop row
        Dim newOpsList As New List(Of OperationItem)
        Dim selOp As OperationItem

        Dim opKeys As New List(Of Integer)

        ' The drop operation must be unselected, which DragOver enforces, so that it is still in
        ' ops and the match below inserts the selection next to it.
        For Each opItem In ops
            If opItem.Key.Equals(dropOpItem.Key) Then
                If bAbove Then
                    For Each selOp In selectedOps
                        newOpsList.Add(selOp)
                    Next
                    newOpsList.Add(opItem)
                Else
                    newOpsList.Add(opItem)
                    For Each selOp In selectedOps
                        newOpsList.Add(selOp)
                    Next
                End If
            Else
                newOpsList.Add(opItem)
            End If
        Next

        Dim doc As Esprit.Document = AddInApp.espApplication.Document
        Dim ops2 As Esprit.Operations = doc.Operations

        ' Each key is resolved to the document's Esprit.Operation, giving Reorder the complete
        ' final order as operation objects rather than keys.
        Dim opKeysArr(newOpsList.Count - 1) As Esprit.Operation
        Dim io As Integer = 0
        For Each selOp In newOpsList
            opKeysArr(io) = ops2(selOp.Key)
            io += 1
        Next


        ' The reorder is one undo step: it is committed with True on success, or closed with False
        ' when Reorder throws, and the error is then shown to the user.
        Try
            AddInApp.espApplication.Document.OpenUndoTransaction()

            ops2.Reorder(opKeysArr, 1, False)
            AddInApp.espApplication.Document.CloseUndoTransaction(True)

        Catch ex As System.Exception
            AddInApp.espApplication.Document.CloseUndoTransaction(False)
            MessageBox.Show(ex.Message, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try

        ' Releases the references to the host's operation objects once the reorder has run.
        For io = 0 To opKeysArr.Length - 1
            opKeysArr(io) = Nothing
        Next io

        opKeysArr = Nothing

        doc = Nothing
        ops2 = Nothing

        ' Runs on both the success and failure paths, so processing is always ended after
        ' BeginProcessing and the group state is refreshed.
        GroupChanged()
        EndProcessing()

        Me.Grid.ActiveRowScrollRegion.ScrollPosition = StartRow

    End Sub


    ''' <summary>
    ''' Scrolls so the first selected row is at the top of the scroll region; does nothing when no
    ''' row is selected.
    ''' </summary>
    Private Sub MakeFirstSelectedRowVisible()

        Dim gridrow As UltraGridRow = Nothing

        If Grid.Selected.Rows.Count > 0 Then
            Try
                gridrow = Grid.Selected.Rows(0)
            Catch ex As Exception
            End Try
        End If

        If Not gridrow Is Nothing Then
            Grid.ActiveRowScrollRegion.ScrollPosition = gridrow.Index
        End If

    End Sub

    ''' <summary>
    ''' Cancels the cells menu when the document's machining type is not set or is
    ''' three-to-five-axis, and during simulation; otherwise SetCellsContextMenu updates every item
    ''' before the menu shows.
    ''' </summary>
    Private Sub ContextMenuStripCells_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripCells.Opening

        Dim doc As Esprit.Document = AddInApp.espApplication.Document

        Select Case doc.MachiningType
            Case EspritConstants.espMachiningType.espNotSet, EspritConstants.espMachiningType.espThreeToFiveAxisMachining
                e.Cancel = True
                doc = Nothing
                Exit Sub
        End Select

        doc = Nothing

        'if simulating don't allow the context menu
        If m_InSimulation Then
            e.Cancel = True
            Exit Sub
        End If

        SetCellsContextMenu()

    End Sub

    ''' <summary>
    ''' Applies the same machining-type and simulation rules as the cells menu, then refreshes the
    ''' header menu items.
    ''' </summary>
    Private Sub ContextMenuHeader_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuHeader.Opening

        Dim doc As Esprit.Document = AddInApp.espApplication.Document

        Select Case doc.MachiningType
            Case EspritConstants.espMachiningType.espNotSet, EspritConstants.espMachiningType.espThreeToFiveAxisMachining
                e.Cancel = True
                doc = Nothing
                Exit Sub
        End Select

        doc = Nothing

        'if simulating don't allow the context menu
        If m_InSimulation Then
            e.Cancel = True
            Exit Sub
        End If

        SetHeaderContextMenu()

    End Sub
    ''' <summary>
    ''' Clears every zoom check, then checks the one matching Settings.Zoom. Any other value, such
    ''' as 120, checks Custom and shows "120%" in the text box.
    ''' </summary>
    Private Sub SetHeaderContextMenu()

        MenuItemZoom50.Checked = False
        MenuItemZoom75.Checked = False
        MenuItemZoom100.Checked = False
        MenuItemZoom200.Checked = False
        MenuItemZoomCustom.Checked = False

        ' Sorting is offered only with three or more rows.
        MenuItemSortAscending.Enabled = Me.UltraGrid1.Rows.Count > 2
        MenuItemSortDescending.Enabled = Me.UltraGrid1.Rows.Count > 2

        Select Case AddInApp.Settings.Zoom
            Case 50
                MenuItemZoom50.Checked = True
            Case 75
                MenuItemZoom75.Checked = True
            Case 100
                MenuItemZoom100.Checked = True
            Case 200
                MenuItemZoom200.Checked = True
            Case Else
                MenuItemZoomCustom.Checked = True
        End Select
        ToolStripTextBoxZoomValue.Text = CStr(AddInApp.Settings.Zoom) & "%"

    End Sub

    ''' <summary>
    ''' Collects the selection facts once through helper methods, then sets each cells-menu item's
    ''' Enabled, Visible or Checked state. The whole body sits in a Try that swallows errors, so a
    ''' failure partway through, such as a missing document, leaves the remaining items as they
    ''' were.
    ''' </summary>
    Private Sub SetCellsContextMenu()

        If AddInApp Is Nothing Then Exit Sub

        Try
            Dim oDoc As Esprit.Document = Nothing
            Dim opsAny As Boolean       'true is there is at least 1 operation in the list (not tools)
            Dim hasTools As Boolean     'selection includes tools
            Dim selectedOpitem As OperationItem
            Dim opItem As OperationItem
            Dim allSuppressed As Boolean
            Dim allUnSuppressed As Boolean
            Dim allHidden As Boolean
            Dim allShow As Boolean
            Dim twoopsgrouped As Boolean

            Try
                oDoc = AddInApp.espApplication.Document
            Catch ex As System.Exception
            End Try

            Dim opsFil As Esprit.Operations = Nothing

            If Not oDoc Is Nothing Then opsFil = oDoc.Operations

            ' opsAny is true when at least one non-tool operation is selected, and it gates most
            ' commands below.
            opsAny = OpSelected()

            twoopsgrouped = IsTwoOpsGrouped()

            hasTools = ToolSelected()

            opItem = GetFirstSelectedOpItem()

            allSuppressed = AllSelectedItemsSuppressed()
            allUnSuppressed = AllSelectedItemsUnSuppressed()

            allHidden = AllSelectedItemsHidden()
            allShow = AllSelectedItemsShow()

            CellsMenuItemSaveTools.Enabled = ToolSelected()

            CellsMenuItemSave.Enabled = opsAny
            CellsMenuItemDelete.Enabled = opsAny
            CellsMenuItemRebuildAllDirty.Enabled = opsAny
            ' Rename requires exactly one selected row.
            CellsMenuItemRename.Enabled = (UltraGrid1.Selected.Rows.Count = 1)

            If opItem Is Nothing Then
                CellsMenuItemEditTool.Enabled = False
                CellsMenuItemEditOp.Enabled = False
            Else
                CellsMenuItemEditTool.Enabled = Not opItem.IsTool
                CellsMenuItemEditOp.Enabled = (Not opItem Is Nothing) AndAlso Not opItem.IsSuppressed
            End If

            CellsMenuItemSelectAll.Enabled = Grid.Rows.Count > 0
            CellsMenuItemInvertSelection.Enabled = Grid.Rows.Count > 0

            CellsMenuItemAdvancedSorting.Enabled = (Grid.Rows.Count >= 2)
            CellsMenuItemCopy.Enabled = (Grid.Rows.Count > 0)

            ' In turning, the tool edit and save-tools items are hidden and the parent-operation
            ' item is shown; every other machining type reverses this.
            If oDoc.MachiningType = EspritConstants.espMachiningType.espTurning Then
                'turning
                CellsMenuItemEditTool.Visible = False
                CellsMenuItemSaveTools.Visible = False

                CellsMenuItemEditParentOperation.Visible = True

            Else
                CellsMenuItemEditTool.Visible = True
                CellsMenuItemSaveTools.Visible = True

                CellsMenuItemEditParentOperation.Visible = False
            End If

            selectedOpitem = GetFirstSelectedOpItem()
            Dim oOp As Esprit.Operation = Nothing
            ' Edit Parent is enabled only when the first selected item's document operation has a
            ' Parent. A failed key lookup leaves oOp Nothing, which disables the item.
            If Not selectedOpitem Is Nothing Then
                Try
                    oOp = opsFil.Item(selectedOpitem.Key)
                Catch ex As System.Exception
                End Try
            End If

            If Not oOp Is Nothing Then
                If Not oOp.Parent Is Nothing Then
                    CellsMenuItemEditParentOperation.Enabled = True
                    oOp = Nothing
                Else
                    CellsMenuItemEditParentOperation.Enabled = False
                End If
            Else
                CellsMenuItemEditParentOperation.Enabled = False
            End If

            CellsMenuItemRebuild.Enabled = opsAny
            CellsMenuItemSimulate.Enabled = opsAny
            CellsMenuItemNCCode.Enabled = opsAny
            CellsMenuItemAdvancedNCCode.Enabled = opsAny

            ' For Hide and Show, a mixed selection enables both, all hidden enables only Show, and
            ' all shown enables only Hide.
            If opsAny Then
                '
                'Hide or Show
                '
                If Not allHidden AndAlso Not allShow Then
                    CellsMenuItemHide.Enabled = True
                    CellsMenuItemShow.Enabled = True
                Else
                    If allHidden Then
                        CellsMenuItemHide.Enabled = False
                        CellsMenuItemShow.Enabled = True
                    End If
                    If allShow Then
                        CellsMenuItemHide.Enabled = True
                        CellsMenuItemShow.Enabled = False
                    End If
                End If
                '
                'Suppress or unsuppress
                '
                If Not allSuppressed AndAlso Not allUnSuppressed Then
                    CellsMenuItemSuppress.Enabled = True
                    CellsMenuItemUnsuppress.Enabled = True
                Else
                    If allSuppressed Then
                        CellsMenuItemSuppress.Enabled = False
                        CellsMenuItemUnsuppress.Enabled = True

                        If opsAny Then
                            'can't do these if all selected items are suppressed
                            CellsMenuItemRebuild.Enabled = False
                            CellsMenuItemSimulate.Enabled = False
                            CellsMenuItemNCCode.Enabled = False
                            CellsMenuItemAdvancedNCCode.Enabled = False
                            CellsMenuItemHide.Enabled = False
                            CellsMenuItemShow.Enabled = False

                        End If
                    End If
                    If allUnSuppressed Then
                        CellsMenuItemSuppress.Enabled = True
                        CellsMenuItemUnsuppress.Enabled = False
                    End If
                End If
            Else
                CellsMenuItemSuppress.Enabled = False
                CellsMenuItemUnsuppress.Enabled = False
                CellsMenuItemHide.Enabled = False
                CellsMenuItemShow.Enabled = False
            End If

            ' The File submenu is enabled when either save command is enabled.
            If CellsMenuItemSave.Enabled OrElse CellsMenuItemSaveTools.Enabled Then
                CellsMenuItemFile.Enabled = True
            Else
                CellsMenuItemFile.Enabled = False
            End If

            ' The check mark mirrors the document's Operations.BatchMode. If opsFil is Nothing,
            ' this throws, and the outer Catch absorbs it.
            CellsMenuItemBatchMode.Checked = opsFil.BatchMode

            oDoc = Nothing
            opsFil = Nothing

        Catch ex As System.Exception
        End Try

    End Sub
    '
    'Zoom
    '
    Private Sub MenuItemZoom50_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemZoom50.Click
        ' The zoom values passed here match the cases that SetHeaderContextMenu checks, so the
        ' checked item follows the chosen zoom.
        Zoom(50)
    End Sub
    Private Sub MenuItemZoom75_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemZoom75.Click
        Zoom(75)
    End Sub
    Private Sub MenuItemZoom100_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemZoom100.Click
        Zoom(100)
    End Sub
    Private Sub MenuItemZoom200_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemZoom200.Click
        Zoom(200)
    End Sub
    Private Sub MenuItemZoomCustom_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemZoomCustom.Click

    End Sub
    '
    'Header menu
    '
    Private Sub CellsMenuItemOptions_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemOptions.Click
        ShowOptions()
    End Sub
    Private Sub CellsMenuItemShowToolChanges_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemShowToolChanges.Click
        ' Flips the setting, then RefreshOps reloads the grid so the change appears.
        AddInApp.Settings.ShowToolChanges = Not AddInApp.Settings.ShowToolChanges
        RefreshOps()
    End Sub

    Private Sub CellsMenuItemSelectAll_Click(sender As Object, e As EventArgs) Handles CellsMenuItemSelectAll.Click
        ' Passes False to select every row, while Invert Selection passes True.
        SelectAll(False)
    End Sub
    Private Sub CellsMenuItemInvertSelection_Click(sender As Object, e As EventArgs) Handles CellsMenuItemInvertSelection.Click
        SelectAll(True)
    End Sub
    Private Sub CellsMenuItemRefresh_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemRefresh.Click
        RefreshOps()
    End Sub
    Private Sub MenuItemExportGrid_Click(sender As System.Object, e As System.EventArgs) Handles MenuItemExportGrid.Click
        ExportGrid()
    End Sub
    Private Sub CellsMenuItemPrint_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemPrint.Click
        PrintGrid()
    End Sub
    Private Sub CellsMenuItemSaveTools_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemSaveTools.Click
        SaveTools()
    End Sub
    '
    'Cells Menu
    '
    Private Sub CellsMenuItemAdvancedSorting_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemAdvancedSorting.Click
        ShowAdvancedSort()
    End Sub


    Private Sub CellsMenuItemHide_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemHide.Click
        HideSelected(True)
    End Sub

    Private Sub CellsMenuItemShow_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemShow.Click
        HideSelected(False)
    End Sub

    Private Sub CellsMenuItemSuppress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemSuppress.Click
        SupressSelected(True)
    End Sub
    Private Sub CellsMenuItemUnsuppress_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemUnsuppress.Click
        SupressSelected(False)
    End Sub
    Private Sub CellsMenuItemEditOp_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemEditOp.Click
        EditSelected()
    End Sub
    Private Sub CellsMenuItemEditTool_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemEditTool.Click
        EditOpTool()
    End Sub
    Private Sub CellsMenuItemEditMachineSetUp_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemEditMachineSetUp.Click
        ' Opens the host's machine setup editor through the document's GUI object.
        Dim doc As Esprit.Document = AddInApp.espApplication.Document

        Dim gui As Esprit.GUI = doc.GUI

        gui.EditMachineSetup()

        doc = Nothing
        gui = Nothing
    End Sub
    Private Sub CellsMenuItemTimeStudy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemTimeStudy.Click
        MsgBox("Not implemented")
    End Sub
    Private Sub CellsMenuItemDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemDelete.Click
        DeleteSelected()
    End Sub
    Private Sub CellsMenuItemNCCode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemNCCode.Click
        NCCodeSelected(False)
    End Sub
    Private Sub CellsMenuItemSimulate_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemSimulate.Click
        SimulateSelected()
    End Sub
    Private Sub CellsMenuItemRebuildAllDirty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemRebuildAllDirty.Click
        Rebuild(False)
    End Sub
    Private Sub CellsMenuItemRebuild_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemRebuild.Click
        Rebuild(True)
    End Sub
    Private Sub CellsMenuItemBatchMode_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemBatchMode.Click
        ToggleBatchMode()
    End Sub
    Private Sub CellsMenuItemSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemSave.Click
        SavePRC()
    End Sub
    Private Sub CellsMenuItemCopy_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles CellsMenuItemCopy.Click
        CopyPRCFileToClipboard()
    End Sub

    Private Sub CellsMenuItemEditParentOperation_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemEditParentOperation.Click
        EditOpParent()
    End Sub

    ''' <summary>
    ''' Replaces the document's group with the operations that match the selection. If any tool rows
    ''' are selected, matching is by tool id and the operation path is skipped; otherwise it is by
    ''' technology type. Grid updates and selection-change handling are suspended until the group is
    ''' applied.
    ''' </summary>
    Private Sub CellsMenuItemGroupBy_Click(sender As System.Object, e As System.EventArgs) Handles CellsMenuItemGroupBy.Click
        Grid.BeginUpdate()

        Dim doc As Esprit.Document = AddInApp.espApplication.Document
        Dim ops As Esprit.Operations = doc.Operations
        Dim op As Esprit.Operation
        Dim grp As Esprit.Group = doc.Group


        m_IngnoreSelectionChange = True

        Dim opItemsTools As List(Of OperationItem) = GetSelectedOpItems(SelectedType.ToolsOnly)
        If opItemsTools.Count > 0 Then

            ' The group is cleared first, so the result replaces the previous group rather than
            ' adding to it.
            grp.Clear()

            Dim tools As New List(Of String)
            For Each opItem As OperationItem In opItemsTools
                tools.Add(opItem.ToolId)
            Next

            Dim tech As ValvaFen.Technology

            For Each op In ops
                tech = op.Technology
                For Each t As String In tools
                    ' HasClCode is checked before reading tech("498"). The comparison is
                    ' lowercased, so a ToolId of "T12" matches a stored value of "t12".
                    If tech.HasClCode(498) Then
                        If LCase(t) = LCase(tech("498").Value) Then
                            op.Grouped = True
                        End If
                    End If

                Next
                tech = Nothing
                op = Nothing
            Next

            GroupChanged()

            ' The selection-change flag is cleared before doc.Refresh and EndUpdate, and each path
            ' does this itself before leaving.
            m_IngnoreSelectionChange = False
            doc.Refresh()

            doc = Nothing
            ops = Nothing
            grp = Nothing

            Grid.EndUpdate()
            Exit Sub

        End If

        Dim opItems As List(Of OperationItem) = GetSelectedOpItems(SelectedType.OperationsOnly)


        grp.Clear()

        For Each op In ops
            Dim tech As ValvaFen.Technology = op.Technology
            For Each o As OperationItem In opItems
                ' Every operation in the document sharing a TechnologyType with any selected
                ' operation gets grouped, including unselected ones. For example, one selected op
                ' of type X groups all ops of type X.
                If o.TechnologyType = tech.TechnologyType Then
                    op.Grouped = True
                End If
            Next
            tech = Nothing
            op = Nothing
        Next

        GroupChanged()

        m_IngnoreSelectionChange = False
        doc.Refresh()

        doc = Nothing
        ops = Nothing
        grp = Nothing


        Grid.EndUpdate()

    End Sub

End Class
