' Edits the cut values (the EPAC column) for one TolId, either in a fresh unbound grid or over an
' existing DataTable. The count of cut rows in the grid is passed to SettingsReader.Convert, whose
' labels fill ComboBoxStrategy, and grid selection and combo selection follow each other by row
' index. On OK, ValidateEntries turns new rows into records with fresh CutIDs, maps each CutID to
' its label in TolHt, wraps the rows in an ItemManager in Im and sets DialogResult. Callers read
' TolHt, CurrentDt and Im afterwards, and the Edit flag set by the constructor picks which path
' ValidateEntries takes.
Imports BRIVORIO
Imports System.Resources
Public Class CutsItems
    ''' <summary>
    ''' Labels for the cut rows; row i of the grid and combo item i both use mySkim(i).
    ''' </summary>
    Private mySkim As String()
    Private CurrentDv As DataView
    ''' <summary>
    ''' Holds the CutID of the last record created by ValidateEntries.
    ''' </summary>
    Private CurrentId As String = ""
    Private TolId As String = ""
    Private AddedRowIndex As List(Of Integer)
    ''' <summary>
    ''' True for the unbound constructors, where the grid is rebuilt into a new table on OK; False
    ''' when bound to an existing table, where only its added rows are handled.
    ''' </summary>
    Private Edit As Boolean = False
    Private Modified As Boolean = False
    ''' <summary>
    ''' Keyed by each new CutID, valued by that row's label; entries are removed again if
    ''' ValidateEntries fails.
    ''' </summary>
    Public TolHt As New Hashtable
    Public CurrentDt As DataTable
    Public Im As New ItemManager
    ''' <summary>
    ''' Upper limit on cut rows; stays -1 with the parameterless constructor.
    ''' </summary>
    Private nC As Integer = -1

    ''' <summary>
    ''' Builds an empty table with the same columns as the bound table, so the edit path can fill it
    ''' from the unbound grid.
    ''' </summary>
    Public Function TableCreator() As DataTable
        Dim myTable As DataTable
        myTable = New DataTable("Standard Cuts")

        With myTable
            .Columns.Add("CutID", GetType(String))
            .Columns.Add("CuttingConditionsID", GetType(String))
            .Columns.Add("CutNumber", GetType(String))
            .Columns.Add("EPAC", GetType(Long))
            .Columns.Add("CopyID", GetType(Long))
            .Columns.Add("DataSourceID", GetType(Long))
        End With
        Return myTable
    End Function

#Region " From Event "

    Public Sub New()
        InitializeComponent()
        CreateColums()
        Edit = True
    End Sub
    ''' <summary>
    ''' Starts with OK disabled; DataGridView1_RowValidated enables it once nC cut rows exist.
    ''' </summary>
    Public Sub New(ByVal TolID As String, ByVal nC As Integer)
        InitializeComponent()
        Me.TolId = TolID
        Me.nC = nC
        CreateColums()
        Edit = True

        ButtonOk.Enabled = False
    End Sub

    ''' <summary>
    ''' Binds the grid to the table behind the view, so edits in the grid go straight into that
    ''' table.
    ''' </summary>
    Public Sub New(ByVal dgv As DataView, ByVal tolId As String, ByVal nC As Integer)
        InitializeComponent()
        Me.TolId = tolId
        Me.nC = nC
        CurrentDt = dgv.Table

        ' Hidden columns get no grid column when the table is bound, which leaves EPAC as the only
        ' visible column.
        With CurrentDt
            .Columns("CutID").ColumnMapping = MappingType.Hidden
            .Columns("CuttingConditionsID").ColumnMapping = MappingType.Hidden
            .Columns("CutNumber").ColumnMapping = MappingType.Hidden
            .Columns("CopyID").ColumnMapping = MappingType.Hidden
            .Columns("DataSourceID").ColumnMapping = MappingType.Hidden
        End With
        DataGridView1.DataSource = CurrentDt

        DataGridView1.Columns("EPAC").HeaderText = "E Number"

        ComboboxSourceSetting()
        Edit = False
    End Sub

#End Region

