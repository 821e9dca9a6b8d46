' Lets a user build the list of entries linked to one item. The left list holds distinct
' descriptions from a global DataView, and the right list is bound to a local DataView whose rows
' are added and deleted as items move across. Once an item is added, a TreeView grows one level
' per related table. Each node's state is an ItemManager snapshot kept in the node Tag and in htIA
' under a path key, and selecting a node saves the previous snapshot before loading or creating
' the next. The last level, htCr.Count - 1, is edited through a CutsItems dialog using the L_
' fields instead of the lists. Update merges the stored local tables into the DataSet behind
' Globaldv, and both Cancel and Update then restore the state passed to the constructor.
Imports BRIVORIO.VallaNix.VallaNix.Methods
<System.Runtime.InteropServices.ComVisible(False)> _
Public Class AddItem
    Inherits TemplateUserControl
    Public Localdv, Globaldv As DataView
    Public Localds, Globalds As DataSet
    Public Localdt, Globaldt As DataTable
    Public RelkeyID As String
    Public CurrentTable As Int32 = 0
    Public CurrentTableName As String = ""
    Public CurrentDataTable As New DataTable
    Public CurrentLocalDv As DataView
    Public CurrentGlobalDv As DataView
    Public L_CurrentDataTable As New DataTable
    Public L_CurrentLocalDv As DataView
    Public L_CurrentGlobalDv As DataView
    Public DefaultLocalDv As DataView
    Public DefaultGlobalDv As DataView
    Public CutsTable As New DataTable
    Public PendingChanges = False
    ''' <summary>
    ''' Distinct descriptions shown on the left list; ButtonAdd_Click, UltraButtonRemove_Click and
    ''' PurgeList(1) edit it and then rebind the list.
    ''' </summary>
    Public MyAvailaibleItems As ArrayList = New ArrayList
    ''' <summary>
    ''' Node under which newly added items become children; removals also build their path keys from
    ''' it.
    ''' </summary>
    Public CurrentSelectedNode As TreeNode
    Public NextTable As Integer = 0
    ''' <summary>
    ''' Lookups as the code reads them: htRk gives the relation key column per table name, htCr maps
    ''' a table index to a table name, htCd and htID give the description and ID columns, and htDT a
    ''' template DataTable. htIA holds ItemManager snapshots and htiID the row GUIDs, both keyed by
    ''' tree path.
    ''' </summary>
    Public htdv, htCr, htCd, htRk, htIA, htBK, htDT, htID, htiID As New Hashtable
    Private ItemName As String = ""
    Private ItemID As String = ""
    Private CurrentItemID As String = ""
    Private ColDescription As String = ""
    Private ColID As String = ""
    Private CurrentColDescription As String = ""
    Private CurrentColID As String = ""
    Private L_CurrentTableName As String = ""
    Private L_RelkeyID As String = ""

    Private L_CurrentItemID As String = ""
    Private L_CurrentColDescription As String = ""
    Private L_CurrentColID As String = ""
    Private L_ColID As String = ""

    Public Event ValueUpdated()
    Public Event ValueCanceled()
    Public Event ValueModified()
    Private WithEvents CurrentTableState As String
    Private WithEvents InitialTableState As String
    Private SelectedItemID As String = ""
    Dim myRowState As DataViewRowState = DataViewRowState.ModifiedOriginal Or DataViewRowState.Added Or DataViewRowState.ModifiedCurrent Or DataViewRowState.Deleted
    ''' <summary>
    ''' State passed to the constructor, restored by SetDefaultParameters on cancel and on update.
    ''' </summary>
    Dim DefaultItem As ItemManager
    Public TableSate As String = "blank"
    Public RefTableName As String = ""
    ''' <summary>
    ''' Refilled by InitBKHashtable before each table build and passed to SettingsReader.
    ''' </summary>
    Public ht As Hashtable
    Private TnString As String = ""
    Private CurrentEntry As String = ""
    Private PreviousLevel As Int32 = 0
    ''' <summary>
    ''' Node that SavePreviousEntry writes back to; LoadSaveEntries sets it.
    ''' </summary>
    Private PreviousSelectedNode As TreeNode
    ''' <summary>
    ''' Rebuilds MyAvailaibleItems as the distinct values of CurrentColDescription in
    ''' CurrentGlobalDv, in view order; rows A, B, A give the list A, B. SetParameters must run
    ''' first, since both the view and the column name come from those fields.
    ''' </summary>
    Private Sub InitGlobalDv()

        MyAvailaibleItems.Clear()
        For Each Drv As DataRowView In CurrentGlobalDv
            If MyAvailaibleItems.Contains(Drv.Item(CurrentColDescription)) Then
            Else
                MyAvailaibleItems.Add(Drv.Item(CurrentColDescription))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same distinct fill, but from the given view; the column name still comes from
    ''' CurrentColDescription.
    ''' </summary>
    Private Sub InitGlobalDv(ByVal dv As DataView)

        MyAvailaibleItems.Clear()
        For Each Drv As DataRowView In dv
            If MyAvailaibleItems.Contains(Drv.Item(CurrentColDescription)) Then
            Else
                MyAvailaibleItems.Add(Drv.Item(CurrentColDescription))
            End If
        Next
    End Sub

    ''' <summary>
    ''' Trims spaces from the table name and shows its localized text, looked up through
    ''' mGlobalRes.SeylSpecRes, in both list captions.
    ''' </summary>
    Public Sub SetString(ByVal str As String)
        str = str.Trim(" "c)
        label1.Text = My.Resources.mAvailable + " [" + mGlobalRes.SeylSpecRes(str) + "] " + My.Resources.mItems
        label2.Text = My.Resources.mCurrent + " [" + mGlobalRes.SeylSpecRes(str) + "] " + My.Resources.mItems
    End Sub

    ''' <summary>
    ''' Returns the control to the state handed to the constructor. Pending edits on the current
    ''' local and global tables are rejected, the default local view is reloaded, and the lists,
    ''' captions and table lookups are rebuilt from DefaultItem. Cancel and Update both end here.
    ''' </summary>
    Private Sub SetDefaultParameters()
        CurrentLocalDv.Table.RejectChanges()
        CurrentGlobalDv.Table.RejectChanges()
        ' The view returned by SettingsReader.Op.LoadRefreshById, chosen by table name, relation
        ' key column and item ID, replaces the stored one before SetParameters copies it into the
        ' current fields.
        DefaultItem.CurrentLocalDv = SettingsReader.Op.LoadRefreshById(DefaultItem.CurrentLocalDv.Table.TableName, htRk(DefaultItem.CurrentLocalDv.Table.TableName), DefaultItem.CurrentItemID)
        SetParameters(DefaultItem)
        SetString(DefaultItem.CurrentGlobalDv.Table.TableName)
        htIA = New Hashtable
        htiID = New Hashtable
        InitGlobalDv()
        PopulateListbox1(MyAvailaibleItems)
        ' Binds the table's DefaultView rather than the reloaded view itself, and PopulateListbox2
        ' makes that view the new CurrentLocalDv.
        PopulateListbox2(DefaultItem.CurrentLocalDv.Table.DefaultView)
        SetCurrentTable(DefaultItem.CurrentGlobalDv.Table.TableName)
        ' PurgeList(1) drops already-assigned entries from the left list; PurgeList(2) then
        ' deletes right-hand rows whose text is still on the left.
        PurgeList(1)
        PurgeList(2)
    End Sub

    ''' <summary>
    ''' First load of the lists from DefaultItem. Unlike SetDefaultParameters it keeps the local
    ''' view given to the constructor instead of reloading it, and it rejects changes only on the
    ''' global table.
    ''' </summary>
    Private Sub SetStartUpParameters()
        DefaultItem.CurrentGlobalDv.Table.RejectChanges()
        SetParameters(DefaultItem)
        SetString(CurrentGlobalDv.Table.TableName)
        htIA = New Hashtable
        htiID = New Hashtable
        ' Replaces the constructor's raw fill of MyAvailaibleItems with a distinct one.
        InitGlobalDv()
        PopulateListbox1(MyAvailaibleItems)
        PopulateListbox2(CurrentLocalDv)
        SetCurrentTable(CurrentGlobalDv.Table.TableName)
        PurgeList(1)
        PurgeList(2)
    End Sub

    ''' <summary>
    ''' Takes the global view of selectable rows, the local view of rows already linked to item IID,
    ''' and the names of the description, ID and relation key columns. These are kept in DefaultItem
    ''' so cancel can return to them.
    ''' </summary>
    Public Sub New(ByVal Globaldv As DataView, ByVal localdv As DataView, ByVal IName As String, ByVal IID As String, ByVal ColDesc As String, ByVal colId As String, ByVal relKeyId As String)
        MyBase.New()
        InitializeComponent()
        ItemName = IName
        ItemID = IID
        CurrentItemID = IID
        textBox1.Text = IName
        Me.Globaldv = Globaldv

        ' htRk is loaded before SetStartUpParameters because PurgeList(2) looks up relation key
        ' columns in it.
        htRk = SettingsReader.InitRKHashtable()
        DefaultItem = New ItemManager
        ' This fill may hold duplicates; SetStartUpParameters rebuilds it through InitGlobalDv.
        For Each Drv As DataRowView In Globaldv
            MyAvailaibleItems.Add(Drv.Item(ColDesc))
        Next

        With DefaultItem
            .CurrentLocalDv = localdv
            .CurrentGlobalDv = Globaldv
            .CurrentItemName = IName
            .CurrentItemID = IID
            .CurrentTableName = Globaldv.Table.TableName
            .CurrentColumnID = colId
            .CurrentColumnRelKeyID = relKeyId
            .CurrentColumnDescription = ColDesc
        End With
        SetStartUpParameters()
    End Sub

    ''' <summary>
    ''' Copies an ItemManager snapshot into the fields the lists and buttons work from. ColID
    ''' receives the item name, and GetParameters writes it back as the item name, so a save and
    ''' restore keep it unchanged.
    ''' </summary>
    Private Sub SetParameters(ByVal Im As ItemManager)
        CurrentLocalDv = Im.CurrentLocalDv
        CurrentGlobalDv = Im.CurrentGlobalDv
        ColID = Im.CurrentItemName
        CurrentItemID = Im.CurrentItemID
        CurrentTableName = Im.CurrentTableName
        CurrentColID = Im.CurrentColumnID
        RelkeyID = Im.CurrentColumnRelKeyID
        CurrentColDescription = Im.CurrentColumnDescription
    End Sub

    ''' <summary>
    ''' Same copy into the L_ fields, used for last-level nodes edited through CutsItems, so the
    ''' list fields stay untouched.
    ''' </summary>
    Private Sub L_SetParameters(ByVal Im As ItemManager)
        L_CurrentLocalDv = Im.CurrentLocalDv
        L_CurrentGlobalDv = Im.CurrentGlobalDv
        L_ColID = Im.CurrentItemName
        L_CurrentItemID = Im.CurrentItemID
        L_CurrentTableName = Im.CurrentTableName
        L_CurrentColID = Im.CurrentColumnID
        L_RelkeyID = Im.CurrentColumnRelKeyID
        L_CurrentColDescription = Im.CurrentColumnDescription
    End Sub

    Private Sub InitDefaultSettings()

    End Sub

    ''' <summary>
    ''' Builds a fresh ItemManager from the current fields for SavePreviousEntry and the root node
    ''' tag; the views are stored as references to the same DataView objects.
    ''' </summary>
    Private Function GetParameters() As ItemManager
        Dim Im As New ItemManager
        Im.CurrentLocalDv = CurrentLocalDv
        Im.CurrentGlobalDv = CurrentGlobalDv
        Im.CurrentItemName = ColID
        Im.CurrentItemID = CurrentItemID
        Im.CurrentTableName = CurrentTableName
        Im.CurrentColumnID = CurrentColID
        Im.CurrentColumnRelKeyID = RelkeyID
        Im.CurrentColumnDescription = CurrentColDescription
        Return Im
    End Function

    ''' <summary>
    ''' Mirror of GetParameters for the L_ fields.
    ''' </summary>
    Private Function L_GetParameters() As ItemManager
        Dim Im As New ItemManager
        Im.CurrentLocalDv = L_CurrentLocalDv
        Im.CurrentGlobalDv = L_CurrentGlobalDv
        Im.CurrentItemName = L_ColID
        Im.CurrentItemID = L_CurrentItemID
        Im.CurrentTableName = L_CurrentTableName
        Im.CurrentColumnID = L_CurrentColID
        Im.CurrentColumnRelKeyID = L_RelkeyID
        Im.CurrentColumnDescription = L_CurrentColDescription
        Return Im
    End Function

    ''' <summary>
    ''' Reloads every table lookup and finds the htCr entry whose value equals str, setting
    ''' CurrentTable to its key and CurrentTableName to its value. If no value matches, both keep
    ''' their previous values. CurrentTable is the base that tree levels are added to when NextTable
    ''' is computed.
    ''' </summary>
    Public Sub SetCurrentTable(ByVal str As String)
        htdv = New Hashtable
        htCr = New Hashtable
        htCd = New Hashtable
        htIA = New Hashtable
        htBK = New Hashtable
        htDT = New Hashtable
        htID = New Hashtable
        htiID = New Hashtable
        ' The default snapshot is stored under the table name before the loop changes
        ' CurrentTableName. SetItemManagerStorage keys the root node by its text, so a root named
        ' after the same table overwrites this entry.
        htIA.Add(CurrentTableName, DefaultItem)
        htdv = SettingsReader.InitDVHashtable()
        htCr = SettingsReader.InitCrHashtable()
        htCd = SettingsReader.InitCDHashtable()
        htDT = SettingsReader.InitDTHashtable()
        htID = SettingsReader.InitIDHashtable()
        Dim key As Object
        Dim cnt As Int32 = 0
        For Each key In htCr.Keys
            If htCr.Item(key) = str Then
                ' Keys are converted through their text, so a key of 3 or "3" both give
                ' CurrentTable = 3.
                CurrentTable = Convert.ToInt16(key.ToString())
                CurrentTableName = htCr.Item(key).ToString()
                Exit Sub
            Else
                cnt += 1
            End If
        Next
    End Sub

    ''' <summary>
    ''' Makes Dv the working CurrentLocalDv as well as the right list's source, so later AddNew and
    ''' Delete calls act on the view shown.
    ''' </summary>
    Private Sub PopulateListbox2(ByVal Dv As DataView)
        CurrentLocalDv = Dv
        listBoxCurrentEntry.DataSource = CurrentLocalDv
        listBoxCurrentEntry.DisplayMember = CurrentColDescription
    End Sub

    ''' <summary>
    ''' Clearing DataSource first forces a rebind when the same ArrayList instance is assigned
    ''' again, which is how every refresh of the left list works.
    ''' </summary>
    Private Sub PopulateListbox1(ByVal str As ArrayList)
        listBoxAvailableItems.DataSource = Nothing
        listBoxAvailableItems.DataSource = str
    End Sub

    ''' <summary>
    ''' Shows Dv without replacing CurrentLocalDv, so a placeholder view can be displayed while the
    ''' working view is kept.
    ''' </summary>
    Private Sub PopulateListbox2a(ByVal Dv As DataView)
        listBoxCurrentEntry.DataSource = Dv
        listBoxCurrentEntry.DisplayMember = CurrentColDescription
    End Sub

    Private Sub PopulateListbox2(ByVal Dv As DataSet)
        Localds = Dv
        listBoxCurrentEntry.DataSource = Localdv
        listBoxCurrentEntry.DisplayMember = ColDescription
    End Sub

    Private Sub listBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles listBoxCurrentEntry.Click

    End Sub

    ''' <summary>
    ''' Scans lb for a row whose description column text equals str. Every item must be a
    ''' DataRowView, so this suits only the right list.
    ''' </summary>
    Private Function AlreadyExist(ByVal str As String, ByVal lb As ListBox) As Boolean
        Dim obj As Object
        Dim item As DataRowView
        Dim AlreadyFound As Boolean = False
        For Each obj In lb.Items
            item = CType(obj, System.Data.DataRowView)
            If item.Row(CurrentColDescription).ToString() = str Then
                AlreadyFound = True
                Exit For
            End If
        Next
        Return AlreadyFound
    End Function

    ''' <summary>
    ''' Keeps the two lists disjoint. Mode 1 removes from MyAvailaibleItems every description shown
    ''' on the right. Mode 2 deletes from CurrentLocalDv each right-hand row whose description still
    ''' sits on the left. Any exception ends the pass silently.
    ''' </summary>
    Private Sub PurgeList(ByVal alpha As Integer)
        Try
            Select Case alpha
                Case 1
                    'purge from available list
                    Dim obj As Object
                    Dim dr As DataRowView
                    ' Example: left A, B, C and right B gives left A, C. Contains uses Equals, so
                    ' a description stored as a non-string value does not match its text.
                    For Each obj In listBoxCurrentEntry.Items
                        dr = CType(obj, System.Data.DataRowView)
                        If MyAvailaibleItems.Contains(dr(CurrentColDescription).ToString()) Then
                            MyAvailaibleItems.Remove(dr(CurrentColDescription).ToString())
                        End If
                    Next
                    listBoxAvailableItems.DataSource = Nothing
                    listBoxAvailableItems.DataSource = MyAvailaibleItems
                Case 2
                    'purge from CurrentList
                    Dim obj As Object
                    Dim obj2 As Object
                    Dim dr As DataRowView
                    Dim index As Integer
                    ' For each left item, the inner loop counts index in step with obj2, so index
                    ' is the position of the matching row in CurrentLocalDv. This holds only while
                    ' the right list is bound to CurrentLocalDv.
                    For Each obj In listBoxAvailableItems.Items
                        index = 0
                        For Each obj2 In listBoxCurrentEntry.Items
                            dr = CType(obj2, System.Data.DataRowView)
                            If CurrentTableName <> "Machines" Then
                                ' Outside the Machines table a row must also share the relation
                                ' key value of the first row, so only rows linked to the same
                                ' parent item are deleted.
                                If dr(CurrentColDescription).ToString() = obj.ToString() And dr.Item(htRk(CurrentTableName)).ToString() = CurrentLocalDv(0).Item(htRk(CurrentTableName)).ToString() Then
                                    ' Exit For follows each Delete because the deletion changes
                                    ' the collection being enumerated.
                                    CurrentLocalDv.Delete(index)
                                    Exit For
                                Else
                                    ' Only the increment of index matters here.
                                    Math.Min(System.Threading.Interlocked.Increment(index), index - 1)
                                End If
                            Else
                                If dr(CurrentColDescription).ToString() = obj.ToString() Then
                                    CurrentLocalDv.Delete(index)
                                    Exit For
                                Else
                                    Math.Min(System.Threading.Interlocked.Increment(index), index - 1)
                                End If
                            End If


                        Next
                    Next
                    ' When nothing is left, a blank table is shown in place of the working view. A
                    ' tree with no child under its root is cleared, so the next added item starts
                    ' a new root.
                    If listBoxCurrentEntry.Items.Count = 0 Then
                        TableCreatorManager3(True, CurrentGlobalDv.Table)
                        If TreeView1.Nodes.Count <> 0 Then

                            If TreeView1.Nodes.Item(0).Nodes.Count = 0 Then
                                TreeView1.Nodes.Clear()
                            End If
                        End If
                    End If

            End Select
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Removes the first direct child of tt whose text is str. Exit For is needed because removing
    ''' a node changes tt.Nodes during the loop.
    ''' </summary>
    Private Sub ClearNode(ByVal tt As TreeNode, ByVal str As String)
        If TreeView1.Nodes.Count <> 0 Then
            Dim t As TreeNode

            For Each t In tt.Nodes
                If t.Text = str Then
                    t.Remove()
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Marks the form dirty: enables Update and Cancel and tells the host through ValueModified.
    ''' </summary>
    Private Sub UnableDisable()
        ButtonCancel.Enabled = True
        ButtonUpdate.Enabled = True
        RaiseEvent ValueModified()
    End Sub

    Private Sub AddExistingItem_Load(ByVal sender As Object, ByVal e As EventArgs) Handles MyBase.Load

    End Sub

    ''' <summary>
    ''' After confirmation, writes the edits into the DataSet behind Globaldv. The tree's snapshots
    ''' are merged when a tree exists, otherwise only the current local table is. Either answer ends
    ''' by restoring the default state and clearing the tree.
    ''' </summary>
    Private Sub ButtonUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonUpdate.Click
        Dim Msg As DialogResult
        Try
            Msg = MessageBox.Show(mGlobalRes.SeylSpecRes("EditItemMess1"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.YesNo, MessageBoxIcon.Exclamation)
            If (Msg = DialogResult.Yes) Then
                ' Saves the open node first so htIA holds its latest edits before
                ' MergeCreatedTable reads it.
                SavePreviousEntry()
                ' Drops pending changes on the global table before the local tables are merged
                ' into its DataSet.
                Globaldv.Table.RejectChanges()
                If TreeView1.Nodes.Count <> 0 Then
                    MergeCreatedTable()
                Else
                    UpdateChangedTable()
                End If
                RaiseEvent ValueUpdated()
                ButtonUpdate.Enabled = False
                ButtonCancel.Enabled = False
                If listBoxCurrentEntry.Items.Count = 0 Then

                End If
                Panel2.Enabled = True
                ' Accepting changes turns the merged rows into unchanged ones, so the
                ' RejectChanges in SetDefaultParameters does not undo them.
                CurrentLocalDv.Table.AcceptChanges()
                SetDefaultParameters()

                If CurrentLocalDv.Table.TableName <> "Standard Cuts" Then
                    PurgeList(1)
                End If
                CurrentLocalDv.Table.AcceptChanges()
                TreeView1.Nodes.Clear()

            Else
                ' A No answer discards everything, the same as Cancel.
                SetDefaultParameters()
                RaiseEvent ValueCanceled()
                ButtonUpdate.Enabled = False
                ButtonCancel.Enabled = False
                Panel2.Enabled = True
                TreeView1.Nodes.Clear()
            End If
        Catch ex As Exception
            ' Any failure, including the first error rethrown by MergeCreatedTable, is shown in
            ' full.
            MessageBox.Show(ex.ToString())
        End Try
    End Sub

    ''' <summary>
    ''' Discards all edits by restoring the constructor's state, tells the host through
    ''' ValueCanceled, and removes the tree nodes.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
        SetDefaultParameters()
        RaiseEvent ValueCanceled()
        ButtonUpdate.Enabled = False
        ButtonCancel.Enabled = False
        Panel2.Enabled = True
        TreeView1.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Returns a view over a default table built from dt by SettingsReader.CreateDefaultTable;
    ''' either value of create gives the same result.
    ''' </summary>
    Private Function TableCreatorManager(ByVal create As Boolean, ByVal dt As DataTable) As DataView
        If create = False Then

            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            Return SettingsReader.CreateDefaultTable(dt, ht).DefaultView
        ElseIf create = True Then

            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            Return SettingsReader.CreateDefaultTable(dt, ht).DefaultView
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Replaces CurrentLocalDv with a new table built from dt, a default one when create is False
    ''' and a blank one when True, and binds it to the right list.
    ''' </summary>
    Private Function TableCreatorManager2(ByVal create As Boolean, ByVal dt As DataTable) As DataView
        If create = False Then

            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            CurrentLocalDv = SettingsReader.CreateDefaultTable(dt, ht).DefaultView
            PopulateListbox2(CurrentLocalDv)
            Return CurrentLocalDv
        ElseIf create = True Then
            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            CurrentLocalDv = SettingsReader.CreateBlankTable(dt, ht).DefaultView
            PopulateListbox2(CurrentLocalDv)
            Return CurrentLocalDv
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Builds a blank table from dt for display only: PopulateListbox2a binds it while
    ''' CurrentLocalDv keeps pointing to the working view.
    ''' </summary>
    Private Function TableCreatorManager3(ByVal create As Boolean, ByVal dt As DataTable) As DataView
        If create = False Then

            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            Dim dv As DataView = SettingsReader.CreateBlankTable(dt, ht).DefaultView
            PopulateListbox2a(dv)
            Return dv
        ElseIf create = True Then
            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            Dim dv As DataView = SettingsReader.CreateBlankTable(dt, ht).DefaultView
            PopulateListbox2a(dv)
            Return dv
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' False just rebinds CurrentLocalDv. True merges a blank table built from dt into it with
    ''' preserveChanges set, so existing row edits are kept, then rebinds.
    ''' </summary>
    Private Function TableMergerManager(ByVal create As Boolean, ByVal dt As DataTable) As DataView
        If create = False Then
            PopulateListbox2(CurrentLocalDv)
            Return CurrentLocalDv
        ElseIf create = True Then

            ht = New Hashtable
            SettingsReader.InitBKHashtable(ht)
            Dim dt2 As DataTable
            dt2 = SettingsReader.CreateBlankTable(dt, ht)
            CurrentLocalDv.Table.Merge(dt2, True)
            PopulateListbox2(CurrentLocalDv)
            Return CurrentLocalDv
        Else
            Return Nothing
        End If
    End Function

    Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
        PurgeList(1)
    End Sub

    ''' <summary>
    ''' Checked means picking from the existing list; unchecked enables the new-name box and its Add
    ''' button instead.
    ''' </summary>
    Private Sub RadioButtonExitingItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonExitingItem.CheckedChanged
        If RadioButtonExitingItem.Checked Then
            TextBoxNewItemName.Enabled = False
            ButtonAdd.Enabled = False
            PanelExistingItemList.Enabled = True
        Else
            TextBoxNewItemName.Enabled = True
            ButtonAdd.Enabled = True
            PanelExistingItemList.Enabled = False
            TextBoxNewItemName.Focus()
        End If
    End Sub

    ''' <summary>
    ''' The XOX child marks a last-level node whose cuts were confirmed. Selecting it moves the
    ''' selection to the parent, and that assignment raises AfterSelect again for the parent.
    ''' Otherwise the previous node is saved before CurrentSelectedNode and NextTable change,
    ''' because SavePreviousEntry reads both the old node and the current fields.
    ''' </summary>
    Private Sub TreeView1_AfterSelect(ByVal sender As System.Object, ByVal e As System.Windows.Forms.TreeViewEventArgs) Handles TreeView1.AfterSelect
        If TreeView1.SelectedNode Is Nothing Then
        Else
            If TreeView1.SelectedNode.Text = "XOX" Then
                TreeView1.SelectedNode = TreeView1.SelectedNode.Parent
                ' NextTable is the htCr index of the node's table: with CurrentTable 2, a level 1
                ' node gives 3.
                NextTable = TreeView1.SelectedNode.Level + CurrentTable
            Else
                SavePreviousEntry()
                CurrentSelectedNode = TreeView1.SelectedNode
                NextTable = TreeView1.SelectedNode.Level + CurrentTable
                LoadSaveEntries()
            End If
        End If
    End Sub

    ''' <summary>
    ''' Appends each ancestor's index, walking from Tn's parent up to the root.
    ''' </summary>
    Private Sub SetNodeString(ByVal Tn As TreeNode)
        If Tn.Parent Is Nothing Then
        Else
            TnString &= Tn.Parent.Index
            SetNodeString(Tn.Parent)
        End If
    End Sub

    ''' <summary>
    ''' Builds a path key from Tn's own index followed by its ancestors' indexes. Example: a root at
    ''' index 0 has a child at index 2, which has a child at index 1; the grandchild gives "1", then
    ''' "2", then "0", so "120".
    ''' </summary>
    Private Function GetChildNodeString(ByVal Tn As TreeNode) As String
        TnString = ""
        TnString = Tn.Index.ToString()
        SetNodeString(Tn)
        Return TnString
    End Function

    ''' <summary>
    ''' Stores the working state into the node being left. Below the last level the list fields are
    ''' saved. At the last level the L_ fields are saved, but only once the node has children, which
    ''' happens after a confirmed CutsItems dialog adds the XOX marker. NextTable must still
    ''' describe the node being left when this runs.
    ''' </summary>
    Private Sub SavePreviousEntry()
        If NextTable <> htCr.Count - 1 Then
            If PreviousSelectedNode Is Nothing Then
            Else
                PreviousSelectedNode.Tag = GetParameters()
                SetItemManagerStorage(PreviousSelectedNode, PreviousSelectedNode.Tag)
            End If
        Else
            If PreviousSelectedNode Is Nothing OrElse PreviousSelectedNode.Nodes.Count = 0 Then
            Else
                PreviousSelectedNode.Tag = L_GetParameters()
                SetItemManagerStorage(PreviousSelectedNode, PreviousSelectedNode.Tag)
            End If

        End If

    End Sub

    ''' <summary>
    ''' Puts TempIm into htIA under the node's key, replacing any existing entry. The root's key is
    ''' its text; any other node's key is its parent's path, an underscore and its text, so a child
    ''' "Steel" of the root gives "0_Steel". htiID uses the same key form when items are added.
    ''' </summary>
    Private Sub SetItemManagerStorage(ByVal mTn As TreeNode, ByVal TempIm As ItemManager)
        Dim CustKey As String = ""
        If mTn Is TreeView1.Nodes.Item(0) Then
            CustKey = mTn.Text
        Else
            CustKey = GetChildNodeString(mTn.Parent) + "_" + mTn.Text
        End If

        If htIA.Contains(CustKey) Then
            htIA.Item(CustKey) = TempIm
        Else
            htIA.Add(CustKey, TempIm)
        End If
    End Sub

    ''' <summary>
    ''' Loads or creates the state for the newly selected node. A node with a Tag gets its snapshot
    ''' back. One without gets a new ItemManager built from the lookups for table htCr(NextTable),
    ''' and last-level nodes go through CutsItems instead of the lists. The root is handled after
    ''' the main branch, and exceptions are swallowed.
    ''' </summary>
    Private Sub LoadSaveEntries()
        Try
            ' Recorded first so the next SavePreviousEntry writes back into this node.
            PreviousSelectedNode = TreeView1.SelectedNode
            If TreeView1.SelectedNode Is TreeView1.Nodes.Item(0) Or TreeView1.SelectedNode Is Nothing Then
            Else
                If TreeView1.SelectedNode.Tag IsNot Nothing Then
                    If NextTable = htCr.Count - 1 Then
                        Panel2.Enabled = False
                        Dim Im As ItemManager = CType(TreeView1.SelectedNode.Tag, ItemManager)
                        L_SetParameters(Im)
                        ' Panel2 is disabled while the last level is edited in the dialog; OK
                        ' replaces the node's snapshot with the dialog's.
                        Dim cutsForm As New CutsItems(L_CurrentLocalDv, L_CurrentItemID)
                        If cutsForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            TreeView1.SelectedNode.Tag = cutsForm.Im

                            SetItemManagerStorage(TreeView1.SelectedNode, cutsForm.Im)

                        End If

                    Else
                        Panel2.Enabled = True
                        Dim Im2 As ItemManager = CType(TreeView1.SelectedNode.Tag, ItemManager)
                        SetParameters(Im2)
                        ' Rebuilds the left list from the restored global view, then PurgeList(1)
                        ' removes what this node already holds.
                        InitGlobalDv()
                        listBoxAvailableItems.DataSource = Nothing
                        listBoxAvailableItems.DataSource = MyAvailaibleItems
                        listBoxCurrentEntry.DataSource = CurrentLocalDv
                        listBoxCurrentEntry.DisplayMember = CurrentColDescription
                        PurgeList(1)
                        SetString(CurrentLocalDv.Table.TableName)

                    End If
                Else
                    If NextTable <> htCr.Count - 1 Then
                        Panel2.Enabled = True
                        Dim TableName As String = htCr.Item(NextTable).ToString()
                        Dim Im3 As New ItemManager
                        ' The global view is loaded by table name, together with that table's
                        ' description column from htCd.
                        Im3.CurrentGlobalDv = BRIVORIO.VallaNix.VallaNix.Methods.Operations.LoadTableByName(TableName, htCd.Item(htCr.Item(NextTable)).ToString)
                        Im3.CurrentTableName = Im3.CurrentGlobalDv.Table.TableName
                        ' CurrentSelectedNode equals the selected node here, so its parent path
                        ' plus the node text rebuilds the key under which the item's GUID was
                        ' stored when it was added. That GUID becomes the new table's parent item
                        ' ID.
                        Im3.CurrentItemID = htiID.Item(GetChildNodeString(CurrentSelectedNode.Parent) + "_" + TreeView1.SelectedNode.Text)
                        Im3.CurrentColumnID = htID.Item(Im3.CurrentTableName)
                        Im3.CurrentColumnDescription = htCd.Item(Im3.CurrentTableName)
                        ' The new node starts with an empty blank local table, which
                        ' TableCreatorManager2 also makes the working view.
                        Im3.CurrentLocalDv = TableCreatorManager2(True, Im3.CurrentGlobalDv.Table)
                        SetParameters(Im3)
                        InitGlobalDv()
                        listBoxAvailableItems.DataSource = Nothing
                        listBoxAvailableItems.DataSource = MyAvailaibleItems
                        listBoxCurrentEntry.DataSource = Im3.CurrentLocalDv
                        listBoxCurrentEntry.DisplayMember = CurrentColDescription
                        PurgeList(1)

                        ' Tag and htIA both get the snapshot, so reselecting this node takes the
                        ' restore branch instead of creating the state again.
                        TreeView1.SelectedNode.Tag = Im3
                        SetItemManagerStorage(TreeView1.SelectedNode, Im3)
                        SetString(TableName)
                    Else
                        Panel2.Enabled = False
                        Dim TempItemID As String = htiID.Item(GetChildNodeString(CurrentSelectedNode.Parent) + "_" + TreeView1.SelectedNode.Text)
                        Dim cutsForm As New CutsItems(TempItemID)
                        If cutsForm.ShowDialog() = Windows.Forms.DialogResult.OK Then
                            ' The only child becomes the XOX marker, which SavePreviousEntry uses
                            ' to recognize a confirmed node and which AfterSelect redirects to the
                            ' parent.
                            TreeView1.SelectedNode.Nodes.Clear()
                            TreeView1.SelectedNode.Nodes.Add("XOX")
                            TreeView1.SelectedNode.Expand()

                            ' The dialog's snapshot is completed with the Standard Cuts global
                            ' view and the lookups for its own table name before it is stored.
                            cutsForm.Im.CurrentGlobalDv = BRIVORIO.VallaNix.VallaNix.Methods.Operations.LoadTableByName("Standard Cuts", htCd.Item("Standard Cuts").ToString)
                            cutsForm.Im.CurrentItemID = htiID.Item(GetChildNodeString(CurrentSelectedNode.Parent) + "_" + TreeView1.SelectedNode.Text)
                            cutsForm.Im.CurrentColumnID = htID.Item(cutsForm.Im.CurrentTableName)
                            cutsForm.Im.CurrentColumnDescription = htCd.Item(cutsForm.Im.CurrentTableName)
                            L_SetParameters(cutsForm.Im)
                            TreeView1.SelectedNode.Tag = cutsForm.Im

                            SetItemManagerStorage(TreeView1.SelectedNode, cutsForm.Im)
                        End If
                    End If
                End If
            End If
            ' The root restores its snapshot only below the last level; its Tag is set by
            ' UltraButtonAdd_Click when the tree is created.
            If TreeView1.SelectedNode Is TreeView1.Nodes.Item(0) Then
                If TreeView1.SelectedNode.Tag IsNot Nothing Then
                    Panel2.Enabled = True
                    Dim Im As ItemManager = CType(TreeView1.SelectedNode.Tag, ItemManager)
                    If NextTable = htCr.Count - 1 Then

                    Else
                        SetParameters(Im)
                        InitGlobalDv()
                        listBoxAvailableItems.DataSource = Nothing
                        listBoxAvailableItems.DataSource = MyAvailaibleItems
                        listBoxCurrentEntry.DataSource = CurrentLocalDv
                        listBoxCurrentEntry.DisplayMember = CurrentColDescription
                        PurgeList(1)
                        SetString(CurrentLocalDv.Table.TableName)

                        SetItemManagerStorage(TreeView1.SelectedNode, Im)
                    End If
                End If
            End If

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Writes each snapshot's local table into the DataSet behind Globaldv. It is merged into the
    ''' same-named table when one exists and added as a new table when not. Empty tables and those
    ''' whose first row is a placeholder are skipped.
    ''' </summary>
    Private Sub MergeCreatedTable()
        Dim objValue As Object
        Dim Im As ItemManager
        Dim failure As Exception = Nothing
        For Each objValue In htIA.Values
            Try

                Im = CType(objValue, ItemManager)

                If Globaldv.DataViewManager.DataSet.Tables.Contains(Im.CurrentLocalDv.Table.TableName) Then
                    If Im.CurrentLocalDv.Count = 0 Then

                    Else
                        ' RowState is tested first because reading a field of a deleted row
                        ' throws; a table whose first row is deleted is merged as it stands.
                        If Im.CurrentLocalDv(0).Row.RowState <> DataRowState.Deleted Then
                            If Im.CurrentLocalDv(0).Row.Item(0).ToString = "[----- blank -----]" Then

                            Else
                                Globaldv.DataViewManager.DataSet.Tables.Item(Im.CurrentLocalDv.Table.TableName).Merge(Im.CurrentLocalDv.Table)
                            End If
                        Else
                            Globaldv.DataViewManager.DataSet.Tables.Item(Im.CurrentLocalDv.Table.TableName).Merge(Im.CurrentLocalDv.Table)
                        End If

                    End If

                Else
                    If Im.CurrentLocalDv.Table.Rows.Count = 0 Then

                    Else
                        If Im.CurrentLocalDv(0).Row.RowState <> DataRowState.Deleted Then
                            If Im.CurrentLocalDv(0).Row.Item(0).ToString = "[----- blank -----]" Then

                            Else
                                ' The table object itself is added, not a copy, so it must not
                                ' already belong to another DataSet. Any exception skips this
                                ' table and is raised once the loop ends.
                                Globaldv.DataViewManager.DataSet.Tables.Add(Im.CurrentLocalDv.Table)
                            End If
                        Else
                            Globaldv.DataViewManager.DataSet.Tables.Add(Im.CurrentLocalDv.Table)
                        End If
                    End If


                End If
            Catch ex As Exception
                ' Only the first error is kept; the loop continues with the remaining tables.
                If failure Is Nothing Then failure = ex
            End Try
        Next
        If failure IsNot Nothing Then Throw failure
    End Sub

    ''' <summary>
    ''' Single-table path used when no tree was built: merges the current local table into the
    ''' same-named table of Globaldv's DataSet. If the set has no such table, the indexer returns
    ''' Nothing and the Merge call throws, which ButtonUpdate_Click shows.
    ''' </summary>
    Private Sub UpdateChangedTable()
        RefTableName = CurrentLocalDv.Table.TableName
        Globaldv.Table.RejectChanges()
        Globaldv.DataViewManager.DataSet.Tables.Item(CurrentLocalDv.Table.TableName).Merge(CurrentLocalDv.Table)
    End Sub

    ''' <summary>
    ''' True when str is already on the left list or is already a description on the right.
    ''' </summary>
    Private Function AddedItemExists(ByVal str As String) As Boolean
        Dim Exist As Boolean = False
        If MyAvailaibleItems.Contains(str) Then
            Return True
        End If

        If AlreadyExist(str, listBoxCurrentEntry) Then
            Return True
        End If
        Return Exist
    End Function

    ''' <summary>
    ''' Creates a new selectable item. A row is built in a default table from the htDT template with
    ''' a new GUID ID, the typed description, DataSourceID 2 and, outside Machines, the parent item
    ''' ID. That row is then merged into the global table.
    ''' </summary>
    Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdd.Click
        If TextBoxNewItemName.Text <> "" Then
            ' Duplicates against either list are refused and the box is cleared.
            If AddedItemExists(TextBoxNewItemName.Text) Then
                MessageBox.Show(mGlobalRes.SeylSpecRes("AddItemMess0"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                TextBoxNewItemName.Text = ""
                Exit Sub
            End If

            Dim CurrentDataTable As DataTable = CType(htDT.Item(CurrentTableName), DataTable)
            Dim CDv As DataView = TableCreatorManager(False, CurrentDataTable)
            Dim CDr As DataRowView = CDv.AddNew()
            CDr.Item(CurrentColID) = System.Guid.NewGuid().ToString()
            CDr.Item(CurrentColDescription) = TextBoxNewItemName.Text
            CDr.Item("DataSourceID") = "2"
            If CurrentTableName <> "Machines" Then
                CDr.Item(htRk(CurrentTableName)) = CurrentItemID
            End If
            CDr.EndEdit()
            UnableDisable()
            For Each dr As DataRowView In CurrentGlobalDv
                If MyAvailaibleItems.Contains(TextBoxNewItemName.Text) Then
                    MessageBox.Show(mGlobalRes.SeylSpecRes("AddItemMess0"), mGlobalRes.SeylSpecRes("SelvotroDatabaseWarning"), MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End If
            Next
            MyAvailaibleItems.Add(TextBoxNewItemName.Text)
            CurrentGlobalDv.Table.Merge(CDv.Table)
            ' Accepting changes commits the new row, so the RejectChanges calls on cancel and
            ' update keep it.
            CurrentGlobalDv.Table.AcceptChanges()
            CurrentGlobalDv = CurrentGlobalDv.Table.DefaultView
            listBoxAvailableItems.DataSource = Nothing
            listBoxAvailableItems.DataSource = MyAvailaibleItems
            RadioButtonExitingItem.Checked = True
            TextBoxNewItemName.Text = ""
            listBoxAvailableItems.SelectedItem = Nothing
            ' The new name was appended last, so selecting the last item selects it, ready for the
            ' move button.
            If listBoxAvailableItems.Items.Count <> 0 Then listBoxAvailableItems.SelectedItem = listBoxAvailableItems.Items(listBoxAvailableItems.Items.Count - 1)
        End If
    End Sub

    ''' <summary>
    ''' Moves each selected left-hand item to the right. It adds a local row, creates the tree root
    ''' on the first add and a child node under CurrentSelectedNode, and records the row's GUID in
    ''' htiID under the child's path key. PurgeList(1) then removes the moved names from the left
    ''' list.
    ''' </summary>
    Private Sub UltraButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UltraButtonAdd.Click
        Dim objValue As Object
        Try
            If listBoxAvailableItems.SelectedItem Is Nothing Then

            Else
                PendingChanges = True
                For Each objValue In listBoxAvailableItems.SelectedItems
                    If listBoxCurrentEntry.Items.Count <> 0 Then
                        ' A placeholder first row means the blank view is shown, so a real working
                        ' view is put in place before any row is added. The existing view is
                        ' rebound if its table has rows none of which show; otherwise a new
                        ' default table is built from the htDT template.
                        If CType(listBoxCurrentEntry.Items.Item(0), DataRowView).Row.Item(CurrentColDescription).ToString() = "[----- blank -----]" Then
                            Dim tempdt As DataTable = CType(htDT.Item(CurrentTableName), DataTable)

                            If CurrentLocalDv.Table.Rows.Count <> 0 And CurrentLocalDv.Table.DefaultView.Count = 0 Then
                                CurrentLocalDv = TableMergerManager(False, tempdt)
                            Else
                                CurrentLocalDv = TableCreatorManager2(False, tempdt)
                            End If
                        End If
                    End If

                    If AlreadyExist(objValue.ToString(), listBoxCurrentEntry) Then


                    Else
                        listBoxCurrentEntry.SuspendLayout()
                        listBoxCurrentEntry.BeginUpdate()
                        Try
                            Dim str As String = ""
                            Dim Cstr2 As String = ""
                            ' The new row gets a fresh GUID, kept in str for the htiID entry, plus
                            ' the description and DataSourceID 2; Machines rows get no relation
                            ' key.
                            Dim CrDv As DataRowView = CurrentLocalDv.AddNew()
                            CrDv(CurrentColID) = System.Guid.NewGuid().ToString()
                            str = CrDv(CurrentColID)
                            CrDv(CurrentColDescription) = objValue.ToString()
                            Cstr2 = objValue.ToString()
                            CrDv("DataSourceID") = "2"

                            If CurrentTableName <> "Machines" Then
                                CrDv.Item(htRk(CurrentTableName)) = CurrentItemID
                            End If
                            CrDv.EndEdit()
                            UnableDisable()
                            ' With a tree, the item becomes a child of the selected node, and
                            ' LoadSaveEntries later finds its GUID through the same key.
                            If TreeView1.Nodes.Count <> 0 Then

                                Dim CustNode As New TreeNode(objValue.ToString(), 0, 0)
                                CurrentSelectedNode.Nodes.Add(CustNode)
                                TreeView1.ExpandAll()
                                htiID.Add(GetChildNodeString(CurrentSelectedNode) + "_" + Cstr2, str)

                            Else
                                ' On the first add, the root is named after the local table and
                                ' tagged with the current state, which also stores that state in
                                ' htIA under the root text.
                                TreeView1.Nodes.Add(CurrentLocalDv.Table.TableName)
                                RefTableName = CurrentLocalDv.Table.TableName
                                Dim wtf As New TreeNode(objValue.ToString(), 0, 0)
                                TreeView1.Nodes(0).Nodes.Add(wtf)
                                TreeView1.ExpandAll()
                                CurrentSelectedNode = TreeView1.Nodes(0)
                                htiID.Add(GetChildNodeString(CurrentSelectedNode) + "_" + Cstr2, str)

                                CurrentEntry = CurrentSelectedNode.Text
                                TreeView1.Nodes(0).Tag = GetParameters()
                                SetItemManagerStorage(CurrentSelectedNode, TreeView1.Nodes(0).Tag)

                            End If

                        Catch ex As Exception

                        Finally
                            ' Finally pairs the earlier SuspendLayout and BeginUpdate even when
                            ' the add fails; the failure itself is dropped and the next item is
                            ' tried.
                            listBoxCurrentEntry.ResumeLayout()
                            listBoxCurrentEntry.EndUpdate()
                        End Try
                    End If

                Next
                PurgeList(1)
            End If
        Catch ex As SystemException
            MessageBox.Show(ex.ToString())
        End Try



    End Sub

    ''' <summary>
    ''' Removal has two steps. Each selected description is put back on the left list, and its tree
    ''' child and its htIA and htiID entries are dropped. PurgeList(2) then deletes the right-hand
    ''' rows whose text is now on the left.
    ''' </summary>
    Private Sub UltraButtonRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UltraButtonRemove.Click
        Dim objValue As Object
        If listBoxCurrentEntry.SelectedItem Is Nothing Then
        Else

            PendingChanges = True
            For Each objValue In listBoxCurrentEntry.SelectedItems
                Dim drv As DataRowView = CType(objValue, DataRowView)
                ' A placeholder selection leaves the handler at once, so PurgeList(2) is not run.
                If drv.Row.Item(CurrentColDescription).ToString() = "[----- blank -----]" Then
                    Exit Sub
                Else
                    If Not MyAvailaibleItems.Contains(drv.Row.Item(CurrentColDescription).ToString()) Then
                        listBoxAvailableItems.SuspendLayout()
                        listBoxAvailableItems.BeginUpdate()
                        Try
                            MyAvailaibleItems.Add(drv.Item(CurrentColDescription).ToString())
                            listBoxAvailableItems.DataSource = Nothing
                            listBoxAvailableItems.DataSource = MyAvailaibleItems
                            If TreeView1.Nodes.Count <> 0 Then
                                ' Keys are built the way SetItemManagerStorage and
                                ' UltraButtonAdd_Click build them for a child of
                                ' CurrentSelectedNode; Hashtable.Remove ignores missing keys.
                                htIA.Remove(GetChildNodeString(CurrentSelectedNode) + "_" + drv.Row.Item(CurrentColDescription).ToString())
                                htiID.Remove(GetChildNodeString(CurrentSelectedNode) + "_" + drv.Row.Item(CurrentColDescription).ToString())
                                Dim Tn As New TreeNode(drv.Item(CurrentColDescription.ToString()))
                                ClearNode(CurrentSelectedNode, drv.Item(CurrentColDescription.ToString()).ToString())
                            End If
                            UnableDisable()

                        Catch ex As Exception

                        Finally
                            listBoxAvailableItems.ResumeLayout()
                            listBoxAvailableItems.EndUpdate()
                        End Try

                    End If
                End If

            Next
        End If
        PurgeList(2)
    End Sub

    ''' <summary>
    ''' At the last level, a click on the menu replays AfterSelect for the selected node, which
    ''' opens CutsItems again; the tree raises AfterSelect only when the selection changes.
    ''' </summary>
    Private Sub ContextMenuStrip2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStrip2.Click

        If Me.NextTable = htCr.Count - 1 Then
            TreeView1_AfterSelect(sender, New TreeViewEventArgs(TreeView1.SelectedNode))


        End If


    End Sub


End Class
