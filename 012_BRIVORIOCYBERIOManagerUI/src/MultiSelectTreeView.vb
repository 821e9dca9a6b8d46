' Extends the tree view with multiple selection, kept in its own NodesCollection instead of the
' native single selection. OnBeforeSelect intercepts every selection attempt: Ctrl toggles a node
' in the list when CanAddNode allows it, Shift is cancelled, and a plain click replaces the list
' with the clicked node. Selected nodes are shown by setting their back and fore colors. Because
' NodesCollection raises OnListChanged on each add, insert, remove or clear, the tree repaints
' whenever the list changes. AfterSelectedNodesChanged is raised when the list is assigned, on
' Ctrl and plain clicks, and on gaining focus.
Imports System
Imports System.Collections.Generic
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Drawing
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports Keys = System.Windows.Forms.Keys

''' <summary>
''' Represents a Windows tree view control.
''' </summary>
Friend Partial Class MultiSelectTreeView
    Inherits TreeView

    Public Delegate Sub SelectedNodesChanged(ByVal Sender As Object, ByVal e As SelectedNodesEventArgs)

    Public Event AfterSelectedNodesChanged As SelectedNodesChanged

    Public Sub New()
        MyBase.New()
        ' The control does all its drawing in the paint message and skips separate background
        ' erasing.
        SetStyle(ControlStyles.Opaque Or ControlStyles.AllPaintingInWmPaint, True)
    End Sub

    ''' <summary>
    ''' Goes through the setter, so the whole tree is repainted and the event raised. CanAddNode is
    ''' not consulted, so nodes of different tag types can end up selected together.
    ''' </summary>
    Public Sub SelectAll()
        SelectedNodes = AllNodes
    End Sub

    Public Sub InvertSelection()
        Dim aAllNodes As NodesCollection = Me.AllNodes
        Dim aiList As New NodesCollection()
        For Each aNode As TreeNode In aAllNodes
            If (Me.SelectedNodes.Contains(aNode) = False) Then
                aiList.Add(aNode)
            End If
        Next
        ' With nothing left to select, aiList(0) throws, and the first root node, if any, becomes
        ' the native selection instead.
        Try
            Me.SelectedNode = aiList(0)
        Catch ex As Exception
            If Me.Nodes.Count > 0 Then Me.SelectedNode = Me.Nodes(0)
        End Try

        Me.SelectedNodes = aiList

    End Sub

    ''' <summary>
    ''' Collects every descendant depth first and appends Parent last; a node with no children
    ''' leaves the selection unchanged.
    ''' </summary>
    Public Sub SelectChildren(ByVal Parent As TreeNode)
        'No child nodes or null
        If Parent.Nodes Is Nothing Then Exit Sub

        Dim AllNodes As New NodesCollection()

        GetChildrenNodes(AllNodes, Parent.Nodes)

        If AllNodes.Count > 0 Then
            AllNodes.Add(Parent)
            Me.SelectedNodes = AllNodes
        End If
    End Sub

    ''' <summary>
    ''' WithEvents moves the OnListChanged handler to whichever collection is assigned here, so only
    ''' the current selection list triggers repaints.
    ''' </summary>
    Protected WithEvents m_SelectedNodes As NodesCollection

    Public Property SelectedNodes() As NodesCollection
        Get
            ' Once the tree is empty, each read hands out a new empty list, so nodes from a
            ' cleared tree are not kept as selected.
            If (MyBase.Nodes.Count = 0) Then
                m_SelectedNodes = New NodesCollection
            End If
            If (m_SelectedNodes Is Nothing) Then
                m_SelectedNodes = New NodesCollection
            End If
            Return m_SelectedNodes
        End Get

        Set(ByVal value As NodesCollection)
            ' The native selection is cleared so that only the painted colors mark selected nodes.
            ' The collection is stored as given, not copied.
            SelectedNode = Nothing
            m_SelectedNodes = value
            PaintSelectedNodes()
            RaiseEvent AfterSelectedNodesChanged(Me, New SelectedNodesEventArgs(SelectedNodes))
        End Set
    End Property
    ''' <summary>
    ''' A right click on a node outside the selection makes it the native selected node. That goes
    ''' through OnBeforeSelect and, with no modifier keys, replaces the selection. Right clicking an
    ''' already selected node leaves the multi-selection intact.
    ''' </summary>
    Protected Overrides Sub OnNodeMouseClick(ByVal e As TreeNodeMouseClickEventArgs)
        'Right Clicking (Single Selection)
        If e.Button = MouseButtons.Right AndAlso Me.SelectedNodes.Contains(e.Node) = False Then
            Me.SelectedNode = e.Node
        End If

        MyBase.OnNodeMouseClick(e)

    End Sub

    Protected Overrides Sub OnPaint(ByVal pe As PaintEventArgs)
        MyBase.OnPaint(pe)
    End Sub

    ''' <summary>
    ''' Keeps only the selected nodes whose Tag has the same type as the first node of
    ''' OriginalSelection; a missing or empty original selection changes nothing.
    ''' </summary>
    Private Sub FixSelection(ByVal OriginalSelection As NodesCollection)
        Dim originalNode As TreeNode = Nothing
        If OriginalSelection IsNot Nothing AndAlso OriginalSelection.Count > 0 Then
            originalNode = OriginalSelection(0)
        End If
        If originalNode Is Nothing Then Return

        ' Walks backwards so RemoveAt does not shift nodes not yet checked. RemoveAt is inherited
        ' from CollectionBase and raises no OnListChanged, hence the explicit repaint afterwards.
        For i As Integer = Me.SelectedNodes.Count - 1 To 0 Step -1
            If Not originalNode.Tag.[GetType]().Equals(Me.SelectedNodes(i).Tag.[GetType]()) Then
                Me.SelectedNodes.RemoveAt(i)
            End If
        Next
        Me.PaintSelectedNodes()
    End Sub

    ''' <summary>
    ''' Accepts a node for Ctrl selection only if it has a Tag. When a native selected node exists,
    ''' the Tag types must also match it, and Key or Value nodes must sit under the same FeatureType
    ''' node as that reference.
    ''' </summary>
    Private Function CanAddNode(ByVal oTreeNode As TreeNode) As Boolean
        If oTreeNode.Tag Is Nothing Then Return False

        Dim refNode As TreeNode = Nothing
        Dim refNodeParent As TreeNode = Nothing

        'The currently selected node will be the 'master'
        If (Me.SelectedNode IsNot Nothing) Then
            refNode = Me.SelectedNode
        Else
            refNode = Nothing
        End If
        ' refNodeParent is the FeatureType level of the reference: the node itself for a
        ' FeatureType, its parent for a Key, its grandparent for a Value.
        If (refNode IsNot Nothing) Then
            'We will not allow multiselect for two different datatypes (selecttypes), like in this case text and images
            If (refNode.Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType))) Then
                refNodeParent = refNode
            End If
            If (refNode.Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key))) Then
                refNodeParent = refNode.Parent
            End If
            If (refNode.Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value))) Then
                refNodeParent = refNode.Parent.Parent
            End If

            If (refNode.Tag.[GetType]().Equals(oTreeNode.Tag.[GetType]()) = False) Then Return False

            If (oTreeNode.Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key))) AndAlso refNodeParent.Tag.Equals(oTreeNode.Parent.Tag) = False Then
                Return False
            End If

            If (oTreeNode.Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value))) Then
                If (refNodeParent.Tag.Equals(oTreeNode.Parent.Parent.Tag) = False) Then
                    Return False
                End If

                'Let's make sure value is not repeated alredy
                For Each aNode As TreeNode In SelectedNodes
                    ' At most one Value per Key. With Value V1 under Key K1 selected, another
                    ' Value under K1 is refused, while a Value under K2 of the same feature is
                    ' accepted.
                    If aNode.Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)) AndAlso aNode.Parent.Tag.Equals(oTreeNode.Parent.Tag) Then
                        Return False
                    End If
                Next
            End If

        End If

        Return True
    End Function

    ''' <summary>
    ''' ModifierKeys is compared with equality, so Ctrl+Shift pressed together counts as neither and
    ''' falls through to the plain click branch.
    ''' </summary>
    Protected Overrides Sub OnBeforeSelect(ByVal e As TreeViewCancelEventArgs)
        Try
            'Multi-Selection Active (Control Key Pressed)
            Dim multiSelect As Boolean = (Control.ModifierKeys = Keys.Control)
            'Range Selection Active (Shift Key Pressed)
            Dim rangeSelect As Boolean = (Control.ModifierKeys = Keys.Shift)
            'The Node the Mouse Clicked already Found in Selection Collection
            Dim isSelected As Boolean = SelectedNodes.Contains(e.Node)

            'If Control-Select is being performed, add/remove node to/from the 
            '   selection without hitting 'Before/AfterSelect' events.
            If multiSelect = True Then
                ' Cancelling keeps the native selection where it is. The Add and Remove calls
                ' already repaint through OnListChanged before the explicit repaint and event.
                e.Cancel = True
                If (isSelected = True) Then
                    'Remove Node from Selection (Cancel Select)
                    SelectedNodes.Remove(e.Node)
                ElseIf CanAddNode(e.Node) Then
                    'Add Node To Selection
                    SelectedNodes.Add(e.Node)
                End If

                PaintSelectedNodes()
                RaiseEvent AfterSelectedNodesChanged(Me, New SelectedNodesEventArgs(SelectedNodes))

            ElseIf rangeSelect = True Then
                ' Shift selection is cancelled and leaves the current selection as it was.
                e.Cancel = True
            Else
                'Flush Selection, Add Just Selection Node
                SelectedNodes.Clear()
                ' Nodes without a Tag are never added, so clicking one just empties the selection;
                ' the native select itself is not cancelled here.
                If e.Node.Tag IsNot Nothing Then SelectedNodes.Add(e.Node)
                SelectedNode = Nothing
                RaiseEvent AfterSelectedNodesChanged(Me, New SelectedNodesEventArgs(SelectedNodes))

            End If

        Catch ex As Exception

        End Try

    End Sub

    'Set Background Color of Selected Nodes
    Friend Sub PaintSelectedNodes()

        ' All nodes are reset first. Each selected node then gets highlight colors when the
        ' control has focus, the tree's own colors when HideSelection is on, and the control color
        ' otherwise.
        DoubleBuffered = True

        RemovePaint()

        Dim oTreeNode As TreeNode = Nothing

        For Each oTreeNode In SelectedNodes
            If (Me.Focused = True) Then
                'If Focused, Standard Selection Colors
                oTreeNode.BackColor = SystemColors.Highlight
                oTreeNode.ForeColor = SystemColors.HighlightText
            ElseIf HideSelection = True Then
                oTreeNode.BackColor = BackColor
                oTreeNode.ForeColor = ForeColor
            Else
                'Not Focused Selected Items Painted Stock Windows Colors
                oTreeNode.BackColor = SystemColors.Control
                oTreeNode.ForeColor = ForeColor
            End If
        Next

        DoubleBuffered = False

    End Sub

    'Restore Background Paint Color on Unselected Nodes
    Private Sub RemovePaint()
        ' Resets every node, selected ones included, so PaintSelectedNodes starts from a uniformly
        ' colored tree.
        Dim oTreeNode As TreeNode = Nothing
        For Each oTreeNode In AllNodes
            oTreeNode.BackColor = Me.BackColor
            oTreeNode.ForeColor = Me.ForeColor
        Next
    End Sub

    ''' <summary>
    ''' Builds a new collection on each read, in pre-order. For root A with children B and C, where
    ''' B has child D, the result is A, B, D, C. Its Add events reach no handler, since only
    ''' m_SelectedNodes is wired.
    ''' </summary>
    Public ReadOnly Property AllNodes() As NodesCollection
        Get
            Dim AllTheNodes As New NodesCollection()
            GetChildrenNodes(AllTheNodes, Me.Nodes)
            Return AllTheNodes
        End Get
    End Property

    Public Sub GetChildrenNodes(ByRef AllNodes As NodesCollection, ByVal Nodes As TreeNodeCollection)

        For Each aNode As TreeNode In Nodes
            AllNodes.Add(aNode)
            If Not aNode.Nodes Is Nothing Then
                GetChildrenNodes(AllNodes, aNode.Nodes)
            End If
        Next
    End Sub

    ''' <summary>
    ''' Fires for every change to the current selection list, including each Add or Remove during a
    ''' Ctrl click.
    ''' </summary>
    Private Sub m_SelectedNodes_OnListChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles m_SelectedNodes.OnListChanged
        Me.PaintSelectedNodes()
    End Sub

    ''' <summary>
    ''' Regaining focus switches selected nodes to highlight colors and reports the selection again;
    ''' losing focus repaints them with unfocused colors.
    ''' </summary>
    Private Sub MultiSelectTreeView_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.GotFocus
        Me.PaintSelectedNodes()

        RaiseEvent AfterSelectedNodesChanged(Me, New SelectedNodesEventArgs(SelectedNodes))
    End Sub

    Private Sub MultiSelectTreeView_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.LostFocus
        Me.PaintSelectedNodes()
    End Sub
