' Shows a list of parameter tool items in a tree, laid out in one of three ways: a flat list,
' tools grouped under turret and station nodes supplied by the tech handler, or tools grouped
' under one folder per tool tech name. RefreshTree rebuilds the whole tree from the item list
' given to the constructor. It then re-activates the current tool id and re-expands the nodes
' whose keys were saved in the add-in settings. Expand and collapse events write those keys back,
' and the chosen view style is saved in the settings too. Choosing a tool node raises
' ParameterToolSelect with its item, but not while the code itself is selecting a node, which a
' flag guards.
Imports System.Text

Namespace TechControls
Friend Class ParameterToolViewer

#Region " Declarations "
    ''' <summary>
    ''' Read from and written back to Commands.AddInApp.Settings.ToolViewStyle, so the last view
    ''' chosen is restored the next time the control is built.
    ''' </summary>
    Private Enum ViewStyle
        Standard
        TurretsStations
        ToolTypeFolders
    End Enum
    ''' <summary>
    ''' Raised only from UltraTree1_AfterSelect, and only when the chosen node carries a
    ''' ParameterToolItem in its Tag.
    ''' </summary>
    Public Event ParameterToolSelect(ByVal sender As Object, ByVal e As ParameterToolItemEventArgs)

    ''' <summary>
    ''' Holds the caller's list object itself, so the Clear in ParameterToolViewer_Disposed also
    ''' empties the list the caller passed in.
    ''' </summary>
    Private m_ParameterToolItems As List(Of ParameterToolItem)
    Private m_TechHandler As BaseTechHandler
    Private m_View As ViewStyle
    Private m_SelectedToolid As String
    ''' <summary>
    ''' True while RefreshTree restores selection and expansion, so the AfterExpand events this
    ''' fires do not overwrite the saved key list halfway through reading it.
    ''' </summary>
    Private m_InExpandFromSettings As Boolean
    ' tell whether inside SelectTool(), used with ParameterToolViewer.UltraTree1_AfterSelect method to avoid event processed twice as while selecting tool node AfterSelect event will be fired.
    Private inSelectTool As Boolean = False

#End Region

