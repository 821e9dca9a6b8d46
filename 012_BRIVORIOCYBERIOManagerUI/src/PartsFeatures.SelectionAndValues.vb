' Handles the selection logic and value editing of the parts-features tree. Its top level holds
' feature types, the second level keys and the third level values, and each node carries its
' business object in Tag. The Selection_ helpers read MultiSelectTreeView1.SelectedNodes and
' classify nodes by the exact runtime type of Tag, mapping keys and values up to their owning key
' or feature type. Selection_Delete confirms with the user, raises its events and invokes
' Selection_Delete_Thread, which removes feature types, then keys, then values, saving each parent
' collection as it goes. Values_AddNew adds one new value to every tree occurrence of the selected
' key, and the remaining handlers forward menu, button and part-type list events to the matching
' operations.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses

Partial Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Runs the actual delete for Selection_Delete. All three selection lists are captured before
    ''' any node is removed, so removals made by one loop do not change what the later loops take
    ''' from the selection. Nothing is deleted while m_binrename is set or when the delete
    ''' permission check for the part-feature manager fails; in both cases Selection_Delete still
    ''' raises its processing and after-delete events.
    ''' </summary>
    Private Sub Selection_Delete_Thread()
        If m_binrename Then Exit Sub
        If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Delete) = False Then Exit Sub
        Dim lstValueNodes, lstKeyNodes, lstFeatureTypeNodes As List(Of TreeNode)
        lstValueNodes = Selection_GetValueNodes()
        lstKeyNodes = Selection_GetKeyNodes()
        lstFeatureTypeNodes = Selection_GetFeatureTypeNodes()

        ' This is nested inside the BeginUpdate made by Selection_Delete. TreeView counts these
        ' calls, so the tree repaints only after the outer EndUpdate.
        Me.MultiSelectTreeView1.BeginUpdate()
        ' Each feature type is removed from its own parent collection, and that collection is
        ' saved before the tree node goes. If SaveChanges throws, the node is never removed and
        ' stays on screen.
        For Each FeatureTypeNode As TreeNode In lstFeatureTypeNodes
            Dim oFT As PartsFeaturesProcesses.FeatureType
            oFT = CType(FeatureTypeNode.Tag, PartsFeaturesProcesses.FeatureType)
            oFT.GetParentFeatureTypes().Remove(oFT)
            oFT.GetParentFeatureTypes.SaveChanges()

            Me.ParentForm.Activate()
            FeatureTypeNode.Remove()
        Next
        ' A key can appear under several feature types as separate nodes sharing one Id. Every
        ' tree node whose Key has the selected key's Id is removed and its parent key collection
        ' saved, so deleting one occurrence deletes them all. Matching is by Id, not by object
        ' reference.
        For Each oKeyNode As TreeNode In lstKeyNodes
            Dim oKey As PartsFeaturesProcesses.Key
            oKey = CType(oKeyNode.Tag, PartsFeaturesProcesses.Key)
            For Each MyTreeNode As TreeNode In MultiSelectTreeView1.AllNodes
                ' GetType.Equals compares the exact runtime type, so a Tag of a derived type would
                ' not match. Every classification in this file works this way.
                If MyTreeNode.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
                    Dim child_oKey As PartsFeaturesProcesses.Key = CType(MyTreeNode.Tag, PartsFeaturesProcesses.Key)
                    Dim m_id As System.Guid
                    m_id = oKey.Id
                    If m_id.Equals(child_oKey.Id) Then
                        child_oKey.GetParentKeys().Remove(child_oKey)
                        child_oKey.GetParentKeys().SaveChanges()

                        Me.ParentForm.Activate()
                        MyTreeNode.Remove()
                    End If

                End If
            Next
        Next

        ' This uses the same Id-based sweep as for keys: a value selected under one occurrence of
        ' a key is removed from every occurrence. Values run last, after feature types and keys,
        ' over whatever nodes remain.
        For Each oValueNode As TreeNode In lstValueNodes
            Dim oValue As PartsFeaturesProcesses.Value
            oValue = CType(oValueNode.Tag, PartsFeaturesProcesses.Value)
            For Each MyTreeNode As TreeNode In MultiSelectTreeView1.AllNodes
                If MyTreeNode.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
                    Dim child_oValue As PartsFeaturesProcesses.Value = CType(MyTreeNode.Tag, PartsFeaturesProcesses.Value)
                    Dim m_id As System.Guid
                    m_id = oValue.Id
                    If m_id.Equals(child_oValue.Id) Then
                        child_oValue.GetParentValues().Remove(child_oValue)
                        child_oValue.GetParentValues().SaveChanges()

                        Me.ParentForm.Activate()
                        MyTreeNode.Remove()
                    End If

                End If
            Next
        Next
        Me.MultiSelectTreeView1.EndUpdate()
    End Sub
    ''' <summary>
    ''' Entry point for deleting the current selection. It asks the user to confirm, then raises
    ''' OnBeforeDelete and OnBeginProcessing before Selection_Delete_Thread, and OnEndProcessing and
    ''' OnAfterDelete after it. Answering No returns before any event is raised.
    ''' </summary>
    Private Sub Selection_Delete()
        Dim dialogR As DialogResult = DialogResult.No
        ' The prompt joins two resource strings with a blank line between them. The initial No is
        ' always replaced by the user's answer.
        dialogR = MessageBox.Show(My.Resources.String123 & vbNewLine & vbNewLine & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)


        If dialogR = DialogResult.No Then
            Exit Sub
        End If
        
        RaiseEvent OnBeforeDelete(Me, Nothing)

        ' This is the outer update bracket; it keeps the tree from repainting between the separate
        ' removals made during the delete.
        Me.MultiSelectTreeView1.BeginUpdate()
        RaiseEvent OnBeginProcessing(Me, Nothing)
        Dim result As IAsyncResult = Nothing
        Me.Invoke(New System.Windows.Forms.MethodInvoker(AddressOf Selection_Delete_Thread))
        ' Invoke blocks until Selection_Delete_Thread has finished, so OnEndProcessing and
        ' OnAfterDelete are raised only after every removal and save has run. Invoke marshals
        ' the call to the thread that owns the control's handle, so despite its name the delete
        ' runs on the UI thread.
        Me.MultiSelectTreeView1.EndUpdate()

        RaiseEvent OnEndProcessing(Me, Nothing)
        RaiseEvent OnAfterDelete(Me, Nothing)
    End Sub
    ''' <summary>
    ''' Returns the one feature type node that owns everything selected: a feature type node counts
    ''' as itself, a key as its parent and a value as its grandparent. The first classified node
    ''' fixes the candidate, and any node pointing elsewhere returns Nothing. Example: a key and a
    ''' value both under feature type A give A, while a key under A and a value under B give
    ''' Nothing. Nodes with other Tag types are ignored, and an empty selection gives Nothing.
    ''' </summary>
    Private Function Selection_GetFeatureTypeNode() As TreeNode
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return Nothing
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
                If oGeneralNode Is Nothing Then oGeneralNode = oTn
                If oGeneralNode.Equals(oTn) = False Then Return Nothing
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
                If oGeneralNode Is Nothing Then oGeneralNode = oTn.Parent
                If oGeneralNode.Equals(oTn.Parent) = False Then Return Nothing
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
                If oGeneralNode Is Nothing Then oGeneralNode = oTn.Parent.Parent
                If oGeneralNode.Equals(oTn.Parent.Parent) = False Then Return Nothing
            End If
        Next
        Return oGeneralNode
    End Function
    ''' <summary>
    ''' Maps each selected node to its feature type node (itself, its parent or its grandparent, by
    ''' level) and returns them in selection order. An empty selection gives an empty list.
    ''' </summary>
    Private Function Selection_GetParentFeatureTypeNodes() As List(Of TreeNode)
        Dim lst As New List(Of TreeNode)
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return lst
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn)
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn.Parent)
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn.Parent.Parent)
            End If
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Returns only the selected nodes tagged as feature types, each once. Selected keys and values
    ''' are not mapped up to their owner here.
    ''' </summary>
    Private Function Selection_GetFeatureTypeNodes() As List(Of TreeNode)
        Dim lst As New List(Of TreeNode)
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return lst
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn)
            End If
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Decides from the first selected node of a known type: a feature type gives Nothing, a key
    ''' gives itself, and a value gives its parent key. Later selected nodes are never looked at, so
    ''' with a value under key K selected first, K is returned whatever else is selected.
    ''' Values_AddNew uses this to pick the key that receives the new value.
    ''' </summary>
    Private Function Selection_GetKeyNode() As TreeNode
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return Nothing
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
                Return Nothing
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
                Return oTn
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
                Return oTn.Parent
            End If
        Next
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns only the selected nodes tagged as keys, each once. Values are not mapped to their
    ''' keys here, unlike in Selection_GetParentKeyNodes.
    ''' </summary>
    Private Function Selection_GetKeyNodes() As List(Of TreeNode)
        Dim lst As New List(Of TreeNode)
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return lst
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn)

            End If
        Next
        Return lst
    End Function
    ''' <summary>
    ''' Picks one key node. It returns the selected key when exactly one key is selected, otherwise
    ''' the parent of the first selected value, otherwise Nothing. Example: two keys plus one value
    ''' under key C give C, while two keys and no values give Nothing. Each call to
    ''' Selection_GetKeyNodes rebuilds the list from the selection.
    ''' </summary>
    Private Function Selection_GetRootKeyNode() As TreeNode
        Dim oKeyNode As TreeNode = Nothing
        If Selection_GetKeyNodes().Count <> 1 Then
            oKeyNode = Nothing
        Else
            oKeyNode = Selection_GetKeyNodes()(0)
        End If

        If oKeyNode Is Nothing = False Then
            Return oKeyNode
        Else
            If Selection_GetValueNodes.Count > 0 Then
                oKeyNode = Selection_GetValueNodes()(0).Parent
            Else
                oKeyNode = Nothing
            End If
        End If

        Return oKeyNode
    End Function
    ''' <summary>
    ''' Returns the Key object held by the node from Selection_GetRootKeyNode, or Nothing when no
    ''' node was chosen.
    ''' </summary>
    Private Function Selection_GetRootKey() As PartsFeaturesProcesses.Key
        Dim oNode As TreeNode
        oNode = Selection_GetRootKeyNode()
    
        If oNode Is Nothing = False Then
            Return CType(oNode.Tag, PartsFeaturesProcesses.Key)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Returns only the selected value nodes, each once. Selection_Delete_Thread and
    ''' Selection_GetRootKeyNode build on it, and Friend access lets the rest of the assembly read
    ''' it too.
    ''' </summary>
    Friend Function Selection_GetValueNodes() As List(Of TreeNode)
        Dim lst As New List(Of TreeNode)
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return lst
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn)

            End If
        Next
        Return lst
    End Function
    ''' <summary>
    ''' The Selection_GetSingleSelected helpers need exactly one selected node; with none or several
    ''' they return Nothing. The typed ones also return Nothing when that node's Tag has another
    ''' type.
    ''' </summary>
    Friend Function Selection_GetSingleSelectedValue() As PartsFeaturesProcesses.Value
        If Me.MultiSelectTreeView1.SelectedNodes.Count <> 1 Then Return Nothing

        Dim oValueNode As TreeNode = Nothing
        oValueNode = Me.MultiSelectTreeView1.SelectedNodes(0)
        If oValueNode.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
            Return CType(oValueNode.Tag, PartsFeaturesProcesses.Value)
        End If
        Return Nothing
    End Function
    Friend Function Selection_GetSingleSelectedFeatureType() As PartsFeaturesProcesses.FeatureType
        If Me.MultiSelectTreeView1.SelectedNodes.Count <> 1 Then Return Nothing

        Dim oNode As TreeNode = Nothing
        oNode = Me.MultiSelectTreeView1.SelectedNodes(0)

        If oNode.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.FeatureType)) Then
            Return CType(oNode.Tag, PartsFeaturesProcesses.FeatureType)
        End If

        Return Nothing
    End Function
    Friend Function Selection_GetSingleSelectedKey() As PartsFeaturesProcesses.Key
        If Me.MultiSelectTreeView1.SelectedNodes.Count <> 1 Then Return Nothing

        Dim oNode As TreeNode = Nothing
        oNode = Me.MultiSelectTreeView1.SelectedNodes(0)

        If oNode.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
            Return CType(oNode.Tag, PartsFeaturesProcesses.Key)
        End If

        Return Nothing
    End Function
    Friend Function Selection_GetSingleSelectedNode() As TreeNode
        If Me.MultiSelectTreeView1.SelectedNodes.Count <> 1 Then Return Nothing

        Dim oNode As TreeNode = Nothing
        oNode = Me.MultiSelectTreeView1.SelectedNodes(0)

        Return oNode
    End Function
    ''' <summary>
    ''' Maps selected values to their parent key nodes and keeps selected keys as they are, in
    ''' selection order. Feature type nodes are skipped.
    ''' </summary>
    Private Function Selection_GetParentKeyNodes() As List(Of TreeNode)
        Dim lst As New List(Of TreeNode)
        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then Return lst
        Dim oGeneralNode As TreeNode = Nothing
        For Each oTn As TreeNode In Me.MultiSelectTreeView1.SelectedNodes
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Value)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn.Parent)
            End If
            If oTn.Tag.GetType.Equals(GetType(PartsFeaturesProcesses.Key)) Then
                If lst.Contains(oTn) = False Then lst.Add(oTn)
            End If
        Next
        Return lst
    End Function
   
    ''' <summary>
    ''' Adds one new value to the selected key, or to the parent key of a selected value, after
    ''' checking insert permission. With a feature type or nothing selected it does nothing. Because
    ''' a key can appear under several feature types, every key node with the same Id gets its own
    ''' Value object, all sharing one new Guid.
    ''' </summary>
    Public Sub Values_AddNew()
        If BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.PartFeatureKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Insert) = False Then Exit Sub
        Dim oValue As PartsFeaturesProcesses.Value
        Dim oKey As PartsFeaturesProcesses.Key
        Dim oKeyNode As TreeNode = Nothing
        oKeyNode = Selection_GetKeyNode()

        If oKeyNode Is Nothing Then Exit Sub
        oKey = CType(oKeyNode.Tag, PartsFeaturesProcesses.Key)

        ' Id of the feature type under which the user selected the key. It is used below to tell
        ' the occurrence the user is looking at from the other occurrences of the same key.
        Dim oFt_Id As System.Guid = CType(oKeyNode.Parent.Tag, Collections.PartsFeaturesProcesses.FeatureType).Id
        Dim m_orderid As Integer = 1
        Dim m_id As Guid = System.Guid.NewGuid
        ' Walks only the first two tree levels. Every second-level node is cast to Key and its Tag
        ' read as that key's Values collection, so every child of every top-level node must have
        ' that shape.
        For Each orig_Tn As TreeNode In Me.MultiSelectTreeView1.Nodes
            For Each orig_child_Tn As TreeNode In orig_Tn.Nodes
                Dim time_key As PartsFeaturesProcesses.Key = Nothing
                time_key = CType(orig_child_Tn.Tag, PartsFeaturesProcesses.Key)

                Dim tmp_values As PartsFeaturesProcesses.Values = Nothing
                tmp_values = time_key.Tag

                If oKey.Id.Equals(time_key.Id) = True Then
                    ' The order is the existing child count plus 2, taken before the new node is
                    ' added: a key node with 3 values gives order 5. The name comes from a
                    ' resource string and is the text shown in the node.
                    oValue = New PartsFeaturesProcesses.Value(m_id, time_key.Id, orig_child_Tn.Nodes.Count + 2, My.Resources.String122)
                    tmp_values.Add(oValue)
                    Dim m_ft_id As Guid = CType(orig_child_Tn.Parent.Tag, Collections.PartsFeaturesProcesses.FeatureType).Id
                    ' Only the occurrence under the selected feature type is selected, expanded,
                    ' put in label-edit mode and saved through its Values collection. Other
                    ' occurrences get a plain node, and their collections are not saved here.
                    If oFt_Id.Equals(m_ft_id) Then
                        Dim oTn As TreeNode = Nothing
                        oTn = Me.Values_AddNode(orig_child_Tn, oValue, True, True, True)
                        tmp_values.SaveChanges()
                        Me.ParentForm.Activate()

                    Else
                        Dim oTn As TreeNode = Nothing
                        oTn = Me.Values_AddNode(orig_child_Tn, oValue, False, False, False)

                    End If
                    ' Every new value, saved or not, is then marked Added inside a
                    ' BeginEdit/EndEdit pair. For the saved occurrence this happens after
                    ' SaveChanges.
                    oValue.BeginEdit()
                    oValue.State = DataObjectBase.ObjectState.Added
                    oValue.EndEdit()

                End If

            Next
        Next
    End Sub
    ''' <summary>
    ''' Adds a value node without selecting, expanding or editing it.
    ''' </summary>
    Private Function Values_AddNode(ByVal ParentNode As TreeNode, ByVal oValue As PartsFeaturesProcesses.Value) As TreeNode
        Return Me.Values_AddNode(ParentNode, oValue, False, False, False)
    End Function
    ''' <summary>
    ''' Creates the tree node for a value, stores the Value in Tag, sets the "value" image for both
    ''' the normal and selected states, and appends the node to ParentNode. bExpand expands the
    ''' parent and scrolls the node into view, bSelect makes it the selected node, and bEditMode
    ''' starts label editing.
    ''' </summary>
    Private Function Values_AddNode(ByVal ParentNode As TreeNode, ByVal oValue As PartsFeaturesProcesses.Value, ByVal bSelect As Boolean, ByVal bExpand As Boolean, ByVal bEditMode As Boolean) As TreeNode
        Dim oNode As TreeNode
        oNode = New TreeNode
        oNode.Text = oValue.Name
        oNode.Tag = oValue
        oNode.SelectedImageKey = "value"
        oNode.ImageKey = "value"
        ParentNode.Nodes.Add(oNode)
        If bExpand = True Then
            ParentNode.Expand()
        End If
        If bExpand = True Then
            oNode.EnsureVisible()
        End If
        If bSelect = True Then
            Me.MultiSelectTreeView1.SelectedNode = oNode
        End If
        If bEditMode = True Then
            ' TreeNode.BeginEdit throws unless the tree's LabelEdit is true, so it is switched on
            ' first. It stays on after this call.
            Me.MultiSelectTreeView1.LabelEdit = True
            oNode.BeginEdit()
        End If
        Return oNode
    End Function
    

