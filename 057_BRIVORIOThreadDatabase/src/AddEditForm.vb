' Edits a list of thread or allowance tables in a grid and keeps each value paired in inch and
' metric columns. The constructor picks the entity kind, hosts either a ThreadClass or an
' AllowanceClass control, and binds a CurrencyManager over the matching Launcher.mOp list, so each
' position change loads that position's DataTable into the grid. Edits pass through ColumnChanged,
' which writes the converted twin column, and RowChanged, which fills the empty cells of a new
' row. Changes raise PendingModification, which enables Update and disables OK until Update writes
' through Launcher.mOp.UpdateDatabases and clears the flag.
Imports BRIVORIO.ThreadLayer.Data

Public Class AddEditForm
    ''' <summary>
    ''' Only one of the two task controls is created per dialog, chosen by the entity kind in
    ''' InitGUISettings; the other stays Nothing.
    ''' </summary>
    Friend WithEvents mThreadTask As ThreadClass
    Friend WithEvents mAllowanceTask As AllowanceClass
    Private WithEvents mCM_ListItems As CurrencyManager
    ''' <summary>
    ''' Follows the Update button state: UpdateGUI sets it True while a change is pending and False
    ''' once the change is cleared.
    ''' </summary>
    Private Modif As Boolean = False
    Public Event PendingModification(ByVal tb As Boolean)
    Private Event UpdateRequired(ByVal ur As Boolean)
    ''' <summary>
    ''' List position to show first; it is applied to the CurrencyManager once the list is bound.
    ''' </summary>
    Private mIndex As Integer
    ''' <summary>
    ''' Starts from the launcher's unit setting. Besides choosing which columns are shown, it
    ''' decides in OnDataChangedInRow whether an edit converts inch to metric or metric to inch.
    ''' </summary>
    Public mUnit As ThreadEnums.Unit = Launcher.mOp.UnitType
    Public mdType As ThreadEnums.Entity
    ''' <summary>
    ''' Current table from the list. Because this is a WithEvents field, reassigning it in
    ''' UpdateGrid moves the RowDeleted, ColumnChanged and RowChanged handlers to the new table.
    ''' </summary>
    Private WithEvents mDTable As DataTable

    Public Sub New(ByVal dtype As ThreadEnums.Entity, ByVal mPos As Integer)
        ' This call is required by the designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        mdType = dtype
        ' mPos is stored before InitPage, which positions the list there.
        Me.mIndex = mPos
        InitPage(dtype)
    End Sub

    ''' <summary>
    ''' Order matters: the unit combo is filled first, then the task control and grid binding are
    ''' built, then the titles are set. Update starts disabled because nothing is pending yet.
    ''' </summary>
    Private Sub InitPage(ByVal dtype As ThreadEnums.Entity)
        InitUnitCombo()
        InitGUISettings(dtype)
        InitResStrings(dtype)
        ButtonUpdate.Enabled = False
    End Sub

    ''' <summary>
    ''' Binds to the list through the hosted control's BindingContext.
    ''' </summary>
    Private Sub InitThreadList()
        Me.mCM_ListItems = CType(mThreadTask.BindingContext(Launcher.mOp.edThreadsList), CurrencyManager)
        mCM_ListItems.Position = mIndex
        ' Called directly because PositionChanged only fires when the position actually changes.
        ' Starting at the current position, for example mIndex 0, would otherwise leave the grid
        ' empty.
        UpdateGrid(New Object(), New EventArgs)
    End Sub

    Private Sub InitAllowanceList()
        ' Same binding as InitThreadList, over the allowances list.
        Me.mCM_ListItems = CType(mAllowanceTask.BindingContext(Launcher.mOp.edAllowancesList), CurrencyManager)
        mCM_ListItems.Position = mIndex
        UpdateGrid(New Object(), New EventArgs)
    End Sub

    ''' <summary>
    ''' Both branches pass the unit to Launcher.mOp, create the task control for that unit, replace
    ''' the panel's content with it, size the form and then bind the list. Any exception only shows
    ''' an error box, and the form is left without a bound list.
    ''' </summary>
    Private Sub InitGUISettings(ByVal dtype As ThreadEnums.Entity)
        Try
            If dtype = ThreadEnums.Entity.ALW_D Then
                Launcher.mOp.SetUserData(mUnit)
                mAllowanceTask = New AllowanceClass(mUnit)
                Me.PanelTasks.Controls.Clear()
                Me.PanelTasks.Controls.Add(mAllowanceTask)
                ' Runs while the control still has its own height, before Dock = Fill sizes it to
                ' the panel.
                ResizeWindows(mAllowanceTask.Width, mAllowanceTask.Height)
                mAllowanceTask.Dock = DockStyle.Fill
                InitAllowanceList()
            Else
                Launcher.mOp.SetUserData(mUnit)
                mThreadTask = New ThreadClass(mUnit)
                Me.PanelTasks.Controls.Clear()
                Me.PanelTasks.Controls.Add(mThreadTask)
                ResizeWindows(mThreadTask.Width, mThreadTask.Height)
                mThreadTask.Dock = DockStyle.Fill
                InitThreadList()
            End If
        Catch ex As Exception
            MessageBox.Show("GUI Initialization Error", _
                             mGlobalThreadRes.SeylSpecRes("ThreadDatabaseErrorMessage"), _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' A deleted row counts as a pending change, which enables Update through UpdateGUI.
    ''' </summary>
    Private Sub OnRowDeleted(ByVal sender As Object, ByVal e As DataRowChangeEventArgs) Handles mDTable.RowDeleted
        RaiseEvent PendingModification(True)
    End Sub
    ''' <summary>
    ''' Runs on each PositionChanged and once directly from the Init*List methods. A zero Count
    ''' converts to False, so an empty list leaves the grid as it was. Otherwise the current item, a
    ''' DataTable, becomes both the grid source and mDTable, and the column formats are applied to
    ''' the new columns.
    ''' </summary>
    Private Sub UpdateGrid(ByVal sender As Object, ByVal e As EventArgs) Handles mCM_ListItems.PositionChanged
        If Me.mCM_ListItems.Count Then
            mDTable = CType(mCM_ListItems.Current, DataTable)
            DataGridViewEntities.DataSource = mDTable
            SetColumnsFormat()
        End If
    End Sub

    ''' <summary>
    ''' Mono's grid binds its table again when the form is shown, which drops the column set-up made
    ''' in the constructor; it is made again.
    ''' </summary>
    Private Sub AddEditForm_Shown(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Shown
        SetColumnsFormat()
    End Sub

    ''' <summary>
    ''' Title and group text are picked by entity kind from the resource lookup; a lookup failure
    ''' shows an error box and keeps the designer text.
    ''' </summary>
    Private Sub InitResStrings(ByVal dtype As ThreadEnums.Entity)
        Try
            If dtype = ThreadEnums.Entity.ALW_D Then
                Me.Text = mGlobalThreadRes.SeylSpecRes("AddEditTitleAllowances")
                GroupBoxEntities.Text = mGlobalThreadRes.SeylSpecRes("GroupBoxTextAllowances")
            Else
                Me.Text = mGlobalThreadRes.SeylSpecRes("AddEditTitleThreads")
                GroupBoxEntities.Text = mGlobalThreadRes.SeylSpecRes("GroupBoxTextThreads")
            End If
        Catch ex As Exception
            MessageBox.Show("Resource Error", _
                             mGlobalThreadRes.SeylSpecRes("ThreadDatabaseErrorMessage"), _
                             MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Grows or shrinks the form by the difference between the wanted and current panel height, so
    ''' the other controls keep their space. A 200 high panel and a 350 high task control add 150 to
    ''' the form.
    ''' </summary>
    Private Sub ResizeWindows(ByVal width As Integer, ByVal height As Integer)
        Me.Height += (height - Me.PanelTasks.Height)
        Me.PanelTasks.Height = height
    End Sub
    ''' <summary>
    ''' Fills the combo with the inch and metric labels in that order, so index 0 means inch and
    ''' index 1 means metric, matching ComboBoxUnit_SelectedIndexChanged. Setting SelectedIndex
    ''' raises that handler, which sets mUnit and reformats the columns.
    ''' </summary>
    Private Sub InitUnitCombo()
        ComboBoxUnit.Items.Clear()
        Try
            ComboBoxUnit.Items.Add(mGlobalThreadRes.SeylSpecRes("Inch"))
            ComboBoxUnit.Items.Add(mGlobalThreadRes.SeylSpecRes("Metric"))
            Select Case Me.mUnit
                Case ThreadEnums.Unit.Inch
                    ComboBoxUnit.SelectedIndex = 0
                Case ThreadEnums.Unit.Metric
                    ComboBoxUnit.SelectedIndex = 1
            End Select
            mUnit = ThreadEnums.Unit.Inch
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Returns OK to the caller; UpdateGUI keeps this button disabled while a change is pending.
    ''' </summary>
    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOK.Click
        Me.DialogResult = DialogResult.OK
    End Sub
    ''' <summary>
    ''' Yes asks UpdateData to update with True and No with False. Cancel raises nothing, so the
    ''' pending state stays as it was.
    ''' </summary>
    Private Sub ButtonUpdate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonUpdate.Click
        Dim ret As DialogResult = MessageBox.Show(mGlobalThreadRes.SeylSpecRes("UpdateDiscardModifiedRecords") + Environment.NewLine + mGlobalThreadRes.SeylSpecRes("YesNoCancel"), mGlobalThreadRes.SeylSpecRes("ThreadDatabaseInfoMessage"), MessageBoxButtons.YesNoCancel, MessageBoxIcon.Information)
        If ret = Windows.Forms.DialogResult.Yes Then
            RaiseEvent UpdateRequired(True)
        ElseIf ret = Windows.Forms.DialogResult.No Then
            RaiseEvent UpdateRequired(False)
        End If
    End Sub

    ''' <summary>
    ''' Tests whether a Double is whole by parsing its text form as an Integer. For example, 4 / 2 =
    ''' 2 gives "2" and True, while 3 / 2 = 1.5 gives "1.5", a FormatException and False. Any other
    ''' exception, such as overflow, also leaves False.
    ''' </summary>
    Function IsInteger(ByVal value As Double) As Boolean
        Dim Ret As Boolean
        Try
            Integer.Parse(value)
            Ret = True
        Catch ex As FormatException
            Ret = False
        Catch g As Exception
        End Try
        Return Ret
    End Function
    Private Sub ApplyConversion(ByVal int As Integer)
        For Each dgc As DataGridViewColumn In DataGridViewEntities.Columns
            dgc.ValueType.Equals(GetType(Double))
        Next
    End Sub
    ''' <summary>
    ''' Runs after every rebind, on Shown and on each unit change. Columns named in
    ''' Launcher.mOp.DataHT become Double with six decimals, so 1234.5 shows as 1,234.500000 in a
    ''' culture using comma grouping. Then, for the entity kind, the selected unit's columns are
    ''' shown with localized headers, while the other unit's columns and ID are hidden; the data
    ''' itself is not changed.
    ''' </summary>
    Private Sub SetColumnsFormat()
        'sets final column formats (valuetype-double; 6 decimals)
        DataGridViewEntities.SuspendLayout()
        For Each dgc As DataGridViewColumn In DataGridViewEntities.Columns
            If Launcher.mOp.DataHT.Contains(dgc.Name) Then
                dgc.ValueType = GetType(Double)
                dgc.DefaultCellStyle.Format = "##,#0.000000"
            End If
        Next

        'special cols for thread layer and alw
        Select Case mdType
            ' Thread tables carry ET and IT major and minor diameters for each unit. Allowance
            ' tables, handled below, carry a single major and minor pair plus a hidden TypeOfWork
            ' column.
            Case ThreadEnums.Entity.THR_DB
                If mUnit = ThreadEnums.Unit.Inch Then
                    With DataGridViewEntities
                        .Columns.Item("NominalDiameterInch").Visible = True
                        .Columns.Item("LeadInch").Visible = True
                        .Columns.Item("ETMajorDiameterInch").Visible = True
                        .Columns.Item("ETMinorDiameterInch").Visible = True
                        .Columns.Item("ITMajorDiameterInch").Visible = True
                        .Columns.Item("ITMinorDiameterInch").Visible = True

                        .Columns.Item("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes("Designation")
                        .Columns.Item("NominalDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("NominalDiameter")
                        .Columns.Item("LeadInch").HeaderText = mGlobalThreadRes.SeylSpecRes("Lead")
                        .Columns.Item("ETMajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("MajorDiameterOD")
                        .Columns.Item("ETMinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("MinorDiameterOD")
                        .Columns.Item("ITMajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("MajorDiameterID")
                        .Columns.Item("ITMinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("MinorDiameterID")

                        .Columns.Item("ID").Visible = False
                        .Columns.Item("NominalDiameterMetric").Visible = False
                        .Columns.Item("LeadMetric").Visible = False
                        .Columns.Item("ETMajorDiameterMetric").Visible = False
                        .Columns.Item("ETMinorDiameterMetric").Visible = False
                        .Columns.Item("ITMajorDiameterMetric").Visible = False
                        .Columns.Item("ITMinorDiameterMetric").Visible = False
                    End With
                Else
                    With DataGridViewEntities
                        .Columns.Item("NominalDiameterMetric").Visible = True
                        .Columns.Item("LeadMetric").Visible = True
                        .Columns.Item("ETMajorDiameterMetric").Visible = True
                        .Columns.Item("ETMinorDiameterMetric").Visible = True
                        .Columns.Item("ITMajorDiameterMetric").Visible = True
                        .Columns.Item("ITMinorDiameterMetric").Visible = True

                        .Columns.Item("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes("Designation")
                        .Columns.Item("NominalDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("NominalDiameter")
                        .Columns.Item("LeadMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("Lead")
                        .Columns.Item("ETMajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("MajorDiameterOD")
                        .Columns.Item("ETMinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("MinorDiameterOD")
                        .Columns.Item("ITMajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("MajorDiameterID")
                        .Columns.Item("ITMinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("MinorDiameterID")

                        .Columns.Item("ID").Visible = False
                        .Columns.Item("NominalDiameterInch").Visible = False
                        .Columns.Item("LeadInch").Visible = False
                        .Columns.Item("ETMajorDiameterInch").Visible = False
                        .Columns.Item("ETMinorDiameterInch").Visible = False
                        .Columns.Item("ITMajorDiameterInch").Visible = False
                        .Columns.Item("ITMinorDiameterInch").Visible = False
                    End With
                End If
                DataGridViewEntities.ResumeLayout()
            Case ThreadEnums.Entity.ALW_D
                For Each dgc As DataGridViewColumn In DataGridViewEntities.Columns
                    If Launcher.mOp.DataHT.Contains(dgc.Name) Then
                        dgc.ValueType = GetType(Double)
                        dgc.DefaultCellStyle.Format = "##,#0.000000"
                    End If
                Next
                DataGridViewEntities.SuspendLayout()
                If mUnit = ThreadEnums.Unit.Inch Then
                    With DataGridViewEntities
                        .Columns.Item("NominalDiameterInch").Visible = True
                        .Columns.Item("LeadInch").Visible = True
                        .Columns.Item("MajorDiameterInch").Visible = True
                        .Columns.Item("MinorDiameterInch").Visible = True

                        .Columns.Item("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes("Designation")
                        .Columns.Item("NominalDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("NominalDiameter")
                        .Columns.Item("LeadInch").HeaderText = mGlobalThreadRes.SeylSpecRes("Lead")
                        .Columns.Item("MajorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("MajorDiameterAllowance")
                        .Columns.Item("MinorDiameterInch").HeaderText = mGlobalThreadRes.SeylSpecRes("MinorDiameterAllowance")

                        .Columns.Item("ID").Visible = False
                        .Columns.Item("NominalDiameterMetric").Visible = False
                        .Columns.Item("LeadMetric").Visible = False
                        .Columns.Item("MajorDiameterMetric").Visible = False
                        .Columns.Item("MinorDiameterMetric").Visible = False
                        .Columns.Item("TypeOfWork").Visible = False
                    End With
                Else
                    With DataGridViewEntities
                        .Columns.Item("NominalDiameterMetric").Visible = True
                        .Columns.Item("LeadMetric").Visible = True
                        .Columns.Item("MajorDiameterMetric").Visible = True
                        .Columns.Item("MinorDiameterMetric").Visible = True

                        .Columns.Item("Designation").HeaderText = mGlobalThreadRes.SeylSpecRes("Designation")
                        .Columns.Item("NominalDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("NominalDiameter")
                        .Columns.Item("LeadMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("Lead")
                        .Columns.Item("MajorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("MajorDiameterAllowance")
                        .Columns.Item("MinorDiameterMetric").HeaderText = mGlobalThreadRes.SeylSpecRes("MinorDiameterAllowance")

                        .Columns.Item("ID").Visible = False
                        .Columns.Item("NominalDiameterInch").Visible = False
                        .Columns.Item("LeadInch").Visible = False
                        .Columns.Item("MajorDiameterInch").Visible = False
                        .Columns.Item("MinorDiameterInch").Visible = False
                        .Columns.Item("TypeOfWork").Visible = False
                    End With
                End If
                DataGridViewEntities.ResumeLayout()
        End Select
    End Sub

    ''' <summary>
    ''' Handles DataGridView.DataError, for example text typed into a Double column; showing the
    ''' message here replaces the grid's default error dialog.
    ''' </summary>
    Private Sub SetGridColFormat(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridViewEntities.DataError
        MessageBox.Show(mGlobalThreadRes.SeylSpecRes("ThreadInvalidCharacter"), _
                        mGlobalThreadRes.SeylSpecRes("ThreadDatabaseErrorMessage"), _
                        System.Windows.Forms.MessageBoxButtons.OK, _
                        System.Windows.Forms.MessageBoxIcon.Error)
    End Sub

    ''' <summary>
    ''' Raised only by ButtonUpdate_Click. It passes the Yes/No choice and the entity kind to
    ''' Launcher.mOp.UpdateDatabases, then clears the pending state so OK is enabled again.
    ''' </summary>
    Private Sub UpdateData(ByVal ur As Boolean) Handles Me.UpdateRequired
        Launcher.mOp.UpdateDatabases(ur, mdType)
        RaiseEvent PendingModification(False)
    End Sub

    ''' <summary>
    ''' Shared handler for PendingModification from either task control and from this form. True
    ''' enables Update and disables OK, so OK can't be used while edits are unsaved; False does the
    ''' reverse.
    ''' </summary>
    Private Sub UpdateGUI(ByVal tb As Boolean) Handles mThreadTask.PendingModification, mAllowanceTask.PendingModification, Me.PendingModification
        Me.ButtonUpdate.Enabled = tb
        Me.ButtonOK.Enabled = Not tb
        If Not tb Then Modif = False Else Modif = True
    End Sub

    ''' <summary>
    ''' Closes the form; this handler writes nothing to the database.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Me.Close()
    End Sub


    ''' <summary>
    ''' Index 0 is inch and index 1 is metric, as filled by InitUnitCombo; the index -1 left after
    ''' Items.Clear matches neither case. Switching only changes which twin columns are visible and
    ''' in which direction later edits convert.
    ''' </summary>
    Private Sub ComboBoxUnit_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxUnit.SelectedIndexChanged
        Select Case ComboBoxUnit.SelectedIndex
            Case 0
                Me.mUnit = ThreadEnums.Unit.Inch
                SetColumnsFormat()
            Case 1
                Me.mUnit = ThreadEnums.Unit.Metric
                SetColumnsFormat()
        End Select
    End Sub

    ''' <summary>
    ''' True only when every column of the row is DBNull, so it is also True for a table with no
    ''' columns; the first non-null value ends the scan.
    ''' </summary>
    Private Function IsBlankRow(ByVal vRow As DataRow)
        Dim Ret As Boolean = True
        For Each col As DataColumn In vRow.Table.Columns()
            If vRow(col) IsNot DBNull.Value Then
                Ret = False
                Exit For
            End If
        Next
        Return Ret
    End Function

    'updates the converted unit column value
    Private Sub OnDataChangedInRow(ByVal sender As Object, ByVal e As System.Data.DataColumnChangeEventArgs) Handles mDTable.ColumnChanged
        ' ID edits skip unit conversion and only report a pending change.
        If e.Column.ColumnName = "ID" Then
            If e.Row(e.Column) Is DBNull.Value Then
                e.Row(e.Column).Value = "[---Blank---]"
            End If
            Dim tn As String = CType(Me.mCM_ListItems.Current, DataTable).TableName
            RaiseEvent PendingModification(True)
            Exit Sub
        End If
        Select Case mUnit
            'unit = inch
            Case ThreadEnums.Unit.Inch
                ' Inch values sit at even column ordinals, each with its metric twin at the next
                ' odd ordinal; an allowance's ordinal 10 (TypeOfWork) is never converted. A value
                ' of 0.5 in ordinal 2 writes 12.7 (0.5 × 25.4 mm) into ordinal 3. In inch mode only
                ' even ordinals are handled, so the write to the odd twin raises ColumnChanged
                ' again without converting back.
                If (e.Column.Ordinal <> 10 OrElse mdType = ThreadEnums.Entity.THR_DB) AndAlso IsInteger(e.Column.Ordinal / 2) Then
                    ' A cleared value becomes 0 in both the column and its metric twin. Assigning
                    ' the column here raises ColumnChanged again for the same column, which now
                    ' finds 0 and writes 0 × 25.4 to the twin.
                    If e.Row(e.Column) Is DBNull.Value Then
                        e.Row(e.Column) = 0
                        e.Row(e.Column.Ordinal + 1) = 0.0
                    Else
                        e.Row(e.Column.Ordinal + 1) = e.Row(e.Column) * 25.4
                    End If
                    RaiseEvent PendingModification(True)
                End If
                'unit = metric
            Case ThreadEnums.Unit.Metric
                ' In metric mode only odd ordinals are handled: 12.7 in ordinal 3 writes 0.5 (12.7
                ' / 25.4) into ordinal 2, and that write to an even ordinal is not converted back.
                ' Ordinal 1, whose partner would be ordinal 0, is not converted.
                If Not IsInteger(e.Column.Ordinal / 2) AndAlso e.Column.Ordinal <> 10 Then
                    If e.Row(e.Column) Is DBNull.Value Then
                        ' A cleared Double becomes 0 in both twins, while a cleared non-Double
                        ' column gets the blank marker text and its neighbour is left alone.
                        If e.Column.DataType.Equals(GetType(Double)) Then
                            e.Row(e.Column) = 0
                            e.Row(e.Column.Ordinal - 1) = 0.0
                        Else
                            e.Row(e.Column) = "[---Blank---]"
                        End If
                        RaiseEvent PendingModification(True)
                    Else
                        If e.Column.Ordinal <> 0 AndAlso e.Column.Ordinal <> 1 _
                        Then
                            e.Row(e.Column.Ordinal - 1) = e.Row(e.Column) / 25.4
                            RaiseEvent PendingModification(True)
                        End If
                    End If
                End If
        End Select
    End Sub

    ''' <summary>
    ''' Runs after a row change is committed. A row holding at least one value has its remaining
    ''' nulls filled: ID with a new Guid, allowance TypeOfWork with "ID" or "OD" from the allowance
    ''' control's TableTOW, text columns with the blank marker and other columns with 0. A fully
    ''' blank row is left alone. Each assignment raises ColumnChanged, so OnDataChangedInRow runs
    ''' for each filled cell just as for a typed edit.
    ''' </summary>
    Private Sub OnEndEditOnRow(ByVal sender As Object, ByVal e As System.Data.DataRowChangeEventArgs) Handles mDTable.RowChanged
        If Not IsBlankRow(e.Row()) Then
            Dim DRow As DataRow = e.Row
            For Each col As DataColumn In DRow.Table.Columns
                If DRow(col) Is DBNull.Value Then
                    If col.ColumnName = "ID" Then
                        DRow(col) = System.Guid.NewGuid
                    Else
                        If mdType = ThreadEnums.Entity.THR_DB Then
                            If col.DataType.Equals(GetType(System.String)) Then
                                DRow(col) = "[---Blank---]"
                            Else
                                DRow(col) = 0
                            End If
                        Else
                            If col.ColumnName = "TypeOfWork" Then
                                If Me.mAllowanceTask.TableTOW = ThreadEnums.TypeOfWork.ID Then
                                    DRow(col) = "ID"
                                Else
                                    DRow(col) = "OD"
                                End If
                            Else
                                If col.DataType.Equals(GetType(System.String)) Then
                                    DRow(col) = "[---Blank---]"
                                Else
                                    DRow(col) = 0
                                End If
                            End If
                        End If
                    End If
                End If
            Next
        End If
    End Sub
End Class
