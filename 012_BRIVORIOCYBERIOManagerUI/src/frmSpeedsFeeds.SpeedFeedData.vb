' Implements the speeds-and-feeds editing part of the form: permission-checked add, edit and
' delete for cutter materials and speed/feed rows, clipboard copy and paste of selected rows, and
' the reloads that follow a change of selection. Five selections read through the *_GetCurrent
' helpers (standard, material condition, material class, operation and cutter material) act as the
' filter for the materials list and the data grid, and SpeedFeedData_Populate rebuilds both from
' them. The PositionChanged handlers call that rebuild whenever a selection moves. While the
' standard changes, the m_InStandardChange flag makes the other handlers return early, so the grid
' is reloaded once and not once per list. Edits go through SpeedsFeedsUI dialogs and are kept only
' when the dialog returns True, after which SaveChanges is called.
Partial Friend Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

    Private Sub CutterMaterials_Edit()
        ' Requires Update permission. EditCutterMaterial changes the current cutter material in
        ' place, so nothing is added to a list, and SaveChanges runs only when the dialog reports
        ' True.
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial
        Dim xRes As Boolean

        Dim xSpeedFeedInput As New SpeedsFeedsUI
        xCutterMaterial = CutterMaterials_GetCurrent()

        If xCutterMaterial Is Nothing Then Exit Sub

        ' The form is passed as the dialog owner.
        xRes = xSpeedFeedInput.EditCutterMaterial(xCutterMaterial, Me)

        If xRes Then
            'save changes
            SaveChanges()
        End If
    End Sub

    Private Sub CutterMaterials_Delete()
        'check permission
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Delete) Then Exit Sub

        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()
        Dim xRes As DialogResult

        ' Returns quietly when the cutter material list has no current item.
        If xCutterMaterial Is Nothing Then Exit Sub

        ' The confirmation text includes the cutter material's name, built from resource strings.
        xRes = MessageBox.Show(My.Resources.String67 & ControlChars.CrLf & ControlChars.CrLf & _
                                xCutterMaterial.Name & My.Resources.String121 & ControlChars.CrLf & ControlChars.CrLf & My.Resources.String5, _
                                UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If xRes = DialogResult.Yes Then
            'remove from currency manager list
            m_CutterMaterials.Remove(xCutterMaterial)
            'save changes
            SaveChanges()

            SpeedFeedData_Populate()
        End If
    End Sub

    ''' <summary>
    ''' Requires Insert permission and a current standard. The new cutter material gets a fresh
    ''' Guid, a default name from resources and the standard's Id before the dialog opens.
    ''' </summary>
    Private Sub CutterMaterials_AddNew()
        'check permission
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then Exit Sub

        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial
        Dim xRes As Boolean
        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xSpeedFeedInput As SpeedsFeedsUI

        If xStandard Is Nothing Then Exit Sub

        xSpeedFeedInput = New SpeedsFeedsUI
        xCutterMaterial = New KBMDAL.Collections.SpeedsFeeds.CutterMaterial(Guid.NewGuid(), My.Resources.String465, xStandard.Id)
        xRes = xSpeedFeedInput.AddCutterMaterial(xCutterMaterial, Me)

        If xRes Then
            ' The item joins the list only after the dialog returns True, so a cancelled dialog
            ' leaves the list unchanged.
            m_CutterMaterials.Add(xCutterMaterial)
            'save changes
            SaveChanges()

            'set position to new added item
            Dim xIndex As Integer = 0
            ' Walks the currency manager's list and compares Ids to find the new item's index.
            ' Setting Position there moves the selection to the added cutter material, and the
            ' loop exits at the first match.
            While xIndex <= m_CMCutterMaterials.List.Count
                If CType(m_CMCutterMaterials.List.Item(xIndex), KBMDAL.Collections.SpeedsFeeds.CutterMaterial).Id.Equals(xCutterMaterial.Id) Then
                    m_CMCutterMaterials.Position = xIndex
                    Exit Sub
                End If
                xIndex = xIndex + 1
            End While
        End If
    End Sub

    ''' <summary>
    ''' Copies the selected grid rows to the clipboard. The delegate runs on the thread that owns
    ''' the form, and Invoke waits for it, so EndProcessing only runs after the clipboard has
    ''' been written.
    ''' </summary>
    Private Sub SpeedFeedData_Copy()
        ' A temporary file name is built here and kept in m_ExportFileName for other code to read.
        m_ExportFileName = Utilities.GetTempPath_FileName("SpeedFeedData", "xml", False)

        BeginProcessing()

        Dim xAsync As IAsyncResult = Nothing
        Me.Invoke(New MethodInvoker(AddressOf SpeedFeedData_Copy_Thread))

        EndProcessing()
    End Sub
    Private Sub SpeedFeedData_Copy_Thread()
        ' Returns with the clipboard untouched when the grid's data collection is empty.
        If m_SpeedFeedDatas.Count = 0 Then Exit Sub

        Dim xDataObject As IDataObject = Nothing
        Dim xDataTable As New KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable
        Dim x_SpeedFeedDatas = New KBMDAL.Collections.SpeedsFeeds.SpeedFeedDatas

        Dim xSpeedFeedData As KBMDAL.Collections.SpeedsFeeds.SpeedFeedData
        Dim xRow As Infragistics.Win.UltraWinGrid.UltraGridRow

        Dim xDataRow As KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataRow

        ' Only the grid's selected rows are copied, each read through its ListObject.
        For Each xRow In m_SpeedFeedGrid.Selected.Rows
            xSpeedFeedData = CType(xRow.ListObject, KBMDAL.Collections.SpeedsFeeds.SpeedFeedData)
            'add obj to collection
            'to keep connection the following xDataRows will keep their id values
            x_SpeedFeedDatas.Add(xSpeedFeedData)
            'fill row with values
            xDataRow = xDataTable.NewtblSpeedFeedDataRow
            With xDataRow

                ' Tool diameters are stored in the CutDepth columns, and cut depths in the
                ' CutDepthRadial columns. SpeedFeedData_Paste_Thread reads them back the same
                ' crossed way, so each value returns to the property it came from.
                .CutDepthInch = xSpeedFeedData.ToolDiameterInch
                .CutDepthMetric = xSpeedFeedData.ToolDiameterMetric
                .CutDepthRadialInch = xSpeedFeedData.CutDepthInch
                .CutDepthRadialMetric = xSpeedFeedData.CutDepthMetric
                .CutterMaterialId = xSpeedFeedData.CutterMaterialId
                .Feed = xSpeedFeedData.Feed
                .FeedMetric = xSpeedFeedData.FeedMetric
                ' The original Id is copied, but paste ignores it and gives every row a new Guid.
                .Id = xSpeedFeedData.Id
                ' A Nothing note is stored as an empty string.
                .Note = IIf(xSpeedFeedData.Note Is Nothing, "", xSpeedFeedData.Note)
                .OperationId = xSpeedFeedData.OperationId
                .PartMaterialGroupId = xSpeedFeedData.PartMaterialGroupId
                .Speed = xSpeedFeedData.Speed
                .SpeedMetric = xSpeedFeedData.SpeedMetric
                .Standard = xSpeedFeedData.StandardId
                .UnitPower = xSpeedFeedData.UnitPower


            End With

            'add row to datatable
            xDataTable.Rows.Add(xDataRow)
        Next


        xDataObject = New DataObject()

        ' The table's type name is the clipboard format. SpeedFeedData_CanPaste and
        ' SpeedFeedData_Paste_Thread look it up under the same string.
        xDataObject.SetData(GetType(KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable).ToString(), True, xDataTable)
        ' Passing False means the data is not kept on the clipboard after the application exits.
        System.Windows.Forms.Clipboard.SetDataObject(xDataObject, False)
    End Sub

    ''' <summary>
    ''' Returns True only when all five selections exist and the clipboard holds a table of this
    ''' type with at least one row. Any missing selection, another clipboard format or an empty
    ''' table gives False.
    ''' </summary>
    Private Function SpeedFeedData_CanPaste() As Boolean
        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xMaterialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim xMaterialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim xOperation As KBMDAL.Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()

        If xStandard Is Nothing Then Return False
        If xMaterialCondition Is Nothing Then Return False
        If xMaterialClass Is Nothing Then Return False
        If xOperation Is Nothing Then Return False
        If xCutterMaterial Is Nothing Then Return False

        Dim xDataObject As IDataObject = Windows.Forms.Clipboard.GetDataObject()

        'check if clipboard contains spped feed data
        If xDataObject.GetDataPresent(GetType(KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable).ToString()) Then

            Dim xDataTable As KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable = _
                CType(xDataObject.GetData(GetType(KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable).ToString(), True), _
                KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable)

            If Not xDataTable Is Nothing Then
                'check if there are any row present inside data table
                Return xDataTable.Rows.Count > 0

            End If


        End If

        Return False
    End Function

    ''' <summary>
    ''' Requires Insert permission. The paste itself runs through Invoke on the form's own thread,
    ''' between BeginProcessing and EndProcessing.
    ''' </summary>
    Private Sub SpeedFeedData_Paste()
        'check permission
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then Exit Sub

        BeginProcessing()

        Dim xAsync As IAsyncResult = Nothing
        Me.Invoke(New MethodInvoker(AddressOf SpeedFeedData_Paste_Thread))

        EndProcessing()

    End Sub
    ''' <summary>
    ''' Pasted rows take their standard, operation and cutter material from the current selections,
    ''' not from the copied data. Material class and condition are still required, although no field
    ''' here is set from them.
    ''' </summary>
    Private Sub SpeedFeedData_Paste_Thread()
        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xMaterialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim xMaterialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim xOperation As KBMDAL.Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()

        If xStandard Is Nothing Then Exit Sub
        If xMaterialCondition Is Nothing Then Exit Sub
        If xMaterialClass Is Nothing Then Exit Sub
        If xOperation Is Nothing Then Exit Sub
        If xCutterMaterial Is Nothing Then Exit Sub


        Dim xDataObject As IDataObject = Windows.Forms.Clipboard.GetDataObject()

        'check if clipboard contains spped feed data
        If xDataObject.GetDataPresent(GetType(KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable).ToString()) Then

            Dim xDataTable As KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable = _
                CType(xDataObject.GetData(GetType(KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable).ToString(), True), _
                KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataDataTable)

            If Not xDataTable Is Nothing Then
                Dim xDataRow As KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataRow
                Dim xSpeedFeedData As KBMDAL.Collections.SpeedsFeeds.SpeedFeedData
                'do not save changes every time a row is added to collection, batch mode is faster

                For Each xDataRow In xDataTable.Rows
                    ' Each row becomes a new object with a new Guid, so pasting the same clipboard
                    ' twice adds two sets of rows.
                    xSpeedFeedData = New KBMDAL.Collections.SpeedsFeeds.SpeedFeedData
                    With xSpeedFeedData
                        .CutDepthInch = xDataRow.CutDepthRadialInch
                        .CutDepthMetric = xDataRow.CutDepthRadialMetric
                        ' Reverses the crossed column mapping used in SpeedFeedData_Copy_Thread.
                        .ToolDiameterInch = xDataRow.CutDepthInch
                        .ToolDiameterMetric = xDataRow.CutDepthMetric

                        .CutterMaterialId = xCutterMaterial.Id
                        .Feed = xDataRow.Feed
                        .FeedMetric = xDataRow.FeedMetric
                        .Id = Guid.NewGuid()
                        .Note = xDataRow.Note
                        .OperationId = xOperation.Id
                        ' The part material group link is cleared for every pasted row.
                        .PartMaterialGroupId = Nothing
                        .Speed = xDataRow.Speed
                        .SpeedMetric = xDataRow.SpeedMetric
                        .StandardId = xStandard.Id
                        .UnitPower = xDataRow.UnitPower

                    End With

                    m_SpeedFeedDatas.Add(xSpeedFeedData)
                Next

            End If
        End If

        ' One save runs after the whole loop. It also runs when the clipboard held no matching
        ' table.
        m_SpeedFeedDatas.SaveChanges()

    End Sub

    ''' <summary>
    ''' Position is -1 when the bound list is empty, and then Nothing is returned.
    ''' </summary>
    Private Function SpeedFeedData_GetCurrent() As KBMDAL.Collections.SpeedsFeeds.SpeedFeedData
        If m_CMSpeedFeedDatas.Position > -1 Then
            If Not m_CMSpeedFeedDatas.Current Is Nothing Then
                Return CType(m_CMSpeedFeedDatas.Current, KBMDAL.Collections.SpeedsFeeds.SpeedFeedData)
            End If
        End If
        Return Nothing
    End Function

    ''' <summary>
    ''' Both lists are cleared first, so an early exit leaves them empty rather than showing rows
    ''' from the previous selection.
    ''' </summary>
    Private Sub SpeedFeedData_Populate()
        'clear listbox materials
        ListBoxMaterials.BeginUpdate()
        m_Materials.Clear()
        ListBoxMaterials.EndUpdate()

        'clear speedfeeddata grid
        m_SpeedFeedGrid.BeginUpdate()
        m_SpeedFeedDatas.Clear()
        m_SpeedFeedGrid.EndUpdate()


        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xMaterialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim xMaterialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim xOperation As KBMDAL.Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()

        ' Lets pending messages run, so the cleared controls can repaint before the database fill.
        Application.DoEvents()

        If xStandard Is Nothing Then Exit Sub
        If xMaterialCondition Is Nothing Then Exit Sub
        If xMaterialClass Is Nothing Then Exit Sub

        ' Materials need only standard, class and condition. The grid below also needs an
        ' operation and a cutter material.
        m_Materials.FillbyMaterialClass_MaterialCondition_Standard(xMaterialClass.Id, xMaterialCondition.Id, xStandard.Id)

        If xOperation Is Nothing Then Exit Sub
        If xCutterMaterial Is Nothing Then Exit Sub

        m_SpeedFeedGrid.BeginUpdate()

        m_SpeedFeedDatas.FillByClass_Condition_Operation_ToolMaterial_Standard(xMaterialClass.Id, xMaterialCondition.Id, xOperation.Id, xCutterMaterial.Id, xStandard.Id)

        ' Column widths are refitted to the new contents while updates are still suspended.
        GridUtilities.BestFitAllColumns(m_SpeedFeedGrid.DisplayLayout.Bands(0))

        m_SpeedFeedGrid.EndUpdate()
    End Sub

    ''' <summary>
    ''' While a grid cell is being edited, Delete sets that cell's value to 0 and leaves the rows
    ''' alone. Otherwise it needs Delete permission and a confirmation that shows the number of
    ''' selected rows.
    ''' </summary>
    Private Sub SpeedFeedData_Delete()
        If GridInEditMode() Then
            Dim xCell As Infragistics.Win.UltraWinGrid.UltraGridCell = GetEditCell()
            If Not xCell Is Nothing Then
                xCell.Value = 0
            End If
        Else
            'check permission
            If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Delete) Then Exit Sub

            If MessageBox.Show(My.Resources.String67 & " " & m_SpeedFeedGrid.Selected.Rows.Count & " " & My.Resources.String466 & ControlChars.CrLf & ControlChars.CrLf & My.Resources.String5, _
                                               UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = DialogResult.Yes Then
                ' False turns off the grid's own prompt, since the message box above has already
                ' asked.
                m_SpeedFeedGrid.DeleteSelectedRows(False)
                'save changes
                SaveChanges()

            End If

        End If
    End Sub

    ''' <summary>
    ''' Returns the cell of the active row that is in edit mode, checking band 0 columns in order.
    ''' It returns Nothing when inline editing is off, when there is no active row or when no cell
    ''' is editing.
    ''' </summary>
    Private Function GetEditCell() As Infragistics.Win.UltraWinGrid.UltraGridCell
        If Not m_CYBERIOSettings.AllowInlineEditing Then Return Nothing
        If m_SpeedFeedGrid.ActiveRow Is Nothing Then Return Nothing

        Dim xColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        For Each xColumn In m_SpeedFeedGrid.DisplayLayout.Bands(0).Columns
            If m_SpeedFeedGrid.ActiveRow.Cells(xColumn.Key).IsInEditMode() Then
                Return m_SpeedFeedGrid.ActiveRow.Cells(xColumn.Key)
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Uses the same checks and scan as GetEditCell but returns only whether such a cell exists.
    ''' SpeedFeedData_Delete and SpeedFeedData_SelectAll call it before GetEditCell.
    ''' </summary>
    Private Function GridInEditMode() As Boolean
        If Not m_CYBERIOSettings.AllowInlineEditing Then Return False
        If m_SpeedFeedGrid.ActiveRow Is Nothing Then Return False

        Dim xColumn As Infragistics.Win.UltraWinGrid.UltraGridColumn
        For Each xColumn In m_SpeedFeedGrid.DisplayLayout.Bands(0).Columns
            If m_SpeedFeedGrid.ActiveRow.Cells(xColumn.Key).IsInEditMode() Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' In edit mode, select-all applies to the text of the editing cell. Otherwise it applies to
    ''' all rows of CustomUltraGrid1.
    ''' </summary>
    Private Sub SpeedFeedData_SelectAll()
        If GridInEditMode() Then
            'userControl in edit mode
            'return related Cell
            Dim xCell As Infragistics.Win.UltraWinGrid.UltraGridCell = GetEditCell()
            If Not xCell Is Nothing Then
                'select all text
                xCell.SelectAll()
            End If
        Else
            'userControl not in edit mode

            CustomUltraGrid1.SelectAll()
        End If
    End Sub

    Private Sub SpeedFeedData_InvertSelection()
        Me.CustomUltraGrid1.InvertSelection()
    End Sub

    Private Sub SpeedFeedData_ShowGraph()
        Dim xInput As New SpeedsFeedsUI
        ' The calculation style Id is converted to Integer, and the whole loaded collection is
        ' passed, not just the selected rows.
        xInput.ShowGraph(CInt(m_CurrentCalcStyle.Id), m_SpeedFeedDatas, Unit, Me)
    End Sub

    ''' <summary>
    ''' Requires Update permission and a current row. EditSpeedFeedData edits that object in place
    ''' using the current calculation style and unit.
    ''' </summary>
    Private Sub SpeedFeedData_Edit()
        'check permission
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim xSpeedFeedData As KBMDAL.Collections.SpeedsFeeds.SpeedFeedData
        Dim xRes As Boolean

        xSpeedFeedData = SpeedFeedData_GetCurrent()
        If xSpeedFeedData Is Nothing Then Exit Sub

        Dim xSpeedFeedInput As New SpeedsFeedsUI
        xRes = xSpeedFeedInput.EditSpeedFeedData(CInt(m_CurrentCalcStyle.Id), Unit, xSpeedFeedData, Me)

        If xRes Then
            'save changes
            SaveChanges()
        End If

    End Sub

    ''' <summary>
    ''' Requires Insert permission and all five selections. The new row is prefilled from the values
    ''' stored in m_CYBERIOSettings.
    ''' </summary>
    Private Sub SpeedFeedData_AddNew()
        'check permission
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Insert) Then Exit Sub

        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xMaterialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim xMaterialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim xOperation As KBMDAL.Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim xCutterMaterial As KBMDAL.Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()
        Dim xRes As Boolean

        If xStandard Is Nothing Then Exit Sub
        If xMaterialCondition Is Nothing Then Exit Sub
        If xMaterialClass Is Nothing Then Exit Sub
        If xOperation Is Nothing Then Exit Sub
        If xCutterMaterial Is Nothing Then Exit Sub

        Dim xSpeedFeedData As New KBMDAL.Collections.SpeedsFeeds.SpeedFeedData

        With xSpeedFeedData
            .Id = Guid.NewGuid()
            .StandardId = xStandard.Id
            .OperationId = xOperation.Id
            .CutterMaterialId = xCutterMaterial.Id

            .SpeedMetric = m_CYBERIOSettings.SpeedMetric
            .Speed = m_CYBERIOSettings.SpeedInch
            .CutDepthInch = m_CYBERIOSettings.CutDepthInch
            .CutDepthMetric = m_CYBERIOSettings.CutDepthMetric
            .ToolDiameterInch = m_CYBERIOSettings.ToolDiameterInch
            .ToolDiameterMetric = m_CYBERIOSettings.ToolDiameterMetric
            .Feed = m_CYBERIOSettings.FeedInch
            .FeedMetric = m_CYBERIOSettings.FeedMetric
            .Note = m_CYBERIOSettings.Note


        End With

        'check current SpeedFeedSettings
        If m_CYBERIOSettings.AllowInlineEditing Then
            'add new entry directly to datasource
            m_SpeedFeedDatas.Add(xSpeedFeedData)

            'start edit mode
            m_SpeedFeedGrid.ActiveRow = m_SpeedFeedGrid.Rows(m_SpeedFeedGrid.Rows.Count - 1)
            ' Editing starts in the first visible column of the active scroll region.
            Dim xCol As Infragistics.Win.UltraWinGrid.UltraGridColumn = m_SpeedFeedGrid.DisplayLayout.Bands(0).GetFirstVisibleCol(m_SpeedFeedGrid.ActiveColScrollRegion, True)

            m_SpeedFeedGrid.ActiveRow.Cells(xCol.Key).Activate()
            m_SpeedFeedGrid.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode)

            m_SpeedFeedDatas.SaveChanges()


        Else
            'show input gui
            Dim xSpeedFeedInput As New SpeedsFeedsUI
            ' With inline editing off, the dialog decides: the row is added only when it returns
            ' True.
            xRes = xSpeedFeedInput.AddSpeedFeedData(CInt(m_CurrentCalcStyle.Id), Unit, xSpeedFeedData, Me)

            If xRes Then
                m_SpeedFeedDatas.Add(xSpeedFeedData)

                'save last entered values to settings
                With xSpeedFeedData
                    m_CYBERIOSettings.SpeedMetric = .SpeedMetric
                    m_CYBERIOSettings.SpeedInch = .Speed
                    m_CYBERIOSettings.CutDepthInch = .CutDepthInch
                    m_CYBERIOSettings.CutDepthMetric = .CutDepthMetric
                    m_CYBERIOSettings.ToolDiameterInch = .ToolDiameterInch
                    m_CYBERIOSettings.ToolDiameterMetric = .ToolDiameterMetric
                    m_CYBERIOSettings.FeedInch = .Feed
                    m_CYBERIOSettings.FeedMetric = .FeedMetric
                    m_CYBERIOSettings.Note = .Note
                End With


                'save changes
                SaveChanges()
            End If
        End If
    End Sub



    ''' <summary>
    ''' A new standard resets the material class filter, shown by the button, the menu item and the
    ''' label, because the class list is about to be reloaded.
    ''' </summary>
    Private Sub m_CMStandards_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMStandards.PositionChanged

        m_ClassesFiltered = False
        Me.ButtonMaterialFilter.Image = Me.ImageList1.Images(5)
        Me.MenuItemMaterialClassesFilterList.Text = My.Resources.String452
        Me.MenuItemMaterialClassesFilterList.Image = Me.ImageList1.Images(5)
        Me.LabelClassFilter.Text = ""

        ' Set before any list is cleared, so the other PositionChanged handlers skip their reloads
        ' until the flag is cleared below.
        m_InStandardChange = True
        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass

        ComboBoxPartMaterialClass.BeginUpdate()
        ComboBoxPartMaterialCondition.BeginUpdate()
        ComboBoxToolMaterial.BeginUpdate()
        ComboBoxOperationStyle.BeginUpdate()

        ' Every dependent list is emptied. If there is no current standard, they stay empty.
        m_MaterialClasses.Clear()
        m_MaterialConditions.Clear()
        m_Operations.Clear()
        m_CutterMaterials.Clear()
        m_SpeedFeedDatas.Clear()

        If Not xStandard Is Nothing Then
            m_MaterialClasses.FillByStandard(xStandard.Id)

            ' Conditions depend on both the class and the standard, so they are filled only when a
            ' class became current after the refill.
            xClass = MaterialClasses_GetCurrent()
            If Not xClass Is Nothing Then
                m_MaterialConditions.FillByClass_Standard(xClass.Id, xStandard.Id)
            End If

            m_Operations.FillByStandard(xStandard.Id)
            m_CutterMaterials.FillByStandard(xStandard.Id)

            ' The single grid reload for this change, made after all filter lists are refilled.
            SpeedFeedData_Populate()

        End If

        ComboBoxPartMaterialClass.EndUpdate()
        ComboBoxPartMaterialCondition.EndUpdate()
        ComboBoxToolMaterial.EndUpdate()
        ComboBoxOperationStyle.EndUpdate()
        ' Mono's combo loses its selection when its bound list gets a second item, while the list
        ' stays on its item: each combo shows its list's item again.
        ComboBoxPartMaterialClass.SelectedIndex = m_CMMaterialClasses.Position
        ComboBoxPartMaterialCondition.SelectedIndex = m_CMMaterialConditions.Position
        ComboBoxToolMaterial.SelectedIndex = m_CMCutterMaterials.Position
        ComboBoxOperationStyle.SelectedIndex = m_CMOperations.Position

        ' Cleared only after the combos are resynchronised, so setting SelectedIndex above cannot
        ' trigger per-list reloads.
        m_InStandardChange = False

        SetButtonStates()
    End Sub

    Private Sub m_CMMaterialConditions_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMMaterialConditions.PositionChanged
        ' Skipped while the standard handler is rebuilding the lists, because that handler reloads
        ' the grid itself.
        If m_InStandardChange Then Exit Sub

        SpeedFeedData_Populate()
        SetButtonStates()
    End Sub

    Private Sub m_CMOperations_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMOperations.PositionChanged
        If m_InStandardChange Then Exit Sub

        SpeedFeedData_Populate()
        SetButtonStates()
    End Sub

    Private Sub m_CMCutterMaterials_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMCutterMaterials.PositionChanged
        If m_InStandardChange Then Exit Sub

        SpeedFeedData_Populate()
        SetButtonStates()
    End Sub
    ''' <summary>
    ''' Reloads the condition list for the new class. There is no direct grid reload here: the grid
    ''' follows only if the refill moves m_CMMaterialConditions, whose own handler then repopulates.
    ''' </summary>
    Private Sub m_CMMaterialClasses_PositionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_CMMaterialClasses.PositionChanged
        If m_InStandardChange Then Exit Sub

        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        ' Without a standard, the class list is emptied.
        If xStandard Is Nothing Then m_MaterialClasses.Clear()


        Dim xClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        ' Without a class, the condition list is emptied.
        If xClass Is Nothing Then m_MaterialConditions.Clear()

        If Not xStandard Is Nothing AndAlso Not xClass Is Nothing Then

            'fill collection materialCondition
            ComboBoxPartMaterialCondition.BeginUpdate()
            m_MaterialConditions.FillByClass_Standard(xClass.Id, xStandard.Id)
            ComboBoxPartMaterialCondition.EndUpdate()
            ' Brings the combo back in line with the currency manager after the refill.
            ComboBoxPartMaterialCondition.SelectedIndex = m_CMMaterialConditions.Position
        End If

        SetButtonStates()

    End Sub


    ''' <summary>
    ''' When any of standard, condition or class is missing, every menu item is disabled.
    ''' </summary>
    Private Sub ContextMenuStripMaterials_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripMaterials.Opening
        Dim xStandard As KBMDAL.Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim xMaterialCondition As KBMDAL.Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim xMaterialClass As KBMDAL.Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()

        Dim xMaterial As KBMDAL.Collections.SpeedsFeeds.Material = Materials_GetCurrent()

        If xStandard Is Nothing Or xMaterialCondition Is Nothing Or xMaterialClass Is Nothing Then


            For Each xMenuItem As ToolStripItem In ContextMenuStripMaterials.Items
                xMenuItem.Enabled = False
            Next

        Else
            Me.MenuItemSpeedFeedAddnew.Enabled = True

            ' Edit and delete-relationship need a current material. The other items depend on how
            ' many items are selected in the list box.
            Me.MenuItemSpeedFeedEdit.Enabled = Not xMaterial Is Nothing
            Me.MenuItemMaterialDeleteRelationshipToMaterialGroup.Enabled = Not xMaterial Is Nothing
            Me.MenuItemMaterialEditMaterialGroupRelationShip.Enabled = Me.ListBoxMaterials.SelectedItems.Count > 0

            Me.MenuItemSpeedFeedDelete.Enabled = Me.ListBoxMaterials.SelectedItems.Count > 0
            Me.MenuItemSpeedFeedSelectAll.Enabled = Me.ListBoxMaterials.SelectedItems.Count > 0
            Me.MenuItemSpeedFeedInvertSelection.Enabled = Me.ListBoxMaterials.SelectedItems.Count > 0

        End If


    End Sub

End Class
