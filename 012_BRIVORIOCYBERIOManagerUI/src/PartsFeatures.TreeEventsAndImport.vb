' Handles the tree of feature types, keys and values and the part-type combo box: selection
' changes, keyboard shortcuts, copy, context-menu additions and XML import/export notifications.
' The tree nests FeatureType nodes over Key nodes over Value nodes, and the selection handler
' follows Parent links on that shape to turn the current selection into FeatureCaseChanged,
' VariablesChanged and single-item events for the host. BeginUpdate sets a flag that makes the
' selection handler return at once until EndUpdate clears it. A finished import saves both
' collections and sets a flag, which the import timer later consumes to reload part types and
' rebuild the feature tree.
Imports BRIVORIO.KBMDAL.Collections
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports System.Text
Imports Keys = System.Windows.Forms.Keys


Partial Friend Class PartsFeatures
    Inherits System.Windows.Forms.UserControl

#Region " Structures / Enums "


    Public Enum ViewFilter

        Any = 0
        ByPartType = 1
        Unassigned = 2

    End Enum

    Public Enum UnitFilter

        Any = 0
        Inch = 70
        Metric = 71

    End Enum

    ''' <summary>
    ''' The context-menu handlers below pass these members to FeatureTypes_AddNew to choose what
    ''' kind of feature type is created.
    ''' </summary>
    Public Enum TypeFilter
        Any = 0
        ChainFeature = 6                    'Chain Feature
        PtopFeature = 7                     'Ptop Feature
        FeatureSet = 11                     'Set
        RuledFeature = 1002                 'Ruled Surface Feature
        DraftConicFeature = 1001            'Draft Conic Surface Feature
        FeatureGroup = 1005                 'Feature Group 
        FreeFormFeature = 1003              'Free Form Surface Feature

    End Enum

#End Region

#Region " Node Tagging and Modifications "

    ''' <summary>
    ''' Finds the tree's own FeatureType with the same Id, copies the editable fields onto it, saves
    ''' through its parent collection, then refreshes the node's text and image. Matching is by Id,
    ''' so the argument may be a different object for the same record. Only the root-level nodes of
    ''' the tree are scanned, so a FeatureType tag deeper in the tree is never reached.
    ''' </summary>
    Public Sub ModifyFeatureType(ByVal oFeatureType As FeatureType)
        Dim nNode As TreeNode
        Dim oFtype As FeatureType
        For Each nNode In Me.MultiSelectTreeView1.Nodes
            If Not nNode Is Nothing Then
                If nNode.Tag.GetType.Equals(GetType(FeatureType)) Then
                    oFtype = nNode.Tag
                    If oFtype.Id.Equals(oFeatureType.Id) Then
                        With oFtype
                            ' The field copies sit between BeginEdit and EndEdit so that the edit
                            ' is closed before the save below runs.
                            .BeginEdit()
                            .Name = oFeatureType.Name
                            .RecognitionRule = oFeatureType.RecognitionRule
                            .Description = oFeatureType.Description
                            .Unit = oFeatureType.Unit
                            .espFeatureType = oFeatureType.espFeatureType
                            .EndEdit()

                            ' When the save fails, the message is shown and the method returns at
                            ' once. The node keeps its old text and image while the object already
                            ' holds the new values, and any later root nodes are not visited.
                            Try
                                .GetParentFeatureTypes.SaveChanges()
                            Catch ex As Exception
                                MessageBox.Show(ex.Message, _
                                               UIManager.AppName, _
                                               MessageBoxButtons.OK, _
                                               MessageBoxIcon.Error)

                                Exit Sub


                            End Try

                            Me.ParentForm.Activate()

                            ' The label and image are updated only after a successful save, from
                            ' the edited object rather than from the argument.
                            nNode.Text = .Name

                            SetFeatureTypeImage(oFtype, nNode)


                        End With
                    End If
                End If
            End If
        Next
    End Sub

#End Region


