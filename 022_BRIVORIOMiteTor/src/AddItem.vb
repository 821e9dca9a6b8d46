''' <summary>Adds a new item to the rules database</summary>
Public Class AddItem
	Public Localdv As DataView
	Public Globaldv As DataView
	Public Localds As DataSet
	Public Globalds As DataSet
	Public Localdt As DataTable
	Public Globaldt As DataTable
	Public RelkeyID As String
	''' <summary>
	''' Key in htCr of the table this dialog edits, set by SetCurrentTable. Tree levels are counted
	''' from it, so NextTable is this value plus the selected node's Level.
	''' </summary>
	Public CurrentTable As Integer = 0
	Public CurrentTableName As String = ""
	Public CurrentAicTable As DataTable
	Public CurrentCutSettingsTable As DataTable
	''' <summary>
	''' Entity type read from htTP for CurrentTableName. ButtonAdd uses it to parse the typed value
	''' as a Double, an Integer or plain text.
	''' </summary>
	Private CurrentType As DordatraEnums.EntityType
	Public CurrentDataTable As New DataTable
	Public CurrentLocalDv As DataView
	Public CurrentGlobalDv As DataView

	Public L_CurrentDataTable As New DataTable
	Public L_CurrentLocalDv As DataView
	Public L_CurrentGlobalDv As DataView

	Public DefaultLocalDv As DataView
	Public DefaultGlobalDv As DataView

	Public CutsTable As New DataTable
	''' <summary>
	''' Set to True whenever the add or remove buttons change the current entries.
	''' </summary>
	Public PendingChanges = False
	''' <summary>
	''' Values of the description column that may still be added, bound to listBoxAvailableItems.
	''' InitGlobalDv keeps it free of duplicates, and PurgeList(1) keeps out values already in the
	''' current entries.
	''' </summary>
	Public MyAvailaibleItems As New ArrayList
	''' <summary>
	''' Node whose children receive new entries. It is set on each tree selection and, on the first
	''' add, to the root node.
	''' </summary>
	Public CurrentSelectedNode As TreeNode


	''' <summary>
	''' Key in htCr of the table shown for the selected tree node: CurrentTable plus the node's
	''' Level. When it equals htCr.Count - 1 the node is at the cuts level and the L_ fields are
	''' used instead of the current ones.
	''' </summary>
	Public NextTable As Integer = 0
	Public htdv As New Hashtable
	Public htCr As New Hashtable
	Public htCd As New Hashtable
	Public htRk As New Hashtable
	''' <summary>
	''' Holds one ItemManager per tree node, under the key SetItemManagerStorage builds.
	''' MergeCreatedTable walks its values when saving.
	''' </summary>
	Public htIA As New Hashtable	' item name based on Namestring
	Public htBK As New Hashtable
	Public htDT As New Hashtable
	Public htID As New Hashtable
	''' <summary>
	''' Maps the key parent-path &amp; "_" &amp; node text to the Guid given to that row when it was
	''' added. A node selected later uses it to find the ID of the item it belongs to.
	''' </summary>
	Public htiID As New Hashtable	' item ID based on Namestring
	Public htTP As New Hashtable

	Private ItemName As String = ""
	Private ItemID As String = ""
	Private CurrentItemID As String = ""
	Private ColDescription As String = ""
	''' <summary>
	''' Holds the item name, not a column, because SetParameters and GetParameters copy it to and
	''' from CurrentItemName.
	''' </summary>
	Private ColID As String = ""

	Private CurrentColDescription As String = ""
	Private CurrentColID As String = ""

	''' <summary>
	''' The L_ fields mirror the current-level fields for the cuts level of the tree.
	''' L_SetParameters fills them and L_GetParameters reads them back.
	''' </summary>
	Private L_CurrentTableName As String = ""
	Private L_RelkeyID As String = ""
	Private L_CurrentItemID As String = ""
	Private L_CurrentColDescription As String = ""
	Private L_CurrentColID As String = ""
	Private L_ColID As String = ""

	Public Event ValueUpdated()
	Public Event ValueCanceled()
	Public Event ValueModified()
	Private CurrentDataIndex As Integer = -1

	Public Sub New(ByVal Globaldv As DataView, ByVal localdv As DataView, ByVal IName As String, ByVal IID As String,
		ByVal ColDesc As String, ByVal colId As String, ByVal relKeyId As String)

		' This call is required by the designer.
		InitializeComponent()

		' Add any initialization after the InitializeComponent() call.
		ItemName = IName
		ItemID = IID
		CurrentItemID = IID
		Me.textBox1.Text = IName

		Me.Globaldv = Globaldv

		' Relation key column per table name. Every add, purge and reload reads it to fill or
		' compare the column that ties a row to its parent item.
		htRk = SettingsReader.InitRKHashtable()

		DefaultItem = New ItemManager

		' SetStartUpParameters clears this list and refills it without duplicates through
		' InitGlobalDv.
		For Each drv As DataRowView In Globaldv
			MyAvailaibleItems.Add(drv(ColDesc))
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
		' Runs after DefaultItem is filled, because it copies DefaultItem's views into the current
		' fields and binds both lists from them.
		SetStartUpParameters()
	End Sub

	''' <summary>
	''' Copies an ItemManager into the current-level fields. GetParameters does the reverse with the
	''' same pairing, so a round trip through a node's Tag gives back the same values.
	''' </summary>
	Private Sub SetParameters(ByVal Im As ItemManager)
		With Im
			Me.CurrentLocalDv = .CurrentLocalDv
			Me.CurrentGlobalDv = .CurrentGlobalDv
			Me.ColID = .CurrentItemName
			Me.CurrentItemID = .CurrentItemID
			Me.CurrentTableName = .CurrentTableName
			Me.CurrentColID = .CurrentColumnID
			Me.RelkeyID = .CurrentColumnRelKeyID
			Me.CurrentColDescription = .CurrentColumnDescription
		End With
	End Sub

	''' <summary>
	''' Same copy as SetParameters but into the L_ fields used at the cuts level, so loading a cuts
	''' item does not overwrite the state of the level above.
	''' </summary>
	Private Sub L_SetParameters(ByVal Im As ItemManager)
		With Im
			Me.L_CurrentLocalDv = .CurrentLocalDv
			Me.L_CurrentGlobalDv = .CurrentGlobalDv
			Me.L_ColID = .CurrentItemName
			Me.L_CurrentItemID = .CurrentItemID
			Me.L_CurrentTableName = .CurrentTableName
			Me.L_CurrentColID = .CurrentColumnID
			Me.L_RelkeyID = .CurrentColumnRelKeyID
			Me.L_CurrentColDescription = .CurrentColumnDescription
		End With
	End Sub

	Private Sub InitDefaultSettings()

	End Sub

	''' <summary>
	''' Packs the current-level fields into a new ItemManager. SavePreviousEntry stores the result
	''' in a node's Tag and in htIA.
	''' </summary>
	Private Function GetParameters() As ItemManager
		Dim Im As New ItemManager
		With Im
			.CurrentLocalDv = Me.CurrentLocalDv
			.CurrentGlobalDv = Me.CurrentGlobalDv
			.CurrentItemName = Me.ColID
			.CurrentItemID = Me.CurrentItemID
			.CurrentTableName = Me.CurrentTableName
			.CurrentColumnID = Me.CurrentColID
			.CurrentColumnRelKeyID = Me.RelkeyID
			.CurrentColumnDescription = Me.CurrentColDescription
		End With
		Return Im
	End Function

	''' <summary>
	''' Cuts-level counterpart of GetParameters, read from the L_ fields.
	''' </summary>
	Private Function L_GetParameters() As ItemManager
		Dim Im As New ItemManager
		With Im
			.CurrentLocalDv = L_CurrentLocalDv
			.CurrentGlobalDv = L_CurrentGlobalDv

			.CurrentItemName = L_ColID
			.CurrentItemID = L_CurrentItemID
			.CurrentTableName = L_CurrentTableName
			.CurrentColumnID = L_CurrentColID
			.CurrentColumnRelKeyID = L_RelkeyID
			.CurrentColumnDescription = L_CurrentColDescription
		End With
		Return Im
	End Function

	''' <summary>
	''' Resets the per-node maps and reloads the lookup tables from SettingsReader. It then finds
	''' the htCr entry whose value is str and makes its key the current table. If no value matches,
	''' CurrentTable and CurrentTableName keep their earlier values.
	''' </summary>
	Public Sub SetCurrentTable(ByVal str As String)

		htdv = New Hashtable
		htCr = New Hashtable
		htCd = New Hashtable

		htIA = New Hashtable	' item name based on Namestring
		htBK = New Hashtable
		htDT = New Hashtable

		htID = New Hashtable
		htiID = New Hashtable	' item ID based on Namestring

		' The key is CurrentTableName as it stands before the search below, which is the value
		' SetParameters copied from the ItemManager.
		htIA.Add(CurrentTableName, DefaultItem)

		htdv = SettingsReader.InitDVHashtable()
		htCr = SettingsReader.InitCrHashtable()

		htDT = SettingsReader.InitDTHashtable()
		htTP = SettingsReader.InitTPHashtable()

		Dim idx As Integer = 0
		For Each i In htCr.Keys
			If htCr(i) = str Then
				' The key is parsed back to a number so it can be added to a node's Level to give
				' NextTable.
				CurrentTable = Convert.ToInt16(i.ToString)
				CurrentTableName = htCr(i).ToString
				Exit For
			End If
			idx += 1
		Next
		InitSplitter(CurrentTable)
		' The entity type of the table found decides how ButtonAdd parses typed values.
		CurrentType = CType(htTP(CurrentTableName), DordatraEnums.EntityType)

	End Sub

	''' <summary>
	''' Binds the current entries list and also makes the given view the current local view.
	''' </summary>
	Private Sub PopulateListbox2(ByVal Dv As DataView)
		Me.CurrentLocalDv = Dv
		Me.listBoxCurrentEntry.DataSource = Me.CurrentLocalDv
		Me.listBoxCurrentEntry.DisplayMember = "Description"
	End Sub

	''' <summary>
	''' Clearing DataSource first makes the list reread its items even when the same ArrayList
	''' object is passed again after its contents change.
	''' </summary>
	Private Sub PopulateListbox1(ByVal str As ArrayList)
		Me.listBoxAvailableItems.DataSource = Nothing
		Me.listBoxAvailableItems.DataSource = str

	End Sub

	''' <summary>
	''' Binds a view without changing CurrentLocalDv. PurgeList uses this path for the blank
	''' placeholder view.
	''' </summary>
	Private Sub PopulateListbox2a(ByVal Dv As DataView)
		Me.listBoxCurrentEntry.DataSource = Dv
		Me.listBoxCurrentEntry.DisplayMember = "Description"
	End Sub

	Private Sub PopulateListbox2(ByVal Dv As DataSet)
		Me.Localds = Dv

		Me.listBoxCurrentEntry.DataSource = Me.Localdv
		Me.listBoxCurrentEntry.DisplayMember = "Description"
	End Sub

	Private Sub listBox2_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles listBoxCurrentEntry.Click

	End Sub

	''' <summary>
	''' Returns True when any row in the list has str as the text of its CurrentColDescription
	''' column. Each item is cast to DataRowView, so the list must be bound to a DataView.
	''' </summary>
	Private Function AlreadyExist(ByVal str As String, ByVal lb As ListBox) As Boolean
		AlreadyExist = False
		For Each i In lb.Items
			Dim drv As DataRowView = CType(i, DataRowView)
			If drv.Row(CurrentColDescription).ToString = str Then
				AlreadyExist = True
				Exit For
			End If
		Next
	End Function

	''' <summary>
	''' Keeps the two lists consistent. Mode 1 takes values out of the available list when they are
	''' already current entries. Mode 2 deletes current entries whose value is back in the available
	''' list, which is how a removal reaches the local view. Other values do nothing, and any
	''' exception ends the purge without a message.
	''' </summary>
	Private Sub PurgeList(ByVal alpha As Integer)
		Try
			Select Case alpha
				Case 1	' Removes all existing entries frm the listbox1
					For Each i In listBoxCurrentEntry.Items
						Dim drv As DataRowView = CType(i, DataRowView)
						If MyAvailaibleItems.Contains(drv(CurrentColDescription)) Then
							MyAvailaibleItems.Remove(drv(CurrentColDescription))
						End If
					Next

					listBoxAvailableItems.DataSource = Nothing

					' More Efficient Method of Purging Items

					If MyAvailaibleItems.Count <> 0 Then
						listBoxAvailableItems.DataSource = MyAvailaibleItems
					End If


				Case 2
					Dim i As Integer
					' i counts the position of k in listBoxCurrentEntry. That list is bound to
					' CurrentLocalDv, so Delete(i) removes the matching row of the view.
					For Each v In listBoxAvailableItems.Items
						i = 0
						For Each k In listBoxCurrentEntry.Items
							Dim drv As DataRowView = CType(k, DataRowView)
							' Outside the Control table, a row must also carry the same relation
							' key value as the first row of CurrentLocalDv. Rows whose key differs
							' from that first row are left alone.
							If Not CurrentTableName = "Control" Then
								If ((drv(CurrentColDescription).ToString = v.ToString) And
									(drv(htRk(CurrentTableName)).ToString = CurrentLocalDv(0)(htRk(CurrentTableName)).ToString)) Then
									CurrentLocalDv.Delete(i)
									Exit For
								Else
									' Adds one to i. The call returns i's old value, which is
									' discarded.
									Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
								End If
							Else
								If drv(CurrentColDescription).ToString = v.ToString Then
									CurrentLocalDv.Delete(i)
									Exit For
								Else
									Math.Min(System.Threading.Interlocked.Increment(i), i - 1)
								End If
							End If
						Next
					Next

					' If there are no Items left, create a "Blank" item
					If listBoxCurrentEntry.Items.Count = 0 Then
						TableCreatorManager3(True, CurrentGlobalDv.Table)

						' A tree whose root has no children is dropped, so the next add starts a
						' new root.
						If TreeView1.Nodes.Count <> 0 AndAlso TreeView1.Nodes(0).Nodes.Count = 0 Then
							TreeView1.Nodes.Clear()
						End If
					End If
				Case Else
					Exit Select
			End Select
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Removes the first child of tt whose Text equals str. Only direct children are searched.
	''' </summary>
	Private Sub ClearNode(ByVal tt As TreeNode, ByVal str As String)
		If TreeView1.Nodes.Count <> 0 Then
			For Each ttn As TreeNode In tt.Nodes
				If ttn.Text = str Then
					ttn.Remove()
					Exit For
				End If
			Next
		End If
	End Sub

	''' <summary>
	''' Enables saving and cancelling and raises ValueModified after any change to the entries.
	''' </summary>
	Private Sub UnableDisable()
		ButtonCancel.Enabled = True
		ButtonUpdate.Enabled = True
		RaiseEvent ValueModified()
	End Sub

#Region "Buttons"
	''' <summary>Commits both localDV and GlobalDV changes to their respective tables</summary>
	Private Sub ButtonUpdate_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonUpdate.Click
		Try
			Dim dResult As DialogResult = MessageBox.Show(My.Resources.EditItemMess1,
											   My.Resources.DordatraDatabaseWarning,
											   MessageBoxButtons.YesNo,
											   MessageBoxIcon.Exclamation)

			If dResult = DialogResult.Yes Then
				' Stores the state of the node being edited into htIA first, so MergeCreatedTable
				' sees the latest entries.
				SavePreviousEntry()
				' Cut settings are written straight to the database only for SurfaceFinish, and
				' only after a cuts dialog has supplied both tables.
				If CurrentTableName = "SurfaceFinish" AndAlso Not CurrentAicTable Is Nothing _
				AndAlso Not CurrentCutSettingsTable Is Nothing Then
					UpdateAicTable()
					UpdateCutSettingsTable()
				End If
				' Discards unaccepted edits on the global table before local tables are merged
				' into its DataSet.
				Globaldv.Table.RejectChanges()


				' With a tree, every level stored in htIA is merged. Without one, only the current
				' local table is merged.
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

				Dim Dt As DataTable = CurrentLocalDv.Table

				' Marks the merged rows as unchanged before SetDefaultParameters reloads the
				' views, so its RejectChanges call has nothing of them left to undo.
				Dt.AcceptChanges()
				SetDefaultParameters()
				' Must purge Local table if and only if it is not the Cuts table
				If Not CurrentLocalDv.Table.TableName = "Cuts" Then
					PurgeList(1)
				End If
				CurrentLocalDv.Table.AcceptChanges()
				TreeView1.Nodes.Clear()
			Else
				' On No, the stored cut tables are dropped and the dialog returns to its starting
				' state without merging.
				CurrentAicTable = Nothing
				CurrentCutSettingsTable = Nothing
				SetDefaultParameters()
				RaiseEvent ValueCanceled()
				ButtonUpdate.Enabled = False
				ButtonCancel.Enabled = False
				Panel2.Enabled = True
				TreeView1.Nodes.Clear()
			End If
		Catch ex As Exception
			MessageBox.Show(ex.ToString)
		End Try
	End Sub



	''' <summary>
	''' Returns to the starting state without merging. SetDefaultParameters rejects the edits on
	''' both tables.
	''' </summary>
	Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonCancel.Click
		SetDefaultParameters()
		RaiseEvent ValueCanceled()
		ButtonUpdate.Enabled = False
		ButtonCancel.Enabled = False
		Panel2.Enabled = True
		TreeView1.Nodes.Clear()
	End Sub
