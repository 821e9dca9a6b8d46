' Shows a technology's cut parameters in an editable Infragistics grid, where a cell's Tag holds
' the integer CL code of the technology parameter it mirrors. SetValuesFromTech copies values,
' colours and lock state from m_Tech into tagged cells. Edits flow back through BeforeCellUpdate
' (numeric check) and AfterCellUpdate (writes the parameter between the handler's Before/After
' calls), or in bulk through SetTechValues. SetViewLevel hides rows beyond the level read from the
' strategy parameter and raises events so the parent can hide or show itself. Key and resize
' handlers keep keyboard navigation inside editable cells and spread the free width over the value
' columns.
Imports BRIVORIO.Brasalio
Imports ValvaFen
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports EspritConstants
Imports BRIVORIO.KBMDAL

Partial Class CutSettingsGrid : Inherits UltraGrid
    'private variables
    Dim m_Tech As Technology
    Dim m_StrategyParameter As Parameter
    ''' <summary>
    ''' When set, its value decides whether the strategy row is hidden in SetViewLevel; when
    ''' Nothing, that row follows the level alone.
    ''' </summary>
    Dim m_SuppressRoughParameter As Parameter
    Dim m_Techhandler As BaseTechHandler
    Dim m_parameters As List(Of Parameter)
    ''' <summary>
    ''' Kept as Integer; GetViewLevel and the other lookups use its ToString form as the item key
    ''' into the technology.
    ''' </summary>
    Dim m_SuppressRoughCLCode As Integer
    Dim m_StrategyCLCode As Integer
    ''' <summary>
    ''' While True, AfterCellUpdate returns at once, so cell changes made during that time are not
    ''' written back to the technology.
    ''' </summary>
    Dim m_InAddSetting As Boolean
    ''' <summary>
    ''' Caches the last parameter resolved from the active cell; ActiveParameter returns it again
    ''' when the current cell cannot be resolved.
    ''' </summary>
    Dim m_Activeparameter As Parameter = Nothing
    Dim m_SettingTable As DataTable
    ''' <summary>
    ''' True only while AfterCellUpdate is writing a cell's value into the technology.
    ''' </summary>
    Dim m_InAfterCellUpdate As Boolean = False

    ''' <summary>
    ''' Raised by GetViewLevel when the strategy value means no rows apply; SetParentVisible is
    ''' raised in every other case on those paths.
    ''' </summary>
    Friend Event SetParentHidden(ByVal sender As Object, ByVal e As System.EventArgs)
    Friend Event SetParentVisible(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' Raised at the end of SetViewLevel and once more when a resize has settled, through the
    ''' timer.
    ''' </summary>
    Friend Event LevelViewChanged(ByVal sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' For every Tab mapping, adds an Enter mapping that copies its action and its state and
    ''' modifier-key conditions, so Enter does whatever Tab would do in the same grid state.
    ''' </summary>
    Private Sub MakeEnterActLikeTab()
        Dim newMapping As GridKeyActionMapping
        For Each existingMapping As GridKeyActionMapping In KeyActionMappings
            If existingMapping.KeyCode = System.Windows.Forms.Keys.Tab Then
                newMapping = New Infragistics.Win.UltraWinGrid.GridKeyActionMapping(System.Windows.Forms.Keys.Enter, existingMapping.ActionCode, existingMapping.StateDisallowed, existingMapping.StateRequired, existingMapping.SpecialKeysDisallowed, existingMapping.SpecialKeysRequired)
                KeyActionMappings.Add(newMapping)
            End If
        Next
    End Sub

    Public ReadOnly Property SuppressRoughCLCode() As Integer
        Get
            Return m_SuppressRoughCLCode
        End Get
    End Property

    Public ReadOnly Property StrategyCLCode() As Integer
        Get
            Return m_StrategyCLCode
        End Get
    End Property
    'event functions, if parameter has been changed refresh values on grid
    Private Sub m_SuppressRoughParameter_OnUpdate(ByVal Flag As Integer)
        SetViewLevel()
    End Sub

    Private Sub m_ParameterStrategy_OnUpdate(ByVal Flag As Integer)
        SetViewLevel()
    End Sub
    ''' <summary>
    ''' A change to a displayed parameter reloads values, colours and lock state for all cells, not
    ''' just the one that changed.
    ''' </summary>
    Private Sub GridParameter_OnUpdate(ByVal Flag As Integer)
        SetValuesFromTech()
    End Sub

    ''' <summary>
    ''' Counts only top-level rows whose Hidden flag is off, so the result follows the last
    ''' SetViewLevel call.
    ''' </summary>
    Friend Function VisibleRows() As Integer
        Dim Count As Integer = 0
        For Each aRow As UltraGridRow In Rows
            If Not aRow.Hidden Then
                Count += 1
            End If
        Next
        Return Count
    End Function

    ''' <summary>
    ''' Horizontal band layout with single-cell selection only: rows and columns cannot be selected,
    ''' grouped, filtered, moved or deleted, while cell values stay editable.
    ''' </summary>
    Private Sub SetGridDefaults()
        'Show the band horizontally
        DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.Horizontal
        'Hide group by box
        DisplayLayout.GroupByBox.Hidden = True

        With DisplayLayout.Override
            .AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.Yes
            'Column moving
            .AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
            'Column Sizing
            .AllowColSizing = Infragistics.Win.UltraWinGrid.AllowColSizing.Free
            'Disallow Delete
            .AllowDelete = DefaultableBoolean.False

            'Disallow dragging column into the groupby area of the display
            .AllowGroupBy = DefaultableBoolean.False

            .AllowMultiCellOperations = Infragistics.Win.UltraWinGrid.AllowMultiCellOperation.None
            'Disallow moving cells in layout mode
            .AllowRowLayoutColMoving = Infragistics.Win.Layout.GridBagLayoutAllowMoving.None
            'Allow editing of client data.
            .AllowUpdate = DefaultableBoolean.True
            'Disallow Filtering
            .AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
            .SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.Single
            .SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.None
            .SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None

            .ActiveRowAppearance.Reset()
        End With
        DisplayLayout.Bands(0).CardView = False
    End Sub

    Friend Sub RefreshViewLevel()
        SetViewLevel()
    End Sub

    ''' <summary>
    ''' Shows rows 0 to GetViewLevel()+1 and hides the rest, then may override the strategy row from
    ''' the suppress-rough parameter. Example: for a type in the listed set with a strategy value of
    ''' 2, GetViewLevel gives 2, ViewLevel is 3 and rows 0 to 3 show. For a type outside any case,
    ''' the same value gives 1, ViewLevel 2, and rows 0 to 2 show.
    ''' </summary>
    Friend Sub SetViewLevel()
        Dim SetValues As Boolean
        Dim ViewLevel As Integer
        ViewLevel = GetViewLevel()
        ViewLevel = ViewLevel + 1
        Dim i As Integer
        Dim cutstrategyrowidx As Integer
        For i = 0 To Rows.Count - 1
            Dim aRow As UltraGridRow = Me.Rows(i)
            If i > ViewLevel Then
                aRow.Hidden = True
            Else
                aRow.Hidden = False
            End If
        Next
        ' The strategy row index is 0 by default and 1 for the listed technology types, matching
        ' the set GetViewLevel treats without the minus one.
        cutstrategyrowidx = 0
        SetValues = False
        Select Case CType(m_Tech, ITechnology).TechnologyType

            Case CType(323, espTechnologyType), CType(325, espTechnologyType), _
                CType(321, espTechnologyType), CType(383, espTechnologyType), _
                CType(588, espTechnologyType), CType(601, espTechnologyType), _
                CType(617, espTechnologyType), CType(376, espTechnologyType), _
                CType(378, espTechnologyType), CType(377, espTechnologyType), _
                CType(596, espTechnologyType), CType(609, espTechnologyType), _
                CType(625, espTechnologyType), CType(407, espTechnologyType), _
                CType(408, espTechnologyType), CType(406, espTechnologyType), _
                CType(589, espTechnologyType), CType(602, espTechnologyType), _
                CType(618, espTechnologyType)
                SetValues = True
                cutstrategyrowidx = 1
        End Select


        ' A non-zero suppress-rough value hides the strategy row and zero shows it, overriding the
        ' level-based hiding above. Without that parameter, only the listed types force row 1
        ' visible.
        If Not m_SuppressRoughParameter Is Nothing Then
            Dim SuppressRough As Boolean = True
            If CInt(CType(m_SuppressRoughParameter, IParameter).Value) = 0 Then
                SuppressRough = False
            Else
                SuppressRough = True
            End If
            ' Needs at least cutstrategyrowidx+1 rows in the grid.
            Me.Rows(cutstrategyrowidx).Hidden = SuppressRough
        ElseIf SetValues = True Then
            Me.Rows(cutstrategyrowidx).Hidden = False
        End If

        Me.ActiveRowScrollRegion.Scroll(CType(6, Infragistics.Win.UltraWinGrid.RowScrollAction))
        RaiseEvent LevelViewChanged(Me, New System.EventArgs)
        ResizeColumns()
    End Sub

    ''' <summary>
    ''' Column 0 keeps its width, and the rest of the control width is split evenly over the other
    ''' columns, with the last one absorbing rounding and a 2-pixel margin. Example: Width 400,
    ''' column 0 at 100 and 4 columns: (400-100)/3 = 100, so columns 1 and 2 get 100, accWidth
    ''' reaches 300, and column 3 gets 400-300-2 = 98.
    ''' </summary>
    Public Sub ResizeColumns()
        ' Skipped until the control has a window handle or a band exists, because layout and
        ' resize events can fire before the grid is bound.
        If Not IsHandleCreated Then Exit Sub
        If DisplayLayout.Bands.Count = 0 Then Exit Sub
        Dim ColWidth As Integer
        Dim accWidth As Integer

        ColWidth = Width - DisplayLayout.Bands(0).Columns(0).Width
        ' CInt rounds the Double quotient to the nearest integer, rounding halves to even, so
        ' columns can total slightly more or less than the space; the last column takes up that
        ' difference.
        ColWidth = CInt(ColWidth / (DisplayLayout.Bands(0).Columns.Count - 1))
        accWidth = DisplayLayout.Bands(0).Columns(0).Width

        For i As Integer = 1 To DisplayLayout.Bands(0).Columns.Count - 2
            DisplayLayout.Bands(0).Columns(i).Width = ColWidth
            accWidth += ColWidth
        Next
        DisplayLayout.Bands(0).Columns(DisplayLayout.Bands(0).Columns.Count - 1).Width = Width - accWidth - 2
    End Sub

    ''' <summary>
    ''' Turns the strategy parameter's value into the highest visible row index that SetViewLevel
    ''' adds one to. The listed types use the raw value and treat -1 as hidden. Types 574, 573 and
    ''' 581 subtract one and raise no parent event. All other types subtract one and treat -2 (a raw
    ''' -1) as hidden.
    ''' </summary>
    Private Function GetViewLevel() As Integer
        GetViewLevel = 0
        Select Case CType(m_Tech, ITechnology).TechnologyType
            Case CType(323, espTechnologyType), CType(325, espTechnologyType), _
                CType(321, espTechnologyType), CType(383, espTechnologyType), _
                CType(588, espTechnologyType), CType(601, espTechnologyType), _
                CType(617, espTechnologyType), CType(376, espTechnologyType), _
                CType(378, espTechnologyType), CType(377, espTechnologyType), _
                CType(596, espTechnologyType), CType(609, espTechnologyType), _
                CType(625, espTechnologyType), CType(407, espTechnologyType), _
                CType(408, espTechnologyType), CType(406, espTechnologyType), _
                CType(589, espTechnologyType), CType(602, espTechnologyType), _
                CType(618, espTechnologyType)


                ' The result is the raw value here, so these types show one more row than the
                ' default path for the same strategy value.
                GetViewLevel = CType(CType(CType(m_Tech, ITechnology).Item(m_StrategyCLCode.ToString), IParameter).Value, Integer)
                If GetViewLevel = -1 Then
                    RaiseEvent SetParentHidden(Me, Nothing)
                Else
                    RaiseEvent SetParentVisible(Me, Nothing)
                End If
                Exit Function
            Case CType(574, espTechnologyType), CType(573, espTechnologyType), CType(581, espTechnologyType)
                GetViewLevel = CType(CType(CType(m_Tech, ITechnology).Item(m_StrategyCLCode.ToString), IParameter).Value, Integer) - 1
                Exit Function
        End Select
        GetViewLevel = CType(CType(CType(m_Tech, ITechnology).Item(m_StrategyCLCode.ToString), IParameter).Value, Integer) - 1
        If GetViewLevel = -2 Then
            RaiseEvent SetParentHidden(Me, Nothing)
        Else
            RaiseEvent SetParentVisible(Me, Nothing)
        End If
    End Function

    ''' <summary>
    ''' Refreshes every tagged cell that is not Disabled and whose code exists in m_Tech. A
    ''' parameter value of 99999 makes the cell NoEdit and leaves its value and colours unchanged.
    ''' Any other value sets the colours and, in technology edit mode only, the displayed value.
    ''' </summary>
    Friend Sub SetValuesFromTech()
        Dim Row As UltraGridRow
        Dim Cell As UltraGridCell
        Dim x As Integer
        Dim CLCode As Integer
        Dim bIsLocked As Boolean
        For Each Row In Rows
            For x = 0 To DisplayLayout.Bands(0).Columns.Count - 1
                Cell = Row.Cells(x)
                If Cell.Activation <> Infragistics.Win.UltraWinGrid.Activation.Disabled Then
                    'check if it does have a clcode set

                    If Not Cell.Tag Is Nothing Then
                        CLCode = CType(Cell.Tag, Integer)
                        If CType(m_Tech, ITechnology).HasClCode(CLCode) Then
                            'check if value is set 
                            If CInt(CType(CType(m_Tech, ITechnology).Item(CLCode.ToString), IParameter).Value) <> 99999 Then
                                'set value only if it is a standard tech
                                If (m_Techhandler.TechEditType = EspritConstants.espTechEditType.espTechEditTechnology) Then
                                    'restrict the value display to 6 decimal points
                                    If Cell.Column.DataType.Equals(GetType(Double)) Then
                                        ' Doubles are rounded to 6 decimals and passed through
                                        ' Decimal before becoming text, so 0.12345678 shows as
                                        ' "0.123457" with the current culture's separator.
                                        Cell.Value = CStr(CDec(Math.Round(CDbl(CType(CType(m_Tech, ITechnology).Item(CLCode.ToString), IParameter).Value), 6)))
                                    Else
                                        Cell.Value = CType(m_Tech, ITechnology).Item(CLCode.ToString).Value
                                    End If
                                End If
                                ' Background and Foreground hold Win32 colour integers, which is
                                ' why FromWin32 is used rather than FromArgb.
                                Cell.Appearance.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(CType(m_Tech, ITechnology).Item(CLCode.ToString).Background))
                                Cell.Appearance.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(CType(m_Tech, ITechnology).Item(CLCode.ToString).Foreground))
                                bIsLocked = False
                                'check if parameter in RO mode
                                bIsLocked = CType(m_Tech, ITechnology).Item(CLCode.ToString).Locked
                                ' A locked parameter keeps whatever activation the cell already
                                ' had; only unlocked ones are switched to AllowEdit here.
                                If bIsLocked Then
                                    Continue For
                                End If
                                Cell.Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
                            Else
                                Cell.Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
                            End If
                        End If
                    End If
                End If
            Next

        Next
        ' Auto-sizes to visible rows first and then reapplies the even split, so only column 0
        ' keeps its auto-sized width.
        DisplayLayout.Bands(0).PerformAutoResizeColumns(False, Infragistics.Win.UltraWinGrid.PerformAutoSizeType.VisibleRows, True)
        ResizeColumns()
    End Sub

    ''' <summary>
    ''' Searches row by row, then column by column, and returns the first cell whose Tag equals the
    ''' code, or Nothing when no cell carries it.
    ''' </summary>
    Private Function GetCellFromCLCode(ByVal CLCode As Integer) As UltraGridCell
        Dim aRow As UltraGridRow
        Dim aCell As UltraGridCell
        Dim x As Integer
        Dim tmpCLCode As Integer
        For Each aRow In Rows
            For x = 0 To DisplayLayout.Bands(0).Columns.Count - 1
                aCell = aRow.Cells(x)
                If Not aCell.Tag Is Nothing Then
                    tmpCLCode = CType(aCell.Tag, Integer)
                    If tmpCLCode.Equals(CLCode) Then
                        Return aCell
                    End If
                End If
            Next
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Copies each tagged cell's current value into the matching parameter of the given technology,
    ''' skipping codes that technology lacks. Unlike AfterCellUpdate, it sets no source and calls no
    ''' handler hooks.
    ''' </summary>
    Friend Sub SetTechValues(ByRef Tech As Technology)
        Dim Row As UltraGridRow
        Dim Cell As UltraGridCell
        Dim x As Integer
        Dim CLCode As Integer
        For Each Row In Rows
            For x = 0 To DisplayLayout.Bands(0).Columns.Count - 1
                Cell = Row.Cells(x)
                If Not Cell.Tag Is Nothing Then
                    CLCode = CType(Cell.Tag, Integer)
                    If CType(Tech, ITechnology).HasClCode(CLCode) Then
                        CType(CType(Tech, ITechnology).Item(CLCode.ToString), IParameter).Value = Cell.Value
                    End If
                End If
            Next
        Next
        ResizeColumns()
    End Sub
    ''' <summary>
    ''' Does nothing when no cell carries the code; otherwise it only toggles between NoEdit and
    ''' AllowEdit, leaving Disabled cells unaffected only if no such code is tagged there.
    ''' </summary>
    Friend Sub SetCellLockedStatus(ByVal CLCode As Integer, ByVal Locked As Boolean)
        Dim aCell As UltraGridCell = GetCellFromCLCode(CLCode)
        If Not aCell Is Nothing Then
            If Locked Then
                aCell.Activation = Infragistics.Win.UltraWinGrid.Activation.NoEdit
            Else
                aCell.Activation = Infragistics.Win.UltraWinGrid.Activation.AllowEdit
            End If
        End If
    End Sub

    ''' <summary>
    ''' Resolves the active cell's Tag to a parameter of m_Tech and caches it. With no active cell,
    ''' no tag, or an unknown code, it returns the previous result, which may be Nothing.
    ''' </summary>
    Public ReadOnly Property ActiveParameter() As Parameter
        Get
            If Not ActiveCell Is Nothing AndAlso Not ActiveCell.Tag Is Nothing Then
                Dim CLCode As Integer = CType(ActiveCell.Tag, Integer)
                If CType(m_Tech, ITechnology).HasClCode(CLCode) Then
                    m_Activeparameter = CType(m_Tech, ITechnology).Item(CLCode.ToString)
                    Return m_Activeparameter
                End If
            End If
            Return m_Activeparameter
        End Get
    End Property

    ''' <summary>
    ''' Created lazily on first access, with table name "tblSettings" and namespace "Settings", and
    ''' then reused.
    ''' </summary>
    Public ReadOnly Property SettingsTable() As DataTable
        Get
            If m_SettingTable Is Nothing Then
                m_SettingTable = New DataTable("tblSettings", "Settings")
            End If
            Return m_SettingTable
        End Get
    End Property

    ''' <summary>
    ''' Writes an edited cell back to m_Tech when its code exists there. An empty value becomes 0.
    ''' Otherwise the source, value and, in feature-tech mode, the expression are set between
    ''' BeforeUserModifyParameter and AfterUserModifyParameter. Other edit types write nothing, and
    ''' any exception sets the parameter to 0.
    ''' </summary>
    Private Sub CutSettingsGrid_AfterCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles Me.AfterCellUpdate
        If m_InAddSetting Then Exit Sub
        If Not e.Cell.Tag Is Nothing Then

            m_InAfterCellUpdate = True
            Dim CLCode As Integer = CType(e.Cell.Tag, Integer)
            If CType(m_Tech, ITechnology).HasClCode(CLCode) Then
                If String.IsNullOrEmpty(Convert.ToString(e.Cell.Value)) Then
                    CType(CType(m_Tech, ITechnology).Item(CLCode.ToString), IParameter).Value = 0
                Else
                    Try
                        Select Case m_Techhandler.TechEditType
                            Case EspritConstants.espTechEditType.espTechEditFeatureTech
                                m_Techhandler.BeforeUserModifyParameter(CLCode)
                                CType(m_Tech, ITechnology).Item(CLCode.ToString).Source = espTechItemSourceType.espTechItemSourceManual
                                CType(m_Tech, ITechnology).Item(CLCode.ToString).Value = e.Cell.Value
                                CType(m_Tech, ITechnology).Item(CLCode.ToString).Expression = CType(e.Cell.Value, String)
                                m_Techhandler.AfterUserModifyParameter(CLCode)
                            Case EspritConstants.espTechEditType.espTechEditTechnology, EspritConstants.espTechEditType.espTechEditPartdefault
                                m_Techhandler.BeforeUserModifyParameter(CLCode)
                                CType(m_Tech, ITechnology).Item(CLCode.ToString).Source = espTechItemSourceType.espTechItemSourceManualTech
                                CType(m_Tech, ITechnology).Item(CLCode.ToString).Value = e.Cell.Value
                                m_Techhandler.AfterUserModifyParameter(CLCode)
                        End Select
                    Catch ex As Exception
                        CType(m_Tech, ITechnology).Item(CLCode.ToString).Value = 0
                    End Try
                End If
            End If
        End If
        ' Cleared and columns resized even when the cell had no tag or an unknown code.
        m_InAfterCellUpdate = False
        ResizeColumns()
    End Sub

    Private Sub CutSettingsGrid_AfterEnterEditMode(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.AfterEnterEditMode
        ' Selecting the whole text lets typing replace the old value instead of appending to it.
        ActiveCell.SelectAll()
    End Sub

    Private Sub CutSettingsGrid_BeforeCellActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.CancelableCellEventArgs) Handles Me.BeforeCellActivate
        ' Untagged cells, which are not tied to any parameter, can never become active, so
        ' navigation skips them.
        e.Cancel = e.Cell.Tag Is Nothing
    End Sub

    ''' <summary>
    ''' Cancels any new value that CDbl cannot convert under the current culture, so only numeric
    ''' text reaches AfterCellUpdate.
    ''' </summary>
    Private Sub CutSettingsGrid_BeforeCellUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles Me.BeforeCellUpdate
        Try
            Dim val As Double = CDbl(e.NewValue)
        Catch ex As Exception
            e.Cancel = True
        End Try
    End Sub

    ''' <summary>
    ''' Sorting is blocked because row order is positional: SetViewLevel and the strategy row index
    ''' depend on row indices.
    ''' </summary>
    Private Sub CutSettingsGrid_BeforeSortChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSortChangeEventArgs) Handles Me.BeforeSortChange
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Cancels grid error handling for every error.
    ''' </summary>
    Private Sub CutSettingsGrid_Error(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.ErrorEventArgs) Handles Me.Error
        e.Cancel = True
    End Sub

    ''' <summary>
    ''' Arrow keys move one cell and re-enter edit mode. Down, Right and Left commit the row first,
    ''' while Up enters edit mode before moving and does not commit. Right and Left use tab order
    ''' instead of column geometry.
    ''' </summary>
    Private Sub CutSettingsGrid_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        Select Case e.KeyValue
            Case System.Windows.Forms.Keys.Up
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.AboveCell, False, False)
                e.Handled = True
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            Case System.Windows.Forms.Keys.Down
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow, False, False)
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.BelowCell, False, False)
                e.Handled = True
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            Case System.Windows.Forms.Keys.Right
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow, False, False)
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.NextCellByTab, False, False)
                e.Handled = True
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            Case System.Windows.Forms.Keys.Left
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow, False, False)
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.PrevCellByTab, False, False)
                e.Handled = True
                Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
            ' Only on the last editable cell, or with no active row, is Tab or Enter taken over.
            ' Focus wraps to the first editable cell of the next row, and to row 0 after the last
            ' row or when the next row is hidden. Otherwise the default tab action runs.
            Case System.Windows.Forms.Keys.Tab, System.Windows.Forms.Keys.Enter
                If Me.ActiveRow Is Nothing OrElse IsLastEditableCell(Me.ActiveCell) Then
                    Dim NextRow As UltraGridRow = Nothing
                    NextRow = Me.ActiveRow
                    ' With no active row, NextRow.Index throws and is swallowed, leaving NextRow
                    ' Nothing, so the next check falls back to row 0.
                    Try
                        If NextRow.Index <> Me.Rows.Count - 1 Then
                            NextRow = Me.Rows(Me.ActiveRow.Index + 1)
                        Else
                            NextRow = Me.Rows(0)
                        End If
                    Catch ex As Exception

                    End Try
                    If NextRow Is Nothing Then NextRow = Me.Rows(0)
                    If NextRow.Hidden Then
                        NextRow = Me.Rows(0)
                    End If
                    If Not NextRow Is Nothing Then
                        Me.ActiveRow = NextRow
                        Dim Cell As UltraGridCell = GetFirstEditableCell(NextRow)
                        If Not Cell Is Nothing Then
                            Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.CommitRow, False, False)
                            Cell.Activate()
                            e.Handled = True
                            Me.PerformAction(Infragistics.Win.UltraWinGrid.UltraGridAction.EnterEditMode, False, False)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Skips the first column, at index 0, and returns the first later cell that can enter edit
    ''' mode, or Nothing if none can.
    ''' </summary>
    Private Function GetFirstEditableCell(ByVal Row As UltraGridRow) As UltraGridCell
        Dim colidx As Integer = 0
        Dim aCell As UltraGridCell
        For Each aCell In Row.Cells
            If colidx > 0 Then
                If aCell.CanEnterEditMode Then
                    Return aCell
                End If
            End If
            colidx += 1
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Scans the active row, not oCell's row, for the highest index that can enter edit mode. When
    ''' no cell is editable, MaxEditableCol stays 0 and the CanEnterEditMode test makes the result
    ''' False.
    ''' </summary>
    Private Function IsLastEditableCell(ByVal oCell As UltraGridCell) As Boolean
        Dim colidx As Integer = 0
        Dim MaxEditableCol As Integer
        Dim Cell As UltraGridCell
        For Each Cell In Me.ActiveRow.Cells
            If Cell.CanEnterEditMode Then
                MaxEditableCol = colidx
            End If
            colidx += 1
        Next
        If Me.ActiveRow.Cells(MaxEditableCol).CanEnterEditMode AndAlso Me.ActiveRow.Cells(MaxEditableCol).Equals(oCell) Then
            Return True
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Recomputes column widths after every base layout pass so the even split survives layout
    ''' changes.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal levent As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(levent)
        ResizeColumns()
    End Sub

    ''' <summary>
    ''' Declared WithEvents so the Tick handler is attached to each new timer assigned in the Resize
    ''' handler and detached when the field is set to Nothing.
    ''' </summary>
    Private WithEvents m_Timer As System.Windows.Forms.Timer

    ''' <summary>
    ''' Both '.' and ',' are turned into the current culture's decimal separator, so either key
    ''' gives text that CDbl in BeforeCellUpdate can parse. Example: under a culture using ',' a
    ''' typed '.' becomes ','.
    ''' </summary>
    Private Sub CutSettingsGrid_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Dim myCI As System.Globalization.CultureInfo = System.Windows.Forms.Application.CurrentCulture
        If CType(e.KeyChar, String) = "." Then
            e.KeyChar = CType(myCI.NumberFormat.NumberDecimalSeparator, Char)
        End If
        If CType(e.KeyChar, String) = "," Then
            e.KeyChar = CType(myCI.NumberFormat.NumberDecimalSeparator, Char)
        End If
    End Sub

    ''' <summary>
    ''' Each resize stops and disposes any pending timer and starts a new 5 ms one, so a burst of
    ''' resizes yields a single LevelViewChanged once resizing pauses.
    ''' </summary>
    Private Sub CutSettingsGrid_Resize(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Resize
        ResizeColumns()
        If Not m_Timer Is Nothing Then
            m_Timer.Stop()
            m_Timer.Dispose()
        End If
        m_Timer = New System.Windows.Forms.Timer
        m_Timer.Interval = 5
        m_Timer.Start()
    End Sub

    ''' <summary>
    ''' Any exception from listeners is swallowed, and the timer is stopped and dropped so the event
    ''' fires only once per resize burst.
    ''' </summary>
    Private Sub m_Timer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_Timer.Tick
        Try
            RaiseEvent LevelViewChanged(Me, New System.EventArgs)
        Catch ex As Exception

        End Try
        m_Timer.Stop()
        m_Timer = Nothing
    End Sub

    Private Sub CutSettingsGrid_Validating(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Validating

    End Sub
End Class