#Region "ContextMenuStrip"
  

    ''' <summary>
    ''' These menu handlers, and the button handlers below, only forward to the matching
    ''' FeatureTypes_, Keys_, PartTypes_ or Copy operation, or expand or collapse the whole tree.
    ''' </summary>
    Private Sub ToolStripMenuItemFT_KeyEditRelationship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_KeyEditRelationship.Click
        Me.FeatureTypes_EditFT_Keys()
    End Sub
    Private Sub ToolStripMenuItemFT_FeatureTypeEditRelationship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_FeatureTypeEditRelationship.Click
        Me.FeatureTypes_EditPartTypeRelationShips()
    End Sub



    Private Sub ToolStripMenuItemEditFTMembers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemEditFTMembers.Click
        Me.Keys_EditKeys_FT()
    End Sub
    Private Sub ToolStripMenuItemPartTypesEditRelation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesEditRelation.Click
        Me.PartTypes_EditPartTypes_FT()
    End Sub
    Private Sub ToolStripMenuItemFT_Copy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_Copy.Click
        Copy()
    End Sub
    Private Sub ExpandAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemExpandAll.Click
        MultiSelectTreeView1.ExpandAll()
    End Sub
    Private Sub CollapseAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemCollapseAll.Click
        MultiSelectTreeView1.CollapseAll()
    End Sub