End Class

''' <summary>
''' Carries a reference to the selection list itself, so handlers see any later changes made to it.
''' </summary>
Class SelectedNodesEventArgs
    Inherits EventArgs

    Private m_SelectedNodes As NodesCollection
    Public Sub New(ByVal SelectedNodes As NodesCollection)
        Me.SelectedNodes = SelectedNodes
    End Sub

    Public Property SelectedNodes() As NodesCollection
        Get
            Return m_SelectedNodes
        End Get
        Set(ByVal value As NodesCollection)
            m_SelectedNodes = value
        End Set
    End Property
End Class

''' <summary>
''' Typed list of tree nodes. Add, Insert, Remove and Clear raise OnListChanged, while the indexer
''' setter and the inherited RemoveAt do not.
''' </summary>
Class NodesCollection
    Inherits CollectionBase

    Public Event OnListChanged(ByVal Sender As Object, ByVal e As EventArgs)

    Default Public Property Item(ByVal index As Integer) As TreeNode
        Get
            ' DirectCast fails for a non-TreeNode item, and an index outside the list throws,
            ' which InvertSelection relies on when nothing is left to select.
            Return DirectCast(List(index), TreeNode)
        End Get
        Set(ByVal value As TreeNode)
            List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As TreeNode) As Integer
        Dim i As Integer = List.Add(value)
        RaiseEvent OnListChanged(Me, New EventArgs())

        Return i
    End Function

    Public Function IndexOf(ByVal value As TreeNode) As Integer
        Return List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As TreeNode)
        List.Insert(index, value)
        RaiseEvent OnListChanged(Me, New EventArgs())
    End Sub

    Public Sub Remove(ByVal value As TreeNode)
        List.Remove(value)
        RaiseEvent OnListChanged(Me, New EventArgs())
    End Sub

    Public Sub Clear()
        MyBase.List.Clear()
        RaiseEvent OnListChanged(Me, New EventArgs())
    End Sub

    Public Function Contains(ByVal value As TreeNode) As Boolean
        Return List.Contains(value)
    End Function
End Class
