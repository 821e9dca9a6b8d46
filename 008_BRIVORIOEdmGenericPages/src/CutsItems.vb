' Edits the cuts of one tolerance in a grid (E-pack, feedrate and offset per cut) and builds the
' "Standard Cuts" rows when the user confirms. If the form is built without a view, Edit is True
' and the grid gets its own columns; if built with a view, Edit is False and the grid edits that
' view's table. A label list from SettingsReader.Convert tracks the number of data rows, and the
' label at index i belongs to grid row i, combo item i and cut number i. On OK, CurrentDt, TolHt
' (cut ID to label) and Im are filled for the caller.
Imports System.Collections.Generic
Imports System.Text

Public Class CutsItems

#Region "Declarations"
    ''' <summary>
    ''' Labels from SettingsReader.Convert for the current number of data rows; ButtonOk_Click reads
    ''' them by cut number.
    ''' </summary>
    Private mySkim As String()
    Private CurrentDv As DataView

    Private CurrentId As String = ""
    Private myTolId As String = ""
    Private AddedRowIndex As Generic.List(Of Integer)
    ''' <summary>
    ''' True when the grid has its own columns, False when it is bound to an existing table;
    ''' ButtonOk_Click branches on it.
    ''' </summary>
    Private Edit As Boolean = False
    Private Modified As Boolean = False


    ''' <summary>
    ''' Maps each CutID created on OK to its label in mySkim; a failed OK removes the entries it
    ''' added.
    ''' </summary>
    Public TolHt As New Hashtable

    ''' <summary>
    ''' In bound mode this is the table being edited. After OK it holds either a new table or only
    ''' the changed rows.
    ''' </summary>
    Public CurrentDt As DataTable
    Public Im As New ItemManager()

#End Region

#Region "Form Controls"


    ''' <summary>
    ''' Column names here must match those written in ButtonOk_Click and those named in SetTable.
    ''' </summary>
    Public Function TableCreator() As DataTable

        Dim returnDt As New DataTable("Standard Cuts")


        returnDt.Columns.Add("CutID", GetType(String))
        returnDt.Columns.Add("ToleranceID", GetType(String))
        returnDt.Columns.Add("CutNumber", GetType(String))
        returnDt.Columns.Add("EPAC", GetType(Long))
        returnDt.Columns.Add("Feedrate", GetType(Double))
        returnDt.Columns.Add("Offset", GetType(Double))
        returnDt.Columns.Add("StepIncrement", GetType(Double))
        returnDt.Columns.Add("CopyID", GetType(Long))
        returnDt.Columns.Add("DataSourceId", GetType(Long))


        Return returnDt
    End Function

    ''' <summary>
    ''' Without a tolerance ID, new cuts get the empty myTolId as ToleranceID.
    ''' </summary>
    Public Sub New()

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        CreateColums()
        Edit = True
    End Sub

    Public Sub New(ByVal TolID As String)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        myTolId = TolID
        CreateColums()
        Edit = True
    End Sub


#Region "New with Older Tree Stuff"


    Public Sub New(ByVal dgv As DataView, ByVal tolId As String)

        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

        myTolId = tolId
        ' The view's own table is edited in place. Binding the table rather than the view shows
        ' its default view, not the passed view's filter or sort.
        CurrentDt = dgv.Table
        CurrentDt.Columns.Item("CutID").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns.Item("ToleranceID").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns.Item("CutNumber").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns.Item("StepIncrement").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns.Item("CopyID").ColumnMapping = MappingType.Hidden
        CurrentDt.Columns.Item("DataSourceId").ColumnMapping = MappingType.Hidden

        DataGridView1.DataSource = CurrentDt

        ' The table must contain the EPAC, Feedrate and Offset columns.
        DataGridView1.Columns.Item("EPAC").HeaderText = "E-pack"
        DataGridView1.Columns.Item("Feedrate").HeaderText = "Feedrate"
        DataGridView1.Columns.Item("Offset").HeaderText = "Offset"

        ComboboxSourceSetting()
        Edit = False
    End Sub
#End Region

    Private Sub RowNames()

        Dim i As Integer = 0

        For Each Row As DataRowView In DataGridView1.Rows
        Next
    End Sub

    Private Sub CreateColums()
        ' The array has three columns. EPAC comes first, because ButtonOk_Click tests Cells(0) to
        ' skip empty rows.
        Dim A(2) As DataGridViewColumn
        Dim cell As DataGridViewCell = New DataGridViewTextBoxCell()

        ' All three columns share this Double-typed template, so text that cannot be parsed raises
        ' DataError.
        cell.ValueType = GetType(Double)

        A(0) = New DataGridViewColumn
        A(0).Name = "EPAC"
        A(0).HeaderText = "E-pack"
        A(0).CellTemplate = cell

        A(1) = New DataGridViewColumn
        A(1).Name = "Feedrate"
        A(1).HeaderText = "Feedrate"
        A(1).CellTemplate = cell

        A(2) = New DataGridViewColumn
        A(2).Name = "Offset"
        A(2).HeaderText = "Offset"
        A(2).CellTemplate = cell

        For Each Col As DataGridViewColumn In A
            DataGridView1.Columns.Add(Col)
        Next

        ComboboxSourceSetting()

    End Sub

    Private Sub ComboboxSourceSetting()
        ' Rows.Count - 1 leaves out the grid's new-row placeholder. Example: three cuts plus the
        ' placeholder gives 4 - 1 = 3 labels requested.
        Dim cout As Integer = DataGridView1.Rows.Count - 1
        ' With no data rows, mySkim and the combo keep their previous contents.
        If cout = 0 Then

        Else

            mySkim = SettingsReader.Convert(cout)

            ComboBoxStrategy.DataSource = mySkim

            ' Choosing the last label also selects the last data row, through
            ' ComboBoxStrategy_SelectedIndexChanged.
            ComboBoxStrategy.SelectedItem = Me.ComboBoxStrategy.Items(mySkim.Length - 1)
        End If

    End Sub

