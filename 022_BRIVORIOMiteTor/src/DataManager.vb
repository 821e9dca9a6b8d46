Imports BRIVORIO.MiteTor.Methods
Imports BRIVORIO.MiteTor.MiteTor.Data

''' <summary>
''' Manages the user entries of one lookup table under the item chosen in the dialog: its tree opens
''' the AddItem page, whose confirmed changes are written to the database here.
''' </summary>
<System.Runtime.InteropServices.ComVisible(False)>
Partial Public Class DataManager

    Public LocalDataManagerDv As DataView
    Public GlobalDataManagerDv As DataView
    Public ListBoxAllColumDescription As String = ""
    Public ListBoxAllColumID As String = ""
    Public ItemName As String = ""
    Public ItemID As String = ""
    Public RelKeyId As String = ""

    ''' <summary>
    ''' wsd.LocalDv holds the rows under the chosen item, wsd.GlobalDv every value the table knows.
    ''' </summary>
    Public Sub New(ByVal wsd As DatabaseData)
        InitializeComponent()
        LocalDataManagerDv = wsd.LocalDv
        GlobalDataManagerDv = wsd.GlobalDv
        ListBoxAllColumDescription = wsd.ColumnDescription
        ListBoxAllColumID = wsd.ColumnWireID
        ItemName = wsd.ItemName
        ItemID = wsd.ItemID
        RelKeyId = wsd.ColumnRelKeyID
    End Sub

    Private Sub DataManager_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load
        treeView1.Nodes.Clear()
        Dim tnProject As New TreeNode(My.Resources.CustomItemsOperations)
        tnProject.Nodes.Add(New TreeNode(My.Resources.AddRemove))
        treeView1.Nodes.Add(tnProject)
        treeView1.ExpandAll()
        ' Selecting the page's node opens it at once.
        treeView1.SelectedNode = treeView1.Nodes(0).Nodes(0)
    End Sub

    Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeView1.AfterSelect
        If treeView1.SelectedNode Is Nothing OrElse treeView1.SelectedNode.Level = 0 Then Exit Sub
        aei = New AddItem(GlobalDataManagerDv, LocalDataManagerDv, ItemName, ItemID, ListBoxAllColumDescription, ListBoxAllColumID, RelKeyId)
        panelSelection.Controls.Clear()
        panelSelection.Controls.Add(aei)
        aei.Dock = DockStyle.Fill
    End Sub

    ''' <summary>
    ''' Writes the tables the page merged into its DataSet, from the level it started at (RefTableName)
    ''' down the chain of InitCrHashtable: a new nozzle position, for example, with its cut settings
    ''' and cuts.
    ''' </summary>
    Private Sub UpdateAddExistingOk() Handles aei.ValueUpdated
        Try
            Dim tables As DataTableCollection = aei.Globaldv.DataViewManager.DataSet.Tables
            Dim index As Integer = 0
            For Each key As Object In aei.htCr.Keys
                If CStr(aei.htCr(key)) = aei.RefTableName Then index = CInt(key)
            Next
            For i As Integer = index To index + tables.Count - 1
                If tables.Contains(CStr(aei.htCr(i))) Then Operations.UpdateDatabase(tables(CStr(aei.htCr(i))))
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        EnableClosing(True)
    End Sub

    Private Sub CancelAddExistingOk() Handles aei.ValueCanceled
        EnableClosing(True)
    End Sub

    ''' <summary>While the page holds unsaved changes, the dialog can't be closed.</summary>
    Private Sub ModifiedNotification() Handles aei.ValueModified
        EnableClosing(False)
    End Sub

    Private Sub EnableClosing(ByVal value As Boolean)
        buttonOk.Enabled = value
        buttonCancel.Enabled = value
        treeView1.Enabled = value
    End Sub

    Private Sub buttonOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonOk.Click
        DialogResult = DialogResult.OK
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles buttonCancel.Click
        Close()
    End Sub

End Class