#End Region

#Region "Approved Code"

	Private WithEvents CurrentTableState As String
	Private WithEvents InitialTableState As String

	Private SelectedItemID As String = ""
	Private myRowState As DataViewRowState = DataViewRowState.Added Or DataViewRowState.Deleted Or DataViewRowState.ModifiedCurrent _
	Or DataViewRowState.ModifiedOriginal

	''' <summary>
	''' Starting ItemManager built in the constructor from the views and columns passed in.
	''' SetDefaultParameters reloads its local view from the database and copies it back into the
	''' current fields.
	''' </summary>
	Private DefaultItem As ItemManager

	Public TableSate As String = "blank"
	Public RefTableName As String = ""

	'This was previously called on a button click done at the previous stage
	Private Sub InitGlobalDv()
		' Refills the available list from the distinct description values of CurrentGlobalDv. The
		' first occurrence of each value is kept.
		MyAvailaibleItems.Clear()

		For Each drv As DataRowView In CurrentGlobalDv
			If MyAvailaibleItems.Contains(drv(CurrentColDescription)) Then
			Else
				MyAvailaibleItems.Add(drv(CurrentColDescription))
			End If
		Next
	End Sub

	'This is an Overload to Another InitGlobalDv
	Private Sub InitGlobalDv(ByVal dv As DataView)
		MyAvailaibleItems.Clear()

		For Each drv As DataRowView In dv
			If MyAvailaibleItems.Contains(drv(CurrentColDescription)) Then
			Else
				MyAvailaibleItems.Add(drv(CurrentColDescription))
			End If
		Next
	End Sub

	''' <summary>
	''' Trims spaces and looks up the table name as a resource key to title both lists.
	''' </summary>
	Public Sub SetString(ByVal str As String)
		str = str.Trim(CChar(" "))

		Me.label1.Text = My.Resources.ResourceManager.GetString(str) & " (" & My.Resources.mAvailable & ") "
		Me.label2.Text = My.Resources.ResourceManager.GetString(str) & "(" & My.Resources.mCurrent & ") "
	End Sub

	''' <summary>
	''' Resets the dialog after a save or a cancel. Both tables drop unaccepted edits, and the local
	''' view is reloaded by the relation key and the starting item ID. The starting parameters are
	''' copied back, the per-node maps are cleared, the lists are rebuilt and the table is set
	''' again. PurgeList(1) runs before PurgeList(2) so values already entered leave the available
	''' list and are not deleted by the second pass.
	''' </summary>
	Private Sub SetDefaultParameters()
		CurrentLocalDv.Table.RejectChanges()
		CurrentGlobalDv.Table.RejectChanges()

		DefaultItem.CurrentLocalDv =
			SettingsReader.Op.LoadRefreshById(DefaultItem.CurrentLocalDv.Table.TableName, htRk(DefaultItem.CurrentLocalDv.Table.TableName), DefaultItem.CurrentItemID)
		SetParameters(DefaultItem)

		Me.SetString(DefaultItem.CurrentGlobalDv.Table.TableName)
		Me.htIA = New Hashtable
		Me.htiID = New Hashtable

		InitGlobalDv()
		PopulateListbox1(MyAvailaibleItems)
		PopulateListbox2(DefaultItem.CurrentLocalDv.Table.DefaultView)

		SetCurrentTable(DefaultItem.CurrentGlobalDv.Table.TableName)
		PurgeList(1)
		PurgeList(2)
	End Sub

	''' <summary>
	''' Same sequence as SetDefaultParameters, run from the constructor. Here the local view is used
	''' as passed in rather than reloaded.
	''' </summary>
	Private Sub SetStartUpParameters()
		DefaultItem.CurrentGlobalDv.Table.RejectChanges()
		SetParameters(DefaultItem)

		Me.SetString(CurrentGlobalDv.Table.TableName)
		Me.htIA = New Hashtable
		Me.htiID = New Hashtable

		InitGlobalDv()
		PopulateListbox1(MyAvailaibleItems)
		PopulateListbox2(CurrentLocalDv)

		SetCurrentTable(CurrentGlobalDv.Table.TableName)
		PurgeList(1)
		PurgeList(2)
	End Sub


	Public ht As Hashtable
	Private TnString As String = ""


	Private CurrentEntry As String = "" ' This stores the current entry to be used by a tree node
	Private PreviousLevel As Integer = 0
	''' <summary>
	''' Node selected before the current one. SavePreviousEntry stores its parameters before a new
	''' node is loaded.
	''' </summary>
	Private PreviousSelectedNode As TreeNode

	''' <summary>
	''' Builds a table from the template dt through SettingsReader.CreateDefaultTable, with a
	''' freshly initialised lookup table, and returns its default view. Both values of create do the
	''' same, and no list is bound.
	''' </summary>
	Private Function TableCreatorManager(ByVal create As Boolean, ByVal dt As DataTable) As DataView
		' true = create table, false = merge tables
		Dim Tr As Boolean = True
		Dim mDv As DataView
		If create = False Then				'Merge Existing Tables

			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)
			mDv = SettingsReader.CreateDefaultTable(dt, ht).DefaultView
			'Do not populate list simply create tableview and map
			Return mDv
		ElseIf create = Tr Then			' Create New Table
			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)

			mDv = SettingsReader.CreateDefaultTable(dt, ht).DefaultView
			'Do not populate listbox simply create tableview and map
			Return mDv
		End If
		Return Nothing
	End Function

	''' <summary>
	''' Replaces CurrentLocalDv and binds it. False builds the table with CreateDefaultTable and
	''' True with CreateBlankTable.
	''' </summary>
	Private Function TableCreatorManager2(ByVal create As Boolean, ByVal dt As DataTable) As DataView
		' true = create table, false = merge tables
		Dim Tr As Boolean = True

		If create = False Then				'Merge Existing Tables
			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)
			CurrentLocalDv = SettingsReader.CreateDefaultTable(dt, ht).DefaultView
			PopulateListbox2(CurrentLocalDv)
			Return CurrentLocalDv
		ElseIf create = Tr Then			' Create New Table
			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)
			CurrentLocalDv = SettingsReader.CreateBlankTable(dt, ht).DefaultView
			PopulateListbox2(CurrentLocalDv)
			Return CurrentLocalDv

		End If
		Return Nothing
	End Function

	''' <summary>
	''' Builds a blank table for either value of create and binds it without touching
	''' CurrentLocalDv, so the current view still points at the emptied table.
	''' </summary>
	Private Function TableCreatorManager3(ByVal create As Boolean, ByVal dt As DataTable) As DataView
		' true = create table, false = merge tables
		Dim Tr As Boolean = True

		If create = False Then				'Merge Existing Tables
			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)
			Dim mDv As DataView
			mDv = SettingsReader.CreateBlankTable(dt, ht).DefaultView
			PopulateListbox2a(mDv)
			Return mDv
		ElseIf create = Tr Then			' Create New Table
			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)
			Dim mDv As DataView
			mDv = SettingsReader.CreateBlankTable(dt, ht).DefaultView

			PopulateListbox2a(mDv)
			Return mDv
		End If
		Return Nothing
	End Function

	''' <summary>
	''' False rebinds CurrentLocalDv unchanged. True merges a blank table built from dt into it
	''' before rebinding.
	''' </summary>
	Private Function TableMergerManager(ByVal create As Boolean, ByVal dt As DataTable) As DataView
		' true = create table, false = merge tables
		Dim Tr As Boolean = True

		If create = False Then				'Merge Existing Tables
			PopulateListbox2(CurrentLocalDv)
			Return CurrentLocalDv
		ElseIf create = Tr Then			' Create New Table
			ht = New Hashtable
			SettingsReader.InitBKHashtable(ht)
			Dim blankTable As DataTable = SettingsReader.CreateBlankTable(dt, ht)
			CurrentLocalDv.Table.Merge(blankTable, True)
			PopulateListbox2(CurrentLocalDv)
			Return CurrentLocalDv
		End If
		Return Nothing
	End Function

	Private Sub RefreshToolStripMenuItem_Click(ByVal sender As Object, ByVal e As EventArgs)
		' Purge this table of already entered items

		PurgeList(1)
	End Sub

	''' <summary>
	''' Existing-item mode disables the new-name controls and sets the data index to -1. New-item
	''' mode does the reverse.
	''' </summary>
	Private Sub RadioButtonExitingItem_CheckedChanged(ByVal sender As Object, ByVal e As EventArgs) Handles RadioButtonExitingItem.CheckedChanged

		If RadioButtonExitingItem.Checked Then
			Me.TextBoxNewItemName.Enabled = False
			Me.txtDataIndex.Enabled = False
			Me.ButtonAdd.Enabled = False
			PanelExistingItemList.Enabled = True
			TextBoxNewItemName.Focus()
			Me.txtDataIndex.Text = "-1"
		Else
			Me.TextBoxNewItemName.Enabled = True
			Me.ButtonAdd.Enabled = True
			PanelExistingItemList.Enabled = False
			Me.txtDataIndex.Enabled = True
		End If
	End Sub