#End Region


    Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged

        Try

            If DataGridView1.SelectedRows.Count <> 0 And DataGridView1.Rows.Count <> 1 Then
                ' Acts only for a single selected row that is not the placeholder. Setting the
                ' combo to the index it already holds raises no new SelectedIndexChanged, which
                ' ends the round trip between the two handlers.
                If DataGridView1.SelectedRows.Count = 1 And DataGridView1.SelectedRows.Item(0).Index <> DataGridView1.Rows.Count - 1 Then
                    LabelColumText.Text = mySkim(DataGridView1.SelectedRows.Item(0).Index)
                    ComboBoxStrategy.SelectedItem = ComboBoxStrategy.Items(DataGridView1.SelectedRows.Item(0).Index)
                End If
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

        ' Every added row, the placeholder included, rebuilds the labels so their count follows
        ' the rows.
        ComboboxSourceSetting()

    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        ' A deleted cut shortens the list. When the grid drops its own new row, the last one,
        ' Count - 1 would miss a cut, so the list is kept then.
        If e.RowIndex < DataGridView1.Rows.Count Then
            ComboboxSourceSetting()
        End If
    End Sub



    Private Sub ComboBoxStrategy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxStrategy.SelectedIndexChanged
        Try
            If Me.ComboBoxStrategy.SelectedItem IsNot Nothing Then
                ComboBoxStrategy.Enabled = True

                ' Clearing every row first leaves exactly the row at the combo's index selected;
                ' an index beyond the rows throws and is swallowed.
                For Each Row As DataGridViewRow In Me.DataGridView1.Rows
                    Row.Selected = False
                Next

                Me.DataGridView1.Rows.Item(Me.ComboBoxStrategy.SelectedIndex).Selected = True

            Else
                ComboBoxStrategy.Enabled = False
            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub CutsItems_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The combo starts disabled when no labels were produced at construction, that is, when
        ' there were no data rows.
        If Me.ComboBoxStrategy.Items.Count = 0 Then
            ComboBoxStrategy.Enabled = False
        Else
            ComboBoxStrategy.Enabled = True
        End If

    End Sub


    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
        ' Keys added to TolHt in this click are recorded so the Catch can remove them, and
        ' sourceDt lets it restore CurrentDt.
        Dim addedKeys As New List(Of Object)
        Dim sourceDt As DataTable = CurrentDt
        Try
            ' If only the placeholder row exists, neither branch runs and DialogResult is left
            ' unchanged.
            If Me.DataGridView1.Rows.Count > 1 And Edit = True Then
                CurrentDt = TableCreator()
                Dim x As Integer = 0
                For Each row As DataGridViewRow In Me.DataGridView1.Rows
                    ' Rows whose E-pack cell holds Nothing, such as the placeholder, are skipped.
                    ' x counts only kept rows, so rows with E-pack 5, empty, 7 become cuts 0 and 1
                    ' with mySkim(0) and mySkim(1).
                    If row.Cells(0).Value IsNot Nothing Then

                        Dim addRow As DataRow

                        addRow = CurrentDt.NewRow

                        addRow.Item("CutID") = System.Guid.NewGuid()
                        addRow.Item("ToleranceID") = myTolId
                        addRow.Item("CutNumber") = x
                        addRow.Item("EPAC") = row.Cells("EPAC").Value
                        addRow.Item("Feedrate") = row.Cells("Feedrate").Value

                        ' The first cut never keeps an offset; every other cut copies its cell as
                        ' is.
                        If x = 0 And Not row.Cells("Offset").Value Is DBNull.Value Then
                            addRow.Item("Offset") = DBNull.Value
                        Else
                            addRow.Item("Offset") = row.Cells("Offset").Value
                        End If
                        ' Fixed values for every cut created here.
                        addRow.Item("StepIncrement") = 0
                        addRow.Item("CopyID") = 0
                        addRow.Item("DataSourceId") = 2
                        CurrentDt.Rows.Add(addRow)

                        CurrentId = addRow.Item("CutID")
                        ' This throws if mySkim has no entry at x or the key already exists; the
                        ' Catch then undoes the click.
                        TolHt.Add(addRow.Item("CutID"), mySkim(x))
                        addedKeys.Add(addRow.Item("CutID"))
                        x = x + 1
                    End If
                Next

                ' Offsets are cleared before SetTable wraps CurrentDt. For a dialog opened with
                ' ShowDialog, setting DialogResult closes it.
                DBnullTreatment()
                Im = SetTable()
                Me.DialogResult = Windows.Forms.DialogResult.OK
            ElseIf Me.DataGridView1.Rows.Count > 1 And Edit = False Then
                Dim x As Integer = 0
                If Not CurrentDt.GetChanges(DataRowState.Added) Is Nothing Then
                    ' New cuts are numbered after the existing ones. Example: 5 labels and 2 added
                    ' rows give x = 3, so the new cuts are 3 and 4.
                    x = mySkim.Length - CurrentDt.GetChanges(DataRowState.Added).Rows.Count
                End If

                ' GetChanges returns a copy holding only the changed rows, or Nothing if there are
                ' none. The bound table keeps its pending changes.
                CurrentDt = CurrentDt.GetChanges()

                If Not CurrentDt Is Nothing Then

                    For Each Row As DataRow In CurrentDt.Rows

                        Select Case Row.RowState
                            Case DataRowState.Added
                                ' DBNull.ToString gives "", so an added row with no E-pack and no
                                ' CutID is left without an ID or a number.
                                If Row.Item("EPAC").ToString = "" And Row.Item("CutID").ToString = "" Then

                                Else
                                    ' Every other added row gets a fresh ID, even if it already
                                    ' held one.
                                    Row.Item("CutID") = System.Guid.NewGuid()
                                    Row.Item("ToleranceID") = myTolId

                                    Row.Item("CutNumber") = x
                                    Row.Item("StepIncrement") = 0
                                    Row.Item("CopyID") = 0
                                    Row.Item("DataSourceId") = 2

                                    CurrentId = Row.Item("CutID")
                                    TolHt.Add(Row.Item("CutID"), mySkim(x))
                                    addedKeys.Add(Row.Item("CutID"))

                                    x = x + 1
                                End If

                            Case DataRowState.Modified

                            Case DataRowState.Unchanged

                            Case DataRowState.Detached Or DataRowState.Unchanged

                        End Select

                    Next
                    DBnullTreatment()
                    Im = SetTable()
                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else

                    ' With no changes, the dialog returns Cancel.
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If

            End If
        Catch ex As Exception
            ' Entries added to TolHt before the failure are taken back out, and the dialog stays open.
            For Each key As Object In addedKeys
                TolHt.Remove(key)
            Next
            ' Restores the table from before the click so a retry starts from the same rows.
            CurrentDt = sourceDt
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try

    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        ' Closing leaves CurrentDt, TolHt and Im unchanged.
        Close()
    End Sub

    Private Function SetTable() As ItemManager
        Dim myIm As New ItemManager()

        myIm.CurrentTableName = "Standard Cuts"
        myIm.CurrentColumnID = "CutID"
        myIm.CurrentColumnDescription = "CutNumber"
        ' The view is taken from CurrentDt as it is now, so this call must come after CurrentDt
        ' has been replaced.
        myIm.CurrentLocalDv = CurrentDt.DefaultView

        Return myIm
    End Function


    Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        Try

            ' Clicking the first row's Offset cell enforces the same rule as OK: the cell is
            ' cleared and made read-only.
            If e.RowIndex = 0 AndAlso e.ColumnIndex = DataGridView1.Rows.Item(0).Cells("Offset").ColumnIndex Then
                If Me.DataGridView1.Rows.Item(0).Cells("Offset").Value IsNot DBNull.Value Then
                    MessageBox.Show(mGlobalRes.SeylSpecRes("CutsItemsMess0"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DataGridView1.Rows.Item(0).Cells("Offset").Value = DBNull.Value
                    Me.DataGridView1.Rows.Item(0).Cells("Offset").ReadOnly = True
                Else
                    MessageBox.Show(mGlobalRes.SeylSpecRes("CutsItemsMess0"), mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                    Me.DataGridView1.Rows.Item(0).Cells("Offset").ReadOnly = True
                End If

            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Handling this event stops the grid from showing its own error dialog for input it cannot
    ''' convert; the error is shown in a message instead.
    ''' </summary>
    Private Sub dataGridView1_DataError(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

        Dim thisException As Exception

        thisException = e.Exception
        MessageBox.Show(thisException.Message, mGlobalRes.SeylSpecRes("EdmGenericDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)

        Exit Sub

    End Sub

    Private Sub DBnullTreatment()
        ' Deleted rows are skipped because reading their fields throws.
        For Each Row As DataRow In CurrentDt.Rows
            If Row.RowState <> DataRowState.Deleted Then
                ' In bound mode this also clears the offset of an existing first cut that was
                ' modified.
                If Not Row.IsNull("CutNumber") AndAlso (Row.Item("CutNumber") = 0) And (Not (Row.Item("Offset") Is DBNull.Value)) Then
                    Row.Item("Offset") = DBNull.Value
                End If

            End If
        Next
    End Sub

    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged


    End Sub


End Class
