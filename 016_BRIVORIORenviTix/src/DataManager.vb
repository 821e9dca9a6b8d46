' Hosts a dialog with a tree whose child nodes swap an add or edit panel into panelSelection, and
' whose buttons and tree are locked while a panel reports unsaved changes. The constructor copies
' the views, tables, column names and item name and ID from a Data.DatabaseData object into public
' fields, and each new panel is built from those fields. When a panel raises ValueUpdated, the
' matching handler records the action in mUpdateType, writes the affected tables through
' Operations.UpdateDatabase, then resets the type to none and unlocks the controls. ValueModified
' locks the controls and ValueCanceled unlocks them.
Imports System.Threading
Imports BRIVORIO.RenviTix.RenviTix.Methods

Public Class DataManager


#Region "Private Members"
    ''' <summary>
    ''' Each tree selection replaces these fields with a new instance; because they are WithEvents,
    ''' the Handles clauses below follow the newest instance only.
    ''' </summary>
    Friend WithEvents aei As AddItem = Nothing
    Friend WithEvents si As SearchItem = Nothing
    Friend WithEvents ei As EditItem = Nothing
    ''' <summary>
    ''' Set only for the duration of an update call and read by UpdateDatabaseThread to choose which
    ''' update method to run.
    ''' </summary>
    Private mUpdateType As SelnoLia.UpdateActionType = SelnoLia.UpdateActionType.none
#End Region

#Region "Public Members"
    Public LocalDataManagerDv As System.Data.DataView
    Public GlobalDataManagerDv As System.Data.DataView
    Public LocalDataTable As System.Data.DataTable
    Public GlobalDataTable As System.Data.DataTable
    Public LocalDataset As System.Data.DataSet
    Public GlobalDataset As System.Data.DataSet
    Public ItemName As String = ""
    Public ItemID As String = ""
    Public RelKeyId As String = ""
    Public ListBoxAllColumDescription As String = ""
    Public ListBoxAllColumID As String = ""
#End Region

