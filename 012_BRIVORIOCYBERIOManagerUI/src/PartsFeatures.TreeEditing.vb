' Builds and edits a three-level tree of feature types, their keys and the keys' values, all read
' from the collection held in m_FeatureTypes. PopulateTree loads each level from the database and
' stores each loaded child collection in its parent object's Tag. Each tree node's Tag is the data
' object for that node. The context menu handler shows or enables commands from the current
' selection, the view filter and the clipboard. Renames, moves and the public
' ModifyKey/ModifyValue calls write changes back through each object's parent collection. Keys and
' values can appear under several parents, so edits to them are copied to every node with the same
' Id.
Imports BRIVORIO.KBMDAL
Imports System.Transactions
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Collections
Imports System.Linq
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses


Partial Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Recomputes every menu item each time the menu opens, so nothing carries over from the
    ''' previous selection.
    ''' </summary>
    Private Sub ContextMenuStripFeatureTypes_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripFeatureTypes.Opening

        ToolStripMenuItemCollapseAll.Enabled = (MultiSelectTreeView1.Nodes.Count > 0)
        ToolStripMenuItemExpandAll.Enabled = (MultiSelectTreeView1.Nodes.Count > 0)
        ToolStripMenuItemFT_Copy.Enabled = (MultiSelectTreeView1.SelectedNodes.Count > 0)

        ToolStripMenuItemFT_AddKey.Visible = (Selection_GetFeatureTypeNode() IsNot Nothing)

        ' In the part-type view, adding a feature type needs a current part type. Without one,
        ' both add items stay visible but are disabled. In other views they are always enabled.
        If Me.FeatureViewFilter = ViewFilter.ByPartType Then
            ToolStripMenuItemFT_FeatureTypeRemoveFromPartType.Visible = (Selection_GetFeatureTypeNodes.Count > 0)
            Dim oPartTypeBase = PartTypes_GetCurrent()
            If oPartTypeBase IsNot Nothing Then
                ' With the Any filter the flyout is shown so a type can be picked. Any specific
                ' filter shows the single item, whose caption and image are set at the end of this
                ' handler.
                ToolStripMenuItemFT_AddFeatureType.Visible = (Me.FeatureTypeFilter <> TypeFilter.Any)
                ToolStripMenuItemFT_AddFeatureTypeFlyout.Visible = (Me.FeatureTypeFilter = TypeFilter.Any)
                ToolStripMenuItemFT_AddFeatureType.Enabled = True
                ToolStripMenuItemFT_AddFeatureTypeFlyout.Enabled = True
            Else
                ToolStripMenuItemFT_AddFeatureType.Visible = True
                ToolStripMenuItemFT_AddFeatureTypeFlyout.Visible = True
                ToolStripMenuItemFT_AddFeatureType.Enabled = False
                ToolStripMenuItemFT_AddFeatureTypeFlyout.Enabled = False
            End If
        Else
            ToolStripMenuItemFT_FeatureTypeRemoveFromPartType.Visible = False
            ToolStripMenuItemFT_AddFeatureType.Visible = (Me.FeatureTypeFilter <> TypeFilter.Any)
            ToolStripMenuItemFT_AddFeatureTypeFlyout.Visible = (Me.FeatureTypeFilter = TypeFilter.Any)
            ToolStripMenuItemFT_AddFeatureType.Enabled = True
            ToolStripMenuItemFT_AddFeatureTypeFlyout.Enabled = True
        End If

        ToolStripMenuItemFT_KeyRemoveFromFeatureType.Visible = Selection_GetKeyNodes.Count > 0

        ToolStripMenuItemSeperator5.Visible = (MultiSelectTreeView1.SelectedNodes.Count = 1)
        ToolStripMenuItemFT_KeyEditRelationship.Visible = Selection_GetSingleSelectedFeatureType() IsNot Nothing
        ToolStripMenuItemFT_FeatureTypeEditRelationship.Visible = Selection_GetSingleSelectedFeatureType() IsNot Nothing
        ToolStripMenuItemEditFTMembers.Visible = Selection_GetSingleSelectedKey() IsNot Nothing
        ToolStripMenuItemFT_Seperator2.Visible = Selection_GetSingleSelectedKey() IsNot Nothing OrElse Selection_GetSingleSelectedFeatureType() IsNot Nothing

        ' Delete, rename and move all need exactly one selected node. Delete is disabled rather
        ' than hidden.
        Dim bVisible As Boolean = False
        bVisible = (MultiSelectTreeView1.SelectedNodes.Count = 1)

        ToolStripMenuItemFT_Delete.Enabled = bVisible
        ToolStripMenuItemFT_Rename.Visible = bVisible
        ToolStripMenuItemFT_MoveDown.Visible = bVisible
        ToolStripMenuItemFT_MoveUp.Visible = bVisible
        ToolStripMenuItemFT_Seperator4.Visible = bVisible

        ' Only keys and values can be moved, and only within their sibling list. For example, the
        ' first of three values shows only Move Down, and the last shows only Move Up. Feature
        ' type nodes never show either item.
        If MultiSelectTreeView1.SelectedNodes.Count = 1 Then
            Dim NodeMoveChild = MultiSelectTreeView1.SelectedNodes(0)
            If NodeMoveChild.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Key)) OrElse NodeMoveChild.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Value)) Then
                Dim Nodes = NodeMoveChild.Parent.Nodes
                ToolStripMenuItemFT_MoveDown.Visible = (Nodes.IndexOf(NodeMoveChild) <> Nodes.Count - 1)
                ToolStripMenuItemFT_MoveUp.Visible = (Nodes.IndexOf(NodeMoveChild) <> 0)
            Else
                ToolStripMenuItemFT_MoveUp.Visible = False
                ToolStripMenuItemFT_MoveDown.Visible = False
            End If
        Else
            ToolStripMenuItemFT_MoveDown.Visible = False
            ToolStripMenuItemFT_MoveUp.Visible = False
        End If

        ToolStripMenuItemFT_AddValue.Visible = Selection_GetRootKeyNode() IsNot Nothing

        ' Paste is enabled if any one of three cases holds: a feature type is on the clipboard in
        ' any selection, a value is on it while a root key is selected, or a key is on it while a
        ' root feature type is selected.
        ToolStripMenuItemFT_Paste.Enabled = False
        If (CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.FeatureType)) Then
            ToolStripMenuItemFT_Paste.Enabled = True
        End If
        If (Selection_GetRootKeyNode() IsNot Nothing AndAlso CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Value)) Then
            ToolStripMenuItemFT_Paste.Enabled = True
        End If
        If (Selection_GetRootFeatureTypeNode() IsNot Nothing AndAlso CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Key)) Then
            ToolStripMenuItemFT_Paste.Enabled = True
        End If
        ' Filters not listed here, including Any, leave the single add item's text and image as
        ' they were last set.
        Select Case Me.FeatureTypeFilter
            Case TypeFilter.ChainFeature
                ToolStripMenuItemFT_AddFeatureType.Image = Me.ImageList1.Images.Item("featurechain")
                ToolStripMenuItemFT_AddFeatureType.Text = My.Resources.String492 & " " & My.Resources.String239
            Case TypeFilter.DraftConicFeature
                ToolStripMenuItemFT_AddFeatureType.Image = Me.ImageList1.Images.Item("featuredraft")
                ToolStripMenuItemFT_AddFeatureType.Text = My.Resources.String492 & " " & My.Resources.String242
            Case TypeFilter.FeatureSet
                ToolStripMenuItemFT_AddFeatureType.Image = Me.ImageList1.Images.Item("featureset")
                ToolStripMenuItemFT_AddFeatureType.Text = My.Resources.String492 & " " & My.Resources.String241
            Case TypeFilter.PtopFeature
                ToolStripMenuItemFT_AddFeatureType.Image = Me.ImageList1.Images.Item("featureptop")
                ToolStripMenuItemFT_AddFeatureType.Text = My.Resources.String492 & " " & My.Resources.String240
            Case TypeFilter.RuledFeature
                ToolStripMenuItemFT_AddFeatureType.Image = Me.ImageList1.Images.Item("featureruled")
                ToolStripMenuItemFT_AddFeatureType.Text = My.Resources.String492 & " " & My.Resources.String243
        End Select

    End Sub

    ''' <summary>
    ''' Closes the context menu before the move rebuilds the sibling nodes.
    ''' </summary>
    Private Sub ToolStripMenuItemFT_MoveUp_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_MoveUp.Click
        Me.ContextMenuStripFeatureTypes.Close()
        KeyValue_Move(True)
    End Sub

    Private Sub ToolStripMenuItemFT_MoveDown_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_MoveDown.Click
        KeyValue_Move(False)
    End Sub

    ''' <summary>
    ''' Starts an in-place rename of the first selected node if the user has update permission. The
    ''' m_binrename flag it sets is cleared again by MultiSelectTreeView1_AfterLabelEdit.
    ''' </summary>
    Private Sub RenameNode()
        If Not SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Update) Then
            Exit Sub
        End If

        MultiSelectTreeView1.LabelEdit = True
        If MultiSelectTreeView1.SelectedNodes.Count > 0 Then
            MultiSelectTreeView1.SelectedNodes.Item(0).BeginEdit()
            m_binrename = True
        End If
    End Sub

    ''' <summary>
    ''' Renames the tree's focused SelectedNode and does not set m_binrename. Label editing stays
    ''' off until a rename turns it on.
    ''' </summary>
    Private Sub ToolStripMenuItemFT_Rename_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_Rename.Click
        If Not SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Update) Then
            Exit Sub
        End If

        MultiSelectTreeView1.LabelEdit = True
        MultiSelectTreeView1.SelectedNode.BeginEdit()
    End Sub

    Private Sub ToolStripMenuItemFT_AddFeatureType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddFeatureType.Click
        FeatureTypes_AddNew(FeatureTypeFilter)
    End Sub

    Private Sub ToolStripMenuItemFT_AddKey_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddKey.Click
        Keys_AddNew()
    End Sub

    Private Sub ToolStripMenuItemFT_FeatureTypeRemoveFromPartType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_FeatureTypeRemoveFromPartType.Click
        FeatureTypes_RemovefromPartTypes()
    End Sub

    Private Sub ToolStripMenuItemFT_Delete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_Delete.Click
        Selection_Delete()
    End Sub

    Private Sub ToolStripMenuItemFT_KeyRemoveFromFeatureType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_KeyRemoveFromFeatureType.Click
        Keys_RemoveFromFeatureTypes()
    End Sub

    Private Sub ToolStripMenuItemFT_AddValue_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddValue.Click
        Values_AddNew()
    End Sub

    ''' <summary>
    ''' When editing ends without a change, WinForms passes Label as Nothing. VB's = treats Nothing
    ''' as equal to "", so both unchanged and cleared labels are rejected here, and the node keeps
    ''' its old text.
    ''' </summary>
    Private Sub MultiSelectTreeView1_AfterLabelEdit(ByVal sender As System.Object, ByVal e As System.Windows.Forms.NodeLabelEditEventArgs) Handles MultiSelectTreeView1.AfterLabelEdit
        If e.Label = "" Then
            e.CancelEdit = True
            m_binrename = False
            MultiSelectTreeView1.LabelEdit = False
            Exit Sub
        End If

        ' A feature type is renamed on its own node only. The node text is then read back from the
        ' object, so the tree shows the stored name.
        If e.Node.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
            Dim oFeatureType = CType(e.Node.Tag, PartsFeaturesProcesses.FeatureType)
            oFeatureType.BeginEdit()
            oFeatureType.Name = e.Label
            oFeatureType.EndEdit()
            oFeatureType.GetParentFeatureTypes.SaveChanges()
            Me.ParentForm.Activate()
            e.Node.Text = oFeatureType.Name
            RaiseEvent NodeLabelChanged(e.Node, Nothing)
        End If
        ' The same key can sit under several feature types, each as a separate Key object loaded
        ' per feature type. Every node with a matching Id is renamed and saved through its own
        ' parent collection. NodeLabelChanged is raised once per match, always with the edited
        ' node.
        If e.Node.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Key)) Then
            Dim oKey = CType(e.Node.Tag, PartsFeaturesProcesses.Key)
            For Each tn As TreeNode In MultiSelectTreeView1.AllNodes
                If (tn.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Key))) Then
                    Dim oKey2 = CType(tn.Tag, PartsFeaturesProcesses.Key)
                    If oKey.Id.Equals(oKey2.Id) Then
                        oKey2.BeginEdit()
                        oKey2.Caption = e.Label
                        tn.Text = oKey2.Caption
                        oKey2.EndEdit()
                        oKey2.GetParentKeys.SaveChanges()
                        Me.ParentForm.Activate()
                        RaiseEvent NodeLabelChanged(e.Node, Nothing)
                    End If
                End If
            Next
        End If

        ' Values are shared in the same way across keys, so every node holding a value with the
        ' same Id is renamed and saved.
        If e.Node.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Value)) Then
            Dim oValue = CType(e.Node.Tag, PartsFeaturesProcesses.Value)
            For Each tn As TreeNode In MultiSelectTreeView1.AllNodes
                If (tn.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Value))) Then
                    Dim oValue2 = CType(tn.Tag, PartsFeaturesProcesses.Value)
                    If oValue.Id.Equals(oValue2.Id) Then
                        oValue2.BeginEdit()
                        oValue2.Name = e.Label
                        tn.Text = oValue2.Name
                        oValue2.EndEdit()
                        oValue2.GetParentValues.SaveChanges()
                        Me.ParentForm.Activate()
                        RaiseEvent NodeLabelChanged(e.Node, Nothing)
                    End If
                End If
            Next
        End If
        ' Turns label editing off again, so nodes can only be edited through an explicit rename.
        MultiSelectTreeView1.LabelEdit = False
        e.CancelEdit = False

        m_binrename = False
    End Sub

    ''' <summary>
    ''' Rebuilds the whole tree unless FeatureTypes_IgnorePopulate is set. Keys are loaded per
    ''' feature type and values per key, with one database fill per parent. If an exception occurs,
    ''' it is shown in a message box and the tree keeps whatever nodes were added before the
    ''' failure. The Finally block makes sure EndUpdate always runs.
    ''' </summary>
    Public Sub PopulateTree()
        If Me.FeatureTypes_IgnorePopulate Then
            Exit Sub
        End If
        Me.BeginUpdate()
        Try
            MultiSelectTreeView1.Nodes.Clear()
            ' Reads the collection assigned through the FeatureTypes property, which must be set
            ' before this is called.
            Dim oaFeaturetypes As PartsFeaturesProcesses.FeatureTypes = m_FeatureTypes
            For Each oFeatureType As PartsFeaturesProcesses.FeatureType In oaFeaturetypes

                Dim oaKeys = New PartsFeaturesProcesses.Keys()
                oaKeys.FillByFeatureType(oFeatureType.Id)
                ' The loaded key collection is kept on the feature type, and below each key keeps
                ' its value collection, so each parent collection is reachable from its data
                ' object.
                oFeatureType.Tag = oaKeys

                Dim oFeatureNode = Me.FeatureTypes_AddNode(oFeatureType)

                For Each oKey As PartsFeaturesProcesses.Key In oaKeys
                    Dim oaValues = New PartsFeaturesProcesses.Values()
                    oaValues.FillByKey(oKey.Id)
                    oKey.Tag = oaValues

                    Dim oKeyNode = Me.Keys_AddNode(oFeatureNode, oKey)

                    For Each oValue As PartsFeaturesProcesses.Value In oaValues
                        Me.Values_AddNode(oKeyNode, oValue)
                    Next
                Next
            Next
        Catch ex As Exception
            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        Finally
            Me.EndUpdate()
        End Try

        ' The tree keeps a single focused node and a separate multi-select list, so both are set
        ' to the first root node when nothing is selected. An empty result raises OnNoTreeData
        ' instead.
        If MultiSelectTreeView1.Nodes.Count > 0 Then
            If MultiSelectTreeView1.SelectedNode Is Nothing Then
                MultiSelectTreeView1.SelectedNode = MultiSelectTreeView1.Nodes.Item(0)
                MultiSelectTreeView1.SelectedNodes.Add(MultiSelectTreeView1.Nodes.Item(0))
            End If
        Else
            RaiseEvent OnNoTreeData(Me, Nothing)
        End If

    End Sub

    ''' <summary>
    ''' Moves a key or value one place among its siblings by inserting a clone at the new position
    ''' and removing the original. It then renumbers Priority from 1 across all siblings in their
    ''' new order and saves once.
    ''' </summary>
    Private Sub KeyValue_Move(ByVal MoveUp As Boolean)
        If Not SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.PartFeatureKBManager, SecurityUtilities.DBOperation.Update) Then
            Exit Sub
        End If

        If MultiSelectTreeView1.SelectedNodes.Count <> 1 Then
            Exit Sub
        End If

        Dim NodeMoveChild = MultiSelectTreeView1.SelectedNodes(0)
        If NodeMoveChild.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
            Exit Sub
        End If

        Dim CurrentParentNode = NodeMoveChild.Parent
        Dim SelectedDataTable = CurrentParentNode.Nodes
        Dim TempMoveNode As New TreeNode
        TempMoveNode = CType(NodeMoveChild.Clone, TreeNode)
        Dim index As Integer = -1
        ' The original still holds its slot during the insert, which is why moving down adds 1.
        ' Take siblings A,B,C and move B down: C has index 2, so the clone goes in at 3, giving
        ' A,B,C,B', and removing B leaves A,C,B'. Moving B up inserts at A's index 0, giving
        ' B',A,C. At either end PrevNode or NextNode is Nothing, the exception is caught, and
        ' nothing changes.
        Try
            If MoveUp Then
                index = NodeMoveChild.PrevNode.Index
            Else
                index = NodeMoveChild.NextNode.Index + 1
            End If
        Catch ex As Exception
            Exit Sub
        End Try
        MultiSelectTreeView1.BeginUpdate()

        If index = -1 Then Exit Sub
        SelectedDataTable.Insert(index, TempMoveNode)
        NodeMoveChild.Remove()
        MultiSelectTreeView1.EndUpdate()

        ' NodeMoveChild is detached but its Tag still identifies the type. Continuing the example
        ' above, A, C and B' get priorities 1, 2 and 3. The save goes through the first sibling's
        ' parent collection, because all siblings were loaded by one fill.
        If NodeMoveChild.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Value)) Then
            Dim iPriority As Integer = 1
            Dim oaValues As PartsFeaturesProcesses.Values = Nothing
            For Each oKeyValueNode As Windows.Forms.TreeNode In SelectedDataTable
                Dim oValue = CType(oKeyValueNode.Tag, PartsFeaturesProcesses.Value)
                oValue.BeginEdit()
                oValue.Priority = iPriority
                oValue.EndEdit()
                iPriority += 1
                If oaValues Is Nothing Then oaValues = oValue.GetParentValues
            Next
            If oaValues IsNot Nothing Then
                oaValues.SaveChanges()
            End If
            Me.ParentForm.Activate()
        End If

        If NodeMoveChild.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Key)) Then
            Dim iPriority As Integer = 1
            Dim oaKeys As PartsFeaturesProcesses.Keys = Nothing
            For Each oKeyValueNode As Windows.Forms.TreeNode In SelectedDataTable
                Dim oKey = CType(oKeyValueNode.Tag, PartsFeaturesProcesses.Key)
                oKey.BeginEdit()
                oKey.Priority = iPriority
                oKey.EndEdit()
                iPriority += 1
                If oaKeys Is Nothing Then oaKeys = oKey.GetParentKeys
            Next
            If oaKeys IsNot Nothing Then
                oaKeys.SaveChanges()
            End If
            Me.ParentForm.Activate()
        End If
        ' Selects the clone, because the node that was originally selected is no longer in the
        ' tree.
        MultiSelectTreeView1.SelectedNode = TempMoveNode

    End Sub

    ''' <summary>
    ''' Setting this only stores the collection. PopulateTree must be called to show it.
    ''' </summary>
    Public Property FeatureTypes() As PartsFeaturesProcesses.FeatureTypes
        Get
            Return m_FeatureTypes
        End Get
        Set(ByVal value As PartsFeaturesProcesses.FeatureTypes)
            m_FeatureTypes = value
        End Set
    End Property
    ''' <summary>
    ''' Holds the part type collection. Nothing in this file reads it.
    ''' </summary>
    Public Property PartTypes() As PartsFeaturesProcesses.PartTypes
        Get
            Return m_PartTypes
        End Get
        Set(ByVal value As PartsFeaturesProcesses.PartTypes)
            m_PartTypes = value
        End Set
    End Property
    ''' <summary>
    ''' Copies Caption, Name and Description from the given key into every tree key with the same
    ''' Id, saves each one, and sets the node text to the caption. If a save fails, the error is
    ''' shown and the loop stops. Nodes already processed stay saved and later nodes keep their old
    ''' data.
    ''' </summary>
    Public Sub ModifyKey(ByVal oKey As PartsFeaturesProcesses.Key)
        For Each tn As TreeNode In MultiSelectTreeView1.AllNodes
            If (tn.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Key))) Then
                Dim oKey2 = CType(tn.Tag, PartsFeaturesProcesses.Key)
                If oKey2.Id.Equals(oKey.Id) Then
                    With oKey2
                        .BeginEdit()
                        .Caption = oKey.Caption
                        .Name = oKey.Name
                        .Description = oKey.Description
                        .EndEdit()
                        Try
                            .GetParentKeys.SaveChanges()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                        Me.ParentForm.Activate()
                        tn.Text = .Caption
                    End With
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Same update for values: Name and RecognitionRule are copied to every matching node and
    ''' saved, and the node text is set to the name. The first failed save shows the error and ends
    ''' the loop.
    ''' </summary>
    Public Sub ModifyValue(ByVal oValue As PartsFeaturesProcesses.Value)
        For Each tn As TreeNode In MultiSelectTreeView1.AllNodes
            If (tn.Tag.GetType().Equals(GetType(PartsFeaturesProcesses.Value))) Then
                Dim oValue2 = CType(tn.Tag, PartsFeaturesProcesses.Value)
                If oValue2.Id.Equals(oValue.Id) Then
                    With oValue2
                        .BeginEdit()
                        .Name = oValue.Name
                        .RecognitionRule = oValue.RecognitionRule
                        .EndEdit()
                        Try
                            .GetParentValues.SaveChanges()
                        Catch ex As Exception
                            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                            Exit Sub
                        End Try
                        Me.ParentForm.Activate()
                        tn.Text = .Name
                    End With
                End If
            End If
        Next
    End Sub
End Class