#Region " Events and Declarations "

    ''' <summary>
    ''' Each handler takes Sender plus an args object. The plain EventArgs events that this file
    ''' raises pass Nothing as e, so a handler gets no data from it.
    ''' </summary>
    Public Delegate Sub NodeLabelChangedEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnAfterDeleteEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnBeforeDeleteEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnBeginProcessingEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnEndProcessingEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnFeatureCaseChangedEventHandler(ByVal Sender As Object, ByVal e As FeatureCaseChangedEventArgs)
    Public Delegate Sub OnFilterChangeEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnMultiSelectionEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnNoTreeDataEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Delegate Sub OnSingleFeatureTypeSelectedEventHandler(ByVal Sender As Object, ByVal e As SingleFeatureTypeSelectedEventArgs)
    Public Delegate Sub OnSingleKeySelectedEventHandler(ByVal Sender As Object, ByVal e As SingleKeySelectedEventArgs)
    Public Delegate Sub OnSingleValueSelectedEventHandler(ByVal Sender As Object, ByVal e As SingleValueSelectedEventArgs)
    Public Delegate Sub OnVariablesChangedEventHandler(ByVal Sender As Object, ByVal e As VariablesChangedEventArgs)

    Private Structure PasteValue

        Friend OriginalValue As Value
        Friend NewValue As Value

        Friend Sub New(ByVal OrigValue As Value, ByVal NewValue As Value)

            Me.OriginalValue = OrigValue
            Me.NewValue = NewValue

        End Sub


    End Structure


    ''' <summary>
    ''' True between BeginUpdate and EndUpdate. The selection handler reads it and ignores selection
    ''' changes made during bulk updates.
    ''' </summary>
    Friend ReadOnly Property InUpdate() As Boolean
        Get
            Return m_InUpdate
        End Get
    End Property


    ''' <summary>
    ''' Raised with Nothing for e. The import and export Before handlers raise the same event
    ''' directly.
    ''' </summary>
    Private Sub BeginProcessing()

        RaiseEvent OnBeginProcessing(Me, Nothing)

    End Sub

    Private Sub EndProcessing()

        RaiseEvent OnEndProcessing(Me, Nothing)

    End Sub


    ''' <summary>
    ''' Sets the flag as well as suspending painting of both controls, so selection changes fired
    ''' while the tree is filled are ignored. The flag is a plain Boolean, so nested BeginUpdate
    ''' calls are all undone by the first EndUpdate.
    ''' </summary>
    Friend Sub BeginUpdate()

        m_InUpdate = True
        Me.MultiSelectTreeView1.BeginUpdate()
        Me.ComboBoxPartTypes.BeginUpdate()

    End Sub

    Friend Sub EndUpdate()

        m_InUpdate = False
        Me.MultiSelectTreeView1.EndUpdate()
        Me.ComboBoxPartTypes.EndUpdate()


    End Sub

    Public Event OnFeatureCaseChanged As OnFeatureCaseChangedEventHandler
    Public Event OnVariablesChanged As OnVariablesChangedEventHandler
    Public Event OnSingleFeatureTypeSelected As OnSingleFeatureTypeSelectedEventHandler
    Public Event OnSingleKeySelected As OnSingleKeySelectedEventHandler
    Public Event OnSingleValueSelected As OnSingleValueSelectedEventHandler
    Public Event OnMultiSelection As OnMultiSelectionEventHandler

    ''' <summary>
    ''' Turns the current tree selection into events for the host. More than one selected node
    ''' raises OnMultiSelection first and then goes through the same processing as any other
    ''' selection. An empty selection raises only an empty FeatureCaseChanged.
    ''' </summary>
    Private Sub MultiSelectTreeView1_AfterSelectedNodesChanged(ByVal Sender As Object, ByVal e As SelectedNodesEventArgs) Handles MultiSelectTreeView1.AfterSelectedNodesChanged

        'don't fire repeatedly while updating
        If InUpdate Then Exit Sub

        If Me.MultiSelectTreeView1.SelectedNodes.Count > 1 Then
            RaiseEvent OnMultiSelection(Me, Nothing)
        End If

        Dim oKey As Key = Nothing

        Dim vNodes As List(Of TreeNode) = Selection_GetValueNodes()
        Dim vValues As New List(Of Value)
        Dim oFeatureType As FeatureType = Nothing

        ' A FeatureType found at the selection root takes precedence. Otherwise the grandparent of
        ' the first value node supplies it, because values hang under keys and keys hang under
        ' feature types.
        oFeatureType = Selection_GetRootFeatureType

        If Me.MultiSelectTreeView1.SelectedNodes.Count = 0 Then
            RaiseEvent OnFeatureCaseChanged(Me, New FeatureCaseChangedEventArgs(Nothing, Nothing, Nothing))
        Else

            'Get an array of values
            '=========================================================

            Dim nNode As TreeNode


            For Each nNode In vNodes


                If oFeatureType Is Nothing Then

                    oFeatureType = nNode.Parent.Parent.Tag

                End If

                ' Tags are added without a type check, so every node that Selection_GetValueNodes
                ' returns is expected to carry a Value tag.
                vValues.Add(nNode.Tag)

            Next nNode

            '=========================================================

            Dim nKeyNode As TreeNode = Selection_GetSingleSelectedNode()


            ' The key comes from the single selected node. A Key node gives itself and a Value
            ' node gives its parent. A FeatureType node gives its child only when it has exactly
            ' one: a feature type with one key yields that key, and one with two keys leaves oKey
            ' as Nothing.
            If Not nKeyNode Is Nothing Then

                If nKeyNode.Tag.GetType.Equals(GetType(Key)) Then

                    oKey = nKeyNode.Tag

                End If
                If nKeyNode.Tag.GetType.Equals(GetType(Value)) Then

                    oKey = nKeyNode.Parent.Tag

                End If
                If nKeyNode.Tag.GetType.Equals(GetType(FeatureType)) Then
                    If nKeyNode.Nodes.Count = 1 Then
                        oKey = nKeyNode.Nodes(0).Tag
                    End If
                End If

            End If

            ' Raised here only when at least one value node is selected. A lone feature type or
            ' key is handled by the branches below.
            If vValues.Count > 0 Then _
            RaiseEvent OnFeatureCaseChanged(Me, New FeatureCaseChangedEventArgs(oFeatureType, oKey, vValues))

            Dim nNode2 As TreeNode = Selection_GetSingleSelectedNode()

            ' When no single node is returned, the variables view is cleared, and any
            ' FeatureCaseChanged raised above still stands.
            If nNode2 Is Nothing Then

                RaiseEvent OnVariablesChanged(Me, New VariablesChangedEventArgs(Nothing))
            Else
                If nNode2.Tag.GetType.Equals(GetType(FeatureType)) Then

                    Dim oFType As FeatureType = DirectCast(nNode2.Tag, FeatureType)

                    If Not oFType Is Nothing Then

                        RaiseEvent OnVariablesChanged(Me, New VariablesChangedEventArgs(Nothing))

                        ' Raised even when vValues is empty, so a lone feature type reaches the
                        ' host with an empty value list and the key worked out above.
                        RaiseEvent OnFeatureCaseChanged(Me, New FeatureCaseChangedEventArgs(oFeatureType, oKey, vValues))

                        RaiseEvent OnSingleFeatureTypeSelected(Me, New SingleFeatureTypeSelectedEventArgs(oFType, nNode2))

                    End If
                End If
                If nNode2.Tag.GetType().Equals(GetType(Key)) Then

                    Dim oKey2 As Key = DirectCast(nNode2.Tag, Key)

                    If Not oKey2 Is Nothing Then

                        Dim oFType2 As FeatureType = DirectCast(nNode2.Parent.Tag, FeatureType)

                        ' For a key, the key events come first and the feature case is then
                        ' cleared, so listeners see the key selection before the case empties.
                        RaiseEvent OnSingleKeySelected(Me, New SingleKeySelectedEventArgs(oKey2, nNode2))

                        RaiseEvent OnVariablesChanged(Me, New VariablesChangedEventArgs(oKey2))

                        RaiseEvent OnFeatureCaseChanged(Me, New FeatureCaseChangedEventArgs(Nothing, Nothing, Nothing))

                    End If

                End If
                ' Example: a single value v under key k under type t first raises
                ' FeatureCaseChanged(t, k, [v]) above, and then VariablesChanged(k) and
                ' OnSingleValueSelected(v) here.
                If nNode2.Tag.GetType().Equals(GetType(Value)) Then

                    Dim oVal As Value = DirectCast(nNode2.Tag, Value)

                    If Not oVal Is Nothing Then

                        Dim oKey2 As Key = DirectCast(nNode2.Parent.Tag, Key)

                        RaiseEvent OnVariablesChanged(Me, New VariablesChangedEventArgs(oKey2))

                        RaiseEvent OnSingleValueSelected(Me, New SingleValueSelectedEventArgs(oVal, nNode2))

                    End If

                End If


            End If

        End If

    End Sub


    ''' <summary>
    ''' Puts the Ids of the selected nodes on the clipboard as one CustomClipboardObject that
    ''' records their kind. Only one level is copied, checked in the order feature types, then keys,
    ''' then values. If a feature type and a key are both selected, only the feature type Id is
    ''' copied. Only Guids are stored, not the objects themselves.
    ''' </summary>
    Private Sub Copy()

        Dim vFeatureTypeNodes As List(Of TreeNode) = Selection_GetFeatureTypeNodes()
        If vFeatureTypeNodes.Count > 0 Then

            Dim lID As List(Of Guid) = Nothing
            Dim node As TreeNode
            For Each node In vFeatureTypeNodes
                If lID Is Nothing Then _
                lID = New List(Of Guid)
                lID.Add(DirectCast(node.Tag, FeatureType).Id)
            Next

            If Not lID Is Nothing Then
                ' The ObjectType tag records which level the Ids came from, because the Guids
                ' alone do not tell feature types, keys and values apart.
                Dim ClipboardObject As New CustomClipboardObject(lID, CustomClipboardObject.ObjectType.FeatureType)
                CopyPasteHelper.CopyCustomClipboardObject(ClipboardObject)
            End If

            Exit Sub
        End If

        Dim vKeyNodes As List(Of TreeNode) = Selection_GetKeyNodes()

        If vKeyNodes.Count > 0 Then

            Dim lID As List(Of Guid) = Nothing

            Dim node As TreeNode
            For Each node In vKeyNodes
                If lID Is Nothing Then _
                lID = New List(Of Guid)
                lID.Add(DirectCast(node.Tag, Key).Id)
            Next

            If Not lID Is Nothing Then
                Dim ClipboardObject As New CustomClipboardObject(lID, CustomClipboardObject.ObjectType.Key)
                CopyPasteHelper.CopyCustomClipboardObject(ClipboardObject)
            End If

            Exit Sub
        End If

        Dim vValueNodes As List(Of TreeNode) = Selection_GetValueNodes()

        If vValueNodes.Count > 0 Then

            Dim lID As List(Of Guid) = Nothing

            Dim node As TreeNode
            For Each node In vValueNodes
                If lID Is Nothing Then _
                lID = New List(Of Guid)
                lID.Add(DirectCast(node.Tag, Value).Id)
            Next

            If Not lID Is Nothing Then
                Dim ClipboardObject As New CustomClipboardObject(lID, CustomClipboardObject.ObjectType.Value)
                CopyPasteHelper.CopyCustomClipboardObject(ClipboardObject)
            End If

        End If

    End Sub


    Private Sub ToolStripMenuItemFT_Paste_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_Paste.Click
        Paste()
    End Sub


    Private Sub MultiSelectTreeView1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MultiSelectTreeView1.KeyDown

        ' Both flags compare the whole modifier state for equality, so Ctrl+Shift+C or Ctrl+Alt+V
        ' do not count as copy or paste.
        Dim ctrl As Boolean = (Control.ModifierKeys = Keys.Control)
        Dim shift As Boolean = (Control.ModifierKeys = Keys.Shift)

        Select Case (e.KeyCode)

            Case Keys.F2

                RenameNode()
                e.Handled = True
                e.SuppressKeyPress = True

            Case Keys.F8

                ' F8 collapses every node and selects the first root node. On an empty tree the
                ' key is left unhandled.
                If Me.MultiSelectTreeView1.Nodes.Count > 0 Then

                    Me.MultiSelectTreeView1.CollapseAll()
                    Me.MultiSelectTreeView1.SelectedNode = Me.MultiSelectTreeView1.Nodes(0)

                    e.Handled = True
                    e.SuppressKeyPress = True

                End If

            Case Keys.F9

                Me.MultiSelectTreeView1.ExpandAll()
                e.Handled = True
                e.SuppressKeyPress = True

            Case Keys.C

                If ctrl Then
                    Copy()
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If

            Case Keys.V

                If ctrl Then
                    Paste()
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If

            ' Delete is always marked handled, whatever Selection_Delete does with the current
            ' selection.
            Case Keys.Delete

                Selection_Delete()
                e.Handled = True
                e.SuppressKeyPress = True

        End Select

    End Sub

    Private Sub ToolStripMenuItemPartTypesImport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesImport.Click
        PartTypes_Import()
    End Sub


    Private Sub ToolStripMenuItemPartTypesExport_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesExport.Click
        PartTypes_ExportCurrent()
    End Sub

    ''' <summary>
    ''' The Before and After handlers for export and import wrap each operation in OnBeginProcessing
    ''' and OnEndProcessing for the host.
    ''' </summary>
    Private Sub m_ImportExport_AfterExportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_ImportExport.AfterExportXML
        RaiseEvent OnEndProcessing(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Saves part types before feature types. If either save fails, the message is shown and the
    ''' method returns before m_bAfterImport is set, so the timer will not reload the tree for that
    ''' import. A failed part-type save also skips the feature-type save.
    ''' </summary>
    Private Sub m_ImportExport_AfterImportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_ImportExport.AfterImportXML
        RaiseEvent OnEndProcessing(Me, Nothing)

        Try
            Me.m_PartTypes.SaveChanges()
            Me.m_FeatureTypes.SaveChanges()

        Catch ex As Exception
            MessageBox.Show(ex.Message, _
                          UIManager.AppName, _
                          MessageBoxButtons.OK, _
                          MessageBoxIcon.Error)

            Exit Sub

        End Try
        Me.ParentForm.Activate()
        ' The reload is left to m_ImportTimer_Tick instead of being done inside this event
        ' handler.
        m_bAfterImport = True


    End Sub

    Private Sub m_ImportExport_BeforeExportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_ImportExport.BeforeExportXML
        RaiseEvent OnBeginProcessing(Me, Nothing)
    End Sub

    Private Sub m_ImportExport_BeforeImportXML(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_ImportExport.BeforeImportXML
        RaiseEvent OnBeginProcessing(Me, Nothing)
    End Sub

    Private Sub ToolStripMenuItemPartTypesExportAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPartTypesExportAll.Click
        PartTypes_Export()
    End Sub

    ''' <summary>
    ''' Consumes the flag set after a successful import. The flag is cleared first, so each import
    ''' causes one reload however many ticks follow. Fill reloads the part types, the current part
    ''' type is selected again by Id, and the feature tree is rebuilt. When no current part type is
    ''' returned, the rebuild is skipped.
    ''' </summary>
    Private Sub m_ImportTimer_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_ImportTimer.Tick
        If m_bAfterImport Then
            m_bAfterImport = False

            Me.m_PartTypes.Fill()

            Dim OPartTypes As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.PartType = PartTypes_GetCurrent()

            If OPartTypes Is Nothing Then
                Exit Sub
            End If

            SetSelectedPartType(OPartTypes.Id)

            FeatureTypes_Populate()
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Rebuilds the combo box tooltip as a name line, a blank line and a description line, then
    ''' raises an empty FeatureCaseChanged. With no current part type, RemoveAll clears every
    ''' tooltip held by ToolTipPartTypes, not only the combo box's.
    ''' </summary>
    Private Sub ComboBoxPartTypes_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxPartTypes.SelectedIndexChanged
        Dim oPartType As PartType = PartTypes_GetCurrent()
        If Not oPartType Is Nothing Then
            Dim sStr As New StringBuilder

            sStr.AppendLine(My.Resources.String487 & " " & oPartType.Name)
            sStr.AppendLine()
            sStr.AppendLine(My.Resources.String488 & " " & oPartType.Description)

            Me.ToolTipPartTypes.SetToolTip(Me.ComboBoxPartTypes, sStr.ToString)

            RaiseEvent OnFeatureCaseChanged(Me, New FeatureCaseChangedEventArgs(Nothing, Nothing, Nothing))

        Else
            Me.ToolTipPartTypes.RemoveAll()
        End If

    End Sub

#Region " Context Menu "


    ''' <summary>
    ''' Each add handler passes a single TypeFilter member to FeatureTypes_AddNew, so the menu item
    ''' alone decides the kind of feature type created.
    ''' </summary>
    Private Sub ToolStripMenuItemFT_AddFeatureChain_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddFeatureChain.Click

        FeatureTypes_AddNew(TypeFilter.ChainFeature)

    End Sub

    Private Sub ToolStripMenuItemFT_AddFeaturePtop_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddFeaturePtop.Click

        FeatureTypes_AddNew(TypeFilter.PtopFeature)

    End Sub

    Private Sub FreeFormFeatureToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles FreeFormFeatureToolStripMenuItem.Click

        FeatureTypes_AddNew(TypeFilter.FreeFormFeature)

    End Sub

    Private Sub ToolStripMenuItemFT_AddFeatureRuled_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddFeatureRuled.Click

        FeatureTypes_AddNew(TypeFilter.RuledFeature)

    End Sub

    Private Sub ToolStripMenuItemFT_AddFeatureDraftConic_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddFeatureDraftConic.Click

        FeatureTypes_AddNew(TypeFilter.DraftConicFeature)

    End Sub


    Private Sub ToolStripMenuItemFT_AddFeatureSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFT_AddFeatureSet.Click

        FeatureTypes_AddNew(TypeFilter.FeatureSet)

    End Sub


    ''' <summary>
    ''' These collection notifications do nothing but bring the parent form back to the front when a
    ''' save begins or finishes, or when a removal finishes.
    ''' </summary>
    Private Sub m_FeatureTypes_OnBeginSaveChanges(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_FeatureTypes.OnBeginSaveChanges
        Me.ParentForm.Activate()
    End Sub

    Private Sub m_FeatureTypes_OnRemoveItemComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_FeatureTypes.OnRemoveItemComplete
        Me.ParentForm.Activate()
    End Sub

    Private Sub m_FeatureTypes_OnSaveChangesComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_FeatureTypes.OnSaveChangesComplete
        Me.ParentForm.Activate()
    End Sub

    Private Sub m_PartTypes_OnRemoveItemComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_PartTypes.OnRemoveItemComplete
        Me.ParentForm.Activate()
    End Sub

    Private Sub m_PartTypes_OnSaveChangesComplete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_PartTypes.OnSaveChangesComplete
        Me.ParentForm.Activate()
    End Sub
#End Region

#Region " Public Methods "

    Private Sub SetTabFocus()

    End Sub

#End Region

End Class
