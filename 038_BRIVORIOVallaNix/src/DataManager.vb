Imports BRIVORIO.VallaNix.VallaNix.Data
Imports BRIVORIO.VallaNix.VallaNix.Methods
Imports BRIVORIO.VallaNix.SelvotroEnums
Partial Public Class DataManager

    ''' <summary>
    ''' This records which save UpdateDatabaseThread should run. It is none whenever no save is in
    ''' progress.
    ''' </summary>
    Dim mUpdateType As UpdateActionType = UpdateActionType.none ' To save update option

    Public LocalDataManagerDv As DataView
    Public GlobalDataManagerDv As DataView
    Public LocalDataTable As DataTable
    Public GlobalDataTable As DataTable
    Public LocalDataset As DataSet
    Public GlobalDataset As DataSet
    Public ListBoxAllColumDescription As String = ""
    Public ListBoxAllColumID As String = ""
    Public ItemName As String = ""
    Public ItemID As String = ""
    Public RelKeyId As String = ""

    'MACHINE DATA
    Sub New(ByVal wsd As MachineData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = wsd.LocalDv
        Me.GlobalDataManagerDv = wsd.GlobalDv
        Me.ListBoxAllColumDescription = wsd.ColumnDescription
        Me.ListBoxAllColumID = wsd.ColumnWireID
        Me.ItemName = wsd.ItemName
        Me.ItemID = wsd.ItemID
        ' Both datasets are read from the global view, so LocalDataset and GlobalDataset point to
        ' the same DataSet object. Every constructor below does the same.
        Me.LocalDataset = wsd.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = wsd.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = wsd.LocalTable
        Me.GlobalDataTable = wsd.GlobalTable
        Me.RelKeyId = wsd.ColumnRelKeyID
    End Sub

    'WIRE DATA
    Sub New(ByVal wsd As WireSpecData)
        ' This call is required by the windows form designer.
        InitializeComponent()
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

    'MATERIAL DATA
    Sub New(ByVal wpm As WorkPieceMaterialData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = wpm.LocalDv
        Me.GlobalDataManagerDv = wpm.GlobalDv
        Me.ListBoxAllColumDescription = wpm.ColumnDescription
        Me.ListBoxAllColumID = wpm.ColumnWireID
        Me.ItemName = wpm.ItemName
        Me.ItemID = wpm.ItemID
        Me.LocalDataset = wpm.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = wpm.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataTable = wpm.GlobalTable
        Me.LocalDataTable = wpm.LocalTable
        Me.RelKeyId = wpm.ColumnRelKeyID
    End Sub

    'TOLERANCE DATA
    Sub New(ByVal wsd As ToleranceData)
        ' This call is required by the windows form designer.
        InitializeComponent()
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

    'MACHINING METHODS
    Sub New(ByVal pd As MachiningMethodData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = pd.LocalDv
        Me.GlobalDataManagerDv = pd.GlobalDv
        Me.ListBoxAllColumDescription = pd.ColumnDescription
        Me.ListBoxAllColumID = pd.ColumnWireID
        Me.ItemName = pd.ItemName
        Me.ItemID = pd.ItemID
        Me.LocalDataset = pd.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = pd.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = pd.LocalTable
        Me.GlobalDataTable = pd.GlobalTable
        Me.RelKeyId = pd.ColumnRelKeyID
    End Sub

    'THICKNESS DATA
    Sub New(ByVal td As WorkpieceThicknessData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = td.LocalDv
        Me.GlobalDataManagerDv = td.GlobalDv
        Me.ListBoxAllColumDescription = td.ColumnDescription
        Me.ListBoxAllColumID = td.ColumnWireID
        Me.ItemName = td.ItemName
        Me.ItemID = td.ItemID
        Me.LocalDataset = td.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = td.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = td.LocalTable
        Me.GlobalDataTable = td.GlobalTable
        Me.RelKeyId = td.ColumnRelKeyID
    End Sub

    'ANGLE DATA
    Sub New(ByVal thickd As AngleData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = thickd.LocalDv
        Me.GlobalDataManagerDv = thickd.GlobalDv
        Me.ListBoxAllColumDescription = thickd.ColumnDescription
        Me.ListBoxAllColumID = thickd.ColumnWireID
        Me.ItemName = thickd.ItemName
        Me.ItemID = thickd.ItemID
        Me.LocalDataset = thickd.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = thickd.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = thickd.LocalTable
        Me.GlobalDataTable = thickd.GlobalTable
        Me.RelKeyId = thickd.ColumnRelKeyID
    End Sub

    'STANDARD CUTS DATA
    Sub New(ByVal scd As StandardCutsData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = scd.LocalDv
        Me.GlobalDataManagerDv = scd.GlobalDv
        Me.ListBoxAllColumDescription = scd.ColumnDescription
        Me.ListBoxAllColumID = scd.ColumnWireID
        Me.ItemName = scd.ItemName
        Me.ItemID = scd.ItemID
        Me.LocalDataset = scd.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = scd.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = scd.LocalTable
        Me.GlobalDataTable = scd.GlobalTable
        Me.RelKeyId = scd.ColumnRelKeyID
    End Sub

    'STRATEGY DATA
    Sub New(ByVal scd As StrategyData)
        ' This call is required by the windows form designer.
        InitializeComponent()
        Me.LocalDataManagerDv = scd.LocalDv
        Me.GlobalDataManagerDv = scd.GlobalDv
        Me.ListBoxAllColumDescription = scd.ColumnDescription
        Me.ListBoxAllColumID = scd.ColumnWireID
        Me.ItemName = scd.ItemName
        Me.ItemID = scd.ItemID
        Me.LocalDataset = scd.GlobalDv.DataViewManager.DataSet
        Me.GlobalDataset = scd.GlobalDv.DataViewManager.DataSet
        Me.LocalDataTable = scd.LocalTable
        Me.GlobalDataTable = scd.GlobalTable
        Me.RelKeyId = scd.ColumnRelKeyID
    End Sub

    Private Sub treeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles treeView1.AfterSelect
        ' No node may be selected, for example after the nodes are cleared.
        If treeView1.SelectedNode Is Nothing Then Exit Sub
        Dim tn As TreeNode
        tn = treeView1.SelectedNode
        treeView1.SelectedNode.ExpandAll()
        ' Index is the position among siblings. The root node is also index 0, so selecting it
        ' opens the add panel too.
        Select Case tn.Index
            Case 0
                'add new part to the list
                aei = New AddItem(GlobalDataManagerDv, LocalDataManagerDv, ItemName, ItemID, ListBoxAllColumDescription, ListBoxAllColumID, Me.RelKeyId)
                ' Each selection builds a fresh panel from the current views. Clearing first keeps
                ' only one panel docked at a time.
                panelSelection.Controls.Clear()
                panelSelection.Controls.Add(aei)
                aei.Dock = DockStyle.Fill
            Case 1
                'edit item
                ei = New EditItem(GlobalDataManagerDv, LocalDataManagerDv, ItemName, ItemID)
                panelSelection.Controls.Clear()
                panelSelection.Controls.Add(ei)
                ei.Dock = DockStyle.Fill
            Case 2
                'search item
                si = New SearchItem(GlobalDataManagerDv, LocalDataManagerDv, ItemName)
                panelSelection.Controls.Clear()
                panelSelection.Controls.Add(si)
                si.Dock = DockStyle.Fill
            Case Else
        End Select
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' When the form is shown modally, closing it this way returns Cancel.
        Me.Close()
    End Sub

    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' Setting DialogResult closes a modally shown form and returns OK to the caller.
        Me.DialogResult = DialogResult.OK
    End Sub

#Region "AddEditItems"


    Private Sub UpdateDatabaseAddMethod()

        Try
            Dim index As Integer = 0
            Dim tnum As Integer = Me.aei.Globaldv.DataViewManager.DataSet.Tables.Count
            ' Finds the key whose table name equals RefTableName. If none matches, index stays 0
            ' and saving starts at key 0.
            For Each key In aei.htCr.Keys
                If aei.htCr(key) = aei.RefTableName Then
                    index = CInt(key)
                    Exit For
                End If
            Next
            If tnum = 0 Then
                Exit Sub
            End If
            Dim i As Integer
            ' Saves tnum consecutive tables starting at that key. For example, with RefTableName
            ' at key 3 and two tables in the dataset, the tables under keys 3 and 4 are saved.
            For i = 0 To tnum - 1 Step 1
                ' A missing key yields Nothing, and ToString then throws. Any exception here ends
                ' the loop and goes on to the caller, so later tables are not saved.
                Dim table As String = aei.htCr(i + index).ToString
                Operations.UpdateDatabase(aei.Globaldv.DataViewManager.DataSet.Tables(table))
            Next
        Catch ex As Exception
            Throw
        End Try

    End Sub

    Sub UpdateAddExistingOk() Handles aei.ValueUpdated
        Try
            ' mUpdateType is set only for the duration of the save and is back to none afterwards.
            ' After that, UpdateDatabaseThread does nothing.
            mUpdateType = UpdateActionType.AddItem
            UpdateDatabaseAddMethod()
            mUpdateType = UpdateActionType.none
            ' The controls are re-enabled once the save succeeds, undoing the lock made in
            ' ModifiedNotification.
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
        Catch ex As Exception
            ' A failed save keeps the lock, as the add panel still holds its changes, and the
            ' add panel shows the error.
            mUpdateType = UpdateActionType.none
            Throw
        End Try
    End Sub
    Sub CancelAddExistingOk() Handles aei.ValueCanceled
        Me.buttonCancel.Enabled = True
        Me.buttonOk.Enabled = True
        Me.treeView1.Enabled = True
        Exit Sub
    End Sub

    Sub ModifiedNotification() Handles aei.ValueModified
        ' While the add panel holds unsaved changes, closing the dialog and switching panels are
        ' blocked until it reports updated or canceled.
        Me.buttonCancel.Enabled = False
        Me.buttonOk.Enabled = False
        Me.treeView1.Enabled = False
    End Sub

    'Edit 

    Private Sub UpdateDatabaseEditMethod()

        ' This has no Try, so a save error propagates to UpdateEdit, which re-enables the
        ' controls and passes it on to the edit panel.
        Operations.UpdateDatabase(Me.ei.CurrentGlobalDv.DataViewManager.DataSet.Tables(Me.ei.CurrentGlobalDv.Table.TableName))

    End Sub

    Sub UpdateEdit() Handles ei.ValueUpdated
        Try
            mUpdateType = UpdateActionType.EditItem
            UpdateDatabaseEditMethod()
            mUpdateType = UpdateActionType.none
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
        Catch ex As Exception
            ' The edit panel shows the error and drops its pending change, so the dialog is
            ' unlocked as on Cancel.
            mUpdateType = UpdateActionType.none
            Me.buttonOk.Enabled = True
            Me.buttonCancel.Enabled = True
            Me.treeView1.Enabled = True
            Throw
        End Try
    End Sub

    ''' <summary>
    ''' Lets the dialog close again once the edit page drops its pending change.
    ''' </summary>
    Sub CancelEditOk() Handles ei.ValueCanceled
        Me.buttonCancel.Enabled = True
        Me.buttonOk.Enabled = True
        Me.treeView1.Enabled = True
        Exit Sub
    End Sub

    ''' <summary>
    ''' Locks the dialog while the edit page holds a pending change.
    ''' </summary>
    Sub ModifEditPendingEdit() Handles ei.ValueModified
        Me.buttonCancel.Enabled = False
        Me.buttonOk.Enabled = False
        Me.treeView1.Enabled = False
    End Sub

#End Region

    Private Sub DataManager_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        InitManagerTree()
        treeView1.ExpandAll()
        ' Selecting this node raises AfterSelect, so the add panel is shown when the dialog opens.
        ' This needs the tree rebuilt above to have at least one child.
        treeView1.SelectedNode = treeView1.Nodes(0).Nodes(0)
    End Sub

    Private Sub UpdateDatabaseThread()

        Select Case mUpdateType

            Case UpdateActionType.AddItem
                ' The thread is started and not joined, so this returns before the save finishes.
                ' The branch is chosen from mUpdateType at the moment of the call.
                Dim ti As New Threading.Thread(AddressOf UpdateDatabaseAddMethod)
                ti.Start()
            Case UpdateActionType.EditItem
                Dim ti As New Threading.Thread(AddressOf UpdateDatabaseEditMethod)
                ti.Start()
            Case UpdateActionType.none
                Exit Sub
        End Select

    End Sub


    'Load Tree
    Private Sub InitManagerTree()

        ' Replaces the nodes loaded from the designer resources, so only the nodes added here
        ' exist at run time.
        treeView1.Nodes.Clear()

        Dim tnProject As New TreeNode(My.Resources.CustomItemsOperations)

        Dim tnMach As New TreeNode(My.Resources.AddRemove)
        Dim tnWireSpec As New TreeNode(My.Resources.EditItem)


        tnProject.Nodes.Add(tnMach)
        tnProject.Nodes.Add(tnWireSpec)

        treeView1.Nodes.Add(tnProject)


    End Sub

    Private Sub BackgroundWorkerUpdateProc_DoWork(ByVal sender As System.Object, ByVal e As System.ComponentModel.DoWorkEventArgs) Handles BackgroundWorkerUpdateProc.DoWork

        UpdateDatabaseThread()

    End Sub
End Class
