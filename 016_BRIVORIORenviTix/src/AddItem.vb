Imports BRIVORIO.RenviTix.RenviTix.Methods

''' <summary>
''' The Add/Remove page of DataManager for one lookup table: the rows stored under the item the page
''' was opened for (Current), and the names the table holds elsewhere (Available). New names are typed
''' in; moving a name to Current makes a row of it under the item, moving it back deletes that row.
''' Update merges the changes into the table of the global view (RefTableName, in the DataSet that
''' DataManager saves) and raises ValueUpdated; Cancel drops them.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Public Class AddItem
    Inherits TemplateUserControl

    Public Event ValueUpdated()
    Public Event ValueCanceled()
    Public Event ValueModified()

    Public Globaldv As DataView
    Public htCr As Hashtable = SettingsReader.InitCrHashtable()
    Public RefTableName As String = ""
    Private ReadOnly ItemID As String
    Private ReadOnly ColDescription As String
    Private ReadOnly ColID As String
    Private ReadOnly RelKeyID As String
    Private CurrentTable As DataTable
    Private ReadOnly Available As New List(Of String)

    Public Sub New(ByVal Globaldv As DataView, ByVal localdv As DataView, ByVal IName As String, ByVal IID As String, ByVal ColDesc As String, ByVal colId As String, ByVal relKeyId As String)
        MyBase.New()
        InitializeComponent()
        Me.Globaldv = Globaldv
        RefTableName = Globaldv.Table.TableName
        ItemID = IID
        ColDescription = ColDesc
        Me.ColID = colId
        Me.RelKeyID = relKeyId
        textBox1.Text = IName
        label1.Text = mGlobalRes.SeylSpecRes("Available") & " [" & RefTableName & "]"
        label2.Text = mGlobalRes.SeylSpecRes("Current") & " [" & RefTableName & "]"
        ShowItems(localdv.Table)
    End Sub

    ''' <summary>Shows the rows of table as Current and the other names of the global view as Available.</summary>
    Private Sub ShowItems(ByVal table As DataTable)
        CurrentTable = table
        listBoxCurrentEntry.DataSource = New DataView(CurrentTable)
        listBoxCurrentEntry.DisplayMember = ColDescription
        Available.Clear()
        For Each row As DataRowView In Globaldv
            Dim name As String = CStr(row(ColDescription))
            If Not Available.Contains(name) AndAlso Not InCurrent(name) Then Available.Add(name)
        Next
        ShowAvailable()
        ButtonUpdate.Enabled = False
        ButtonCancel.Enabled = False
    End Sub

    Private Sub ShowAvailable()
        listBoxAvailableItems.DataSource = Nothing
        listBoxAvailableItems.DataSource = Available.ToList()
    End Sub

    Private Function InCurrent(ByVal name As String) As Boolean
        Return CurrentTable.Select("[" & ColDescription & "] = '" & name.Replace("'", "''") & "'").Length > 0
    End Function

    Private Sub Modified()
        ButtonUpdate.Enabled = True
        ButtonCancel.Enabled = True
        RaiseEvent ValueModified()
    End Sub

    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdd.Click
        Dim name As String = TextBoxNewItemName.Text.Trim()
        If name = "" Then Exit Sub
        If Available.Contains(name) OrElse InCurrent(name) Then
            MessageBox.Show(mGlobalRes.SeylSpecRes("AddItemMess0"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End If
        Available.Add(name)
        ShowAvailable()
        listBoxAvailableItems.SelectedItem = name
        TextBoxNewItemName.Text = ""
    End Sub

    ''' <summary>A new row under the item for each chosen name: a new id, the name, the item's id.</summary>
    Private Sub ButtonMoveIn_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UltraButtonAdd.Click
        Dim names As List(Of String) = listBoxAvailableItems.SelectedItems.Cast(Of String)().ToList()
        If names.Count = 0 Then Exit Sub
        For Each name As String In names
            Dim row As DataRow = CurrentTable.NewRow()
            row(ColID) = Guid.NewGuid().ToString()
            row(ColDescription) = name
            If RelKeyID <> "" Then row(RelKeyID) = ItemID
            If CurrentTable.Columns.Contains("DataSourceID") Then row("DataSourceID") = 2
            CurrentTable.Rows.Add(row)
            Available.Remove(name)
        Next
        ShowAvailable()
        Modified()
    End Sub

    ''' <summary>Deletes the chosen rows; their names go back to Available.</summary>
    Private Sub ButtonMoveOut_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UltraButtonRemove.Click
        Dim rows As List(Of DataRowView) = listBoxCurrentEntry.SelectedItems.Cast(Of DataRowView)().ToList()
        If rows.Count = 0 Then Exit Sub
        For Each row As DataRowView In rows
            Dim name As String = CStr(row(ColDescription))
            row.Delete()
            If Not Available.Contains(name) Then Available.Add(name)
        Next
        ShowAvailable()
        Modified()
    End Sub

    Private Sub ButtonUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonUpdate.Click
        If MessageBox.Show(mGlobalRes.SeylSpecRes("EditItemMess1"), mGlobalRes.SeylSpecRes("NorratoDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation) <> DialogResult.Yes Then Exit Sub
        Globaldv.Table.RejectChanges()
        Globaldv.Table.Merge(CurrentTable)
        RaiseEvent ValueUpdated()
        ShowItems(SettingsReader.Op.LoadRefreshById(RefTableName, RelKeyID, ItemID).Table)
    End Sub

    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        CurrentTable.RejectChanges()
        ShowItems(CurrentTable)
        RaiseEvent ValueCanceled()
    End Sub

End Class