#Region " Initialization and Loading "
    ''' <summary>
    ''' Only reads the saved view style and sets toolbar images and texts; the tree stays empty
    ''' until RefreshTree is called.
    ''' </summary>
    Public Sub New(ByRef oTechHandler As BaseTechHandler, _
                   ByRef ParameterToolItems As List(Of ParameterToolItem))

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
        m_View = Commands.AddInApp.Settings.ToolViewStyle
        m_TechHandler = oTechHandler
        m_ParameterToolItems = ParameterToolItems
        Me.StatusStrip1.Focus()

        ToolStripDropDownButtonViewToolTypeFolders.Image = Commands.AddInApp.Images.Folder
        ToolStripDropDownButtonViewTurretsStations.Image = Commands.AddInApp.Images.Station
        ToolStripDropDownButtonViewStandard.Image = Commands.AddInApp.Images.ViewStandard
        ToolStripDropDownButtonCollapseAll.Image = Commands.AddInApp.Images.Collapse
        ToolStripDropDownButtonExpandAll.Image = Commands.AddInApp.Images.Expand
        ToolStripDropDownButtonViewTurretsStations.Text = My.Resources.Turrets
        ToolStripDropDownButtonViewToolTypeFolders.Text = My.Resources.ToolTypes
        ToolStripDropDownButtonViewStandard.Text = My.Resources.Standard
    End Sub
    ''' <summary>
    ''' In the grouped views, group nodes are built first and each tool is then placed under the
    ''' parent found for it. When no parent is found, AddToolNode gets Nothing and puts the tool at
    ''' root level. CleanEmptyNodes then removes groups that ended up without tools.
    ''' </summary>
    Friend Sub RefreshTree(ByVal SelectedToolId As String)
        m_SelectedToolid = SelectedToolId
        Me.UltraTree1.Nodes.Clear()
        Select Case m_View
            Case ViewStyle.Standard
                For Each PTI As ParameterToolItem In m_ParameterToolItems
                    AddToolNode(PTI, Nothing)
                Next
                Me.ToolStripDropDownButtonCollapseAll.Visible = False
                Me.ToolStripDropDownButtonExpandAll.Visible = False
            Case ViewStyle.TurretsStations
                AddTurretStationNodes()
                For Each PTI As ParameterToolItem In m_ParameterToolItems
                    Dim TSN As Infragistics.Win.UltraWinTree.UltraTreeNode = FindTurretStationParentNode(PTI)
                    AddToolNode(PTI, TSN)
                Next
                CleanEmptyNodes()
                Me.ToolStripDropDownButtonCollapseAll.Visible = True
                Me.ToolStripDropDownButtonExpandAll.Visible = True
            Case ViewStyle.ToolTypeFolders
                AddToolFolders()
                For Each PTI As ParameterToolItem In m_ParameterToolItems
                    Dim TSN As Infragistics.Win.UltraWinTree.UltraTreeNode = GetToolFolderParent(PTI)
                    AddToolNode(PTI, TSN)
                Next
                CleanEmptyNodes()
                Me.ToolStripDropDownButtonCollapseAll.Visible = True
                Me.ToolStripDropDownButtonExpandAll.Visible = True
        End Select

        Commands.AddInApp.Settings.ToolViewStyle = m_View
        m_InExpandFromSettings = True
        ' Selection runs before expansion, and both run inside the m_InExpandFromSettings guard.
        SelectTool()
        ExpandNodesFromSettings()
        m_InExpandFromSettings = False
        Me.UltraTree1.BringToFront()
    End Sub
#End Region

#Region " Tree manipulation "
    Private Sub ExpandNodesFromSettings()
        ' The setting is a pipe-separated list of node keys; for example "1|1-2" expands turret
        ' node 1 and its station node 1-2. Tool node keys get a fresh GUID on every build, so only
        ' group nodes can match after a rebuild.
        Dim rgs() As String = Split(Commands.AddInApp.Settings.ToolViewerExpandedNodes, "|")
        ' Only root nodes and their direct children are checked, which is the same two levels
        ' SaveNodeExpandedState writes.
        For Each UTN As Infragistics.Win.UltraWinTree.UltraTreeNode In Me.UltraTree1.Nodes
            'check for expanded nodes
            If IsKeyNodeMatch(rgs, UTN) Then UTN.Expanded = True
            For Each UTNC As Infragistics.Win.UltraWinTree.UltraTreeNode In UTN.Nodes
                If IsKeyNodeMatch(rgs, UTNC) Then UTNC.Expanded = True
            Next
        Next
    End Sub
    ''' <summary>
    ''' Plain linear scan with an exact, case-sensitive string comparison.
    ''' </summary>
    Private Function IsKeyNodeMatch(ByRef Keys() As String, ByRef Node As Infragistics.Win.UltraWinTree.UltraTreeNode) As Boolean
        For Each rg As String In Keys
            If Node.Key.Equals(rg) Then Return True
        Next
        Return False
    End Function
    Private Sub SaveNodeExpandedState()
        ' Skipped while the saved state is being restored, so the partly restored tree is not
        ' written back.
        If m_InExpandFromSettings Then Exit Sub
        Dim sb As New StringBuilder
        ' loop thru nodes and save state
        For Each UTN As Infragistics.Win.UltraWinTree.UltraTreeNode In Me.UltraTree1.Nodes
            'check for expanded nodes
            If UTN.Expanded Then sb.Append(UTN.Key & "|")
            For Each UTNC As Infragistics.Win.UltraWinTree.UltraTreeNode In UTN.Nodes
                If UTNC.Expanded Then sb.Append(UTNC.Key & "|")
            Next
        Next
        Dim rg As String = sb.ToString
        'remove trailing | char as need
        If rg <> "" AndAlso Mid(rg, Len(rg), 1) = "|" Then rg = Mid(rg, 1, Len(rg) - 1)
        Commands.AddInApp.Settings.ToolViewerExpandedNodes = rg
    End Sub
    ''' <summary>
    ''' Loops run backwards so that Remove does not shift the indexes still to be visited. For
    ''' example, if turret 2 has station 2-1 with no tools and station 2-2 with one tool, 2-1 is
    ''' removed and turret 2 is kept. A turret whose stations are all removed is then removed as
    ''' well.
    ''' </summary>
    Private Sub CleanEmptyNodes()
        For i As Integer = Me.UltraTree1.Nodes.Count - 1 To 0 Step -1
            Dim UTN As Infragistics.Win.UltraWinTree.UltraTreeNode = Me.UltraTree1.Nodes(i)
            If Not NodeIsTool(UTN) Then
                For j As Integer = UTN.Nodes.Count - 1 To 0 Step -1
                    Dim UTNC As Infragistics.Win.UltraWinTree.UltraTreeNode = UTN.Nodes(j)
                    If Not NodeIsTool(UTNC) Then
                        ' first group only has children nodes so take care of this group now
                        If UTNC.Nodes.Count = 0 Then Call UTNC.Remove()
                    End If
                Next
                'check for any empty turret nodes and remove
                If UTN.Nodes.Count = 0 Then Call UTN.Remove()
            End If
        Next
    End Sub
    Private Sub AddToolNode(ByRef PTI As ParameterToolItem, ByVal Parent As Infragistics.Win.UltraWinTree.UltraTreeNode)
        ' The key is a new GUID followed by ToolId, so two items with the same ToolId still get
        ' different keys. Text stays as the plain ToolId, which is what SelectTool matches on.
        Dim UTN As New Infragistics.Win.UltraWinTree.UltraTreeNode(PTI.ToolId, PTI.ToolId)
        With UTN
            .Text = PTI.ToolId
            .Key = System.Guid.NewGuid.ToString & PTI.ToolId
            .LeftImages.Add(PTI.Image)
            .Tag = PTI
        End With
        If Parent Is Nothing Then
            ' Only root-level adds are wrapped, and a failure there is shown in a message box;
            ' adding under a parent is not guarded.
            Try
                Me.UltraTree1.Nodes.Add(UTN)
            Catch ex As Exception
                MsgBox(ex.Message)
            End Try
        Else
            Parent.Nodes.Add(UTN)
        End If
    End Sub
    Private Sub AddToolFolders()
        ' Used only as a set of names already seen. There is one root folder per distinct
        ' ToolTech.Name, and it takes its icon from the first item with that name.
        Dim ht As New Hashtable
        For Each PTI As ParameterToolItem In m_ParameterToolItems
            If Not ht.ContainsKey(PTI.ToolTech.Name) Then
                Dim UTN As New Infragistics.Win.UltraWinTree.UltraTreeNode
                UTN.Text = PTI.ToolTech.Name
                UTN.LeftImages.Add(PTI.Image)
                Me.UltraTree1.Nodes.Add(UTN)
                ht.Add(PTI.ToolTech.Name, PTI.ToolTech.Name)
            End If
        Next
    End Sub
    Private Function GetToolFolderParent(ByVal PTI As ParameterToolItem) As Infragistics.Win.UltraWinTree.UltraTreeNode
        ' Matches on node text across every node in pre-order and returns the first hit. Folders
        ' are root nodes added before any tool, so a folder normally comes first in that order.
        For Each UTN As Infragistics.Win.UltraWinTree.UltraTreeNode In AllNodes
            If UTN.Text = PTI.ToolTech.Name Then Return UTN
        Next
        Return Nothing
    End Function
    Private Sub AddTurretStationNodes()
        ' Turret nodes are keyed by turret Id, and Id 0 gets the cutting-tools image. The string
        ' Tag "Id,-1" marks the node as a group for FindTurretStationParentNode.
        Dim NIPS() As NameIdPair = m_TechHandler.GetTurrets
        For Each NIP As NameIdPair In NIPS
            Dim UTN As New Infragistics.Win.UltraWinTree.UltraTreeNode(NIP.Name)
            With UTN
                .Key = NIP.Id.ToString
                .Text = .Key
                If NIP.Id = 0 Then
                    .LeftImages.Add(Commands.AddInApp.Images.CuttingTools)
                Else
                    .LeftImages.Add(Commands.AddInApp.Images.Turret)
                End If
                .Tag = NIP.Id & "," & "-1"
            End With

            ' add node
            Me.UltraTree1.Nodes.Add(UTN)

            'add children nodes to this one
            Dim SubNIPS() As NameIdPair = m_TechHandler.GetStations(NIP.Id)
            For Each SubNIP As NameIdPair In SubNIPS
                Dim UTNC As New Infragistics.Win.UltraWinTree.UltraTreeNode(SubNIP.Name)
                With UTNC
                    ' Station key and Tag combine turret and station ids; for example turret 3,
                    ' station 5 gives key "3-5" and Tag "3,5".
                    .Key = NIP.Id.ToString & "-" & SubNIP.Id.ToString
                    .Text = .Key
                    .LeftImages.Add(Commands.AddInApp.Images.Station)
                    .Tag = NIP.Id & "," & SubNIP.Id
                End With
                ' If a station cannot be added, that station is silently dropped.
                Try
                    UTN.Nodes.Add(UTNC)
                Catch ex As Exception
                End Try
            Next
        Next
    End Sub
    ''' <summary>
    ''' Looks only at group nodes, which are the ones with a string Tag. A tool on turret 0 goes
    ''' under the turret node whatever its station. For turret 3, the node "3,-1" is met first but
    ''' is returned only when StationId is -1; otherwise the search goes on to a station tag such as
    ''' "3,5". Returns Nothing when nothing matches.
    ''' </summary>
    Private Function FindTurretStationParentNode(ByRef PTI As ParameterToolItem) As Infragistics.Win.UltraWinTree.UltraTreeNode
        For Each UTN As Infragistics.Win.UltraWinTree.UltraTreeNode In AllNodes
            If UTN.Tag IsNot Nothing AndAlso UTN.Tag.GetType.Equals(GetType(String)) Then
                Dim TS As String = CType(UTN.Tag, String)
                Dim Tokens() As String = Split(TS, ",")
                If CInt(Tokens(0)) = PTI.TurretId Then
                    ' turret is match, check station
                    If CInt(Tokens(0)) = 0 Then Return UTN
                    If CInt(Tokens(1)) = PTI.StationId Then Return UTN
                End If
            End If
        Next
        Return Nothing
    End Function

    ''' <summary>
    ''' Builds a new flat pre-order list on each access, so callers may change the tree while
    ''' looping over it.
    ''' </summary>
    Private ReadOnly Property AllNodes() As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
        Get
            Dim UTNS As New List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
            RecurseNodes(Me.UltraTree1.Nodes, UTNS)
            Return UTNS
        End Get
    End Property
    Private Sub RecurseNodes(ByVal Nodes As Infragistics.Win.UltraWinTree.TreeNodesCollection, _
                             ByRef NodeList As List(Of Infragistics.Win.UltraWinTree.UltraTreeNode))
        For Each UTN As Infragistics.Win.UltraWinTree.UltraTreeNode In Nodes
            NodeList.Add(UTN)
            If UTN.Nodes.Count > 0 Then RecurseNodes(UTN.Nodes, NodeList)
        Next
    End Sub
    ''' <summary>
    ''' Checks the exact runtime type, so a Tag of any subclass of ParameterToolItem would not count
    ''' as a tool.
    ''' </summary>
    Private Function NodeIsTool(ByVal TN As Infragistics.Win.UltraWinTree.UltraTreeNode) As Boolean
        If TN.Tag IsNot Nothing AndAlso TN.Tag.GetType.Equals(GetType(ParameterToolItem)) Then Return True
        Return False
    End Function
