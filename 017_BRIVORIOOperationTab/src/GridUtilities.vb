' Shared helpers that act on an Infragistics UltraGrid: changing selection, finding rows, building
' comma-separated text, printing and auto-sizing columns. FindRows is the common search: it
' resolves a column by key in a band and collects the rows whose cell equals a value. SelectRows
' and RefreshSortPositions both act on its result. No state is kept between calls.
Imports Infragistics.Win.UltraWinGrid
Class GridUtilities


    Friend Shared Sub SelectAll(ByVal Grid As UltraGrid)
        For Each r As UltraGridRow In Grid.Rows
            r.Selected = True
        Next
    End Sub

    Friend Shared Sub ExportGrid(ByVal Grid As UltraGrid, ByVal band As Integer, ByVal ExportHiddenColumns As Boolean, ByVal Parent As System.Windows.Forms.Form)
        Dim sb As New System.Text.StringBuilder
        Dim separator As String = ","
        Dim columncount As Integer = Grid.DisplayLayout.Bands.Item(band).Columns.Count
        For Each r As UltraGridRow In Grid.Rows
            Dim index As Integer = 0
            For Each c As UltraGridColumn In Grid.DisplayLayout.Bands(band).Columns
                Dim allowed As Boolean = False
                ' Columns excluded from the column chooser are always skipped. Other columns pass
                ' if they are visible, or if ExportHiddenColumns is True.
                If c.ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.False OrElse c.ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.Default Then
                    If ExportHiddenColumns Then
                        allowed = True
                    ElseIf Not c.Hidden Then
                        allowed = True
                    End If
                End If
                ' index counts every column in the band, allowed or not. The separator is
                ' therefore left out only after the band's last column, as long as that column is
                ' allowed.
                index += 1
                If allowed Then
                    sb.Append(CStr(r.Cells(c.Key).Value))
                    If index <> columncount Then
                        sb.Append(separator)
                    End If
                End If
            Next
            sb.AppendLine()
        Next
    End Sub

    Friend Shared Sub InvertSelection(ByVal Grid As UltraGrid)
        ' The active row is cleared before the selection is flipped. Afterwards the first selected
        ' row becomes active, or no row is active if none is selected.
        Grid.ActiveRow = Nothing
        For Each r As UltraGridRow In Grid.Rows
            r.Selected = Not r.Selected
        Next
        If Grid.Selected.Rows.Count > 0 Then Grid.Selected.Rows(0).Activate()
    End Sub

    Friend Shared Sub SelectRow(ByVal Grid As UltraGrid, ByVal index As Integer)
        ' An out-of-range index or any other exception is swallowed silently.
        Try
            Grid.DisplayLayout.Rows.Item(index).Activate()
            Grid.DisplayLayout.Rows.Item(index).Selected = True
        Catch ex As Exception
        End Try
    End Sub

    Friend Shared Sub SelectActiveRow(ByVal Grid As UltraGrid)
        For Each r As UltraGridRow In Grid.Rows
            ' This adds the active row to the existing selection and does not clear other selected
            ' rows.
            If r.Activated Then r.Selected = True
        Next
    End Sub

    Friend Shared Sub RefreshSortPositions(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal key As String, ByVal value As Object)
        Dim foundRows As New System.Collections.Generic.List(Of UltraGridRow)
        foundRows = FindRows(Grid, Band, key, value)
        ' Only the matching rows are repositioned, e.g. after their key cell was edited while a
        ' sort is applied.
        If foundRows.Count = 0 Then Exit Sub
        For Each r As UltraGridRow In foundRows
            r.RefreshSortPosition()
        Next
    End Sub

    Friend Shared Sub PrintGrid(ByVal grid As UltraGrid)
        Dim doc As New System.Drawing.Printing.PrintDocument()
        Dim d As New System.Windows.Forms.PrintDialog()
        d.Document = doc
        ' Cancelling the dialog prints nothing. Printer choices made in the dialog travel on
        ' d.Document to grid.Print.
        If d.ShowDialog(grid) <> System.Windows.Forms.DialogResult.OK Then Exit Sub
        grid.Print(Nothing, d.Document)
    End Sub

    Friend Shared Sub BestFitAllColumns(ByVal Band As UltraGridBand)
        For Each column As UltraGridColumn In Band.Columns
            If Not column.Hidden Then column.PerformAutoResize()
        Next
    End Sub

    Friend Shared Function VisibleColumnCount(ByVal Band As UltraGridBand) As Integer
        ' The function name serves as the counter, so a band with no visible columns returns 0.
        VisibleColumnCount = 0
        For Each column As UltraGridColumn In Band.Columns
            If Not column.Hidden Then VisibleColumnCount += 1
        Next
    End Function

    Friend Shared Sub SelectRows(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal key As String, ByVal value As Object)
        Dim foundRows As New System.Collections.Generic.List(Of UltraGridRow)
        foundRows = FindRows(Grid, Band, key, value)
        ' When nothing matches, the current selection is left untouched. Otherwise it is replaced
        ' by the matches, and the first match becomes active.
        If foundRows.Count = 0 Then Exit Sub
        Grid.Selected.Rows.Clear()
        For Each r As UltraGridRow In foundRows
            r.Selected = True
        Next
        foundRows(0).Activate()
    End Sub
    Friend Shared Function FindRows(ByVal Grid As UltraGrid, ByVal Band As Integer, ByVal key As String, ByVal value As Object) As System.Collections.Generic.List(Of UltraGridRow)
        Dim column As UltraGridColumn = Nothing
        Dim foundRows As New System.Collections.Generic.List(Of UltraGridRow)
        ' An unknown key leaves column as Nothing, so an empty list is returned.
        Try
            column = Grid.DisplayLayout.Bands(Band).Columns(key)
        Catch ex As Exception
        End Try
        If column IsNot Nothing Then
            For Each r As UltraGridRow In Grid.DisplayLayout.Rows
                ' value sits on the left, so a Nothing value throws once the column exists. Equals
                ' is type-strict: Integer 5 matches neither a Long 5 nor the string "5".
                If (value.Equals(r.GetCellValue(column))) Then
                    foundRows.Add(r)
                End If
            Next
        End If

        Return foundRows
    End Function

End Class