#End Region

    Private Sub ButtonAddPartType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddPartType.Click
        Me.PartTypes_AddNew()
    End Sub

    Private Sub ButtonEditPartType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditPartType.Click
        Me.PartTypes_Edit()
    End Sub

    Private Sub ButtonDeletePartType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeletePartType.Click
        Me.PartTypes_Delete()
    End Sub

    Private Sub ToolStripMenuItemPartTypesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesAdd.Click
        Me.PartTypes_AddNew()
    End Sub

    Private Sub ToolStripMenuItemPartTypesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesEdit.Click
        Me.PartTypes_Edit()
    End Sub

    Private Sub ToolStripMenuItemPartTypesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesDelete.Click
        Me.PartTypes_Delete()
    End Sub

    ''' <summary>
    ''' Sets which part-type menu items are enabled each time the menu opens. Add is always enabled,
    ''' while edit, delete, relationship editing and both exports need a current part type from
    ''' PartTypes_GetCurrent.
    ''' </summary>
    Private Sub ContextMenuStripPartTypes_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripPartTypes.Opening
        Dim value As PartsFeaturesProcesses.PartType
        value = Me.PartTypes_GetCurrent

        Me.ToolStripMenuItemPartTypesAdd.Enabled = True
        Me.ToolStripMenuItemPartTypesEdit.Enabled = (value Is Nothing = False)
        Me.ToolStripMenuItemPartTypesDelete.Enabled = (value Is Nothing = False)
        Me.ToolStripMenuItemPartTypesEditRelation.Enabled = (value Is Nothing = False)

        Me.ToolStripMenuItemPartTypesExport.Enabled = (value Is Nothing = False)
        Me.ToolStripMenuItemPartTypesExportAll.Enabled = (value Is Nothing = False)
    End Sub

    ''' <summary>
    ''' Reruns FeatureTypes_Populate on every position change of m_CMPartTypes.
    ''' </summary>
    Private Sub m_CMPartTypes_PositionChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_CMPartTypes.PositionChanged
        FeatureTypes_Populate()

    End Sub
End Class