#End Region

#Region " Command handlers "
    Private Sub ToolStripDropDownButtonExpandAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButtonExpandAll.Click
        ' Painting is suspended so the tree is drawn once rather than once per expanded node.
        IxriRia.WinApi.SuspendPainting(Me.UltraTree1)
        Me.UltraTree1.ExpandAll()
        IxriRia.WinApi.ResumePainting(Me.UltraTree1)
    End Sub

    Private Sub ToolStripDropDownButtonCollapseAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButtonCollapseAll.Click
        IxriRia.WinApi.SuspendPainting(Me.UltraTree1)
        Me.UltraTree1.CollapseAll()
        IxriRia.WinApi.ResumePainting(Me.UltraTree1)
    End Sub

    Private Sub ToolStripDropDownButtonViewToolTypeFolders_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButtonViewToolTypeFolders.Click
        ' Each view button sets the style and rebuilds the tree, keeping the tool id that is
        ' currently selected.
        m_View = ViewStyle.ToolTypeFolders
        RefreshTree(m_SelectedToolid)
    End Sub

    Private Sub ToolStripDropDownButtonViewTurretsStations_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButtonViewTurretsStations.Click
        m_View = ViewStyle.TurretsStations
        RefreshTree(m_SelectedToolid)
    End Sub

    Private Sub ToolStripDropDownButtonViewStandard_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripDropDownButtonViewStandard.Click
        m_View = ViewStyle.Standard
        RefreshTree(m_SelectedToolid)
    End Sub
