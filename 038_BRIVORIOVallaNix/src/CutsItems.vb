' Runs a dialog where cuts are entered as grid rows of Power (EPAC) and Offset for one tolerance
' id. The constructors without a DataView build two unbound Double columns and set Edit to True.
' The DataView constructor binds the grid to that view's table and sets Edit to False.
' ComboBoxStrategy and mySkim come from SettingsReader.Convert with the cut count, and grid
' selection and combo index follow each other. On OK, new rows get fresh GUID CutIDs and entries
' in TolHt, and SetTable wraps the resulting table in a new ItemManager stored in Im.
Imports System.Data.OleDb
Imports BRIVORIO.VallaNix.VallaNix.Data

<Global.System.Runtime.InteropServices.ComVisible(False)> _
Public Class CutsItems
  ''' <summary>
  ''' Strings from SettingsReader.Convert, indexed by row position and by cut number, so it must
  ''' have an entry for every index used.
  ''' </summary>
  Dim mySkim As String()
  Private CurrentDv As DataView
  ''' <summary>
  ''' Holds the CutID of the last row that ButtonOk_Click filled in.
  ''' </summary>
  Private CurrentId As String = ""
  Private TolId As String = ""
  Private AddedRowIndex As List(Of Integer)
  Dim Edit As Boolean = False
  Private Modified As Boolean = False
  ''' <summary>
  ''' Maps each CutID created on OK to the mySkim entry at that cut's number; TolHt.Add throws on a
  ''' repeated key.
  ''' </summary>
  Public TolHt As New Hashtable
  ''' <summary>
  ''' In bound mode this starts as the passed view's table; ButtonOk_Click replaces it with a new
  ''' table or with the changed rows only.
  ''' </summary>
  Public CurrentDt As DataTable
  ''' <summary>
  ''' Replaced by the SetTable result when OK succeeds.
  ''' </summary>
  Public Im As New ItemManager

    ''' <summary>
    ''' Builds an empty table with the columns ButtonOk_Click fills; the local CurrentDt hides the
    ''' field, so the caller has to assign the result.
    ''' </summary>
    Public Function TableCreator() As DataTable
        Dim CurrentDt As New DataTable("Standard Cuts")

        Dim IDColumn As DataColumn = CurrentDt.Columns.Add("CutID", GetType(String))
        Dim toleranceIDColumn As DataColumn = CurrentDt.Columns.Add("ToleranceID", GetType(String))
        Dim CutNumberColumn As DataColumn = CurrentDt.Columns.Add("CutNumber", GetType(String))

        Dim EPACdoubleColumn As DataColumn = CurrentDt.Columns.Add("EPAC", GetType(Long))
        Dim OffsetColumn As DataColumn = CurrentDt.Columns.Add("Offset", GetType(Double))
        Dim StepIncrementColumn As DataColumn = CurrentDt.Columns.Add("StepIncrement", GetType(Double))
        Dim copyIDColumn As DataColumn = CurrentDt.Columns.Add("CopyID", GetType(Long))
        Dim DataSourceColumn As DataColumn = CurrentDt.Columns.Add("DataSourceId", GetType(Long))

        Return CurrentDt
    End Function

  ''' <summary>
  ''' Unbound mode with TolId left empty; Edit True makes OK build a new table from the grid cells.
  ''' </summary>
  Public Sub New()

    ' This call is required by the Windows Form Designer.
    InitializeComponent()

   
    CreateColums()
    Edit = True
     
    ' Add any initialization after the InitializeComponent() call.

  End Sub
  Public Sub New(ByVal TolID As String)

    ' This call is required by the Windows Form Designer.
    InitializeComponent()
    Me.TolId = TolID


    CreateColums()
    Edit = True

    ' Add any initialization after the InitializeComponent() call.

  End Sub
  ''' <summary>
  ''' Binds to dgv.Table rather than to the view itself, so any filter or sort on the view is not
  ''' applied to the grid.
  ''' </summary>
  Public Sub New(ByVal dgv As DataView, ByVal tolId As String)
    InitializeComponent()
    Me.TolId = tolId

    CurrentDt = dgv.Table
        ' A column mapped as Hidden is left out of the table's bindable properties, so the grid
        ' generates only EPAC and Offset, which are renamed below.
        CurrentDt.Columns("CutID").ColumnMapping = Data.MappingType.Hidden
        CurrentDt.Columns("ToleranceID").ColumnMapping = Data.MappingType.Hidden
        CurrentDt.Columns("CutNumber").ColumnMapping = Data.MappingType.Hidden
        CurrentDt.Columns("StepIncrement").ColumnMapping = Data.MappingType.Hidden
        CurrentDt.Columns("CopyID").ColumnMapping = Data.MappingType.Hidden
        CurrentDt.Columns("DataSourceId").ColumnMapping = Data.MappingType.Hidden

        DataGridView1.DataSource = CurrentDt
    Me.DataGridView1.Columns("EPAC").HeaderText = "Power"
    Me.DataGridView1.Columns("Offset").HeaderText = "Offset"


    Me.ComboboxSourceSetting()
    ' Edit False makes OK work on the table's pending changes instead of rebuilding it.
    Edit = False
  End Sub
  Private Sub RowNames()
    Dim count As Integer = 0
    For Each R As DataRowView In Me.DataGridView1.Rows
    Next
  End Sub
  ''' <summary>
  ''' Both columns share one Double cell template, and their names match the cell lookups in
  ''' ButtonOk_Click.
  ''' </summary>
  Private Sub CreateColums()
    Dim columns(1) As DataGridViewColumn
    Dim CellModel As DataGridViewCell = New DataGridViewTextBoxCell
    CellModel.ValueType = GetType(Double)
    columns(0) = New DataGridViewColumn
    columns(0).Name = "EPAC"
    columns(0).HeaderText = "Power"
    columns(0).CellTemplate = CellModel
    columns(1) = New DataGridViewColumn
    columns(1).Name = "Offset"
    columns(1).HeaderText = "Offset"
    columns(1).CellTemplate = CellModel
    For Each NewColumn As DataGridViewColumn In columns
      Me.DataGridView1.Columns.Add(NewColumn)
    Next
    Me.ComboboxSourceSetting()
  End Sub

  Private Sub ComboboxSourceSetting()
    ' Count includes the new-row placeholder. For example, 3 entered passes give Count 4, so x is
    ' 3. When x is 0, or -1 while the grid removes its new row, the combo keeps its previous list.
    Dim x As Integer = Me.DataGridView1.Rows.Count - 1
    If x <= 0 Then
    Else
      ' SettingsReader.Convert receives the number of cuts. Selecting the last item raises
      ' SelectedIndexChanged, which selects the grid row at that index.
      Me.mySkim = SettingsReader.Convert(x)
      Me.ComboBoxStrategy.DataSource = Me.mySkim
      Me.ComboBoxStrategy.SelectedItem = Me.ComboBoxStrategy.Items(Me.mySkim.Length - 1)
    End If

  End Sub
  ''' <summary>
  ''' Acts only when exactly one row is selected and it is not the trailing new row. The label and
  ''' combo then move to that row's index, and any exception leaves them as they were.
  ''' </summary>
  Private Sub DataGridView1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles DataGridView1.SelectionChanged
    Try
      If Me.DataGridView1.SelectedRows.Count <> 0 And _
      Me.DataGridView1.Rows.Count <> 1 Then

        If Me.DataGridView1.SelectedRows.Count = 1 And Me.DataGridView1.SelectedRows(0).Index <> Me.DataGridView1.Rows.Count - 1 Then
          LabelColumText.Text = Me.mySkim(Me.DataGridView1.SelectedRows(0).Index)
          Me.ComboBoxStrategy.SelectedItem = Me.ComboBoxStrategy.Items(Me.DataGridView1.SelectedRows(0).Index)
        End If
      End If
    Catch ex As Exception


    End Try

  End Sub
  Private Sub DataGridView1_RowsAdded(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsAddedEventArgs) Handles DataGridView1.RowsAdded
    Me.ComboboxSourceSetting()

  End Sub
  Private Sub DataGridView1_RowsRemoved(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewRowsRemovedEventArgs) Handles DataGridView1.RowsRemoved
    ' When the grid drops its own new row, the last one, Count - 1 would miss a cut.
    If e.RowIndex < Me.DataGridView1.Rows.Count Then Me.ComboboxSourceSetting()
  End Sub
  ''' <summary>
  ''' Keeps the combo index equal to the selected grid row by clearing every selection and selecting
  ''' the row at SelectedIndex; an empty selection disables the combo.
  ''' </summary>
  Private Sub ComboBoxStrategy_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxStrategy.SelectedIndexChanged
    Try
      If Me.ComboBoxStrategy.SelectedItem IsNot Nothing Then
        Me.ComboBoxStrategy.Enabled = True
        For Each Ro As DataGridViewRow In Me.DataGridView1.Rows
          Ro.Selected = False
        Next
        Me.DataGridView1.Rows(Me.ComboBoxStrategy.SelectedIndex).Selected = True
      Else
        Me.ComboBoxStrategy.Enabled = False
      End If
    Catch ex As Exception
    End Try
  End Sub

  ''' <summary>
  ''' The combo stays disabled until ComboboxSourceSetting has filled it.
  ''' </summary>
  Private Sub CutsItems_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
    If Me.ComboBoxStrategy.Items.Count = 0 Then
      Me.ComboBoxStrategy.Enabled = False
    Else
      Me.ComboBoxStrategy.Enabled = True

    End If
  End Sub
  ''' <summary>
  ''' Rows.Count &gt; 1 requires at least one row besides the new-row placeholder; with fewer rows
  ''' neither branch runs and DialogResult is not changed.
  ''' </summary>
  Private Sub ButtonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonOk.Click
    Dim addedKeys As New List(Of Object)
    Dim sourceDt As DataTable = CurrentDt
    Try
      If Me.DataGridView1.Rows.Count > 1 And Edit = True Then
        CurrentDt = TableCreator()

        ' i counts only kept rows, so cut numbers stay dense. For example, Power 5, an empty row,
        ' then 7 give cut numbers 0 and 1.
        Dim i As Integer = 0
        For Each Row As DataGridViewRow In Me.DataGridView1.Rows
          ' Column 0 is EPAC, so rows with no Power value, including the placeholder, are skipped.
          If Row.Cells(0).Value IsNot Nothing Then
            Dim r As DataRow = CurrentDt.NewRow
            r("CutID") = Guid.NewGuid
            r("ToleranceID") = Me.TolId
            r("CutNumber") = i
            r("EPAC") = Row.Cells("EPAC").Value
            r("Offset") = Row.Cells("Offset").Value
            r("StepIncrement") = 0
            r("CopyID") = 0
            r("DataSourceId") = 2
            CurrentDt.Rows.Add(r)
            CurrentId = r("CutID")
            TolHt.Add(r("CutID"), Me.mySkim(i))
            addedKeys.Add(r("CutID"))
            i += 1
          End If

        Next
        Me.Im = SetTable()
        Me.DialogResult = DialogResult.OK
      ElseIf Me.DataGridView1.Rows.Count > 1 And Edit = False Then
        Dim cutNum As Integer = 0
        ' New cuts take the last indices of mySkim. For example, a length of 5 and 2 added rows
        ' start cutNum at 3, so the rows get 3 and 4.
        If Not Me.CurrentDt.GetChanges(DataRowState.Added) Is Nothing Then
          cutnum = Me.mySkim.Length - Me.CurrentDt.GetChanges(DataRowState.Added).Rows.Count
        End If
        ' GetChanges returns a copy holding only changed rows, and Nothing when there are none,
        ' which leads to Cancel below.
        CurrentDt = Me.CurrentDt.GetChanges
        If CurrentDt IsNot Nothing Then

          For Each Row As DataRow In CurrentDt.Rows
            Select Case Row.RowState
              Case DataRowState.Added

                ' A DBNull value gives an empty string, so a row blank in both EPAC and CutID is
                ' skipped and does not advance cutNum.
                If Row.Item("EPAC").ToString = "" And Row.Item("CutID").ToString = "" Then
                Else
                  row("CutID") = Guid.NewGuid
                  row("ToleranceID") = Me.TolId
                  row("CutNumber") = cutNum
                  row("StepIncrement") = 0
                  row("CopyID") = 0
                  row("DataSourceId") = 2
                  Me.CurrentId = row("CutID")
                  Me.TolHt.Add(row("CutID"), Me.mySkim(cutNum))
                  addedKeys.Add(row("CutID"))
                  cutnum += 1
                End If
              ' Modified and unchanged rows go into the copy as they are.
              Case DataRowState.Modified
              Case DataRowState.Unchanged
              Case DataRowState.Detached Or DataRowState.Unchanged
            End Select
          Next
          Me.Im = SetTable()
          Me.DialogResult = DialogResult.OK
        Else
          Me.DialogResult = DialogResult.Cancel
        End If
      End If

    Catch ex As Exception
      ' Entries added to TolHt before the exception are taken back out, and the dialog stays open.
      For Each key As Object In addedKeys
        TolHt.Remove(key)
      Next
      ' Restores the table that was in place before OK, so a retry starts from the same state.
      CurrentDt = sourceDt
      MessageBox.Show(ex.Message)
      Me.DialogResult = DialogResult.None
    End Try

  End Sub

  Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCancel.Click
    ' Leaves Im and TolHt as they were.
    Me.Close()
  End Sub
  ''' <summary>
  ''' Must run after CurrentDt holds its final rows, because the manager keeps that table's
  ''' DefaultView and names CutID as the id column and CutNumber as the description column.
  ''' </summary>
  Private Function SetTable() As ItemManager
    Dim u As New ItemManager
    u.CurrentTableName = "Standard Cuts"
    u.CurrentColumnID = "CutID"
    u.CurrentColumnDescription = "CutNumber"
    u.CurrentLocalDv = Me.CurrentDt.DefaultView
    Return u
  End Function
  Private Sub DataGridView1_CellClick(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellClick
    Try
    Catch ex As Exception
    End Try

  End Sub
  ''' <summary>
  ''' Handling this event stops the grid's default error dialog, for example on non-numeric text in
  ''' a Double cell; the error is shown in a message instead.
  ''' </summary>
  Private Sub dataGridView1_DataError(ByVal sender As Object, ByVal e As DataGridViewDataErrorEventArgs) Handles DataGridView1.DataError

    Dim f As Exception
    f = e.Exception
    ' The caption comes from a resource key, and the Information icon is used instead of an error
    ' icon.
    MessageBox.Show(f.Message, mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Information)
  End Sub
  Private Sub DBnullTreatment()


  End Sub

  Private Sub DataGridView1_CellValueChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.DataGridViewCellEventArgs) Handles DataGridView1.CellValueChanged

  End Sub
End Class