#Region "Functions"

    ''' <summary>
    ''' Finds the key in htCr whose value is RefTableName, then updates one table per dataset table,
    ''' taking names from consecutive keys starting at that key. Example: if key 3 maps to
    ''' RefTableName and the dataset has 2 tables, the tables named under keys 3 and 4 are updated.
    ''' With no match the start key stays 0.
    ''' </summary>
    Private Sub UpdateDatabaseAddMethod()
        Try

            '1_Look for the item of interest after the N_ItemID'th table, then call UpdateDatabase only for those tables.

            Dim FoundNincrement As Integer = 0
            Dim TablesCount As Integer = Me.aei.Globaldv.DataViewManager.DataSet.Tables.Count

            For Each key As Object In Me.aei.htCr.Keys
                If Me.aei.htCr(key) = Me.aei.RefTableName Then
                    ' Assigning the Object key to an Integer relies on late-bound conversion, so
                    ' keys are expected to be numeric.
                    FoundNincrement = key
                    Exit For
                End If
            Next

            '2_ Searching for new items begins HERE
            If TablesCount <> 0 Then
                For i As Integer = 0 To TablesCount - 1
                    Dim entered As String = Me.aei.htCr.Item(i + FoundNincrement).ToString 'retrieving the value for the given key = the table name
                    Operations.UpdateDatabase(Me.aei.Globaldv.DataViewManager.DataSet.Tables.Item(entered))
                Next
            End If

        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs when the add panel reports a saved value; the controls are unlocked on both the success
    ''' and the exception path so the dialog never stays locked.
    ''' </summary>
    Public Sub UpdateAddExistingOk() Handles aei.ValueUpdated
        Try
            Me.mUpdateType = SelnoLia.UpdateActionType.AddItem
            UpdateDatabaseAddMethod()
            Me.mUpdateType = SelnoLia.UpdateActionType.none
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
        Catch ex As Exception
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
        End Try
    End Sub

    Public Sub CancelAddExistingOk() Handles aei.ValueCanceled
        Me.buttonCancel.Enabled = True
        Me.buttonOk.Enabled = True
        Me.treeView1.Enabled = True
    End Sub

    ''' <summary>
    ''' Locks OK, Cancel and the tree while the add panel holds pending changes, so the user cannot
    ''' close the dialog or switch panels until ValueUpdated or ValueCanceled unlocks them.
    ''' </summary>
    Public Sub ModifiedNotification() Handles aei.ValueModified
        Me.buttonCancel.Enabled = False
        Me.buttonOk.Enabled = False
        Me.treeView1.Enabled = False
    End Sub

    Private Sub UpdateDatabaseEditMethod()

        ' Writes back only the table that the edit panel's current global view is bound to, looked
        ' up by name in its dataset.
        Operations.UpdateDatabase(Me.ei.CurrentGlobalDv.DataViewManager.DataSet.Tables(Me.ei.CurrentGlobalDv.Table.TableName))

    End Sub

    Public Sub UpdateEdit() Handles ei.ValueUpdated
        Try
            Me.mUpdateType = SelnoLia.UpdateActionType.EditItem
            UpdateDatabaseEditMethod()
            Me.mUpdateType = SelnoLia.UpdateActionType.none
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
        Catch ex As Exception
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
        End Try
    End Sub

    Public Sub CancelEditOk() Handles ei.ValueCanceled
        Me.buttonCancel.Enabled = True
        Me.buttonOk.Enabled = True
        Me.treeView1.Enabled = True
    End Sub

    ''' <summary>
    ''' Same locking as ModifiedNotification, for pending changes in the edit panel.
    ''' </summary>
    Public Sub ModifEditPendingEdit() Handles ei.ValueModified
        Me.buttonCancel.Enabled = False
        Me.buttonOk.Enabled = False
        Me.treeView1.Enabled = False
    End Sub

    ''' <summary>
    ''' Copies every value the panels need out of wsd up front, so later tree selections build
    ''' panels from these fields rather than from wsd.
    ''' </summary>
    Public Sub New(ByVal wsd As Data.DatabaseData)

        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        Me.LocalDataManagerDv = wsd.LocalDv
        Me.GlobalDataManagerDv = wsd.GlobalDv
        Me.ListBoxAllColumDescription = wsd.ColumnDescription
        Me.ListBoxAllColumID = wsd.ColumnWireID
        Me.ItemName = wsd.ItemName
        Me.ItemID = wsd.ItemID
        Me.LocalDataset = wsd.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = wsd.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = wsd.LocalTable
        Me.GlobalDataTable = wsd.GlobalTable
        Me.RelKeyId = wsd.ColumnRelKeyID

    End Sub

    ''' <summary>
    ''' Dispatches on the selected node's index among its siblings, so the root node (index 0) opens
    ''' the same panel as Add/Remove.
    ''' </summary>
    Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles treeView1.AfterSelect

        If Not (Me.treeView1.SelectedNode Is Nothing) Then
            Dim curNode As System.Windows.Forms.TreeNode = Me.treeView1.SelectedNode

            Me.treeView1.SelectedNode.ExpandAll()

            Select Case curNode.Index
                Case 0 ' Add item


                    Me.aei = New AddItem(Me.GlobalDataManagerDv, Me.LocalDataManagerDv, Me.ItemName, Me.ItemID, Me.ListBoxAllColumDescription, Me.ListBoxAllColumID, Me.RelKeyId)
                    ' Clearing first keeps exactly one panel in panelSelection.
                    Me.panelSelection.Controls.Clear()
                    Me.panelSelection.Controls.Add(Me.aei)
                    Me.aei.Dock = DockStyle.Fill
                    Exit Select

                Case 1 ' EditItem

                    ' Editing needs a current item name; without one the user is warned and the
                    ' selection moves back.
                    If Me.ItemName <> "" Then
                        Me.ei = New EditItem(Me.GlobalDataManagerDv, Me.LocalDataManagerDv, Me.ItemName, Me.ItemID)
                        Me.panelSelection.Controls.Clear()
                        Me.panelSelection.Controls.Add(Me.ei)
                        Me.ei.Dock = DockStyle.Fill
                    Else

                        MessageBox.Show(SeylSpecRes("EditItemMess2"), SeylSpecRes("NorratoDatabaseMessage"), MessageBoxButtons.OK, MessageBoxIcon.Exclamation)
                        ' Setting SelectedNode raises AfterSelect again, so moving from Edit
                        ' (index 1) to its previous sibling (index 0) reopens the add panel.
                        Me.treeView1.SelectedNode = Me.treeView1.SelectedNode.PrevNode
                    End If

                    Exit Select
                Case 2  'Search

                    Me.si = New SearchItem(Me.GlobalDataManagerDv, Me.LocalDataManagerDv, Me.ItemName)
                    Me.panelSelection.Controls.Clear()
                    Me.panelSelection.Controls.Add(Me.si)
                    Me.si.Dock = DockStyle.Fill


            End Select
        End If

    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click

        Me.Close()

    End Sub
    ''' <summary>
    ''' Setting DialogResult closes the form when it was opened with ShowDialog and returns OK to
    ''' the caller.
    ''' </summary>
    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click

        Me.DialogResult = DialogResult.OK

    End Sub

#End Region


    ''' <summary>
    ''' Builds one root with Add/Remove at child index 0 and Edit at index 1; these positions are
    ''' what the Select Case in treeView1_AfterSelect matches.
    ''' </summary>
    Private Sub InitManagerTree()

        Me.treeView1.Nodes.Clear()
        Dim CustomItemsNode As New System.Windows.Forms.TreeNode(My.Resources.CustomItemsOperations) '("Custom items operations")
        Dim AddRemoveNode As New System.Windows.Forms.TreeNode(My.Resources.AddRemove) '("Add/Remove")
        Dim EditItemNode As New System.Windows.Forms.TreeNode(My.Resources.EditItem) '("Edit Item")


        CustomItemsNode.Nodes.Add(AddRemoveNode)
        CustomItemsNode.Nodes.Add(EditItemNode)



        Me.treeView1.Nodes.Add(CustomItemsNode)

    End Sub

    '*****************************************************************************
    Private Sub DataManager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Me.InitManagerTree()
        Me.treeView1.ExpandAll()
        ' Selecting the first child raises AfterSelect, so the add panel is shown as soon as the
        ' form loads.
        Me.treeView1.SelectedNode = Me.treeView1.Nodes(0).Nodes(0)

    End Sub




    ''' <summary>
    ''' Starts a separate thread for the update method matching mUpdateType and returns without
    ''' waiting; with none, nothing runs.
    ''' </summary>
    Private Sub UpdateDatabaseThread()
        Select Case Me.mUpdateType
            Case SelnoLia.UpdateActionType.AddItem
                Dim mThread As New Thread(AddressOf UpdateDatabaseAddMethod)
                mThread.Start()
            Case SelnoLia.UpdateActionType.EditItem
                Dim mThread As New Thread(AddressOf UpdateDatabaseEditMethod)
                mThread.Start()
            Case SelnoLia.UpdateActionType.none
        End Select
    End Sub

    ''' <summary>
    ''' The update choice is made from mUpdateType at the moment the worker runs.
    ''' </summary>
    Private Sub BackgroundWorkerUpdateProc_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerUpdateProc.DoWork

        Me.UpdateDatabaseThread()

    End Sub




End Class