#End Region

#Region " Methods "
    ''' <summary>
    ''' Makes a node active by setting ActiveNode, not Selected. If several nodes have the wanted
    ''' text, the last one in pre-order wins. While inSelectTool is set, AfterSelect ignores what it
    ''' fires.
    ''' </summary>
    Private Sub SelectTool()

        inSelectTool = True
        Me.UltraTree1.Focus()
        Dim UTN_found As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
        For Each UTN As Infragistics.Win.UltraWinTree.UltraTreeNode In AllNodes
            If UTN.Text = m_SelectedToolid Then
                Me.UltraTree1.SelectedNodes.Clear()
                UTN.Selected = False ' as will only fire AfterSelect code if changes while in AfterSelect would hang
                UTN.Visible = True
                Me.UltraTree1.ActiveNode = UTN
            End If
        Next
        inSelectTool = False
    End Sub
   
    Private Sub ParameterToolViewer_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Also drops the tech handler reference; the guard means this runs only once.
        If m_ParameterToolItems IsNot Nothing Then
            m_ParameterToolItems.Clear()
            m_ParameterToolItems = Nothing
            m_TechHandler = Nothing
        End If
    End Sub
#End Region

#Region " Event handlers "

    ''' <summary>
    ''' Expanding and collapsing both rewrite the full saved key list, not just the node that
    ''' changed.
    ''' </summary>
    Private Sub UltraTree1_AfterCollapse(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles UltraTree1.AfterCollapse
        SaveNodeExpandedState()
    End Sub
    Private Sub UltraTree1_AfterExpand(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles UltraTree1.AfterExpand
        SaveNodeExpandedState()
    End Sub
    Private Sub UltraTree1_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles UltraTree1.AfterSelect
        If inSelectTool Then
            Return
        End If
        Dim UTN_Selected As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing

        ' An exception while reading the selection is swallowed and simply leaves nothing
        ' selected.
        Try
            If Me.UltraTree1.SelectedNodes.Count > 0 Then
                UTN_Selected = Me.UltraTree1.SelectedNodes(0)
            End If
        Catch ex As Exception
        End Try

        ' Only the first selected node counts; group nodes with a string Tag never raise the
        ' event.
        If UTN_Selected IsNot Nothing AndAlso UTN_Selected.Tag IsNot Nothing AndAlso UTN_Selected.Tag.GetType.Equals(GetType(ParameterToolItem)) Then
            Dim PTI As ParameterToolItem = CType(UTN_Selected.Tag, ParameterToolItem)
            RaiseEvent ParameterToolSelect(Me, New ParameterToolItemEventArgs(PTI))
        End If
    End Sub
#End Region

End Class
End Namespace