#Region "  Local Events "
    Private Sub RowNames()
        Dim index As Integer = 0
        For Each row As DataRowView In DataGridView1.Rows
        Next

    End Sub


    ''' <summary>
    ''' Adds one unbound EPAC column with Double cells, so typed text must parse as a number or
    ''' DataError fires.
    ''' </summary>
    Private Sub CreateColums()
        Dim NcolArray(0) As DataGridViewColumn
        Dim Ccell As DataGridViewCell = New DataGridViewTextBoxCell()
        Ccell.ValueType = GetType(Double)
        NcolArray(0) = New DataGridViewColumn
        NcolArray(0).Name = "EPAC"
        NcolArray(0).HeaderText = "EPAC"
        NcolArray(0).CellTemplate = Ccell
        For Each col As DataGridViewColumn In NcolArray
            DataGridView1.Columns.Add(col)
        Next
        ' Stretches the column across the grid, less the row header and 5 pixels.
        DataGridView1.Columns("EPAC").Width = DataGridView1.Width - 5 - DataGridView1.RowHeadersWidth
        ComboboxSourceSetting()
    End Sub
    Private Sub ComboboxSourceSetting()
        ' Rows.Count includes the grid's new row, so three typed cuts plus the new row give 4 and
        ' ask Convert for 3 labels.
        Dim myAmount As Integer = DataGridView1.Rows.Count - 1

        ' With only the new row left the count is 0 and the previous list is kept.
        If myAmount <> 0 Then
            mySkim = SettingsReader.Convert(myAmount)
            ComboBoxStrategy.DataSource = mySkim
            ' Selects the last label, which belongs to the most recent cut row.
            ComboBoxStrategy.SelectedItem = ComboBoxStrategy.Items(mySkim.Length - 1)
        End If
    End Sub

    Private Sub DataGridView1_SelectionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
        Try

            ' Nothing is done while the grid holds only its new row.
            If (DataGridView1.SelectedRows.Count <> 0 And DataGridView1.Rows.Count <> 1) Then
                ' The new row, the last one, has no label, so selecting it leaves label and combo
                ' as they are.
                If (DataGridView1.SelectedRows.Count = 1) And (DataGridView1.SelectedRows(0).Index <> DataGridView1.Rows.Count - 1) Then
                    LabelColumText.Text = mySkim(DataGridView1.SelectedRows(0).Index)
                    ComboBoxStrategy.SelectedItem = ComboBoxStrategy.Items(DataGridView1.SelectedRows(0).Index)
                End If

            End If

        Catch ex As Exception

        End Try

    End Sub

    Private Sub DataGridView1_RowsAdded(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded

        ComboboxSourceSetting()
    End Sub

    Private Sub DataGridView1_RowsRemoved(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
        ' A deleted cut shortens the list. When the grid drops its own new row, the last one,
        ' Count - 1 would miss a cut, so the list is kept then.
        If e.RowIndex < DataGridView1.Rows.Count Then
            ComboboxSourceSetting()
        End If
    End Sub

    Private Sub ComboBoxStrategy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxStrategy.SelectedIndexChanged
        Try
            If ComboBoxStrategy.SelectedItem Is Nothing Then
                ComboBoxStrategy.Enabled = False

            Else
                ComboBoxStrategy.Enabled = True

                ' Clears all selection first so only the grid row at the combo's index stays
                ' selected.
                For Each row As DataGridViewRow In DataGridView1.Rows
                    row.Selected = False
                Next
                DataGridView1.Rows(ComboBoxStrategy.SelectedIndex).Selected = True
            End If
        Catch ex As Exception

        End Try

    End Sub

    Private Sub CutsItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        If ComboBoxStrategy.Items.Count = 0 Then
            ComboBoxStrategy.Enabled = False
        Else
            ComboBoxStrategy.Enabled = True
        End If

    End Sub

#End Region
#Region " Database interaction"

    Private Sub ValidateEntries()
        Dim addedKeys As New List(Of Object)
        Dim sourceDt As DataTable = CurrentDt

        Try

            ' Both paths need at least one row besides the new row; otherwise nothing is set and
            ' the dialog stays open.
            If DataGridView1.Rows.Count > 1 And Edit = True Then

                ' The edit path replaces CurrentDt with a new table built from the grid rows.
                CurrentDt = TableCreator()

                Dim ind As Integer = 0
                For Each row As DataGridViewRow In DataGridView1.Rows

                    If row.IsNewRow Then Continue For
                    ' Stops at nC cuts: with nC = 3, the fourth cut row shows the message and is
                    ' left out.
                    If ind + 1 > nC Then
                        MessageBox.Show(mGlobalRes.SeylSpecRes("TooManyRowAdded"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                        Exit For
                    End If

                    ' A row with an empty first cell is skipped and does not advance ind, so
                    ' CutNumber stays gapless.
                    If row.Cells(0).Value IsNot Nothing Then
                        Dim ROW2 As DataRow = CurrentDt.NewRow

                        ROW2("CutID") = Guid.NewGuid
                        ROW2("CuttingConditionsID") = TolId
                        ROW2("CutNumber") = ind
                        ROW2("EPAC") = row.Cells("EPAC").Value
                        ROW2("CopyID") = 0
                        ROW2("DataSourceID") = 2

                        CurrentDt.Rows.Add(ROW2)

                        CurrentId = ROW2("CutID")
                        TolHt.Add(ROW2("CutID"), mySkim(ind))
                        addedKeys.Add(ROW2("CutID"))
                        ind = ind + 1
                    End If
                Next
                ' Im is rebuilt from the new CurrentDt so the caller sees the records just added.
                Im = SetTable()
                Me.DialogResult = Windows.Forms.DialogResult.OK

            ElseIf DataGridView1.Rows.Count > 1 And Edit = False Then

                Dim ind As Integer = 0

                If CurrentDt.GetChanges(DataRowState.Added) IsNot Nothing Then

                    ' New rows follow the existing ones: with 5 labels and 2 added rows, ind
                    ' starts at 3, so the added rows get CutNumber 3 and 4 and labels mySkim(3)
                    ' and mySkim(4).
                    ind = mySkim.Length - CurrentDt.GetChanges(DataRowState.Added).Rows.Count

                End If

                ' GetChanges returns a copy holding only changed rows, or Nothing when there are
                ' none, which leads to Cancel below; the fields set next go into that copy.
                CurrentDt = CurrentDt.GetChanges


                If CurrentDt IsNot Nothing Then

                    For Each row As DataRow In CurrentDt.Rows

                        Select Case row.RowState
                            Case DataRowState.Added
                                If ind + 1 > nC Then
                                    MessageBox.Show(mGlobalRes.SeylSpecRes("TooManyRowAdded"), mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
                                    Exit For
                                ElseIf row("EPAC").ToString = "" And row("CutID").ToString = "" Then
                                    Continue For
                                End If
                                row("CutID") = Guid.NewGuid
                                row("CuttingConditionsID") = TolId
                                row("CutNumber") = ind
                                row("CopyID") = 0
                                row("DataSourceID") = 2
                                CurrentId = row("CutID")
                                TolHt.Add(row("CutID"), mySkim(ind))
                                addedKeys.Add(row("CutID"))
                                ind = ind + 1
                            Case DataRowState.Modified

                            Case DataRowState.Unchanged

                            Case DataRowState.Detached Or DataRowState.Unchanged

                        End Select


                    Next
                    ' Im wraps only the changed rows, since CurrentDt now holds just those.
                    Im = SetTable()

                    Me.DialogResult = Windows.Forms.DialogResult.OK
                Else
                    Me.DialogResult = Windows.Forms.DialogResult.Cancel
                End If
            End If


        Catch ex As Exception
            ' Entries added to TolHt before the failure are taken back out, and the dialog stays open.
            For Each key As Object In addedKeys
                TolHt.Remove(key)
            Next
            CurrentDt = sourceDt
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
            Me.DialogResult = Windows.Forms.DialogResult.None
        End Try

    End Sub
    Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click

        ValidateEntries()


    End Sub
    ''' <summary>
    ''' Closes without touching TolHt, CurrentDt or Im.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
        Close()
    End Sub
    ''' <summary>
    ''' Packs CurrentDt's default view with the table name, id column and description column into a
    ''' new ItemManager for the caller.
    ''' </summary>
    Private Function SetTable() As ItemManager
        Dim ObjIt As New ItemManager
        With ObjIt
            .CurrentTableName = "Standard Cuts"
            .CurrentColumnID = "CutID"
            .CurrentColumnDescription = "CutNumber"
            .CurrentLocalDv = CurrentDt.DefaultView
        End With
        Return ObjIt

    End Function
#End Region

    Private Sub DataGridView1_CellClick(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick

        Try
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Shows the grid's own error, such as text typed into a Double EPAC cell, in a message box.
    ''' </summary>
    Private Sub dataGridView1_DataError(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError
        Dim anError As Exception = e.Exception
        MessageBox.Show(anError.Message, mGlobalRes.SeylSpecRes("FanucDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
    End Sub


    Private Sub DataGridView1_CellValueChanged(ByVal sender As System.Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

    End Sub

    Private Sub DataGridView1_RowValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.RowValidated
        ' Rows.Count - 1 leaves out the new row: with nC = 3, OK is enabled once three cut rows
        ' exist.
        If DataGridView1.Rows.Count - 1 >= nC Then
            ButtonOk.Enabled = True
        Else
            ButtonOk.Enabled = False
        End If
    End Sub
End Class
