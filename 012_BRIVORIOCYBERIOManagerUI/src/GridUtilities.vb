' Shared helpers for Infragistics UltraGrid controls: finding, selecting, activating and deleting
' rows, exporting cell text, saving and loading layouts, printing, sizing columns, and attaching
' drop-down value lists to columns. The class has no fields, so no state is kept between calls,
' and every method works only on the grid or band passed in. FindRows is the common search that
' SelectRows and RefreshSortPositions build on. DeleteGridRows hands off to SelectRow to pick a
' row after deleting. SaveGrid and LoadGrid build the same path under the user's application data
' folder, so a layout saved under one name is read back by that name. Most value list methods add
' a named list to the layout once and bind it to one column, while the cutting cycle, application
' and permission lists are rebuilt on every call.
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Database.DataBaseConstants
Imports BRIVORIO.KBMDAL.DataSets
Imports BRIVORIO.KBMDAL.DataSets.Security

''' <summary>
''' All members are Friend and Shared, so callers use the class name and never need an instance.
''' </summary>
Friend Class GridUtilities
    ''' <summary>
    ''' Scans the top-level rows for one whose CellKey cell equals Id and makes that row the active
    ''' row and the only selected row. The test is Object.Equals on the cell value, so the cell must
    ''' hold a Guid; a string with the same text does not match. If several rows match, each match
    ''' clears the selection again, so the last match in row order ends up active and selected.
    ''' </summary>
    Friend Shared Sub ActivateRow(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                    ByVal Id As Guid, ByVal CellKey As String)
        Dim gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim gridRows = Grid.Rows.GetEnumerator()
        Do While gridRows.MoveNext
            gridRow = gridRows.Current
            If Not IsNothing(gridRow.Cells) Then
                If gridRow.Cells.Item(CellKey).Value.Equals(Id) Then
                    Grid.Selected.Rows.Clear()
                    Grid.ActiveRow = gridRow
                    Grid.ActiveRow.Selected = True
                End If
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Walks every top-level row and, for each column of the given band, appends the cell text to a
    ''' StringBuilder, with commas between fields and a line break after each row. The rows come
    ''' from the grid's top-level collection, while the columns come from the band named by the band
    ''' argument.
    ''' </summary>
    Friend Shared Sub ExportGrid(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                 ByVal band As Integer, ByVal ExportHiddenColumns As Boolean, _
                                 ByVal Parent As Form)
        Dim sbData As New System.Text.StringBuilder
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim gridRows As Infragistics.Win.UltraWinGrid.RowEnumerator
        Dim gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow
        Dim gridColumns As Infragistics.Win.UltraWinGrid.ColumnEnumerator
        Dim columnIndex As Integer
        Dim columnCount As Integer
        Dim delimiter As String
        Dim delimited As Boolean

        delimiter = ","

        ' columnCount is the band's column count, and columnIndex counts every column,
        ' whether written or skipped. With 5 columns columnCount is 5, so the comma is left out
        ' only after the fifth column in band order.
        columnCount = Grid.DisplayLayout.Bands(band).Columns.Count
        gridRows = Grid.Rows.GetEnumerator()
        Do While gridRows.MoveNext
            gridRow = gridRows.Current
            columnIndex = 0
            gridColumns = Grid.DisplayLayout.Bands(band).Columns.GetEnumerator()
            Do While gridColumns.MoveNext = True
                gridColumn = gridColumns.Current
                delimited = False
                ' A column excluded from the column chooser is never written. A visible column
                ' that is not excluded is always written. A hidden column is written only when
                ' ExportHiddenColumns is True.
                If gridColumn.ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.[False] OrElse _
                    gridColumn.ExcludeFromColumnChooser = Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.Default Then
                    If ExportHiddenColumns = True Then
                        delimited = True
                    Else
                        If gridColumn.Hidden = False Then
                            delimited = True
                        End If
                    End If
                End If
                ' columnIndex advances for skipped columns too, so it tracks the band position
                ' rather than the number of fields written. Take three columns where the third is
                ' hidden and not exported: the first two are written at index 1 and 2, neither
                ' equals 3, and the line ends "a,b," with a trailing comma.
                columnIndex = columnIndex + 1
                If delimited = True Then
                    ' Values are written as Convert.ToString gives them, with no quoting. A cell
                    ' holding Nothing or DBNull becomes an empty field.
                    sbData.Append(Convert.ToString(gridRow.Cells.Item(gridColumn.Key).Value))
                    If Not columnIndex = columnCount Then
                        sbData.Append(delimiter)
                    End If
                End If
            Loop

            ' AppendLine ends each row with Environment.NewLine. A grid with no rows leaves the
            ' builder empty, and two rows give two lines.
            sbData.AppendLine()
        Loop
    End Sub

    ''' <summary>
    ''' Writes the grid's display layout as XML to a file named by the trimmed Name, inside a fixed
    ''' subfolder of the roaming application data folder.
    ''' </summary>
    Friend Shared Sub SaveGrid(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal Name As String)
        Dim strFileName As String

        strFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        strFileName &= "\CallaNia\BRIVORIO.CYBERIOManagerUI"


        Try
            ' CreateDirectory also creates any missing parent folders and does nothing if the
            ' folder already exists. When it throws, the user sees String162 followed by the
            ' folder path, and nothing is saved.
            IO.Directory.CreateDirectory(strFileName)
        Catch ex As Exception
            MessageBox.Show(My.Resources.String162 & vbNewLine & vbNewLine & strFileName, _
                            UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        strFileName &= "\" & Trim(Name)
        ' Errors from SaveAsXml are not caught here, so they reach the caller. Name is appended
        ' after trimming, with no extension added, and LoadGrid must receive the same name to read
        ' the file back.
        grid.DisplayLayout.SaveAsXml(strFileName)
    End Sub

    ''' <summary>
    ''' Reads a layout written by SaveGrid. The path is built the same way, so the same Name finds
    ''' the same file.
    ''' </summary>
    Friend Shared Sub LoadGrid(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal Name As String)
        Dim strFileName As String

        strFileName = System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData)
        strFileName &= "\CallaNia\BRIVORIO.CYBERIOManagerUI"
        strFileName &= "\" & Trim(Name)
        ' When the file does not exist, for example before the first save, the grid keeps its
        ' current layout and the user is told nothing.
        If IO.File.Exists(strFileName) Then
            Try
                ' A failed load shows String163 with the file path, and the exception is not
                ' passed on to the caller.
                grid.DisplayLayout.LoadFromXml(strFileName)
            Catch ex As Exception
                MessageBox.Show(My.Resources.String163 & vbNewLine & vbNewLine & strFileName, _
                                UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Asks the user to confirm deleting the selected rows, deletes them, and then selects a nearby
    ''' row. With no selection it returns before showing any message.
    ''' </summary>
    Friend Shared Sub DeleteGridRows(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim selRows As Integer
        selRows = Grid.Selected.Rows.Count
        If selRows = 0 Then
            Exit Sub
        End If
        Dim Result As DialogResult
        ' The question is built from String67, the selected row count, String164, the grid's
        ' caption in lower case and a question mark, followed after a blank line by String5.
        Result = MessageBox.Show(My.Resources.String67 & " " & selRows.ToString & " " & _
                                 My.Resources.String164 & " " & _
                                 LCase(Grid.Text) & "?" & vbNewLine & vbNewLine & _
                                 My.Resources.String5, _
                                 UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)

        If Result = Windows.Forms.DialogResult.Yes Then
            ' Any exception from deleting or reselecting is shown to the user in a message.
            Try
                ' The index is read before deleting, while the first selected row still exists,
                ' and the row just above it is chosen. With rows 3 and 4 selected, rowIndex is 2,
                ' and row 2 is selected after the delete.
                Dim rowIndex As Integer = Grid.Selected.Rows(0).Index - 1
                ' False stops the grid from showing its own delete prompt, because the message box
                ' above has already asked.
                Grid.DeleteSelectedRows(False)
                ' When the first selected row was row 0 there is no row above it, so -1 becomes 0
                ' and the row that moves into first place is selected. If no rows remain,
                ' SelectRow catches the resulting error.
                If rowIndex = -1 Then
                    rowIndex = 0
                End If
                GridUtilities.SelectRow(Grid, rowIndex)
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Adds the VLEspHolderStyle list to the grid layout on the first call and binds it to the
    ''' given column, so each cell stores the number and shows the resource text. If a list with
    ''' that name already exists, the method returns at once and leaves the column passed in
    ''' unbound. Calling it again for a second column of the same grid therefore does not bind that
    ''' column.
    ''' </summary>
    Friend Shared Sub SetEspHolderStyleValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLEspHolderStyle") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspHolderStyle")
        ' Items appear in the drop-down in the order they are added here, not in numeric order.
        vl.ValueListItems.Add(1, My.Resources.String165)
        vl.ValueListItems.Add(27, My.Resources.String166)
        vl.ValueListItems.Add(33, My.Resources.String167)
        vl.ValueListItems.Add(30, My.Resources.String168)
        vl.ValueListItems.Add(2, My.Resources.String169)
        vl.ValueListItems.Add(48, My.Resources.String170)
        vl.ValueListItems.Add(17, My.Resources.String171)
        vl.ValueListItems.Add(10, My.Resources.String172)
        vl.ValueListItems.Add(9, My.Resources.String173)
        vl.ValueListItems.Add(35, My.Resources.String174)
        vl.ValueListItems.Add(25, My.Resources.String175)
        vl.ValueListItems.Add(28, My.Resources.String176)
        vl.ValueListItems.Add(21, My.Resources.String177)
        vl.ValueListItems.Add(41, My.Resources.String178)
        vl.ValueListItems.Add(47, My.Resources.String179)
        vl.ValueListItems.Add(50, My.Resources.String180)
        vl.ValueListItems.Add(5, My.Resources.String181)
        vl.ValueListItems.Add(11, My.Resources.String182)
        vl.ValueListItems.Add(32, My.Resources.String183)
        vl.ValueListItems.Add(4, My.Resources.String184)
        vl.ValueListItems.Add(18, My.Resources.String185)
        vl.ValueListItems.Add(36, My.Resources.String186)
        vl.ValueListItems.Add(8, My.Resources.String187)
        vl.ValueListItems.Add(37, My.Resources.String188)
        vl.ValueListItems.Add(38, My.Resources.String189)
        vl.ValueListItems.Add(12, My.Resources.String190)
        vl.ValueListItems.Add(13, My.Resources.String191)
        vl.ValueListItems.Add(43, My.Resources.String192)
        vl.ValueListItems.Add(3, My.Resources.String193)
        vl.ValueListItems.Add(44, My.Resources.String194)
        vl.ValueListItems.Add(6, My.Resources.String195)
        vl.ValueListItems.Add(16, My.Resources.String196)
        vl.ValueListItems.Add(49, My.Resources.String197)
        vl.ValueListItems.Add(20, My.Resources.String198)
        vl.ValueListItems.Add(24, My.Resources.String199)
        vl.ValueListItems.Add(14, My.Resources.String200)
        vl.ValueListItems.Add(40, My.Resources.String201)
        vl.ValueListItems.Add(34, My.Resources.String202)
        vl.ValueListItems.Add(26, My.Resources.String203)
        vl.ValueListItems.Add(29, My.Resources.String204)
        vl.ValueListItems.Add(7, My.Resources.String205)
        vl.ValueListItems.Add(46, My.Resources.String206)
        vl.ValueListItems.Add(42, My.Resources.String207)
        vl.ValueListItems.Add(19, My.Resources.String208)
        vl.ValueListItems.Add(39, My.Resources.String209)
        vl.ValueListItems.Add(15, My.Resources.String210)
        vl.ValueListItems.Add(31, My.Resources.String211)
        vl.ValueListItems.Add(23, My.Resources.String212)
        vl.ValueListItems.Add(45, My.Resources.String213)
        ' Every list in this class built from literal numbers ends with -100 paired with
        ' String214, so all of them share that same last entry.
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        ' DropDownValidate limits the cell to values in the list, and AutoEdit False turns off
        ' completing typed text from list items. Every binding in this class uses these same two
        ' settings.
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Uses the same build-once pattern under the name VLesptoolType. Later calls return without
    ''' touching the column they are given.
    ''' </summary>
    Friend Shared Sub SetesptoolTypeValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLesptoolType") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLesptoolType")
        vl.ValueListItems.Add(9, My.Resources.String215)
        vl.ValueListItems.Add(6, My.Resources.String216)
        vl.ValueListItems.Add(7, My.Resources.String217)
        vl.ValueListItems.Add(3, My.Resources.String218)
        vl.ValueListItems.Add(11, My.Resources.String219)
        vl.ValueListItems.Add(12, My.Resources.String220)
        vl.ValueListItems.Add(14, My.Resources.String221)
        vl.ValueListItems.Add(13, My.Resources.String222)
        vl.ValueListItems.Add(2, My.Resources.String223)
        vl.ValueListItems.Add(1, My.Resources.String224)
        vl.ValueListItems.Add(8, My.Resources.String225)
        vl.ValueListItems.Add(15, My.Resources.String226)
        vl.ValueListItems.Add(17, My.Resources.String227)
        vl.ValueListItems.Add(19, My.Resources.String228)
        vl.ValueListItems.Add(24, My.Resources.String229)
        vl.ValueListItems.Add(23, My.Resources.String230)
        vl.ValueListItems.Add(22, My.Resources.String231)
        vl.ValueListItems.Add(18, My.Resources.String232)
        vl.ValueListItems.Add(16, My.Resources.String233)
        vl.ValueListItems.Add(5, My.Resources.String234)
        vl.ValueListItems.Add(4, My.Resources.String235)
        vl.ValueListItems.Add(10, My.Resources.String236)
        vl.ValueListItems.Add(20, My.Resources.String237)
        vl.ValueListItems.Add(25, My.Resources.String238)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Values come from the espFeatureType enumeration rather than literal numbers, so the stored
    ''' numbers follow that enum, and this list has no -100 entry. The last label is read from the
    ''' FreeFormFeature resource instead of a numbered string.
    ''' </summary>
    Friend Shared Sub SetespFeatureTypeValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
        ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLespFeatureType") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLespFeatureType")
        vl.ValueListItems.Add(DatabaseConstants.espFeatureType.espChainFeature, My.Resources.String239)
        vl.ValueListItems.Add(DatabaseConstants.espFeatureType.espPtopFeature, My.Resources.String240)
        vl.ValueListItems.Add(DatabaseConstants.espFeatureType.espFeatureSet, My.Resources.String241)
        vl.ValueListItems.Add(DatabaseConstants.espFeatureType.espDraftConicFeature, My.Resources.String242)
        vl.ValueListItems.Add(DatabaseConstants.espFeatureType.espRuledFeature, My.Resources.String243)
        vl.ValueListItems.Add(DatabaseConstants.espFeatureType.espFreeFormFeature, My.Resources.FreeFormFeature)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspSideReliefAngles once. It covers every value from 0 to 8, but 0 and 4 are added
    ''' after 8, so they come last in the drop-down before the -100 entry.
    ''' </summary>
    Friend Shared Sub SetEspSideReliefAnglesValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLEspSideReliefAngles") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspSideReliefAngles")
        vl.ValueListItems.Add(1, My.Resources.String244)
        vl.ValueListItems.Add(2, My.Resources.String245)
        vl.ValueListItems.Add(3, My.Resources.String246)
        vl.ValueListItems.Add(5, My.Resources.String247)
        vl.ValueListItems.Add(6, My.Resources.String248)
        vl.ValueListItems.Add(7, My.Resources.String249)
        vl.ValueListItems.Add(8, My.Resources.String250)
        vl.ValueListItems.Add(0, My.Resources.String251)
        vl.ValueListItems.Add(4, My.Resources.String252)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspMillToolOrientation once with values 1 to 5. They are added as 5 and 4 and then
    ''' 1 to 3, which fixes the drop-down order.
    ''' </summary>
    Friend Shared Sub SetEspMillToolOrientationValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspMillToolOrientation") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspMillToolOrientation")
        vl.ValueListItems.Add(5, My.Resources.String253)
        vl.ValueListItems.Add(4, My.Resources.String254)
        vl.ValueListItems.Add(1, My.Resources.String255)
        vl.ValueListItems.Add(2, My.Resources.String256)
        vl.ValueListItems.Add(3, My.Resources.String257)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspLatheToolOrientation once with values 11 to 18. These alternate between the two
    ''' halves of that range, 15, 11, 16, 12 and so on, which fixes the drop-down order.
    ''' </summary>
    Friend Shared Sub SetEspLatheToolOrientationValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspLatheToolOrientation") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspLatheToolOrientation")
        vl.ValueListItems.Add(15, My.Resources.String258)
        vl.ValueListItems.Add(11, My.Resources.String259)
        vl.ValueListItems.Add(16, My.Resources.String260)
        vl.ValueListItems.Add(12, My.Resources.String261)
        vl.ValueListItems.Add(17, My.Resources.String262)
        vl.ValueListItems.Add(13, My.Resources.String263)
        vl.ValueListItems.Add(18, My.Resources.String264)
        vl.ValueListItems.Add(14, My.Resources.String265)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspInsertType once. It shares the values 0, 1, 2, 8 and 9 with the holder type
    ''' list, but the two lists are separate and take their labels from different resource strings.
    ''' </summary>
    Friend Shared Sub SetEspInsertTypeValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspInsertType") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspInsertType")
        vl.ValueListItems.Add(0, My.Resources.String266)
        vl.ValueListItems.Add(2, My.Resources.String267)
        vl.ValueListItems.Add(9, My.Resources.String268)
        vl.ValueListItems.Add(26, My.Resources.String269)
        vl.ValueListItems.Add(25, My.Resources.String270)
        vl.ValueListItems.Add(24, My.Resources.String271)
        vl.ValueListItems.Add(8, My.Resources.String272)
        vl.ValueListItems.Add(1, My.Resources.String273)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspInsertShape once. The values run from 1 to 23 with gaps, for example 2, 9, 10
    ''' and 11 are absent, so those numbers cannot be picked from the drop-down.
    ''' </summary>
    Friend Shared Sub SetEspInsertShapeValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspInsertShape") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspInsertShape")
        vl.ValueListItems.Add(16, My.Resources.String274)
        vl.ValueListItems.Add(20, My.Resources.String275)
        vl.ValueListItems.Add(3, My.Resources.String276)
        vl.ValueListItems.Add(19, My.Resources.String277)
        vl.ValueListItems.Add(4, My.Resources.String278)
        vl.ValueListItems.Add(5, My.Resources.String279)
        vl.ValueListItems.Add(21, My.Resources.String280)
        vl.ValueListItems.Add(23, My.Resources.String281)
        vl.ValueListItems.Add(18, My.Resources.String282)
        vl.ValueListItems.Add(17, My.Resources.String283)
        vl.ValueListItems.Add(12, My.Resources.String284)
        vl.ValueListItems.Add(22, My.Resources.String285)
        vl.ValueListItems.Add(1, My.Resources.String286)
        vl.ValueListItems.Add(6, My.Resources.String287)
        vl.ValueListItems.Add(15, My.Resources.String288)
        vl.ValueListItems.Add(7, My.Resources.String289)
        vl.ValueListItems.Add(13, My.Resources.String290)
        vl.ValueListItems.Add(8, My.Resources.String291)
        vl.ValueListItems.Add(14, My.Resources.String292)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspInsertHand once with values 1 to 7, added out of numeric order, plus the -100
    ''' entry.
    ''' </summary>
    Friend Shared Sub SetEspInsertHandValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
        ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspInsertHand") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspInsertHand")
        vl.ValueListItems.Add(4, My.Resources.String293)
        vl.ValueListItems.Add(3, My.Resources.String294)
        vl.ValueListItems.Add(6, My.Resources.String295)
        vl.ValueListItems.Add(5, My.Resources.String296)
        vl.ValueListItems.Add(2, My.Resources.String297)
        vl.ValueListItems.Add(7, My.Resources.String298)
        vl.ValueListItems.Add(1, My.Resources.String299)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspHolderType once. Apart from 13, its values are the same numbers as the first
    ''' half of the insert type list, but each list has its own labels.
    ''' </summary>
    Friend Shared Sub SetEspHolderTypeValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
        ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspHolderType") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspHolderType")
        vl.ValueListItems.Add(0, My.Resources.String300)
        vl.ValueListItems.Add(2, My.Resources.String301)
        vl.ValueListItems.Add(9, My.Resources.String302)
        vl.ValueListItems.Add(13, My.Resources.String303)
        vl.ValueListItems.Add(8, My.Resources.String304)
        vl.ValueListItems.Add(1, My.Resources.String305)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLEspHolderHand once with values 1 to 7 in numeric order. The insert hand list uses
    ''' the same numbers in a different order, and each list has its own resource strings.
    ''' </summary>
    Friend Shared Sub SetEspHolderHandValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
        ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLEspHolderHand") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLEspHolderHand")
        vl.ValueListItems.Add(1, My.Resources.String306)
        vl.ValueListItems.Add(2, My.Resources.String307)
        vl.ValueListItems.Add(3, My.Resources.String308)
        vl.ValueListItems.Add(4, My.Resources.String309)
        vl.ValueListItems.Add(5, My.Resources.String310)
        vl.ValueListItems.Add(6, My.Resources.String311)
        vl.ValueListItems.Add(7, My.Resources.String312)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' The list name begins with a lower-case "esp" here. The same string is used for the Exists
    ''' check and for the Add, so repeat calls still return early.
    ''' </summary>
    Friend Shared Sub SetEspHolderBoringBarTypesValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLespHolderBoringBarTypes") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLespHolderBoringBarTypes")
        vl.ValueListItems.Add(0, My.Resources.String313)
        vl.ValueListItems.Add(1, My.Resources.String314)
        vl.ValueListItems.Add(2, My.Resources.String315)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Builds VLespHolderClearanceAngles once with values 0 to 8 in numeric order, plus the -100
    ''' entry.
    ''' </summary>
    Friend Shared Sub SetEspHolderClearanceAnglesValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLespHolderClearanceAngles") = True Then
            Exit Sub
        End If

        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLespHolderClearanceAngles")
        vl.ValueListItems.Add(0, My.Resources.String316)
        vl.ValueListItems.Add(1, My.Resources.String317)
        vl.ValueListItems.Add(2, My.Resources.String318)
        vl.ValueListItems.Add(3, My.Resources.String319)
        vl.ValueListItems.Add(4, My.Resources.String320)
        vl.ValueListItems.Add(5, My.Resources.String321)
        vl.ValueListItems.Add(6, My.Resources.String322)
        vl.ValueListItems.Add(7, My.Resources.String323)
        vl.ValueListItems.Add(8, My.Resources.String324)
        vl.ValueListItems.Add(-100, My.Resources.String214)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Holds two entries taken from the espUnit enumeration imported from DataBaseConstants, and
    ''' has no -100 entry.
    ''' </summary>
    Friend Shared Sub SetUnitValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        If Grid.DisplayLayout.ValueLists.Exists("VLUnit") = True Then
            Exit Sub
        End If
        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLUnit")
        vl.ValueListItems.Add(espUnit.espInch, My.Resources.String73)
        vl.ValueListItems.Add(espUnit.espMetric, My.Resources.String74)
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Fills VLCategory from a TechnologyCategories collection, with one item per category, using
    ''' CategoryID as the value and Category as the text. The collection is created on every call,
    ''' before the check, but it is read only when the list is new. If VLCategory already exists,
    ''' the column passed in is not touched.
    ''' </summary>
    Friend Shared Sub SetTechCategoryValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn

        Dim technologyCategories As New BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyCategories(True)
        If Not Grid.DisplayLayout.ValueLists.Exists("VLCategory") = True Then
            Dim vl As Infragistics.Win.ValueList
            vl = Grid.DisplayLayout.ValueLists.Add("VLCategory")

            Dim tc As BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyCategory
            For Each tc In technologyCategories
                vl.ValueListItems.Add(tc.CategoryID, tc.Category)
            Next

            gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
            gridColumn.ValueList = vl
            gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
            gridColumn.AutoEdit = False
        End If
    End Sub

    ''' <summary>
    ''' Unlike the fixed lists, this one is rebuilt on every call. Any VLCuttingCycleList or
    ''' VLCuttingCycle list is removed, a new VLCuttingCycle is filled from espCuttingCycles once
    ''' Fill has run, and the column is rebound. Calling it again therefore shows the cycles that
    ''' Fill returns at that moment.
    ''' </summary>
    Friend Shared Sub SetCuttingCycleValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLCuttingCycleList") = True Then
            Grid.DisplayLayout.ValueLists.Remove("VLCuttingCycleList")
        End If
        If Grid.DisplayLayout.ValueLists.Exists("VLCuttingCycle") = True Then
            Grid.DisplayLayout.ValueLists.Remove("VLCuttingCycle")
        End If
        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLCuttingCycle")
        Dim cycles As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycles
        cycles = New BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycles
        cycles.Fill()

        Dim cycle As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycle
        For Each cycle In cycles
            vl.ValueListItems.Add(cycle.Id, cycle.Name)
        Next
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        ' The column is detached from the list removed above before it is given the new one.
        gridColumn.ValueList = Nothing
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
    End Sub

    ''' <summary>
    ''' Rebuilds VLApplicationList on each call from the tblApplication table, loaded through a new
    ''' dsSecurity data set, with each row's Id as the value and its Name as the text. Any existing
    ''' list of that name is removed first, so repeat calls reflect the current table.
    ''' </summary>
    Friend Shared Sub SetApplicationValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLApplicationList") = True Then
            Grid.DisplayLayout.ValueLists.Remove("VLApplicationList")
        End If
        If Grid.DisplayLayout.ValueLists.Exists("VLApplicationList") = True Then
            Grid.DisplayLayout.ValueLists.Remove("VLApplicationList")
        End If
        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLApplicationList")
        Dim ds As Security.dsSecurity
        ds = New Security.dsSecurity()
        ds.tblApplicationsDataAdapter.Fill(ds.tblApplication)
        Dim r As Security.dsSecurity.tblApplicationRow
        For Each r In ds.tblApplication.Rows
            vl.ValueListItems.Add(r.Id, r.Name)
        Next
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = Nothing
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Follows the same rebuild pattern as the application list, under the name VLPermissionList.
    ''' It is filled from tblDatabaseRights through tblRightsDataAdapter, with each row's Id as the
    ''' value and its Name as the text.
    ''' </summary>
    Friend Shared Sub SetPermissionValueList(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal ColumnKey As String)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        If Grid.DisplayLayout.ValueLists.Exists("VLPermissionList") = True Then
            Grid.DisplayLayout.ValueLists.Remove("VLPermissionList")
        End If
        If Grid.DisplayLayout.ValueLists.Exists("VLPermissionList") = True Then
            Grid.DisplayLayout.ValueLists.Remove("VLPermissionList")
        End If
        Dim vl As Infragistics.Win.ValueList
        vl = Grid.DisplayLayout.ValueLists.Add("VLPermissionList")
        Dim ds As Security.dsSecurity
        ds = New Security.dsSecurity()
        ds.tblRightsDataAdapter.Fill(ds.tblDatabaseRights)
        Dim r As Security.dsSecurity.tblDatabaseRightsRow
        For Each r In ds.tblDatabaseRights.Rows
            vl.ValueListItems.Add(r.Id, r.Name)
        Next
        gridColumn = Grid.DisplayLayout.Bands(Band).Columns(ColumnKey)
        gridColumn.ValueList = Nothing
        gridColumn.ValueList = vl
        gridColumn.Style = Infragistics.Win.UltraWinGrid.ColumnStyle.DropDownValidate
        gridColumn.AutoEdit = False
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Activates and selects the top-level row at index. Any exception, such as an index past the
    ''' last row or an empty grid, is caught and ignored, so the call then does nothing. Setting
    ''' Selected does not clear other selected rows.
    ''' </summary>
    Friend Shared Sub SelectRow(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
                                    ByVal index As Integer)
        Try
            Grid.DisplayLayout.Rows(index).Activate()
            Grid.DisplayLayout.Rows(index).Selected = True
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Adds the active top-level row to the selection without clearing rows already selected. With
    ''' no active row, nothing changes.
    ''' </summary>
    Friend Shared Sub SelectActiveRow(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim gridRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        Dim gridRows = Grid.Rows.GetEnumerator()
        Do While gridRows.MoveNext
            gridRow = gridRows.Current
            If gridRow.Activated Then
                gridRow.Selected = True
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Calls RefreshSortPosition on every top-level row whose key cell equals value, which moves
    ''' each of those rows to its place under the band's current sort. With no matching rows it
    ''' returns at once.
    ''' </summary>
    Friend Shared Sub RefreshSortPositions(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, ByVal Band As Integer, _
            ByVal key As String, ByVal value As Object)
        Dim rows As New List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        rows = FindRows(Grid, Band, key, value)
        If rows.Count = 0 Then Exit Sub
        For Each row In rows
            row.RefreshSortPosition()
        Next
    End Sub

    ''' <summary>
    ''' Shows a print dialog owned by the grid and bound to a new PrintDocument, so the printer and
    ''' settings the user picks reach grid.Print through printDlg.Document. If the user cancels,
    ''' nothing is printed.
    ''' </summary>
    Friend Shared Sub PrintGrid(ByVal grid As Infragistics.Win.UltraWinGrid.UltraGrid)
        Dim printDocument As New System.Drawing.Printing.PrintDocument
        Dim printDlg As New PrintDialog()
        printDlg.Document = printDocument
        If printDlg.ShowDialog(grid) = Windows.Forms.DialogResult.OK Then
            grid.Print(Nothing, printDlg.Document)
        End If
    End Sub

    ''' <summary>
    ''' Auto-sizes each visible column of the band to its content. Hidden columns keep their current
    ''' width.
    ''' </summary>
    Friend Shared Sub BestFitAllColumns(ByVal Band As Infragistics.Win.UltraWinGrid.UltraGridBand)
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim gridColumns = Band.Columns.GetEnumerator()
        Do While gridColumns.MoveNext
            gridColumn = gridColumns.Current
            If gridColumn.Hidden = False Then
                gridColumn.PerformAutoResize()
            End If
        Loop
    End Sub

    ''' <summary>
    ''' Counts the columns whose Hidden is False and ignores ExcludeFromColumnChooser. It can
    ''' therefore differ from the number of columns ExportGrid writes.
    ''' </summary>
    Friend Shared Function VisibleColumnCount(ByVal Band As Infragistics.Win.UltraWinGrid.UltraGridBand) As Integer
        Dim gridColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        Dim columnCount As Integer = 0
        Dim gridColumns = Band.Columns.GetEnumerator()
        Do While gridColumns.MoveNext
            gridColumn = gridColumns.Current
            If gridColumn.Hidden = False Then
                columnCount = columnCount + 1
            End If
        Loop
        Return columnCount
    End Function

    ''' <summary>
    ''' Replaces the selection with every top-level row whose key cell equals value, and activates
    ''' the first match in row order. If nothing matches, the current selection and active row stay
    ''' as they were.
    ''' </summary>
    Friend Shared Sub SelectRows(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal key As String, ByVal value As Object)
        Dim rows As New List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        rows = FindRows(Grid, Band, key, value)
        If rows.Count = 0 Then Exit Sub
        Grid.Selected.Rows.Clear()
        For Each row In rows
            row.Selected = True
        Next
        rows(0).Activate()
    End Sub

    ''' <summary>
    ''' Returns the top-level rows, in row order, whose cell in column key of the given band equals
    ''' value. An unknown band or key throws inside the Try, which leaves column as Nothing, so the
    ''' result is an empty list rather than an error.
    ''' </summary>
    Friend Shared Function FindRows(ByVal Grid As Infragistics.Win.UltraWinGrid.UltraGrid, _
            ByVal Band As Integer, ByVal key As String, ByVal value As Object) As List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim column As Infragistics.Win.UltraWinGrid.UltraGridColumn = Nothing
        Dim rows As New List(Of Infragistics.Win.UltraWinGrid.UltraGridRow)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow

        Try
            column = Grid.DisplayLayout.Bands(Band).Columns(key)
        Catch ex As Exception
        End Try
        If Not column Is Nothing Then
            Dim gridRows = Grid.DisplayLayout.Rows.GetEnumerator
            Do While gridRows.MoveNext
                row = gridRows.Current
                ' The test calls value.Equals on the cell value, so the types must match: an
                ' Integer 5 does not equal a cell holding a Long 5, and a DBNull cell matches only
                ' DBNull. value must not be Nothing, because Equals is called on it. Rows are
                ' always read from the top-level collection, whatever Band is.
                If value.Equals(row.GetCellValue(column)) Then
                    rows.Add(row)
                End If
            Loop
        End If
        Return rows
    End Function
End Class