#Region " The New Improved Tree View Code "

	''' <summary>
	''' SavePreviousEntry runs before CurrentSelectedNode and NextTable change, so the previous node
	''' is saved with the level it was loaded at.
	''' </summary>
	Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As TreeViewEventArgs) Handles TreeView1.AfterSelect
		' This Method should Set The ItemManager Object that is set in the TreeNode
		' A Blank Entry Creator is required for this purpose
		' Then the ItemManagerStorage is then updated
		' Finnally the ItemManagerStorage is accessed here
		' The Object updates the Selected ListBoxes and returns their contents for saving

		If TreeView1.SelectedNode IsNot Nothing Then
			' XOX is the placeholder child added after a cuts dialog. Selecting it moves the
			' selection to its parent, which raises AfterSelect again for that node.
			If TreeView1.SelectedNode.Text = "XOX" Then
				TreeView1.SelectedNode = TreeView1.SelectedNode.Parent
				NextTable = TreeView1.SelectedNode.Level + CurrentTable
			Else
				SavePreviousEntry()
				CurrentSelectedNode = TreeView1.SelectedNode
				' Example: with CurrentTable 2, a node at Level 1 loads the table under key 3 of
				' htCr.
				NextTable = TreeView1.SelectedNode.Level + CurrentTable
				LoadSaveEntries()

			End If
		End If
	End Sub

	''' <summary>
	''' Appends the index of each ancestor, nearest first, until the root.
	''' </summary>
	Private Sub SetNodeString(ByVal Tn As TreeNode)
		If Tn.Parent IsNot Nothing Then
			TnString &= Tn.Parent.Index
			SetNodeString(Tn.Parent)
		End If
	End Sub

	''' <summary>
	''' Builds a path key from node indexes, starting with the node's own index. Example: a node at
	''' index 2 whose parent is at index 1 under a root at index 0 gives "210", and the root alone
	''' gives "0".
	''' </summary>
	Private Function GetChildNodeString(ByVal Tn As TreeNode) As String
		Me.TnString = ""
		TnString = Tn.Index.ToString
		SetNodeString(Tn)
		Return TnString
	End Function

	''' <summary>
	''' WireDiameter and Thickness are stored in base units but shown multiplied by UnitFactor and
	''' rounded to 6 places. Node text and the htIA and htiID keys use the shown value, so later
	''' lookups by node Text match. Other tables show the text as stored.
	''' </summary>
	Private Function ShownNodeText(ByVal Value As String) As String
		If CurrentTableName = "WireDiameter" Or CurrentTableName = "Thickness" Then
			Dim WmatToInt As Double = Double.Parse(Value.Trim, mGlobalRes.mCi)
			' Example: if UnitFactor were 1000, a stored 0.00025 gives "0.25". ButtonAdd divides
			' by the same factor, so a typed 0.25 is stored as 0.00025.
			WmatToInt = Math.Round(WmatToInt * ExpertSystem.UnitFactor, 6)
			Return WmatToInt.ToString
		End If
		Return Value
	End Function

	''' <summary>
	''' At other levels the current fields are stored. At the cuts level the L_ fields are stored,
	''' and only when the node already has children such as the XOX placeholder.
	''' </summary>
	Private Sub SavePreviousEntry()
		If Not NextTable = htCr.Count - 1 Then
			If PreviousSelectedNode IsNot Nothing Then
				PreviousSelectedNode.Tag = GetParameters()
				SetItemManagerStorage(PreviousSelectedNode, PreviousSelectedNode.Tag)
			End If
		Else
			If Not PreviousSelectedNode Is Nothing And PreviousSelectedNode.Nodes.Count <> 0 Then
				PreviousSelectedNode.Tag = L_GetParameters()
				SetItemManagerStorage(PreviousSelectedNode, PreviousSelectedNode.Tag)
			End If
		End If
	End Sub

	' Creates a name based upon its position in The Treeview to allow for uniqueness
	Private Sub SetItemManagerStorage(ByVal mTn As TreeNode, ByVal TempIm As ItemManager)
		' Gets the NameString
		' Searches whether the Name String exists
		' If  exists, it removes the old value and adds the new one.
		' If it does not exist then we add the parameters installed into the treeView node
		Dim NameString As String = ""
		' Key example: a child "Brass" whose parent is the root at index 0 is stored as "0_Brass".
		' The root node is stored under its own text.
		If Not mTn Is TreeView1.Nodes(0) Then
			NameString = GetChildNodeString(mTn.Parent) & "_" & mTn.Text
		Else
			NameString = mTn.Text
		End If

		' An existing key is overwritten, so a node saved twice keeps one entry with its latest
		' parameters.
		If htIA.Contains(NameString) Then
			htIA(NameString) = TempIm
		Else
			htIA.Add(NameString, TempIm)
		End If
	End Sub

	''' <summary>
	''' Shows the second panel of SplitContainer1 only for the four tables that carry a DataIndex. i
	''' is a key of htCr.
	''' </summary>
	Private Sub InitSplitter(ByVal i As Integer)
		Select Case htCr(i).ToString
			Case "MachiningFluid", "WireDiameter", "Thickness", "Workpiece"
				SplitContainer1.Panel2Collapsed = False
			Case Else
				SplitContainer1.Panel2Collapsed = True
		End Select
	End Sub

	' This should only run when the TreeNodes have been properly set
	Private Sub LoadSaveEntries()
		' A node with a Tag is restored from it. A node without one gets a new ItemManager for
		' table NextTable, or at the cuts level a CutsItems dialog. The root node is only
		' restored. Any exception is shown in a message box.
		Try
			' If The Node does not exist then we create The New Item
			' Then we add it into the Node with the specified Numbers
			' Before Adding an Item, we remove the XOX obligate Treenode Node child

			PreviousSelectedNode = TreeView1.SelectedNode	' stores the selected node in a global variable for subsequent checking

			InitSplitter(NextTable)

			If Not TreeView1.SelectedNode Is TreeView1.Nodes(0) And Not TreeView1.SelectedNode Is Nothing Then
				If TreeView1.SelectedNode.Tag IsNot Nothing Then
					' The last table in htCr means the node is a cuts entry, edited in a dialog
					' rather than in the lists, so Panel2 is disabled.
					If NextTable = htCr.Count - 1 Then
						Panel2.Enabled = False
						Dim Im As ItemManager = CType(TreeView1.SelectedNode.Tag, ItemManager)
						L_SetParameters(Im)

						' CurrentAicTable and CurrentCutSettingsTable are set only when a cuts
						' dialog returns OK. If either is still Nothing here, the exception is
						' reported by the outer Catch.
						Dim cs As New CutsItems(L_CurrentLocalDv, CurrentAicTable.DefaultView, CurrentCutSettingsTable.DefaultView, L_CurrentItemID, "")

						' On OK the dialog's ItemManager replaces the node's Tag and its htIA
						' entry. On any other result the old one stays.
						If cs.ShowDialog = Windows.Forms.DialogResult.OK Then
							TreeView1.SelectedNode.Tag = cs.Im
							SetItemManagerStorage(TreeView1.SelectedNode, cs.Im)
						End If
					Else
						Panel2.Enabled = True
						' Get the Current Locally Stored Object
						' Populate Cuts Table Here

						Dim Im As ItemManager = CType(TreeView1.SelectedNode.Tag, ItemManager)
						SetParameters(Im)

						' Rebuilds both lists from the restored views and purges entries already
						' present.
						InitGlobalDv()
						listBoxAvailableItems.DataSource = Nothing
						listBoxAvailableItems.DataSource = MyAvailaibleItems

						listBoxCurrentEntry.DataSource = CurrentLocalDv
						listBoxCurrentEntry.DisplayMember = CurrentColDescription

						PurgeList(1)
						SetString(CurrentLocalDv.Table.TableName)
					End If
				Else
					If Not NextTable = htCr.Count - 1 Then
						Panel2.Enabled = True
						Dim mStr As String
						Dim mTn As String = htCr(NextTable).ToString
						Dim Im As New ItemManager

						' CutSettings rows are shown by their Precision column, and every other
						' table by Description.
						mStr = IIf(mTn = "CutSettings", "Precision", "Description")

						' These four tables are loaded with their DataIndex through
						' LoadIndexDataByName.
						If mTn = "MachiningFluid" Or mTn = "WireDiameter" Or mTn = "Workpiece" Or mTn = "Thickness" Then
							Im.CurrentGlobalDv = Methods.Operations.LoadIndexDataByName(mTn, "Description")
						Else
							Im.CurrentGlobalDv = Methods.Operations.LoadTableByName(mTn, mStr)
						End If


						Im.CurrentTableName = Im.CurrentGlobalDv.Table.TableName
						' The item ID is the Guid stored in htiID when this node was added. It is
						' looked up with the parent's path key and the node text.
						Im.CurrentItemID = CType(htiID(GetChildNodeString(CurrentSelectedNode.Parent) & "_" & TreeView1.SelectedNode.Text), String)
						Im.CurrentColumnID = "Id"
						Im.CurrentColumnDescription = mStr
						' Starts the new level with a blank local view, which also becomes
						' CurrentLocalDv.
						Im.CurrentLocalDv = TableCreatorManager2(True, Im.CurrentGlobalDv.Table)

						' Initialize The Global Item Manager object
						SetParameters(Im)
						InitGlobalDv()
						listBoxAvailableItems.DataSource = Nothing
						listBoxAvailableItems.DataSource = MyAvailaibleItems

						listBoxCurrentEntry.DataSource = Im.CurrentLocalDv
						listBoxCurrentEntry.DisplayMember = CurrentColDescription
						PurgeList(1)

						' With the ItemManager in the Tag, the next selection of this node takes
						' the restore branch above.
						TreeView1.SelectedNode.Tag = Im

						SetItemManagerStorage(TreeView1.SelectedNode, Im)
						Me.SetString(mTn)
					Else
						Panel2.Enabled = False
						' Load The Cuts Table
						Dim ItemID As String = CType(Me.htiID(GetChildNodeString(Me.CurrentSelectedNode.Parent) & "_" & TreeView1.SelectedNode.Text), String)
						' ParentStr is the htIA and htiID key of the parent node, built the same
						' way as in SetItemManagerStorage. The dialog gets the parent's item ID
						' and the node text as a cut number.
						Dim ParentStr As String = GetChildNodeString(TreeView1.SelectedNode.Parent.Parent) & "_" & TreeView1.SelectedNode.Parent.Text

						' CInt requires the node text to be an integer. If it is not, the
						' exception is reported by the outer Catch and nothing is loaded.
						Dim cp As New CutsItems(CType(Me.htiID(ParentStr), String), CInt(TreeView1.SelectedNode.Text))	' Cuts table Being Loaded
						If cp.ShowDialog = Windows.Forms.DialogResult.OK Then
							' Children are replaced by one XOX node. The node then counts as
							' loaded for SavePreviousEntry, and AfterSelect sends clicks on the
							' child back here.
							TreeView1.SelectedNode.Nodes.Clear()
							TreeView1.SelectedNode.Nodes.Add("XOX")
							TreeView1.SelectedNode.Expand()

							' The parent's ItemManager takes the cut settings as its local view,
							' so MergeCreatedTable merges them with the other levels.
							Dim ChildItem As ItemManager = CType(htIA(ParentStr), ItemManager)

							ChildItem.CurrentLocalDv = cp.CurrentCutSettings.DefaultView

							htIA(ParentStr) = ChildItem

							' Set the CurrentAicTable and the CurrentCutsSettingsTable
							CurrentAicTable = cp.CurrentAic
							CurrentCutSettingsTable = cp.CurrentCutSettings

							' Set the Global and Local DV of the InnerMost Child.Tag
							' Load Global Dv and Set the Local Dv

							cp.Im.CurrentGlobalDv = Methods.Operations.LoadTableByName("Cuts", "CutNumber")
							cp.Im.CurrentItemID = CType(Me.htiID(GetChildNodeString(Me.CurrentSelectedNode.Parent) & "_" & TreeView1.SelectedNode.Text), String)
							cp.Im.CurrentColumnID = CType(Me.htID(cp.Im.CurrentTableName), String)
							cp.Im.CurrentColumnDescription = "CutNumber"

							L_SetParameters(cp.Im)
							' Assign the Item Manager to The Child.Tag
							TreeView1.SelectedNode.Tag = cp.Im
							SetItemManagerStorage(TreeView1.SelectedNode, cp.Im)
						End If
					End If
				End If
			Else
				' Root node: restored from its Tag unless it sits at the cuts level.
				If TreeView1.SelectedNode.Tag IsNot Nothing Then

					' Get the Current Locally Stored Object
					' Populate Cuts Table Here
					Panel2.Enabled = True
					Dim Im As ItemManager = CType(TreeView1.SelectedNode.Tag, ItemManager)	' Current
					If Not NextTable = htCr.Count - 1 Then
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
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Each stored level is merged into the global DataSet, or added if no table has its name.
	''' Empty views are skipped. A first row equal to the blank placeholder blocks the merge unless
	''' that row is deleted, so deletions still carry over. Errors are passed to the caller.
	''' </summary>
	Private Sub MergeCreatedTable()
		Try
			For Each I As Object In htIA.Values
				Dim Im As ItemManager = CType(I, ItemManager)
				If Globaldv.DataViewManager.DataSet.Tables.Contains(Im.CurrentLocalDv.Table.TableName) Then
					If Not Im.CurrentLocalDv.Count = 0 Then
						If Not Im.CurrentLocalDv(0).Row.RowState = DataRowState.Deleted Then
							If Not Im.CurrentLocalDv(0).Row(0).ToString = "[----- blank -----]" Then
								' DataTable.Merge matches rows by primary key when the tables have
								' one and updates those rows. Rows without a match are added.
								Globaldv.DataViewManager.DataSet.Tables(Im.CurrentLocalDv.Table.TableName).Merge(Im.CurrentLocalDv.Table)
							End If
						Else
							Globaldv.DataViewManager.DataSet.Tables(Im.CurrentLocalDv.Table.TableName).Merge(Im.CurrentLocalDv.Table)
						End If
					End If
				Else
					If Not Im.CurrentLocalDv.Table.Rows.Count = 0 Then
						If Not Im.CurrentLocalDv(0).Row.RowState = DataRowState.Deleted Then
							If Not Im.CurrentLocalDv(0).Row(0).ToString = "[----- blank -----]" Then
								' Tables.Add moves this table into the global DataSet. A DataTable
								' can belong to only one DataSet, so Add throws if it already has
								' one.
								Globaldv.DataViewManager.DataSet.Tables.Add(Im.CurrentLocalDv.Table)
							End If
						Else
							Globaldv.DataViewManager.DataSet.Tables.Add(Im.CurrentLocalDv.Table)
						End If
					End If
				End If
			Next
		Catch ex As Exception
			Throw
		End Try
	End Sub

	Private Sub UpdateAicTable()
		' Writes the table to the database only when a cuts dialog has set it.
		If Not CurrentAicTable Is Nothing Then Methods.Operations.UpdateDatabase(CurrentAicTable)
	End Sub

	Private Sub UpdateCutSettingsTable()
		' Writes the table to the database only when a cuts dialog has set it.
		If Not CurrentCutSettingsTable Is Nothing Then Methods.Operations.UpdateDatabase(CurrentCutSettingsTable)
	End Sub

	Private Sub UpdateChangedTable()
		' Used when no tree was built. The name of the local table is kept in RefTableName, and
		' that table is merged into the DataSet table of the same name after the global table's
		' unaccepted edits are rejected.
		RefTableName = CurrentLocalDv.Table.TableName
		Globaldv.Table.RejectChanges()
		Globaldv.DataViewManager.DataSet.Tables(CurrentLocalDv.Table.TableName).Merge(CurrentLocalDv.Table)
	End Sub

	''' <summary>
	''' True when str is already available or already a current entry. Otherwise the function
	''' returns its initial False.
	''' </summary>
	Private Function AddedItemExists(ByVal str As String) As Boolean
		' Checks if the item exists within either the GlobalDV or the Local Dv to avoid duplication
		AddedItemExists = False
		If MyAvailaibleItems.Contains(str) Then Return True
		If AlreadyExist(str, Me.listBoxCurrentEntry) Then Return True

	End Function

	''' <summary>
	''' Parses the typed value by entity type and rejects duplicates. It then adds one row to a
	''' fresh template table, merges it into the global table and lists the value as available. A
	''' FormatException clears the box with a message, and other exceptions are ignored.
	''' </summary>
	Private Sub ButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ButtonAdd.Click
		Try
			If Not TextBoxNewItemName.Text = "" Then
				Dim WillType As Object
				CurrentType = CType(htTP(CurrentTableName), DordatraEnums.EntityType)

				Select Case CurrentType
					Case DordatraEnums.EntityType.eDouble
						' Convert the Data before adding to the dataview
						Dim cotedV As Double = Double.Parse(TextBoxNewItemName.Text.Trim, mGlobalRes.mCi)
						' Round to 6 dp fixed formatting
						cotedV = Math.Round(cotedV / ExpertSystem.UnitFactor, 6)
						WillType = cotedV

					Case DordatraEnums.EntityType.eInteger
						' Convert.ToInt32 throws FormatException on text that is not a number,
						' which the handler below catches.
						WillType = Convert.ToInt32(TextBoxNewItemName.Text.Trim)
					Case Else				'Strng
						WillType = TextBoxNewItemName.Text.Trim
				End Select

				If AddedItemExists(WillType) Then
					MessageBox.Show(My.Resources.AddItemMess0,
								My.Resources.DordatraDatabaseWarning,
								MessageBoxButtons.OK,
								MessageBoxIcon.Stop)
					TextBoxNewItemName.Text = ""
				Else
					' htDT holds a template table per name. The new row goes into a table built
					' from it, not into the global table directly.
					Dim newDT As DataTable = CType(htDT(CurrentTableName), DataTable)
					Dim newDv As DataView = TableCreatorManager(False, newDT)

					' Adds the New Item to Datatable
					Dim newRow As DataRowView = newDv.AddNew
					' Each new item gets a new Guid as its ID and DataSourceID "2". The relation
					' key ties it to CurrentItemID except in the Machine table.
					newRow(CurrentColID) = Guid.NewGuid.ToString
					newRow(CurrentColDescription) = WillType
					newRow("DataSourceID") = "2"
					If CurrentTableName <> "Machine" Then
						newRow(htRk(CurrentTableName)) = CurrentItemID
					End If
					If CurrentTableName = "MachiningFluid" Or CurrentTableName = "WireDiameter" Or CurrentTableName = "Workpiece" Or CurrentTableName = "Thickness" Then
						' txtDataIndex is not empty here, because its TextChanged handler puts
						' back "-1".
						newRow("DataIndex") = CInt(txtDataIndex.Text.Trim)
					End If
					newRow.EndEdit()

					' Adds the New Item to Listbox Control
					UnableDisable()

					' The check inside does not depend on the row. It runs only when
					' CurrentGlobalDv has rows, and it leaves before anything is merged if the
					' value is already listed.
					For Each i As DataRowView In CurrentGlobalDv
						If MyAvailaibleItems.Contains(WillType) Then
							MessageBox.Show(My.Resources.AddItemMess0,
											My.Resources.DordatraDatabaseWarning,
											MessageBoxButtons.OK,
											MessageBoxIcon.Stop)
							Exit Sub
						End If
					Next

					MyAvailaibleItems.Add(WillType)
					' Merging and accepting makes the new row part of the global table. The view
					' is then taken again from the table's default view.
					CurrentGlobalDv.Table.Merge(newDv.Table)
					CurrentGlobalDv.Table.AcceptChanges()		'Will have to remove if accept is to be done on Button Update click.
					CurrentGlobalDv = CurrentGlobalDv.Table.DefaultView

					listBoxAvailableItems.DataSource = Nothing
					listBoxAvailableItems.DataSource = MyAvailaibleItems

					' Switching back to existing-item mode and selecting the last list entry, the
					' value just added, leaves it ready to be moved to the current entries through
					' UltraButtonAdd.
					RadioButtonExitingItem.Checked = True
					TextBoxNewItemName.Text = ""
					listBoxAvailableItems.SelectedItem = Nothing
					If listBoxAvailableItems.Items.Count <> 0 Then
						Me.listBoxAvailableItems.SelectedItem = listBoxAvailableItems.Items(listBoxAvailableItems.Items.Count - 1)
					End If
				End If
			End If
		Catch fx As FormatException
			MessageBox.Show(My.Resources.WrongValueTypeEntered, My.Resources.DordatraDatabaseError, MessageBoxButtons.OK, MessageBoxIcon.Stop)
			TextBoxNewItemName.Text = ""
		Catch ex As Exception
		End Try
	End Sub

	''' <summary>
	''' Moves the selected available values into the current local view, one new row per value, and
	''' mirrors them as child nodes in the tree.
	''' </summary>
	Private Sub UltraButtonAdd_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UltraButtonAdd.Click

		' Adds a New Item to the Current Local Dv which is then merged with the Current Global Dv
		Try
			If listBoxAvailableItems.SelectedItem Is Nothing Then
			ElseIf listBoxAvailableItems.SelectedItem IsNot Nothing Then
				PendingChanges = True
				Dim SelectedItems = listBoxAvailableItems.SelectedItems

				For Each I In SelectedItems
					' A first entry of "[----- blank -----]" or "0" means the bound view is only a
					' placeholder, so a real view is set up before rows are added.
					If listBoxCurrentEntry.Items.Count <> 0 AndAlso
					(CType(listBoxCurrentEntry.Items(0), DataRowView).Row(CurrentColDescription).ToString = "[----- blank -----]" _
					Or CType(listBoxCurrentEntry.Items(0), DataRowView).Row(CurrentColDescription).ToString = "0") Then
						Dim Dt As DataTable
						Dt = CType(htDT(CurrentTableName), DataTable)
						' A table with rows but none visible is kept and rebound. Otherwise a
						' default table is built from the htDT template.
						If (Not CurrentLocalDv.Table.Rows.Count = 0) And (CurrentLocalDv.Table.DefaultView.Count = 0) Then
							CurrentLocalDv = TableMergerManager(False, Dt)
						Else

							CurrentLocalDv = TableCreatorManager2(False, Dt)
						End If
					End If
					' TableCreatorManager creates a blank table, and populates the dataview with "blank" items
					If Not AlreadyExist(I.ToString, listBoxCurrentEntry) Then
						' Finally Modify the ListBox
						listBoxCurrentEntry.SuspendLayout()
						listBoxCurrentEntry.BeginUpdate()
						Dim Drv As DataRowView = Nothing
						Try
							Dim ID As String = ""
							Dim Str As String = ""

							Drv = CurrentLocalDv.AddNew
							Drv(CurrentColID) = (Guid.NewGuid.ToString)
							' The Guid is kept in ID so it can be recorded in htiID for the node
							' created below.
							ID = CStr(Drv(CurrentColID))

							Drv(CurrentColDescription) = I
							Str = I.ToString

							Drv("DataSourceID") = "2"
							If CurrentTableName <> "Control" Then Drv(htRk(CurrentTableName)) = CurrentItemID
							If CurrentTableName = "MachiningFluid" Or CurrentTableName = "WireDiameter" Or CurrentTableName = "Workpiece" Or CurrentTableName = "Thickness" Then
								' DataView.Find searches on the sort key, so Sort is set to
								' Description before the lookup. A value not found gives DataIndex
								' -1.
								CurrentGlobalDv.Sort = "Description"
								Dim idx As Integer = CurrentGlobalDv.Find(Str)

								If CurrentGlobalDv.Table.Columns.Contains("DataIndex") Then
									If Not idx = -1 Then
										Drv("DataIndex") = CInt(CurrentGlobalDv.Item(idx)("DataIndex"))
									Else
										Drv("DataIndex") = -1
									End If
								End If
							End If
							Drv.EndEdit()

							UnableDisable()

							' First add: a root node named after the local table is created and
							' the value becomes its child. The root keeps the current parameters
							' in its Tag and in htIA.
							If TreeView1.Nodes.Count = 0 Then
								TreeView1.Nodes.Add(CurrentLocalDv.Table.TableName)
								RefTableName = CurrentLocalDv.Table.TableName
								Str = ShownNodeText(I.ToString)
								Dim tempTn As New TreeNode(Str, 0, 0)


								TreeView1.Nodes.Item(0).Nodes.Add(tempTn)
								TreeView1.ExpandAll()

								CurrentSelectedNode = TreeView1.Nodes.Item(0)
								' Key example: the root's path is "0", so a value "Brass" is
								' recorded as "0_Brass" with its new Guid.
								htiID.Add(GetChildNodeString(CurrentSelectedNode) & "_" & Str, ID)

								CurrentEntry = CurrentSelectedNode.Text
								TreeView1.Nodes.Item(0).Tag = GetParameters()
								SetItemManagerStorage(CurrentSelectedNode, CType(TreeView1.Nodes.Item(0).Tag, ItemManager))

							Else
								' Later adds hang the node under CurrentSelectedNode and use the
								' same key form.
								Str = ShownNodeText(I.ToString)
								Dim tempTn As New TreeNode(Str, 0, 0)


								CurrentSelectedNode.Nodes.Add(tempTn)
								TreeView1.ExpandAll()
								htiID.Add(GetChildNodeString(CurrentSelectedNode) & "_" & Str, ID)
							End If
						Catch ex As Exception
							' On failure the half-built row is cancelled and, if it already
							' reached the table, deleted, so the view keeps no partial entry.
							If Drv IsNot Nothing Then
								Drv.CancelEdit()
								If Drv.Row.RowState <> DataRowState.Detached Then Drv.Row.Delete()
							End If
							MessageBox.Show(ex.ToString)
						Finally
							listBoxCurrentEntry.ResumeLayout()
							listBoxCurrentEntry.EndUpdate()

						End Try
					Else
						Continue For
					End If
				Next
				' Takes the newly entered values out of the available list.
				PurgeList(1)
			End If
		Catch ex As SystemException
			MessageBox.Show(ex.ToString)
		End Try
	End Sub

	''' <summary>
	''' Puts selected entries back into the available list and removes their tree nodes and map
	''' entries. PurgeList(2) then deletes the matching rows from the local view.
	''' </summary>
	Private Sub UltraButtonRemove_Click(ByVal sender As Object, ByVal e As EventArgs) Handles UltraButtonRemove.Click
		If listBoxCurrentEntry.SelectedItem IsNot Nothing Then
			PendingChanges = True
			Dim SelectedItems = listBoxCurrentEntry.SelectedItems
			For Each I In SelectedItems

				Dim drv As DataRowView = CType(I, DataRowView)
				' Selecting the blank placeholder ends the handler at once, without the final
				' purge.
				If drv.Row(CurrentColDescription).ToString = "[----- blank -----]" Then
					Exit Sub
				ElseIf MyAvailaibleItems.Contains(drv.Row(CurrentColDescription)) Then
				Else
					listBoxAvailableItems.SuspendLayout()
					listBoxAvailableItems.BeginUpdate()
					Try
						MyAvailaibleItems.Add(drv(CurrentColDescription))
						listBoxAvailableItems.DataSource = Nothing
						listBoxAvailableItems.DataSource = MyAvailaibleItems


						If Not TreeView1.Nodes.Count = 0 Then
							' The keys are built from the shown text, matching how UltraButtonAdd
							' recorded them for scaled tables.
							Dim NodeText As String = ShownNodeText(drv.Row(CurrentColDescription).ToString)
							htIA.Remove(GetChildNodeString(CurrentSelectedNode) & "_" & NodeText)
							htiID.Remove(GetChildNodeString(CurrentSelectedNode) & "_" & NodeText)

							Dim tempTn As New TreeNode(CStr(drv(CurrentColDescription.ToString)))
							ClearNode(CurrentSelectedNode, NodeText)
						End If

						UnableDisable()
					Catch ex As Exception
					Finally
						listBoxAvailableItems.ResumeLayout()
						listBoxAvailableItems.EndUpdate()
					End Try

				End If
			Next
		End If

		PurgeList(2)
	End Sub

	Private Sub ContextMenuStrip2_Click(ByVal sender As Object, ByVal e As EventArgs) Handles ContextMenuStrip2.Click
		' At the cuts level, running AfterSelect again for the selected node opens its cuts dialog
		' again.
		If NextTable = htCr.Count - 1 Then TreeView1_AfterSelect(sender, New TreeViewEventArgs(TreeView1.SelectedNode))
	End Sub

	''' <summary>
	''' Draws each available value. For WireDiameter and Thickness the stored value is scaled by
	''' UnitFactor and rounded to 6 places, matching ShownNodeText.
	''' </summary>
	Private Sub listBoxAvailableItems_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles listBoxAvailableItems.DrawItem
		If e.Index = -1 Then Exit Sub
		listBoxAvailableItems.DrawMode = DrawMode.OwnerDrawFixed

		listBoxAvailableItems.SuspendLayout()
		e.DrawBackground()
		Dim str As String = ""

		If CurrentTableName = "WireDiameter" Or CurrentTableName = "Thickness" Then
			' The list may be bound to a DataView or to MyAvailaibleItems, so both sources are
			' read.
			If listBoxAvailableItems.DataSource.GetType Is GetType(DataView) Then
				Dim lO As Object = CType(listBoxAvailableItems.DataSource, DataView)(e.Index)(listBoxAvailableItems.DisplayMember)
				Dim ResO As Double = CType(lO, Double)
				ResO = Math.Round(ResO * ExpertSystem.UnitFactor, 6)
				str = ResO.ToString
			Else
				Dim lo As Object = CType(listBoxAvailableItems.DataSource, ArrayList)(e.Index)
				Dim Reso As Double = CType(lo, Double)
				Reso = Math.Round(Reso * ExpertSystem.UnitFactor, 6)
				str = Reso.ToString("r", mGlobalRes.mCi)
			End If

		Else
			str = listBoxAvailableItems.Items(e.Index).ToString
		End If
		e.Graphics.DrawString(str, listBoxAvailableItems.Font, Brushes.Black, New RectangleF(e.Bounds.X, e.Bounds.Y,
																		 e.Bounds.Width, e.Bounds.Height))

		e.DrawFocusRectangle()
		listBoxAvailableItems.ResumeLayout()
	End Sub


	''' <summary>
	''' Same drawing for the current entries, which this class binds only to DataViews.
	''' </summary>
	Private Sub listBoxCurrentEntry_DrawItem(ByVal sender As Object, ByVal e As System.Windows.Forms.DrawItemEventArgs) Handles listBoxCurrentEntry.DrawItem
		If e.Index = -1 Then Exit Sub

		listBoxCurrentEntry.SuspendLayout()
		e.DrawBackground()
		Dim str As String = ""

		If CurrentTableName = "WireDiameter" Or CurrentTableName = "Thickness" Then
			Dim lo As Object = CType(listBoxCurrentEntry.DataSource, DataView)(e.Index)(Me.listBoxCurrentEntry.DisplayMember)
			Dim Reso As Double = CType(lo, Double)
			Reso = Math.Round(Reso * ExpertSystem.UnitFactor, 6)
			str = Reso.ToString("r", mGlobalRes.mCi)
		Else
			str = CType(listBoxCurrentEntry.DataSource, DataView)(e.Index)(Me.listBoxCurrentEntry.DisplayMember).ToString
		End If

		e.Graphics.DrawString(str, Me.listBoxCurrentEntry.Font, Brushes.Black, New RectangleF(e.Bounds.X, e.Bounds.Y,
																		 e.Bounds.Width, e.Bounds.Height))

		e.DrawFocusRectangle()
		listBoxCurrentEntry.ResumeLayout()
	End Sub

	Private Sub txtDataIndex_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDataIndex.TextChanged
		' Keeps the box from being empty, so CInt in ButtonAdd does not receive an empty string.
		If Me.txtDataIndex.Text = "" Then txtDataIndex.Text = "-1"

	End Sub
	Private Function TrapKey(ByVal KCode As String) As Boolean
		'Backspace and Numbers 0-9 are permitted
		If (KCode >= 48 And KCode <= 57) Or KCode = "8" Then
			TrapKey = False
		Else
			TrapKey = True
		End If
	End Function

	Private Sub txtDataIndex_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDataIndex.KeyPress
		' Handled = True drops the character. TrapKey lets through only codes 48 to 57, the
		' digits, and 8, backspace, so typing yields non-negative integers, apart from the -1 set
		' in code.
		e.Handled = TrapKey(Asc(e.KeyChar))
	End Sub

#End Region ' Improved treeview

#End Region

End Class
