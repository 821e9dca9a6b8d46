' Lets the user rename or delete an entry of a lookup table shown in a list box. Picking an entry
' copies its display value into SelectedItemText and the text box. Apply stages the change, locks
' the controls and raises ValueModified. Update asks for confirmation, runs EditItems or
' DeleteItems against a freshly loaded copy of the table, merges that copy into the shared
' DataSet, raises ValueUpdated and rebinds the list. Cancel, a declined confirmation or an error
' unlocks the controls again.
Imports ESPRIT.Selvotro_ShapeTables
Imports ESPRIT.Selvotro_Collections

Public Class EditItem
Public Event ValueUpdated()
Public Event ValueCanceled()
Public Event ValueModified()
Public Localdv As DataView
Public Globaldv As DataView
Public Localds As DataSet
Public Globalds As DataSet
Public Localdt As DataTable
Public Globaldt As DataTable
Public RelkeyID As String
Public CurrentTable As Integer = 0
Public CurrentTableName As String = ""
Public CurrentDataTable As New DataTable
Public CurrentLocalDv As DataView
Public CurrentGlobalDv As DataView
Public DefaultLocalDv As DataView
Public DefaultGlobalDv As DataView
Public CutsTable As New DataTable
Public ItemName As String = ""
Public SelectedItemText As Object
Public ItemPreviousName As String = ""
Public ItemNewName As String = ""
''' <summary>
''' Maps a table name to the column that is both displayed in the list and matched when renaming or
''' deleting, so every table shown here needs an entry.
''' </summary>
Dim ht As Hashtable = SettingsReader.InitCDHashtable
Dim ColDescription As String = ""
Dim tempDv As DataView = New DataView

    
    ''' <summary>
    ''' The list is bound to the global view, and Update and Cancel stay disabled until Apply stages
    ''' a change.
    ''' </summary>
    Public Sub New(ByVal Globaldv As DataView, ByVal localdv As DataView, ByVal IName As String, ByVal IID As String)
        
        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        ItemName = IName
        RelkeyID = IID
        CurrentGlobalDv = Globaldv
        CurrentLocalDv = localdv
        ListBox1.DataSource = CurrentGlobalDv
        ' Indexing a Hashtable with a missing key returns Nothing, so ToString fails here if the
        ' table name has no entry in ht.
        ListBox1.DisplayMember = ht(CurrentGlobalDv.Table.TableName).ToString
        ButtonCancel.Enabled = False
        ButtonUpdate.Enabled = False
        LabelWarning.Text = mGlobalRes.SeylSpecRes("EditItemMess0")
    End Sub

    Private Sub ButtonApply_Click(sender As System.Object, e As System.EventArgs) Handles ButtonApply.Click
        If RadioButtonEdit.Checked = True Then 'Rename Items
            ' An empty new name is ignored without any message, while a name equal to the current
            ' selection shows a warning.
            If textBoxNewName.Text <> "" Then
                If textBoxNewName.Text <> SelectedItemText Then
                    ItemNewName = textBoxNewName.Text
                    UnableDisable()
                Else
                    MessageBox.Show(mGlobalRes.SeylSpecRes("AddItemMess1"), mGlobalRes.SeylSpecRes("SelvotroDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Warning)
                End If
            End If
        Else 'Delete Items
            ' Delete mode only needs a selection, because the text box is disabled in that mode.
            If ListBox1.SelectedItem IsNot Nothing Then
                UnableDisable()
            End If
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(sender As Object, e As System.EventArgs) Handles ListBox1.SelectedIndexChanged
        If ListBox1.SelectedItem IsNot Nothing Then
            Dim currentSelectedItem As DataRowView = DirectCast(ListBox1.SelectedItem, DataRowView)
            ' This value becomes the key that EditItems and DeleteItems compare against every row
            ' of the table.
            SelectedItemText = currentSelectedItem(ht(CurrentGlobalDv.Table.TableName).ToString)
            textBoxNewName.Text = SelectedItemText
        End If
    End Sub

    Private Sub ButtonUpdate_Click(sender As System.Object, e As System.EventArgs) Handles ButtonUpdate.Click
        Try
            Dim result1 As DialogResult = MessageBox.Show(mGlobalRes.SeylSpecRes("EditItemMess0"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Warning)
            If result1 = Windows.Forms.DialogResult.Yes Then
                If RadioButtonEdit.Checked = True Then
                    EditItems()
                Else
                    DeleteItems()
                End If
                RaiseEvent ValueUpdated()
                ' The name is captured before the view is cleared, because the reload below needs
                ' it.
                Dim TName As String = CurrentGlobalDv.Table.TableName
                CurrentGlobalDv = Nothing
                ' A reload is required because EditItems and DeleteItems unbind the list before
                ' merging.
                CurrentGlobalDv = SettingsReader.Op.LoadByName(TName, ht(TName))
                ListBox1.DataSource = CurrentGlobalDv
                ListBox1.DisplayMember = ht(CurrentGlobalDv.Table.TableName)
                ButtonUpdate.Enabled = False
                ButtonCancel.Enabled = False
                ButtonApply.Enabled = True
                textBoxNewName.Enabled = True
                Panel1.Enabled = True
            Else
                RaiseEvent ValueCanceled()
                ButtonUpdate.Enabled = False
                ButtonCancel.Enabled = False
                ButtonApply.Enabled = True
                textBoxNewName.Enabled = True
                textBoxNewName.Text = SelectedItemText
                Panel1.Enabled = True
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            ButtonUpdate.Enabled = False
            ButtonCancel.Enabled = False
            ButtonApply.Enabled = True
            textBoxNewName.Enabled = True
            Panel1.Enabled = True
        End Try
        
    End Sub


    Private Sub ButtonCancel_Click(sender As System.Object, e As System.EventArgs) Handles ButtonCancel.Click
        RaiseEvent ValueCanceled()
        ButtonUpdate.Enabled = False
        ButtonCancel.Enabled = False
        ButtonApply.Enabled = True
        textBoxNewName.Enabled = True
        ' Restores the original value in case the user typed a new name before cancelling.
        textBoxNewName.Text = SelectedItemText
        Panel1.Enabled = True
    End Sub
    ''' <summary>
    ''' Stages a pending change. The text box is locked only in rename mode, since delete mode
    ''' already disables it.
    ''' </summary>
    Private Sub UnableDisable()
        ButtonCancel.Enabled = True
        ButtonUpdate.Enabled = True
        ButtonApply.Enabled = False
        If (RadioButtonEdit.Checked) Then 'Rename Items
            textBoxNewName.Enabled = False
        End If
        Panel1.Enabled = False
        RaiseEvent ValueModified()
    End Sub
    ''' <summary>
    ''' Renames every row whose display column equals SelectedItemText, not only the selected one.
    ''' For example, rows "A","B","A" with "A" selected and new name "C" become "C","B","C".
    ''' </summary>
    Private Sub EditItems()

        Try
            Dim tempdv As New DataView

            tempdv = SettingsReader.Op.LoadAllByNameEdit(CurrentGlobalDv.Table.TableName)
            For Each tdrv As DataRowView In tempdv
                If tdrv(ht(CurrentGlobalDv.Table.TableName).ToString) = SelectedItemText Then
                    tdrv(ht(CurrentGlobalDv.Table.TableName).ToString) = ItemNewName
                End If
            Next
            ' The list is unbound before the merge so it does not redraw against the table while
            ' that table changes.
            ListBox1.DataSource = Nothing
            CurrentGlobalDv.DataViewManager.DataSet.Tables(CurrentGlobalDv.Table.TableName).Merge(tempdv.Table)
        Catch ex As Exception
            Throw
        End Try
     
    End Sub
    ''' <summary>
    ''' Collects the view positions of all matching rows and deletes them from the highest position
    ''' down.
    ''' </summary>
    Private Sub DeleteItems()
        Try
            Dim tempdv As New DataView
            tempdv = SettingsReader.Op.LoadAllByNameEdit(CurrentGlobalDv.Table.TableName)
            Dim delRow As New List(Of Integer)
            Dim i As Integer = 0
            For Each tdrv As DataRowView In tempdv
                If tdrv(ht(CurrentGlobalDv.Table.TableName).ToString) = SelectedItemText Then
                    delRow.Add(i)
                End If
                i = i + 1
            Next
            ' Deleted rows leave a DataView showing current rows, which shifts later positions.
            ' For example, matches {0,2} are deleted as 2 then 0; deleting 0 first would move the
            ' old row 2 to position 1.
            delRow.Reverse()
            For Each line As Integer In delRow
                tempdv.Delete(line)
            Next
            ListBox1.DataSource = Nothing
            ' The copy, now with its rows marked deleted, is merged into the DataSet's table of
            ' the same name.
            CurrentGlobalDv.DataViewManager.DataSet.Tables(CurrentGlobalDv.Table.TableName).Merge(tempdv.Table)
        Catch ex As Exception
            Throw
        End Try

    End Sub

    ''' <summary>
    ''' Switches between rename and delete mode, changing the Apply button caption and enabling the
    ''' text box only for renaming.
    ''' </summary>
    Private Sub RadioButtonEdit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonEdit.CheckedChanged
        If RadioButtonEdit.Checked = True Then
            textBoxNewName.Enabled = True
            ButtonApply.Text = "Apply"
        Else
            textBoxNewName.Enabled = False
            ButtonApply.Text = "Delete"
        End If
    End Sub
End Class
