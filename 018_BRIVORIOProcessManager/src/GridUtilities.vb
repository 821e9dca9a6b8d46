' Shared helpers for Infragistics UltraGrid controls: finding, activating, selecting, deleting and
' re-sorting rows, plus column sizing, a drop-down value list and printing. FindRows is the core
' lookup: it resolves a column by band index and key and collects each data row whose cell value
' equals the given value, and SelectRows and RefreshSortPositions act on that result.
' DeleteGridRows asks for confirmation, deletes the selection, then uses SelectRow to select the
' row just above the first deleted one. No state is kept between calls.
Imports Infragistics.Win.UltraWinGrid

Friend Class GridUtilities

    ''' <summary>
    ''' Si una fila corresponde al identificador proporcionado, se activa
    ''' </summary>
    ''' <param name="Grid">Grid a recorrer</param>
    ''' <param name="Id">Identificador a buscar</param>
    ''' <param name="CellKey">"ID", "ID_CLEARANCE"</param>
    Friend Shared Sub ActivateRow(ByVal Grid As UltraGrid, ByVal Id As Guid, ByVal CellKey As String)

        ' The loop does not stop at the first match; selection is cleared on each match, so with
        ' several matches the last one ends up active and selected. Only top-level rows are
        ' scanned.
        For Each gridRow As UltraGridRow In Grid.Rows
            If Not gridRow.Cells Is Nothing Then
                ' The cell value must be a boxed Guid equal to Id for Equals to succeed.
                If gridRow.Cells(CellKey).Value.Equals(Id) Then
                    Grid.Selected.Rows.Clear()
                    Grid.ActiveRow = gridRow
                    Grid.ActiveRow.Selected = True
                End If
            End If
        Next

    End Sub

    Friend Shared Sub DeleteGridRows(ByVal Grid As UltraGrid)

        Dim rowsCount = Grid.Selected.Rows.Count
        If rowsCount = 0 Then
            Exit Sub
        End If

        ' The question shows the selected count and the grid caption in lower case.
        Dim res = Utilities.ShowYesNoQuestion(My.Resources.DoYouWantToRemove & " " & rowsCount.ToString & " " & My.Resources.String164 & " " & LCase(Grid.Text) & "?" & vbCrLf & vbCrLf & My.Resources.AreYouSure)

        If res = Windows.Forms.DialogResult.Yes Then
            Try
                ' Taken before deleting, since the selection is gone afterwards; first selected
                ' row at index 3 gives 2, at index 0 gives -1, which is reset to 0 below.
                Dim i2Select = Grid.Selected.Rows(0).Index - 1

                ' False suppresses the grid's own delete prompt, as the question was already
                ' asked.
                Grid.DeleteSelectedRows(False)

                If i2Select = -1 Then
                    i2Select = 0
                End If

                ' SelectRow swallows errors, so if no row remains at that index nothing is
                ' selected.
                SelectRow(Grid, i2Select)

            Catch ex As Exception
                MessageBox.Show(ex.Message, Grid.Text, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    Friend Shared Sub SetEspHolderClearanceAnglesValueList(ByVal Grid As UltraGrid, ByVal Band As Int32, ByVal ColumnKey As String)

        ' The list is created empty and only once per layout; when it already exists, the column
        ' setup below is skipped, so a later call for another column does not attach it.
        If Not Grid.DisplayLayout.ValueLists.Exists("VLespHolderClearanceAngles") Then
            Dim vl = Grid.DisplayLayout.ValueLists.Add("VLespHolderClearanceAngles")

            With Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
                .ValueList = vl

                ' DropDownValidate limits entry to items in the value list.
                .Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate

                .AutoEdit = False
            End With
        End If

    End Sub

    ''' <summary>
    ''' Activa y selecciona la fila del índice proporcionado
    ''' </summary>
    ''' <param name="Grid">Grid a recorrer</param>
    ''' <param name="index">Índice de la fila</param>
    Friend Shared Sub SelectRow(ByVal Grid As UltraGrid, ByVal index As Integer)

        Try
            ' Any failure, such as an index out of range, is ignored.
            Grid.DisplayLayout.Rows(index).Activate()
            Grid.DisplayLayout.Rows(index).Selected = True
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Si la fila esta activa, se selecciona
    ''' </summary>
    ''' <param name="Grid">Grid a recorrer</param>
    Friend Shared Sub SelectActiveRow(ByVal Grid As UltraGrid)

        For Each gridRow As UltraGridRow In Grid.Rows
            ' Adds to the existing selection without clearing it.
            If gridRow.Activated Then gridRow.Selected = True
        Next

    End Sub

    Friend Shared Sub RefreshSortPositions(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal key As String, ByVal value As Object)

        Dim gridRows As New List(Of UltraGridRow)
        gridRows = FindRows(Grid, Band, key, value)

        If gridRows.Count = 0 Then Return

        For Each gridRow As UltraGridRow In gridRows
            ' Moves each matching row to its place in the current sort without re-sorting the
            ' whole grid.
            gridRow.RefreshSortPosition()
        Next

    End Sub

    Friend Shared Sub PrintGrid(ByVal grid As UltraGrid)

        Using printDocument As System.Drawing.Printing.PrintDocument = New System.Drawing.Printing.PrintDocument
            Using dialog As New PrintDialog
                dialog.Document = printDocument
                If dialog.ShowDialog(grid) = Windows.Forms.DialogResult.OK Then
                    grid.Print(Nothing, dialog.Document)
                End If
            End Using
        End Using

    End Sub

    Friend Shared Sub BestFitAllColumns(Band As UltraGridBand)

        For Each col As UltraGridColumn In Band.Columns
            If Not col.Hidden Then
                ' Hidden columns keep their width.
                col.PerformAutoResize()
            End If
        Next
    End Sub

    Friend Shared Function VisibleColumnCount(Band As UltraGridBand) As Int32

        Dim ret = 0

        For Each col As UltraGridColumn In Band.Columns
            If Not col.Hidden Then
                ret += 1
            End If
        Next

        Return ret
    End Function

    ''' <summary>
    ''' Si una fila corresponde al valor proporcionado, se selecciona
    ''' </summary>
    ''' <param name="Grid">Grid a recorrer</param>
    ''' <param name="value">Valor a buscar</param>
    Friend Shared Sub SelectRows(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal key As String, ByVal value As Object)

        Dim gridRows As New List(Of UltraGridRow)
        gridRows = FindRows(Grid, Band, key, value)
        If gridRows.Count = 0 Then Return

        Grid.Selected.Rows.Clear()

        For Each gridRow As UltraGridRow In gridRows
            gridRow.Selected = True
        Next

        ' The first match in enumeration order becomes the active row.
        gridRows(0).Activate()
    End Sub

    Friend Shared Function FindRows(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal key As String, ByVal value As Object) As List(Of UltraGridRow)

        Dim gridCol As UltraGridColumn = Nothing
        Dim result As New List(Of UltraGridRow)

        Dim gridRow As UltraGridRow
        Try
            ' An unknown band index or key throws here and leaves gridCol Nothing, giving an empty
            ' list.
            gridCol = Grid.DisplayLayout.Bands(Band).Columns(key)
        Catch ex As Exception

        End Try
        If gridCol Is Nothing Then Return result
        ' Only data rows of the column's band are enumerated, so group-by rows are never matched.
        For Each gridRow In Grid.Rows.GetRowEnumerator(GridRowType.DataRow, gridCol.Band, Nothing)
            ' Equals uses the runtime type of value, so an Integer 5 does not match a Long 5 cell.
            If value.Equals(gridRow.GetCellValue(gridCol)) Then
                result.Add(gridRow)
            End If
        Next
        Return result
    End Function

End Class
