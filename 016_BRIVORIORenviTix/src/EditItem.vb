' Lets the user rename, or delete, every row of a table whose display column holds the value
' picked from a list. The constructor copies the global view's rows into mLi, which feeds both
' ListBox1 and a Binding on textBoxNewName, and looks up eType so values are parsed and formatted
' as string, integer or double. Work runs in two stages: ButtonApply checks the input and locks
' the controls through UnableDisable, then ButtonUpdate asks for confirmation, calls EditItems or
' DeleteItems, and rebinds the list to a reloaded view. ValueModified, ValueUpdated and
' ValueCanceled report each stage to listeners.
Imports BRIVORIO.RenviTix.RenviTix.Methods
Imports System.ComponentModel
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class EditItem

    Public Event ValueUpdated()
    Public Event ValueCanceled()
    Public Event ValueModified()

    Private Localdv, Globaldv As DataView
    Private Localds, Globalds As DataSet
    Private Localdt, Globaldt As DataTable
    Private RelkeyID As String
    Private CurrentTable As Integer = 0
    Private CurrentTableName As String = ""
    Private CurrentDataTable As New DataTable
    Public CurrentLocalDv As DataView
    Public CurrentGlobalDv As DataView
    Private DefaultLocalDv As DataView
    Private DefaultGlobalDv As DataView

    Private CutsTable As New DataTable
    Private ItemName As String = ""
    ''' <summary>
    ''' Display-column value of the selected row, held as String, Integer or Double according to
    ''' eType. EditItems and DeleteItems match rows against it, and Cancel restores the text box
    ''' from it.
    ''' </summary>
    Private SelectedItemText As Object
    Private ItemPreviousName As String = ""
    Private ItemNewName As String = ""
    Private ColDescription As String = ""
    Private eType As SelnoLia.EntityType
    ''' <summary>
    ''' Keyed by table name. The value is used as the column shown in the list and compared in
    ''' EditItems and DeleteItems.
    ''' </summary>
    Private ht As Hashtable = SettingsReader.InitCDHashtable

    ''' <summary>
    ''' Snapshot of the global view's rows. It is the source for both the list and the text box
    ''' binding, so the two follow the same current row.
    ''' </summary>
    Private mLi As New BindingList(Of DataRowView)
    ''' <summary>
    ''' Declared WithEvents so FormatTextBoxNewName can handle its Format event.
    ''' </summary>
    Private WithEvents dbTextNewName As Binding

    Private mCM_List As System.Windows.Forms.CurrencyManager
    Private tempDv As New DataView

    Public Sub New(ByVal Globaldv As DataView, ByVal localdv As DataView, ByVal IName As String, ByVal IID As String)
        InitializeComponent()
        ItemName = IName
        RelkeyID = IID
        CurrentGlobalDv = Globaldv
        CurrentLocalDv = localdv
        Dim hashTypeEntity As Hashtable = SettingsReader.InitTPHashtable
        ' The value type comes from InitTPHashtable, keyed by the same table name that ht uses.
        eType = CInt(hashTypeEntity(CurrentGlobalDv.Table.TableName))

        ' mLi is filled before it becomes the list's data source and the binding's source.
        InitList()
        ListBox1.DataSource = mLi
        ListBox1.DisplayMember = ht(CurrentGlobalDv.Table.TableName).ToString
        ListBox1.ValueMember = ht(CurrentGlobalDv.Table.TableName).ToString
        InitBinding()
        ' Update and Cancel stay disabled until Apply stages a change.
        ButtonCancel.Enabled = False
        ButtonUpdate.Enabled = False
        LabelWarning.Text = mGlobalRes.SeylSpecRes("EditItemMess0")
    End Sub


    Private Sub ButtonApply_Click(sender As System.Object, e As System.EventArgs) Handles ButtonApply.Click
        If Me.RadioButtonEdit.Checked = True Then
            ' In edit mode, empty text is ignored without a message. A value equal to the current
            ' one shows a warning instead of staging.
            If textBoxNewName.Text <> "" Then
                If textBoxNewName.Text <> SelectedItemText Then
                    ItemNewName = textBoxNewName.Text
                    UnableDisable()
                Else
                    MessageBox.Show(mGlobalRes.SeylSpecRes("AddItemMess1"), mGlobalRes.SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                End If
            End If
        Else
            ' Delete mode needs only a selected item.
            If Me.ListBox1.SelectedItem IsNot Nothing Then
                UnableDisable()
            End If
        End If
    End Sub

    Private Sub InitList()
        mLi.Clear()
        For Each item As DataRowView In CurrentGlobalDv
            mLi.Add(item)
        Next
    End Sub

    Private Sub InitBinding()
        textBoxNewName.DataBindings.Clear()
        dbTextNewName = New Binding("text", mLi, ht(CurrentGlobalDv.Table.TableName).ToString)
        textBoxNewName.DataBindings.Add(dbTextNewName)
        ' The Select Case on eType sets the binding's format: strings keep the raw text, integers
        ' get group separators, and doubles also get six decimal places.
        Select Case eType
            Case SelnoLia.EntityType.eString
            Case SelnoLia.EntityType.eInteger
                dbTextNewName.FormatString = "##,#0."
            Case SelnoLia.EntityType.eDouble
                dbTextNewName.FormatString = "##,#0.000000"
        End Select
    End Sub

    ''' <summary>
    ''' Reformats the bound value by eType and writes it into the text box. A null value falls back
    ''' to the last selected value.
    ''' </summary>
    Private Sub FormatTextBoxNewName(ByVal sender As Object, ByVal e As ConvertEventArgs) Handles dbTextNewName.Format

        If e.Value IsNot Nothing Then
            Select Case eType
                Case SelnoLia.EntityType.eString
                Case SelnoLia.EntityType.eInteger
                    e.Value = Format(Convert.ToInt32(e.Value), "##,#0.")
                Case SelnoLia.EntityType.eDouble
                    e.Value = Format(Convert.ToDouble(e.Value), "##,#0.000000")
            End Select
            textBoxNewName.Text = e.Value
        Else
            textBoxNewName.Text = SelectedItemText
        End If
    End Sub

    Private Sub ListBox1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ListBox1.SelectedIndexChanged

        If ListBox1.SelectedItem IsNot Nothing Then
            Dim row As DataRowView = CType(ListBox1.SelectedItem, DataRowView)
            ' Reads the display column and converts it by eType. For example, "42" under eInteger
            ' is stored as Integer 42, so later comparisons use the numeric value.
            Dim strText As String = row(ht(CurrentGlobalDv.Table.TableName).ToString)
            Select Case eType
                Case SelnoLia.EntityType.eString
                    SelectedItemText = strText
                Case SelnoLia.EntityType.eInteger
                    Dim itxt As Integer = Convert.ToInt32(strText)
                    SelectedItemText = itxt
                Case SelnoLia.EntityType.eDouble
                    Dim ditxt As Double = Convert.ToDouble(strText)
                    SelectedItemText = ditxt
            End Select
            textBoxNewName.Text = SelectedItemText
        End If

    End Sub


    Private Sub ButtonUpdate_Click(sender As System.Object, e As System.EventArgs) Handles ButtonUpdate.Click
        Try

            ' The edit or delete runs only when the user answers Yes. No behaves like Cancel.
            Dim result As DialogResult = MessageBox.Show(mGlobalRes.SeylSpecRes("EditItemMess0"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If result = DialogResult.Yes Then
                If RadioButtonEdit.Checked = True Then
                    EditItems()
                Else
                    DeleteItems()
                End If
                ' Listeners hear ValueUpdated after the rows have changed but before the view is
                ' reloaded.
                RaiseEvent ValueUpdated()
                Dim SelName As String = CurrentGlobalDv.Table.TableName
                CurrentGlobalDv = Nothing
                ' The view is reloaded by table name, and the list is rebound to it rather than to
                ' mLi. The text box binding still points at mLi.
                CurrentGlobalDv = SettingsReader.Op.LoadByName(SelName, CStr(ht(SelName)))
                ListBox1.DataSource = CurrentGlobalDv
                ListBox1.DisplayMember = CStr(ht(CurrentGlobalDv.Table.TableName))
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
            ' Any exception from EditItems or DeleteItems ends here. The controls are restored so
            ' the user can try again.
            MessageBox.Show(ex.Message, mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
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
        textBoxNewName.Text = SelectedItemText
        Panel1.Enabled = True
    End Sub

    ''' <summary>
    ''' Locks the selection panel and Apply so the staged item cannot change before Update or
    ''' Cancel. The text box is locked only in edit mode, because in delete mode the radio handler
    ''' has already disabled it.
    ''' </summary>
    Private Sub UnableDisable()
        ButtonCancel.Enabled = True
        ButtonUpdate.Enabled = True
        ButtonApply.Enabled = False
        If RadioButtonEdit.Checked = True Then
            textBoxNewName.Enabled = False
        End If
        Panel1.Enabled = False
        RaiseEvent ValueModified()
    End Sub

    ''' <summary>
    ''' Loads a fresh view of the table and overwrites every row whose display column equals
    ''' SelectedItemText.
    ''' </summary>
    Private Sub EditItems()
        Try
            Dim newdv As New DataView
            newdv = RenviTix.Methods.Operations.LoadAllByNameEdit(CurrentGlobalDv.Table.TableName)
            For Each edititem As DataRowView In newdv
                If edititem(ht(CurrentGlobalDv.Table.TableName).ToString) = SelectedItemText Then
                    If eType = SelnoLia.EntityType.eInteger Then
                        ' NumberStyles.Number accepts group separators, so formatted text such as
                        ' "1,234" parses back to 1234 under a culture that uses commas.
                        edititem(ht(CurrentGlobalDv.Table.TableName).ToString) = Integer.Parse(ItemNewName, System.Globalization.NumberStyles.Number)
                    Else
                        edititem(ht(CurrentGlobalDv.Table.TableName).ToString) = ItemNewName
                    End If
                End If
            Next
            ' The list is detached before the merge. ButtonUpdate_Click rebinds it afterwards.
            ListBox1.DataSource = Nothing
            ' The changed table is merged into the table of the same name in the dataset behind
            ' the current view.
            CurrentGlobalDv.DataViewManager.DataSet.Tables(CurrentGlobalDv.Table.TableName).Merge(newdv.Table)
        Catch ex As Exception
            ' Rethrows so ButtonUpdate_Click reports the failure.
            Throw
        End Try
    End Sub


    ''' <summary>
    ''' Deletes every row in a fresh view whose display column equals SelectedItemText, then merges
    ''' the result as EditItems does.
    ''' </summary>
    Private Sub DeleteItems()
        Try

            Dim itemstodelete As New DataView
            itemstodelete = RenviTix.Methods.Operations.LoadAllByNameEdit(CurrentGlobalDv.Table.TableName)
            Dim intDeleted As New List(Of Integer)
            Dim index As Integer = 0
            For Each edititem As DataRowView In itemstodelete
                If edititem(ht(CurrentGlobalDv.Table.TableName).ToString) = SelectedItemText Then
                    intDeleted.Add(index)
                End If
                index = index + 1
            Next
            ' Deleting from the highest index down keeps lower indexes valid. With matches at 1
            ' and 3, deleting 1 first would shift the old row 3 to index 2, because deleted rows
            ' leave the view.
            intDeleted.Reverse()

            For Each indexDeleted As Integer In intDeleted
                itemstodelete.Delete(indexDeleted)
            Next


            ListBox1.DataSource = Nothing
            CurrentGlobalDv.DataViewManager.DataSet.Tables(CurrentGlobalDv.Table.TableName).Merge(itemstodelete.Table)

        Catch ex As Exception
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Switches between edit and delete modes: the text box is enabled only for editing, and the
    ''' Apply button's caption changes to match.
    ''' </summary>
    Private Sub RadioButtonEdit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles RadioButtonEdit.CheckedChanged
        If Me.RadioButtonEdit.Checked = True Then
            textBoxNewName.Enabled = True
            ButtonApply.Text = mGlobalRes.SeylSpecRes("Apply")
        Else
            textBoxNewName.Enabled = False
            ButtonApply.Text = mGlobalRes.SeylSpecRes("Delete")
        End If
    End Sub
End Class
