' Shows the process items of the current feature as top-level checkable nodes, with their process
' steps as child nodes. It lets the user create, open, save, copy, paste, reorder, drag, edit and
' delete them. Each node's Tag holds the ProcessItem or ProcessStepItem object itself, so most
' operations read the selection, change those objects and then rebuild node Content through
' SetNodeImages. Technology editing goes through one shared TechEditor.Commands instance:
' EditTechnology or AddNewTechnology attaches an OnTechPageExit handler, sets m_InTechEdit and
' raises BeginEditTech, and the matching handler clears the flag, detaches itself, raises
' EndEditTech and disposes m_DTH. InitializeProcessItems has to run before the other members,
' since it creates the editor and the image list and sets m_ProcessItems, which many members read.
Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Collections
Imports LidorSystems.IntegralUI.Lists.Collections
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Collections
Imports ValvaFen
Imports EspritConstants
Imports System.IO
Imports System.Text
Imports System.Collections.Specialized
Imports BRIVORIO.ProcessManager.NodeExtensions
Imports BRIVORIO.KBMDAL.Database.SecurityUtilities

Friend Class ProcessTree
    Inherits TreeView
    ''' <summary>
    ''' Marker value that SetPRCLoadedtech treats like an empty tool value: a tool parameter holding
    ''' it gets no GetToolById expression.
    ''' </summary>
    Public Const STR_NOTOOL As String = "--??????--"

    ''' <summary>
    ''' Created on the first InitializeProcessItems call and shared by every edit and add session;
    ''' DisposeTechpage releases it.
    ''' </summary>
    Private m_TechEditor As TechEditor.Commands
    ''' <summary>
    ''' Built once, on the first initialization. Index 0 holds the Database image and index 1 the
    ''' DataBaseEdit image; SetNodeImages uses them as the stored and changed markers for CYBERIO
    ''' steps.
    ''' </summary>
    Private m_NodeImageList As ImageList

#Region "Initialization"

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        Me.InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.
    End Sub
    ''' <summary>
    ''' Call this only when the tree is finished with editing: the field keeps the disposed
    ''' instance, so a later InitializeProcessItems does not create a new one.
    ''' </summary>
    Public Sub DisposeTechpage()
        If Not m_TechEditor Is Nothing Then
            m_TechEditor.Dispose()
        End If
    End Sub
#End Region
#Region "Exposure"
    ''' <summary>
    ''' BeginEditTech and EndEditTech bracket each tech editor session started by EditTechnology or
    ''' AddNewTechnology. EndEditTech is raised from the OnTechPageExit handlers whether the user
    ''' accepted or cancelled.
    ''' </summary>
    Public Event BeginEditTech(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event EndEditTech(ByVal Sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised by Open only when the file was picked through its dialog and exists, not when a file
    ''' name was passed in.
    ''' </summary>
    Public Event AfterOpenTechFile(ByVal Sender As Object, ByVal e As OpenFileEventArgs)
#End Region
#Region "Members"
    ''' <summary>
    ''' Set while InitializeProcessItems adds nodes, so AddProcessStepItemNode skips its per-node
    ''' SetNodeImages and a single refresh runs at the end.
    ''' </summary>
    Private m_InInitialize As Boolean
    ''' <summary>
    ''' Set while UncheckAllNodes changes check marks, so ProcessTree_AfterCheck ignores the check
    ''' changes made there.
    ''' </summary>
    Private m_InUncheckAll As Boolean
    ''' <summary>
    ''' The process list of the feature being shown. WithEvents lets
    ''' m_ProcessItems_SelectedProcessItemChanged keep the check marks in step with its selected
    ''' process.
    ''' </summary>
    Private WithEvents m_ProcessItems As ProcessItems
    ''' <summary>
    ''' The step whose technology is open in the editor; the edit exit handler writes the result
    ''' into it or restores the snapshot.
    ''' </summary>
    Private m_CurrentProcessStepItemInEdit As ProcessStepItem
    ''' <summary>
    ''' Duplicate of the step's technology, taken before editing and copied back on Cancel.
    ''' </summary>
    Private m_OriginalEditTechnology As Technology
    ''' <summary>
    ''' Blocks a second edit or add from starting while the editor is open. It is set just before
    ''' EditTech and cleared first thing in either exit handler.
    ''' </summary>
    Private m_InTechEdit As Boolean = False
    ''' <summary>
    ''' Handler for the current editor session; the exit handlers dispose it and clear the field.
    ''' </summary>
    Private m_DTH As TechEditor.DefaultTechHandler
    Private m_SelectedFeatures As List(Of FeatureItem)
    Private m_ParentForm As frmPMWindow
    ''' <summary>
    ''' One-shot flag, set when BeforeSelect refuses a selection so that the FocusedNodeChanging
    ''' that follows is cancelled too.
    ''' </summary>
    Dim m_CancelFocus As Boolean = False
#End Region
#Region "Properties"
    ''' <summary>
    ''' Asks the parent form on every read, so the list follows the form's current feature
    ''' selection.
    ''' </summary>
    Public ReadOnly Property SelectedFeatures() As List(Of FeatureItem)
        Get
            Return Me.ParentForm.GetSelectedFeatureItems
        End Get
    End Property
    ''' <summary>
    ''' The owning frmPMWindow is looked up once, on first use, and then cached.
    ''' </summary>
    Public ReadOnly Property ParentForm() As frmPMWindow
        Get
            If m_ParentForm Is Nothing Then
                Dim pf As frmPMWindow = Nothing
                Me.GetParentForm(Me, pf)
                m_ParentForm = pf
            End If
            Return m_ParentForm
        End Get
    End Property
    ''' <summary>
    ''' Walks up the Parent chain until it finds a parent whose exact type is frmPMWindow;
    ''' GetType.Equals does not match subclasses. The found form comes back through the ByRef pf.
    ''' </summary>
    Private Sub GetParentForm(ByRef Ctrl As Control, ByRef pf As frmPMWindow)
        If Ctrl.Parent.GetType.Equals(GetType(frmPMWindow)) Then
            pf = Ctrl.Parent
            Return
        End If
        If Not pf Is Nothing Then Return
        Me.GetParentForm(Ctrl.Parent, pf)
    End Sub
#End Region
#Region "Subs"
    ''' <summary>
    ''' Full refresh: every node is cleared before the tree is rebuilt.
    ''' </summary>
    Friend Sub InitializeProcessItems(ByRef oProcessItems As ProcessItems)
        Me.InitializeProcessItems(oProcessItems, True)
    End Sub
    ''' <summary>
    ''' With FullRefresh False the existing nodes stay. AddProcessNode and AddProcessStepItemNode
    ''' look items up by Id, so only items without a node get one, as needed after AddTechnology.
    ''' </summary>
    Friend Sub InitializeProcessItems(ByRef oProcessItems As ProcessItems, ByVal FullRefresh As Boolean)
        'called to fill tree when the user selects a new feature
        If FullRefresh Then
            Me.Nodes.Clear()
        End If

        If m_NodeImageList Is Nothing Then
            m_NodeImageList = New ImageList
            m_NodeImageList.Images.Add(Commands.AddInApp.TechImages.Database)
            m_NodeImageList.Images.Add(Commands.AddInApp.TechImages.DataBaseEdit)
        End If
        If m_TechEditor Is Nothing Then m_TechEditor = New TechEditor.Commands()
        m_ProcessItems = oProcessItems
        ' Update is suspended only when not already initializing, and is resumed once after the
        ' loop.
        If Not m_InInitialize Then
            Me.SuspendUpdate()
        End If
        m_InInitialize = True
        If oProcessItems Is Nothing Then Exit Sub
        Dim PI As ProcessItem
        Dim nd As TreeNode
        ' Each process node is created or reused and its steps are added beneath it; the returned
        ' node is not needed here.
        For Each PI In oProcessItems
            nd = Me.AddProcessNode(PI)
        Next
        m_InInitialize = False
        Me.ResumeUpdate()
        ' One image refresh for all nodes, because the per-step refreshes were skipped while
        ' m_InInitialize was set.
        Me.SetNodeImages()
    End Sub
    ''' <summary>
    ''' Needs insert, update and delete permission on the process knowledge base; the first check
    ''' that fails ends the save. When a process or one of its steps is selected, the whole process
    ''' is saved first and then its steps.
    ''' </summary>
    Friend Sub SaveToCYBERIO()
        ' First make sure the user has permission to do this step.
        Dim check As Boolean = True

        ' Check to make sure user has database insert permission
        check = CheckPermission(DBApplication.ProcessKBManager, DBOperation.Insert, True)
        If Not check Then Exit Sub

        ' Check to make sure user has database update permission
        check = CheckPermission(DBApplication.ProcessKBManager, DBOperation.Update, True)
        If Not check Then Exit Sub

        ' Check to make sure user has database delete permission
        check = CheckPermission(DBApplication.ProcessKBManager, DBOperation.Delete, True)
        If Not check Then Exit Sub

        ' Collects error messages so that one failing save does not stop the others.
        Dim sb As New StringBuilder

        Dim PI As ProcessItem = Me.GetSelectedProcessItem
        If Not PI Is Nothing Then
            Try
                PI.SaveToCYBERIO()
            Catch ex As Exception
                sb.AppendLine(ex.Message)
            End Try
            ' Steps are saved only when the process save left the process clean. Each step is
            ' first given the process's Id and the process as its Parent, so it is stored under
            ' that process.
            If Not PI.Dirty Then
                For Each psi As ProcessStepItem In PI.ProcessStepItems
                    psi.CYBERIOProcessStep.ProcessId = PI.Id
                    Try
                        psi.Parent = PI
                        psi.SaveToCYBERIO()
                    Catch ex As Exception
                        sb.AppendLine(ex.Message)
                    End Try
                Next
            End If
            ' Refreshes the stored and changed markers. This branch returns here, before the error
            ' report further down.
            Me.SetNodeImages()
            Exit Sub
        End If
        Dim psiSel As ProcessStepItem = Me.GetSelectedProcessStepItem
        If Not psiSel Is Nothing Then
            Try
                psiSel.SaveToCYBERIO()
                Me.SetNodeImages()
            Catch ex As Exception
                sb.AppendLine(ex.Message)
            End Try
        End If
        ' Collected messages go to the output window in full, and a short error box points the
        ' user there.
        If sb.ToString <> "" Then
            Commands.AddInApp.espApplication.OutputWindow.Text(sb.ToString)
            Utilities.ShowError(My.Resources.ErrorsWereEncounteredSavingToTheDatabase & vbCrLf & My.Resources.SeeOutputWindow)
        End If

    End Sub
    ''' <summary>
    ''' Finds the node for PI by Id, or creates a checkable, expanded node whose Content comes from
    ''' GetProcessNodeContent. It then adds the missing step nodes below it.
    ''' </summary>
    Friend Function AddProcessNode(ByRef PI As ProcessItem) As TreeNode
        Dim pNode As TreeNode = Me.NodeExists(PI)
        If pNode Is Nothing Then
            pNode = New TreeNode
            pNode.CheckBoxVisible = True
            pNode.Checked = False
            pNode.Tag = PI
            pNode.ImageList = Me.ImageList1
            pNode.Content = Me.GetProcessNodeContent(PI)
            Me.Nodes.Add(pNode)
            pNode.EnsureVisible()
            pNode.Expand()
        End If
        ' When PI is its collection's selected process, only its node stays checked, like a radio
        ' choice among the process nodes.
        If Not Me.m_ProcessItems.SelectedProcessItem Is Nothing _
            AndAlso PI.Equals(Me.m_ProcessItems.SelectedProcessItem) Then
            Dim nd As TreeNode
            For Each nd In Me.Nodes
                nd.Checked = False
            Next
            pNode.Checked = True
            Me.m_ProcessItems.SelectedProcessItem = PI
        End If
        Dim psi As ProcessStepItem
        For Each psi In PI.ProcessStepItems
            Me.AddProcessStepItemNode(pNode, psi)
        Next
        Return pNode
    End Function
    ''' <summary>
    ''' A step node has no checkbox and shows the image for its technology type. NodeExists matches
    ''' by step Id across all process nodes, so a step already shown under any process is returned
    ''' as it is rather than added again.
    ''' </summary>
    Friend Function AddProcessStepItemNode(ByRef Parent As TreeNode, ByRef PSI As ProcessStepItem) As TreeNode
        Dim vnode As TreeNode = Me.NodeExists(PSI)
        If vnode Is Nothing Then
            vnode = New TreeNode
            vnode.CheckBoxVisible = False
            vnode.Text = PSI.Name
            vnode.Tag = PSI
            vnode.Image = Commands.AddInApp.TechImages.GetImage(PSI.Technology.TechnologyType)
            vnode.SelectedImage = vnode.Image
            vnode.SelectedImage = vnode.Image
            Parent.Nodes.Add(vnode)
            ' During initialization the refresh is left to InitializeProcessItems.
            If Not m_InInitialize Then
                Me.SetNodeImages()
            End If
            vnode.EnsureVisible()
            vnode.Expand()
            Parent.Expand()
        End If

        Return vnode
    End Function
    ''' <summary>
    ''' Looks only at top-level nodes and compares Ids, so a different ProcessItem object with the
    ''' same Id still matches.
    ''' </summary>
    Private Function NodeExists(ByVal PI As ProcessItem) As TreeNode
        Dim rnode As TreeNode
        Dim node As TreeNode
        rnode = Nothing
        For Each node In Me.Nodes
            Dim pTemp As ProcessItem
            pTemp = node.Tag
            ' Every top-level Tag is read as a ProcessItem.
            If pTemp.Id.Equals(PI.Id) Then
                rnode = node
                Exit For
            End If
        Next
        Return rnode
    End Function
    ''' <summary>
    ''' Searches only the second level, the steps under process nodes, and returns on the first Id
    ''' match.
    ''' </summary>
    Private Function NodeExists(ByVal PSI As ProcessStepItem) As TreeNode
        Dim rnode As TreeNode
        Dim node As TreeNode
        rnode = Nothing
        For Each node In Me.Nodes
            Dim cNode As TreeNode
            For Each cNode In node.Nodes
                Dim pTemp As ProcessStepItem
                pTemp = cNode.Tag
                If pTemp.Id.Equals(PSI.Id) Then
                    rnode = cNode
                    Return rnode
                End If
            Next
        Next
        Return rnode
    End Function
    ''' <summary>
    ''' Rebuilds the process's step list in the current child order of its node. Example: after the
    ''' last of steps A, B, C moves up, the node order is A, C, B and the list becomes A, C, B.
    ''' Priority values are not changed here.
    ''' </summary>
    Private Sub UpdateProcessStepItemsFromTree(ByVal ProcessNode As TreeNode)
        Dim PI As ProcessItem = ProcessNode.Tag
        Dim CurSteps As New List(Of ProcessStepItem)

        Dim PSI As ProcessStepItem
        Dim xnode As TreeNode
        For Each xnode In ProcessNode.Nodes
            PSI = xnode.Tag
            CurSteps.Add(PSI)
        Next

        ' The process and each of its steps are marked dirty, so the new order is stored on the
        ' next save.
        PI.ProcessStepItems.Clear()
        PI.Dirty = True
        For Each PSI In CurSteps
            PI.ProcessStepItems.Add(PSI)
            PSI.Dirty = True
        Next
        Me.SetNodeImages()
    End Sub
    ''' <summary>
    ''' Moves the focused step one place up among its siblings, then brings its process's list into
    ''' line with the tree.
    ''' </summary>
    Friend Sub MoveUp()
        Dim SN As TreeNode = Me.GetSelectedProcessStepNode
        If Not SN Is Nothing Then
            SN.Move(TreeNodeMoveDirection.Up)
            Me.UpdateProcessStepItemsFromTree(SN.Parent)
        End If

    End Sub
    Friend Sub MoveDown()
        Dim SN As TreeNode = Me.GetSelectedProcessStepNode
        If Not SN Is Nothing Then
            SN.Move(TreeNodeMoveDirection.Down)
            Me.UpdateProcessStepItemsFromTree(SN.Parent)
        End If
    End Sub
    ''' <summary>
    ''' True only for a focused step that is not first among its siblings; index 0 gives False.
    ''' </summary>
    Friend Function CanMoveUp() As Boolean
        Dim SN As TreeNode = Me.GetSelectedProcessStepNode
        If Not SN Is Nothing Then
            If SN.Index > 0 Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' Example: with three steps, indexes 0 and 1 can move down and index 2 cannot.
    ''' </summary>
    Friend Function CanMoveDown() As Boolean
        Dim SN As TreeNode = Me.GetSelectedProcessStepNode
        If Not SN Is Nothing Then
            If SN.Index < SN.Parent.Nodes.Count - 1 Then Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A CYBERIO process is shared when the knowledge base says so. Otherwise it counts as shared when
    ''' its Id appears in more than one feature of the browser; the count includes this process, so
    ''' more than 1 means another feature holds it.
    ''' </summary>
    Friend Function GetProcessImage(ByRef PI As ProcessItem) As Image
        Dim Img As Image = Nothing
        If PI.FromCYBERIO Then
            If PI.CYBERIOProcess.IsShared Then
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    Img = Commands.AddInApp.TechImages.ProcessExactMatchShared
                Else
                    Img = Commands.AddInApp.TechImages.ProcessShared
                End If
            Else
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    Img = Commands.AddInApp.TechImages.ProcessExactMatch
                Else
                    Img = Commands.AddInApp.TechImages.Process
                End If
            End If
        Else
            'Ok is it shared to a feature in this PRC Browser
            'For this doc?
            Dim FIs As FeaturesItems = Me.m_ProcessItems.Parent.Parent
            Dim Cnt As Integer = 0
            For Each Fi As FeatureItem In FIs
                For Each PI3 As ProcessItem In Fi.ProcessItems
                    If PI3.Id = PI.Id Then Cnt += 1
                Next
            Next
            If Cnt > 1 Then
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    Img = Commands.AddInApp.TechImages.ProcessExactMatchShared
                Else
                    Img = Commands.AddInApp.TechImages.ProcessShared
                End If
            Else
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    Img = Commands.AddInApp.TechImages.ProcessExactMatch
                Else
                    Img = Commands.AddInApp.TechImages.Process
                End If
            End If
        End If
        Return Img
    End Function
    ''' <summary>
    ''' Indexes refer to ImageList1: 2 is a process, 3 an exact match, 4 a shared exact match, 5
    ''' shared. CYBERIO processes add 0 for stored or 1 for changed.
    ''' </summary>
    Private Function GetProcessNodeContent(ByRef PI As ProcessItem) As String
        Dim imgNums As New List(Of Integer)
        If PI.FromCYBERIO Then
            If PI.CYBERIOProcess.IsShared Then
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    imgNums.Add(4)
                Else
                    imgNums.Add(5)
                End If
            Else
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    imgNums.Add(3)
                Else
                    imgNums.Add(2)
                End If
            End If
        Else
            'Ok is it shared to a feature in this PRC Browser
            'For this doc?
            Dim FIs As FeaturesItems = Me.m_ProcessItems.Parent.Parent
            Dim Cnt As Integer = 0
            For Each Fi As FeatureItem In FIs
                For Each PI3 As ProcessItem In Fi.ProcessItems
                    If PI3.Id = PI.Id Then Cnt += 1
                Next
            Next
            If Cnt > 1 Then
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    imgNums.Add(4)
                Else
                    imgNums.Add(5)
                End If
            Else
                If PI.CYBERIOProcess.FeatureCaseExactMatch Then
                    imgNums.Add(3)
                Else
                    imgNums.Add(2)
                End If
            End If

        End If
        ' Only CYBERIO processes carry the second, stored-or-changed image; a local process shows
        ' just the image for its kind.
        If PI.FromCYBERIO Then
            If PI.Dirty Then
                imgNums.Add(1)
            Else
                imgNums.Add(0)
            End If
        End If
        Dim sb As New System.Text.StringBuilder
        sb.Append("<div>")
        ' For example, a dirty, shared, exact-match CYBERIO process yields images 4 and 1, followed by
        ' its name in green. The name goes through EncodeXml because Content holds markup.
        If PI.CYBERIOProcess.FeatureCaseExactMatch Then
            Dim n As Integer
            For Each n In imgNums
                sb.Append("<img index='" & n.ToString & "'></img>")
            Next
            sb.Append("<font color='Green'>" & PI.Name.EncodeXml & "</font></div>")
        Else
            Dim n As Integer
            For Each n In imgNums
                sb.Append("<img index=""" & n.ToString & """></img>")
            Next
            sb.Append(PI.Name.EncodeXml & "</div>")
        End If

        Return sb.ToString
    End Function
    ''' <summary>
    ''' Non-CYBERIO steps lose their ImageList and keep the Image set when the node was made. CYBERIO steps
    ''' show the stored or changed image before their name.
    ''' </summary>
    Friend Sub SetNodeImages()
        Dim pnode As TreeNode
        Dim PI As ProcessItem
        Dim PSI As ProcessStepItem
        ' Updates are suspended while Content is rebuilt, so the tree repaints once.
        Me.SuspendUpdate()
        For Each pnode In Me.Nodes
            ' Content is regenerated from the item, so a renamed process shows its new name here.
            If Not pnode.Tag Is Nothing Then
                PI = TryCast(pnode.Tag, ProcessItem)
                If Not PI Is Nothing Then
                    pnode.Content = GetProcessNodeContent(PI)
                End If
            End If
            For Each vnode As TreeNode In pnode.Nodes
                PSI = TryCast(vnode.Tag, ProcessStepItem)
                If Not PSI Is Nothing Then
                    vnode.ImageList = Nothing
                    If PSI.FromCYBERIO Then
                        ' The index written into Content refers to m_NodeImageList: 0 for stored
                        ' and 1 for changed.
                        vnode.ImageList = m_NodeImageList
                        If PSI.Dirty Then
                            vnode.Content = "<div><img index=""" & "1" & """></img> " & PSI.Name.EncodeXml & "</div>"
                        Else
                            vnode.Content = "<div><img index=""" & "0" & """></img> " & PSI.Name.EncodeXml & "</div>"
                        End If
                    End If
                End If
            Next

        Next
        Me.ResumeUpdate()
    End Sub
    ''' <summary>
    ''' Unchecks every process node except TN; passing Nothing unchecks them all. Only top-level
    ''' nodes are visited, since only they have checkboxes.
    ''' </summary>
    Private Sub UncheckAllNodes(ByVal TN As TreeNode)
        m_InUncheckAll = True
        Dim node As TreeNode
        For Each node In Me.Nodes
            If Not TN Is Nothing Then
                If Not node.Equals(TN) Then
                    node.Checked = False
                End If
            Else
                node.Checked = False
            End If
        Next

        m_InUncheckAll = False
    End Sub
    ''' <summary>
    ''' Every node in depth-first order, each parent before its children. Example: process P1 with
    ''' steps S1 and S2, then process P2, gives P1, S1, S2, P2.
    ''' </summary>
    Private ReadOnly Property AllNodes() As List(Of LidorSystems.IntegralUI.Lists.TreeNode)
        Get
            Dim NodeList As New List(Of LidorSystems.IntegralUI.Lists.TreeNode)
            Me.RecurseNodes(Me.Nodes, NodeList)
            Return NodeList
        End Get
    End Property
    ''' <summary>
    ''' NodeList is filled in place, and the recursion goes only as deep as the nodes have children.
    ''' </summary>
    Private Sub RecurseNodes(ByVal Nodes As Lists.Collections.TreeNodeCollection, _
            ByRef NodeList As List(Of LidorSystems.IntegralUI.Lists.TreeNode))
        Dim vnode As LidorSystems.IntegralUI.Lists.TreeNode
        For Each vnode In Nodes
            NodeList.Add(vnode)
            If vnode.Nodes.Count > 0 Then
                Me.RecurseNodes(vnode.Nodes, NodeList)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Checking a process node makes it the selected process of its collection and unchecks the
    ''' others. Unchecking it clears the selection and every check, so no process is left selected.
    ''' </summary>
    Private Sub ProcessTree_AfterCheck(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs)
        If m_InUncheckAll Then Exit Sub
        Dim clickedNode As TreeNode = DirectCast(e.Object, TreeNode)
        Dim PI As ProcessItem = clickedNode.Tag
        Dim PIS As ProcessItems = PI.Parent
        If clickedNode.Checked Then
            PIS.SelectedProcessItem = PI
            Me.UncheckAllNodes(clickedNode)
        Else
            PIS.SelectedProcessItem = Nothing
            Me.UncheckAllNodes(Nothing)
        End If
    End Sub
    ''' <summary>
    ''' Saving to a .prc file needs at least one selected step.
    ''' </summary>
    Friend Function CanSave() As Boolean
        Return Me.GetSelectedProcessStepitems.Count > 0
    End Function
    Friend Function CanCopy() As Boolean
        Return Me.SelectedNodes.Count > 0
    End Function
    ''' <summary>
    ''' Uses an exact type match on Tag, so only step nodes are collected, in SelectedNodes order.
    ''' </summary>
    Private Function GetSelectedProcessStepitems() As List(Of ProcessStepItem)
        Dim rslt As New List(Of ProcessStepItem)
        Dim TN As TreeNode
        For Each TN In Me.SelectedNodes
            If TN.Tag.GetType.Equals(GetType(ProcessStepItem)) Then
                rslt.Add(TN.Tag)
            End If
        Next
        Return rslt
    End Function
    ''' <summary>
    ''' Returns the files in the clipboard file-drop list that exist and have a .prc extension in
    ''' any letter case; both X.prc and X.PRC are accepted. Without a file list the result is empty.
    ''' </summary>
    Private Function GetCliboardProcessFiles() As List(Of String)
        Dim rslt As New List(Of String)
        Dim fl As StringCollection = Clipboard.GetFileDropList
        Dim Fname As String
        If Not fl Is Nothing Then
            For Each Fname In fl
                If File.Exists(Fname) Then
                    Dim ext As String = LCase(Path.GetExtension(Fname))
                    If ext = ".prc" Then
                        rslt.Add(Fname)
                    End If
                End If
            Next
        End If
        Return rslt
    End Function
    ''' <summary>
    ''' Extends the selection within one level. When nothing is selected, or the first selected node
    ''' is a process, every process node is selected; otherwise every sibling of the first selected
    ''' step is. This keeps to the BeforeSelect rule against mixing levels.
    ''' </summary>
    Friend Sub SelectAll()
        If Me.SelectedNodes.Count = 0 Then
            Dim tn As TreeNode
            For Each tn In Me.Nodes
                tn.Selected = True
            Next
        Else
            Dim pTN As TreeNode = Me.SelectedNodes(0)
            If pTN.Parent Is Nothing Then
                Dim tn As TreeNode
                For Each tn In Me.Nodes
                    tn.Selected = True
                Next
            Else
                Dim tn As TreeNode
                For Each tn In pTN.Parent.Nodes
                    tn.Selected = True
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Pasting is possible when the clipboard holds a process-manager clipboard object or at least
    ''' one .prc file.
    ''' </summary>
    Friend Function CanPaste() As Boolean
        Dim iData As IDataObject = Clipboard.GetDataObject
        Dim direct As DataObject = TryCast(iData, DataObject)
        If Not direct Is Nothing AndAlso direct.GetDataPresent(GetType(PMClipboardDataObject)) Then
            Return True
        End If
        Dim fl As List(Of String) = GetCliboardProcessFiles()
        If fl.Count > 0 Then Return True
        Return False
    End Function
    ''' <summary>
    ''' Selected processes go onto the clipboard as a PMClipboardDataObject. Only when no process is
    ''' selected, the selected steps' duplicated technologies are written to a new .prc file, which
    ''' is placed on the clipboard as a file drop for Paste to read. Clipboard errors are ignored.
    ''' </summary>
    Friend Sub CopyToClipboard()
        If Me.SelectedNodes.Count = 0 Then Exit Sub
        Try
            Clipboard.Clear()
        Catch ex As Exception
        End Try
        Dim pis As List(Of ProcessItem) = Me.GetSelectedProcessItems
        If pis.Count > 0 Then
            Dim cbd As New PMClipboardDataObject(pis)
            Dim dos As New DataObject
            dos.SetData(cbd)
            Try
                ' The second argument, True, keeps the data on the clipboard after the application
                ' exits.
                Clipboard.SetDataObject(dos, True)
            Catch ex As Exception
            End Try
        Else
            Dim psis As List(Of ProcessStepItem) = Me.GetSelectedProcessStepitems
            If psis.Count > 0 Then
                Dim fc As New StringCollection
                Dim newTechs As New List(Of Technology)
                For Each psi As ProcessStepItem In psis
                    ' Duplicates are saved, so the file holds copies rather than the live step
                    ' technologies.
                    newTechs.Add(psi.Technology.Duplicate)
                Next
                If newTechs.Count > 0 Then
                    Dim CFile As String = GetUniqueCopyFileName("prc")
                    Dim TU As New TechnologyUtilityClass
                    TU.SaveProcess(newTechs.ToArray, CFile)
                    fc.Add(CFile)
                    TU = Nothing
                    Dim dos As New DataObject
                    dos.SetFileDropList(fc)
                    Try
                        Clipboard.SetDataObject(dos, True)
                    Catch ex As Exception
                    End Try
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Each clipboard process is rebuilt as a template ProcessItem with a temporary Id and handed
    ''' to NewProcess, which gives every selected feature its own copy. Without such data, each .prc
    ''' file on the clipboard is opened as a new process.
    ''' </summary>
    Friend Sub Paste()
        Dim Data As IDataObject = Clipboard.GetDataObject
        Dim Direct As DataObject = TryCast(Data, DataObject)
        If Not Direct Is Nothing AndAlso Direct.GetDataPresent(GetType(PMClipboardDataObject)) Then
            'Copy stuff to Processitems
            Dim ClipData As PMClipboardDataObject = Direct.GetData(GetType(PMClipboardDataObject))
            If Not ClipData Is Nothing Then
                For Each cbPI As cbProcessitem In ClipData.cbProcessItems
                    ' TempGuid ties the template's steps to the template process; NewProcess later
                    ' issues new Ids for the real copies.
                    Dim TempGuid As Guid = Guid.NewGuid
                    Dim PI As New ProcessItem(New Collections.PartsFeaturesProcesses.Process(TempGuid, _
                                                                                             cbPI.Name, _
                                                                                             "", _
                                                                                             Commands.AddInApp.espApplication.Document.SystemUnit, _
                                                                                             cbPI.Rule, _
                                                                                             Guid.Empty, _
                                                                                             New List(Of Guid)))
                    ' Starts empty, so a missing or unreadable file still yields a process with no
                    ' steps.
                    Dim TA() As ITechnology = {}
                    If File.Exists(cbPI.PRCFile) Then
                        Dim TU As New TechnologyUtilityClass
                        Try
                            TA = TU.OpenProcess(cbPI.PRCFile)
                        Catch ex As Exception
                        End Try
                    End If
                    ' Steps are numbered in file order, starting at 1.
                    Dim i As Integer = 1
                    If TA.Count > 0 Then
                        For Each T As Technology In TA
                            Dim PSK As New Collections.PartsFeaturesProcesses.ProcessStep(Guid.NewGuid, _
                                T.Caption, TempGuid, i, T.TechnologyType)
                            PSK.SetTechnology(T)
                            Dim PSI As New ProcessStepItem(PSK)
                            i += 1
                            PI.ProcessStepItems.Add(PSI)
                        Next
                    End If
                    Me.NewProcess(PI)
                Next
                ' Files on the clipboard are ignored once process data has been pasted.
                Exit Sub
            End If
        End If
        Dim fl As List(Of String) = GetCliboardProcessFiles()
        Dim Fname As String
        For Each Fname In fl
            ' Each file is opened with the NewProcess resource as its process name, which Open
            ' then makes unique.
            Me.Open(Fname, My.Resources.NewProcess)
        Next
    End Sub
    Friend Overloads Sub Open()
        Me.Open("")
    End Sub
    Friend Overloads Sub Open(ByVal Filename As String)
        Me.Open(Filename, "")
    End Sub
    ''' <summary>
    ''' An empty Filename shows an open dialog in the last folder used, and the file name without
    ''' its extension becomes the process name unless one was given. Cancelling leaves Filename
    ''' empty, so the File.Exists check ends the call. The name is made unique before the file is
    ''' read.
    ''' </summary>
    Friend Overloads Sub Open(ByVal Filename As String, ByVal ProcessName As String)
        Dim AskSettings As Boolean = False
        If Filename = "" OrElse Filename = String.Empty Then 'ask for file
            AskSettings = True
            Dim initFolder As String = Commands.AddInApp.Settings.OpenProcessFolder
            Dim ofd As New OpenFileDialog
            With ofd
                If Directory.Exists(initFolder) Then
                    .InitialDirectory = initFolder
                End If
                .Filter = My.Resources.PRCSaveDlgFilter & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.PRCOpenDlgTitle
                .AddExtension = True
            End With
            If ofd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Filename = ofd.FileName
                initFolder = Path.GetDirectoryName(Filename)
            End If
            ofd.Dispose()
            If ProcessName = "" Then
                ProcessName = Path.GetFileNameWithoutExtension(Filename)
            End If
        End If
        ' Example: Drill.prc picked in the dialog with no name given yields Drill, or Drill(1)
        ' when a selected feature already has a process named Drill.
        If ProcessName = "" Then ProcessName = My.Resources.NewProcess
        ProcessName = GetUniqueProcessName(ProcessName)
        If Not File.Exists(Filename) Then Exit Sub
        ' Remembers the folder for the next open dialog.
        Commands.AddInApp.Settings.OpenProcessFolder = Path.GetDirectoryName(Filename)
        Dim TU As New TechnologyUtilityClass
        Dim ProcessTechs() As ValvaFen.ITechnology = Nothing
        Try
            ' A file that can't be read leaves ProcessTechs as Nothing, and nothing is added.
            ProcessTechs = TU.OpenProcess(Filename)
        Catch ex As Exception
        End Try

        If Not ProcessTechs Is Nothing Then
            ' FromFile True makes AddTechnology turn imported parameters into expressions and mark
            ' the new steps as coming from a file.
            Me.AddTechnology(DirectCast(ProcessTechs, ValvaFen.ITechnology()), ProcessName, True)
        End If
        If AskSettings Then
            RaiseEvent AfterOpenTechFile(Me, New OpenFileEventArgs(Filename))
        End If
    End Sub
    Friend Overloads Sub Save()
        Me.Save("")
    End Sub
    ''' <summary>
    ''' Writes the selected steps' technologies to one .prc file. Nothing happens without selected
    ''' steps, and a cancelled dialog leaves Filename empty, so nothing is written.
    ''' </summary>
    Friend Overloads Sub Save(ByVal Filename As String)
        Dim psis As List(Of ProcessStepItem) = Me.GetSelectedProcessStepitems
        If psis.Count = 0 Then Exit Sub
        If Filename = "" OrElse Filename = String.Empty Then 'ask for file

            Dim initFolder As String = Commands.AddInApp.Settings.SaveProcessFolder
            Dim sfd As New SaveFileDialog
            With sfd
                If Directory.Exists(initFolder) Then
                    .InitialDirectory = initFolder
                End If
                .Filter = My.Resources.PRCSaveDlgFilter & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.PRCSaveDlgTitle
                .AddExtension = True
            End With
            If sfd.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
                Filename = sfd.FileName
                initFolder = Path.GetDirectoryName(Filename)
            End If
            sfd.Dispose()
        End If
        If Filename <> "" Then
            Commands.AddInApp.Settings.SaveProcessFolder = Path.GetDirectoryName(Filename)
            For Each psi As ProcessStepItem In psis
                'reprocess the tech in case it's from an older library
                With psi
                    Dim dth As TechEditor.DefaultTechHandler = New TechEditor.DefaultTechHandler(.Technology, True)
                    dth.espDocument = Commands.AddInApp.espApplication.Document
                    dth.ProcessManagerEdit = True
                    ' Steps whose rules haven't been processed get their defaults and expressions
                    ' evaluated first. A missing file is reported in the output window with a note
                    ' about obsolete technology, other errors are ignored, and the expressions are
                    ' processed either way.
                    If .RulesProcessed = False Then
                        Try
                            dth.ProcessManagerEdit = True
                            dth.SetDefaults(False, False, True)
                        Catch fe As FileNotFoundException
                            Commands.AddInApp.espApplication.OutputWindow.Text(fe.Message + vbCrLf + vbCrLf + My.Resources.CauseObsoleteTechnology)
                        Catch ex As Exception
                        End Try

                        dth.ProcessManager_ProcessTechExpressions(True, Commands.AddInApp.espApplication)
                    End If
                    dth.Dispose()
                    dth = Nothing
                End With
            Next
            ' Technologies go into the file in the order of the selected step nodes.
            Dim psArr(psis.Count - 1) As Technology
            For i As Integer = 0 To psis.Count - 1
                psArr(i) = psis.Item(i).Technology
            Next
            Dim tu As New TechnologyUtilityClass
            Try
                tu.SaveProcess(psArr, Filename)
            Catch ex As Exception
                ' A failed save is reported, and the references below are still cleared.
                Utilities.ShowError(My.Resources.Error_SaveFile & vbCrLf & vbCrLf & ex.Message)
            End Try
            For i As Integer = 0 To psArr.Length - 1
                psArr(i) = Nothing
            Next
            tu = Nothing
        End If
    End Sub

    ''' <summary>
    ''' True whenever the focused node is a process or a step, the two cases EditSelected handles.
    ''' </summary>
    Friend Function CanEdit() As Boolean
        Dim psi As ProcessStepItem = Me.GetSelectedProcessStepItem
        If Not psi Is Nothing Then
            Return True
        End If
        Dim pi As ProcessItem = Me.GetSelectedProcessItem
        If Not pi Is Nothing Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' A focused step opens its technology in the tech editor. Otherwise the focused process opens
    ''' in the add/edit dialog, and OK marks it dirty and refreshes its node.
    ''' </summary>
    Friend Sub EditSelected()
        Dim psi As ProcessStepItem = Me.GetSelectedProcessStepItem
        If Not psi Is Nothing Then
            EditTechnology(psi)
            Exit Sub
        End If
        Dim pi As ProcessItem = Me.GetSelectedProcessItem
        If Not pi Is Nothing Then
            Dim AEPI As New frmAddEditProcessItem(pi, True)
            If AEPI.ShowDialog = Windows.Forms.DialogResult.OK Then
                pi.Dirty = True
                Dim piNode As TreeNode = Me.GetSelectedProcessItemNode()
                If Not piNode Is Nothing Then
                    ' SetNodeImages then also rebuilds the node's Content from pi.Name.
                    piNode.Text = pi.Name
                    Me.SetNodeImages()
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Starts a tech editing session for PSI; the result arrives through OnTechPageExit and is
    ''' handled by m_TechEditor_EditTechnology_OnTechPageExit. Nothing happens while another session
    ''' is running or when PSI is Nothing.
    ''' </summary>
    Friend Sub EditTechnology(ByVal PSI As ProcessStepItem)
        If m_InTechEdit Then Exit Sub
        If PSI Is Nothing Then Exit Sub
        m_CurrentProcessStepItemInEdit = PSI
        ' The handler is attached for each session and removed in the exit handler, so only the
        ' handler for the current kind of session runs.
        AddHandler m_TechEditor.OnTechPageExit, AddressOf m_TechEditor_EditTechnology_OnTechPageExit
        ' A duplicate, so changes made to PSI.Technology during the session can be undone on
        ' Cancel.
        m_OriginalEditTechnology = DirectCast(PSI.Technology.Duplicate(), Technology)
        m_DTH = New TechEditor.DefaultTechHandler(PSI.Technology, True)
        m_DTH.espDocument = Commands.AddInApp.espApplication.Document
        m_DTH.ProcessManagerEdit = True
        ' Unprocessed steps get their defaults first, except steps loaded from a file, whose
        ' parameters SetPRCLoadedtech already turned into expressions; expressions are processed
        ' for both.
        If PSI.RulesProcessed = False Then
            If PSI.TechFromFile = False Then
                Try
                    m_DTH.SetDefaults(False, False, True)
                Catch fe As FileNotFoundException
                    Commands.AddInApp.espApplication.OutputWindow.Text(fe.Message + vbCrLf + vbCrLf + My.Resources.CauseObsoleteTechnology)
                Catch ex As Exception
                End Try
            End If
            m_DTH.ProcessManager_ProcessTechExpressions(True, Commands.AddInApp.espApplication)
        End If
        ' Set just before the editor opens, so a second request during the session returns at the
        ' top.
        m_InTechEdit = True
        RaiseEvent BeginEditTech(Me, New EventArgs)
        m_TechEditor.EditTech(Commands.AddInApp.espApplication, m_DTH, PSI.Technology, _
                                espTechEditType.espTechEditTypeNormal, True, -1)
    End Sub
    ''' <summary>
    ''' Ends an edit session. Cancel copies the snapshot back into the step's own technology. Any
    ''' other exit code takes a duplicate of the editor's technology, marks the step's rules as
    ''' processed, and marks the step and its process dirty so they get saved.
    ''' </summary>
    Private Sub m_TechEditor_EditTechnology_OnTechPageExit(ByVal Sender As Object, ByVal e As System.EventArgs)
        m_InTechEdit = False
        Dim args As BRIVORIO.TechEditor.TechPageExitEventArgs = DirectCast(e, BRIVORIO.TechEditor.TechPageExitEventArgs)
        If args.ExitCode = BRIVORIO.TechEditor.TechPageExitEventArgs.DlgExitCode.Cancel Then
            m_OriginalEditTechnology.CopyTo(m_CurrentProcessStepItemInEdit.Technology, False)
        Else
            m_CurrentProcessStepItemInEdit.RulesProcessed = True
            m_CurrentProcessStepItemInEdit.Dirty = True
            m_CurrentProcessStepItemInEdit.Parent.Dirty = True
            m_CurrentProcessStepItemInEdit.Technology = DirectCast(m_TechEditor.TechHandler.EditTechnology.Duplicate, ValvaFen.Technology)
            SetNodeImages()
        End If
        ' Detached here, so the next session attaches it afresh without the handler running twice.
        RemoveHandler m_TechEditor.OnTechPageExit, AddressOf m_TechEditor_EditTechnology_OnTechPageExit
        RaiseEvent EndEditTech(Me, New EventArgs)
        If Not m_DTH Is Nothing Then
            m_DTH.Dispose()
            m_DTH = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Creates a blank technology of type Techtype for the first selected feature and opens it in
    ''' the editor; on OK the exit handler adds it to the selected features. Nothing happens for
    ''' Techtype 0, with no selected feature, or while a session is running.
    ''' </summary>
    Friend Sub AddNewTechnology(ByVal Techtype As Integer)
        If m_InTechEdit Then Exit Sub
        Dim fea As Esprit.GraphicObject = Nothing
        If Me.SelectedFeatures.Count > 0 Then
            fea = Me.SelectedFeatures(0).EspFeature
            If Techtype <> 0 Then
                Dim ts As Technology
                Dim tu As New TechnologyUtilityClass
                ' The technology is created in the document's system unit.
                ts = DirectCast(tu.CreateTechnology(Techtype, Commands.AddInApp.espApplication.Document.SystemUnit), ValvaFen.Technology)
                ts.Feature = fea
                tu = Nothing
                AddHandler m_TechEditor.OnTechPageExit, AddressOf m_TechEditor_AddTechnology_OnTechPageExit
                m_InTechEdit = True
                RaiseEvent BeginEditTech(Me, New EventArgs)
                m_DTH = New TechEditor.DefaultTechHandler(ts, True)
                m_DTH.ProcessManagerEdit = True
                m_TechEditor.EditTech(Commands.AddInApp.espApplication, m_DTH, ts, espTechEditType.espTechEditTypeNormal, False, -1)
            End If
        End If

    End Sub
    Friend Sub NewProcess()
        Me.NewProcess(Nothing)
    End Sub

    ''' <summary>
    ''' A Nothing template asks for the details in a dialog and stops on anything but OK. Every
    ''' selected feature gets its own process with a new Id, an exact feature-case match and its
    ''' own copies of the template's steps.
    ''' </summary>
    Friend Sub NewProcess(ByVal TemplateProcess As ProcessItem)
        Dim ShowDialog As Boolean = False
        If TemplateProcess Is Nothing Then
            ShowDialog = True
            TemplateProcess = New ProcessItem(New Collections.PartsFeaturesProcesses.Process(Guid.NewGuid, My.Resources.NewProcess, "", Commands.AddInApp.espApplication.Document.SystemUnit, "", Guid.Empty, New List(Of Guid)))
        End If
        ' The name is made unique against the processes of the selected features, and every copy
        ' below uses it.
        TemplateProcess.Name = Me.GetUniqueProcessName(TemplateProcess.Name)
        If ShowDialog Then
            Dim res As DialogResult = DialogResult.Cancel
            Dim AEPI As New frmAddEditProcessItem(TemplateProcess, False)
            res = AEPI.ShowDialog(ParentForm)
            AEPI.Dispose()
            AEPI = Nothing
            If res <> Windows.Forms.DialogResult.OK Then Exit Sub
        End If
        For Each fi As FeatureItem In Me.ParentForm.GetSelectedFeatureItems
            Dim PG As Guid = Guid.NewGuid
            ' Each copy belongs to the feature's CYBERIO feature type Id.
            Dim PI As New ProcessItem(New Collections.PartsFeaturesProcesses.Process(PG, TemplateProcess.Name, "", Commands.AddInApp.espApplication.Document.SystemUnit, "", _
                                                                                     fi.CYBERIOFeatureType.Id, New List(Of Guid)))
            PI.CYBERIOProcess.FeatureCaseExactMatch = True
            For Each tpsi As ProcessStepItem In TemplateProcess.ProcessStepItems
                Dim psi As ProcessStepItem = CopyStep(tpsi.CYBERIOProcessStep, PG)
                psi.Parent = PI
                PI.ProcessStepItems.Add(psi)
            Next
            PI.Parent = fi.ProcessItems
            fi.ProcessItems.Add(PI)
            fi.ProcessItems.SelectedProcessItem = PI
            ' Only the feature shown in this tree gets a node now; the other features' copies
            ' exist only in their collections.
            If fi.Equals(Me.ParentForm.GetCurrentSelectedFeatureItem) Then
                Me.AddProcessNode(PI)
            End If
        Next
    End Sub
    ''' <summary>
    ''' Appends (1), (2) and so on to BaseName until ProcessNameExists finds no match. Example: with
    ''' Drill and Drill(1) taken, Drill gives Drill(2). After 10000 attempts the plain NewProcess
    ''' resource is returned without a check.
    ''' </summary>
    Private Function GetUniqueProcessName(ByVal BaseName As String) As String
        If BaseName = "" Then BaseName = My.Resources.NewProcess
        Dim x As Integer = 0
        Dim NewName As String = BaseName
        While x < 10000
            'loop and add in x until we have a unique name
            If Not Me.ProcessNameExists(NewName) Then Return NewName
            x += 1
            NewName = BaseName & "(" & x.ToString & ")"
        End While
        Return My.Resources.NewProcess
    End Function
    ''' <summary>
    ''' Case-insensitive match over the processes of the selected features only; names in other
    ''' features don't count.
    ''' </summary>
    Private Function ProcessNameExists(ByVal fname As String) As Boolean
        For Each fi As FeatureItem In Me.ParentForm.GetSelectedFeatureItems
            For Each pi As ProcessItem In fi.ProcessItems
                If String.Compare(pi.Name, fname, True) = 0 Then Return True
            Next
        Next
        Return False
    End Function
    Private Sub AddTechnology(ByVal techs() As ITechnology, ByVal Processname As String)
        Me.AddTechnology(techs, Processname, False)
    End Sub

    ''' <summary>
    ''' For each selected feature, the technologies are added to each target process: the selected
    ''' processes, else the process of the focused step, else a new process named Processname. Each
    ''' target is looked up in the feature by Id, then by name ignoring case, and created only when
    ''' both fail. The tree is then updated without being cleared.
    ''' </summary>
    Private Sub AddTechnology(ByVal techs() As ITechnology, ByVal Processname As String, ByVal FromFile As Boolean)
        If Me.SelectedFeatures Is Nothing Then Exit Sub
        If Processname = "" Then Processname = My.Resources.NewProcess
        ' Parameters are converted once, before the feature loop, because the same technology
        ' objects are used for every feature.
        If FromFile Then
            For Each tech As Technology In techs
                Me.SetPRCLoadedtech(tech)
            Next
        End If
        For Each fi As FeatureItem In Me.SelectedFeatures
            ' Read again for each feature, so a placeholder made for one feature is not carried to
            ' the next.
            Dim selProcs As List(Of ProcessItem) = Me.GetSelectedProcessItems(True)
            If selProcs.Count = 0 Then
                ' This placeholder only supplies an Id and a name for the lookup below. Its new Id
                ' matches nothing, so a feature process with the same name is used if one exists;
                ' with Processname Drill, a feature's existing drill process receives the steps.
                Dim pkProc As New Collections.PartsFeaturesProcesses.Process(Guid.NewGuid, Processname, _
                                                                           "", Commands.AddInApp.espApplication.Document.SystemUnit, "")
                Dim PR As New ProcessItem(pkProc)
                PR.Parent = m_ProcessItems
                PR.CYBERIOProcess.FeatureCaseExactMatch = True

                selProcs.Add(PR)
            End If
            For Each PI As ProcessItem In selProcs
                Dim vItem As ProcessItem = Nothing
                For Each fPi As ProcessItem In fi.ProcessItems
                    If fPi.Id.Equals(PI.Id) Then
                        vItem = fPi
                        Exit For
                    End If
                Next
                'if not found in fi.ProcessItem then look by name
                If vItem Is Nothing Then
                    For Each fPi As ProcessItem In fi.ProcessItems
                        If String.Compare(fPi.Name, PI.Name, True) = 0 Then
                            vItem = fPi
                            Exit For
                        End If
                    Next
                End If
                'Last chance, create a new process for this feature
                If vItem Is Nothing Then
                    Dim pkProc As New Collections.PartsFeaturesProcesses.Process(Guid.NewGuid, Processname, _
                                                                               "", Commands.AddInApp.espApplication.Document.SystemUnit, "")
                    vItem = New ProcessItem(pkProc)
                    vItem.Parent = m_ProcessItems
                    vItem.CYBERIOProcess.FeatureCaseExactMatch = True
                End If
                If fi.ProcessItems.Equals(m_ProcessItems) Then
                    m_ProcessItems.Add(vItem)
                    m_ProcessItems.SelectedProcessItem = vItem
                Else
                    fi.ProcessItems.Add(vItem)
                    fi.ProcessItems.SelectedProcessItem = vItem
                End If
                For Each Tech As Technology In techs
                    Me.AddTechToProcess(Tech, vItem, fi.EspFeature, FromFile)
                Next


            Next
        Next
        ' Incremental refresh: existing nodes stay, and only missing process and step nodes are
        ' added.
        Me.InitializeProcessItems(m_ProcessItems, False)
    End Sub
    Private Overloads Sub AddTechToProcess(ByRef Tech As ValvaFen.Technology, ByRef Pitem As ProcessItem, ByRef Fea As Esprit.GraphicObject)
        Me.AddTechToProcess(Tech, Pitem, Fea, False)
    End Sub

    ''' <summary>
    ''' Adds Tech as the last step of Pitem, tied to Fea. Example: in a process with two steps it
    ''' gets priority 3. The step is named after the caption, or after the technology's name when
    ''' the caption is empty. RulesProcessed False makes the next edit or save process defaults and
    ''' expressions first.
    ''' </summary>
    Private Overloads Sub AddTechToProcess(ByRef Tech As ValvaFen.Technology, ByRef Pitem As ProcessItem, ByRef Fea As Esprit.GraphicObject, ByVal Fromfile As Boolean)
        Dim x As String = Tech.Caption
        Tech.Feature = Fea
        Dim svar As String = ""
        If Tech.Caption <> "" Then
            svar = Tech.Caption
        Else
            svar = Tech.Name
        End If
        Dim kPSK As New Collections.PartsFeaturesProcesses.ProcessStep(Guid.NewGuid, svar, Pitem.Id, (Pitem.ProcessStepItems.Count + 1), Tech.TechnologyType)
        Dim psItem As New ProcessStepItem(kPSK)
        psItem.TechFromFile = Fromfile
        psItem.CYBERIOProcessStep.SetTechnology(Tech)
        psItem.Parent = Pitem
        psItem.RulesProcessed = False

        Tech.Feature = Fea
        Pitem.ProcessStepItems.Add(psItem)
        Pitem.Dirty = True
    End Sub
    ''' <summary>
    ''' Turns every imported parameter into an expression parameter, and builds an expression from
    ''' the value for each one that has none. Errors in the general case are ignored parameter by
    ''' parameter.
    ''' </summary>
    Private Sub SetPRCLoadedtech(ByRef tech As Technology)
        Dim TechProcessor As New TechnologyUtilities.TechnologyProcessor
        For Each P As Parameter In tech
            If P.Source = espTechItemSourceType.espTechItemSourceTypeImported Then
                P.Source = espTechItemSourceType.espTechItemSourceTypeExpression
                If P.Expression = "" Then
                    Select Case P.ClCode
                        ' For these codes, a non-empty value other than STR_NOTOOL becomes a
                        ' GetToolById call on that value, set as both the expression and the
                        ' value.
                        Case 498, 711, 1707
                            If P.Value <> "" And P.Value <> STR_NOTOOL Then
                                P.Expression = "GetToolById(""" & P.Value & """)"
                                P.Value = "GetToolById(""" & P.Value & """)"
                                TechProcessor.SetColors(P)
                            End If
                        ' Builds a string expression: quotes are doubled and each line break
                        ' becomes a concatenated vbCrLf. Example: a"b, a line break, then c
                        ' becomes "a""b" & vbCrLf & "c".
                        Case 7
                            'multi-line
                            P.Expression = """" & Replace(Replace(P.Value, """", """"""), vbCrLf, """ & vbCrLf & """) & """"
                            TechProcessor.SetColors(P)
                        Case Else
                            Try
                                If P.Value <> "" Then
                                    ' String values are wrapped in quotes without escaping.
                                    If P.TechnologyCodeType = espTechnologyCodeType.espTechInputTypeSTRING Then
                                        P.Expression = """" & P.Value & """"
                                        TechProcessor.SetColors(P)
                                    Else
                                        ' A Double value has its commas replaced with periods, so
                                        ' 2,5 becomes 2.5.
                                        If P.Value.GetType.Equals(GetType(Double)) Then
                                            P.Expression = Replace(P.Value, ",", ".")
                                        Else
                                            P.Expression = P.Value
                                        End If
                                        TechProcessor.SetColors(P)
                                    End If
                                End If
                            Catch ex As Exception
                            End Try
                    End Select
                End If
            End If
        Next

    End Sub
    ''' <summary>
    ''' Ends an add session. On OK the new technology goes to the selected features through
    ''' AddTechnology under the default process name; other exit codes discard it. Either way the
    ''' handler is detached and the session handler disposed.
    ''' </summary>
    Private Sub m_TechEditor_AddTechnology_OnTechPageExit(ByVal Sender As Object, ByVal e As System.EventArgs)
        m_InTechEdit = False
        Dim args As BRIVORIO.TechEditor.TechPageExitEventArgs = DirectCast(e, BRIVORIO.TechEditor.TechPageExitEventArgs)
        If args.ExitCode = BRIVORIO.TechEditor.TechPageExitEventArgs.DlgExitCode.OK Then
            Dim vtech(0) As ValvaFen.ITechnology
            vtech(0) = args.Technology
            Me.AddTechnology(vtech, "")
        End If
        RemoveHandler m_TechEditor.OnTechPageExit, AddressOf m_TechEditor_AddTechnology_OnTechPageExit
        RaiseEvent EndEditTech(Me, New EventArgs)
        If Not m_DTH Is Nothing Then
            m_DTH.Dispose()
            m_DTH = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Only the focused SelectedNode counts, not the whole selection.
    ''' </summary>
    Friend Function GetSelectedProcessStepNode() As TreeNode
        If Me.SelectedNode Is Nothing Then Return Nothing
        If Me.SelectedNode.Tag.GetType.Equals(GetType(ProcessStepItem)) Then
            Return Me.SelectedNode
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Selected steps are deleted first, then selected processes, each group after its own
    ''' confirmation. The question about saving to CYBERIO is asked only when an item came from
    ''' CYBERIO; answering No removes the items only from the tree and memory.
    ''' </summary>
    Friend Sub DeleteSelected()
        Dim psis As List(Of ProcessStepItem) = Me.GetSelectedProcessStepitems
        If psis.Count > 0 Then
            Dim ftodb As Boolean = False
            Dim sb As New StringBuilder
            sb.AppendLine(My.Resources.Deletethefollowingprocesssteps)
            sb.AppendLine()
            For Each psi As ProcessStepItem In psis
                If psi.FromCYBERIO Then ftodb = True
                sb.AppendLine(psi.Name)
            Next
            sb.AppendLine()
            sb.AppendLine(My.Resources.AreYouSure)
            If Utilities.ShowYesNoQuestion(sb.ToString) = Windows.Forms.DialogResult.Yes Then
                Dim FromCYBERIO As Boolean = False
                If ftodb Then
                    If Utilities.ShowYesNoQuestion(My.Resources.SaveChangesToCYBERIO) = Windows.Forms.DialogResult.Yes Then
                        FromCYBERIO = True
                    End If
                End If
                For Each psi As ProcessStepItem In psis
                    DeleteProceesStepItem(psi, FromCYBERIO)
                Next
            End If
        End If
        Dim pis As List(Of ProcessItem) = Me.GetSelectedProcessItems
        If pis.Count > 0 Then
            Dim sb As New StringBuilder
            sb.AppendLine(My.Resources.Deletethefollowingprocesssteps)
            sb.AppendLine()
            Dim ftodb As Boolean = False
            For Each psi As ProcessItem In pis
                If psi.FromCYBERIO Then ftodb = True
                sb.AppendLine(psi.Name)
            Next
            sb.AppendLine()
            sb.AppendLine(My.Resources.AreYouSure)
            If Utilities.ShowYesNoQuestion(sb.ToString) = Windows.Forms.DialogResult.Yes Then
                Dim FromCYBERIO As Boolean = False
                If ftodb Then
                    If Utilities.ShowYesNoQuestion(My.Resources.SaveChangesToCYBERIO) = Windows.Forms.DialogResult.Yes Then
                        FromCYBERIO = True
                    End If
                End If
                For Each psi As ProcessItem In pis
                    DeleteProcess(psi, FromCYBERIO)
                    m_ProcessItems.SelectedProcessItem = Nothing
                Next
            End If
        End If

    End Sub
    ''' <summary>
    ''' Same test as CanEdit.
    ''' </summary>
    Friend Function CanDeleteNode() As Boolean
        Dim psi As ProcessStepItem = Me.GetSelectedProcessStepItem
        If Not psi Is Nothing Then
            Return True
        End If
        Dim pi As ProcessItem = Me.GetSelectedProcessItem
        If Not pi Is Nothing Then
            Return True
        End If
        Return False
    End Function
    ''' <summary>
    ''' The step leaves its process's list and its node is removed. When requested, the stored step
    ''' is looked up by Id and deleted from the knowledge base, which needs delete permission.
    ''' </summary>
    Private Sub DeleteProceesStepItem(ByRef PSI As ProcessStepItem, ByVal SaveChangestoCYBERIO As Boolean)
        If PSI Is Nothing Then Exit Sub
        Dim node As TreeNode = Me.NodeExists(PSI)
        PSI.Parent.ProcessStepItems.Remove(PSI)
        node.Remove()
        ' Permission is checked only here, after the in-memory removal, so a denied check still
        ' leaves the step removed from the tree.
        If SaveChangestoCYBERIO AndAlso PSI.FromCYBERIO Then
            Dim check As Boolean = True
            check = CheckPermission(DBApplication.ProcessKBManager, DBOperation.Delete, False)
            If Not check Then Exit Sub
            Dim theSteps As New Collections.PartsFeaturesProcesses.ProcessSteps
            Dim theStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep = Nothing
            theSteps.Fill(PSI.Id)
            If theSteps.Count > 0 Then
                theStep = theSteps.Item(0)
            End If
            Try
                theSteps.Remove(theStep)
                theSteps.SaveChanges()
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorremovingProcessFromDatabase)
            End Try
        End If
    End Sub
    ''' <summary>
    ''' Removes every process with PI's Id from all features, because a shared process appears in
    ''' several of them. It then removes the node and, on request, the stored process.
    ''' </summary>
    Private Sub DeleteProcess(ByRef PI As ProcessItem, ByVal SaveChangestoCYBERIO As Boolean)
        If PI Is Nothing Then Exit Sub
        Dim node As TreeNode = Me.NodeExists(PI)
        Dim fItems As FeaturesItems = m_ProcessItems.Parent.Parent
        For Each fItem As FeatureItem In fItems
            ' Loops backward, so removals don't shift the indexes still to be visited. Example:
            ' with three processes, removing index 2 leaves indexes 0 and 1 where they were.
            For i As Integer = fItem.ProcessItems.Count - 1 To 0 Step -1
                Dim vPI As ProcessItem = fItem.ProcessItems(i)
                If vPI.Id.Equals(PI.Id) Then
                    fItem.ProcessItems.Remove(vPI)
                End If
            Next
        Next

        node.Remove()
        If SaveChangestoCYBERIO AndAlso PI.FromCYBERIO Then
            Dim check As Boolean = True
            check = CheckPermission(DBApplication.ProcessKBManager, DBOperation.Delete, False)
            If Not check Then Exit Sub

            Dim theProcesses As New Collections.PartsFeaturesProcesses.Processes
            Dim theProcess As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process = Nothing

            theProcesses.Fill(PI.Id)
            If theProcesses.Count > 0 Then
                theProcess = theProcesses.Item(0)
            End If
            Try
                theProcesses.Remove(theProcess)
                theProcesses.SaveChanges()
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorremovingProcessFromDatabase)
            End Try
        End If

    End Sub
    ''' <summary>
    ''' Exact type test on the focused node's Tag.
    ''' </summary>
    Friend Function GetSelectedProcessStepItem() As ProcessStepItem
        If Me.SelectedNode Is Nothing Then Return Nothing
        If Me.SelectedNode.Tag.GetType.Equals(GetType(ProcessStepItem)) Then
            Return Me.SelectedNode.Tag
        End If
        Return Nothing
    End Function
    Friend Function GetSelectedProcessItems() As List(Of ProcessItem)
        Return GetSelectedProcessItems(False)
    End Function
    ''' <summary>
    ''' Returns the selected top-level process nodes. When UseSelectedProcessStep is True and none
    ''' is selected, the parent of the focused node is returned instead, which covers a focused
    ''' step.
    ''' </summary>
    Friend Function GetSelectedProcessItems(ByVal UseSelectedProcessStep As Boolean) As List(Of ProcessItem)
        Dim rslt As New List(Of ProcessItem)
        Dim tn As TreeNode
        For Each tn In Me.Nodes
            If tn.Selected AndAlso tn.Tag.GetType.Equals(GetType(ProcessItem)) Then
                rslt.Add(tn.Tag)
            End If
        Next
        If UseSelectedProcessStep Then
            If rslt.Count = 0 Then
                If Not Me.SelectedNode Is Nothing Then
                    rslt.Add(Me.SelectedNode.Parent.Tag)
                End If
            End If
        End If
        Return rslt
    End Function

    ''' <summary>
    ''' A focused step resolves to its process, so SaveToCYBERIO saves the whole process when a step
    ''' is focused.
    ''' </summary>
    Friend Function GetSelectedProcessItem() As ProcessItem
        If Me.SelectedNode Is Nothing Then Return Nothing
        If Me.SelectedNode.Tag.GetType.Equals(GetType(ProcessItem)) Then
            Return Me.SelectedNode.Tag
        ElseIf Me.SelectedNode.Tag.GetType.Equals(GetType(ProcessStepItem)) Then
            Return Me.SelectedNode.Parent.Tag
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Same mapping as GetSelectedProcessItem, but returning the node.
    ''' </summary>
    Friend Function GetSelectedProcessItemNode() As TreeNode
        If Me.SelectedNode Is Nothing Then Return Nothing
        If Me.SelectedNode.Tag.GetType.Equals(GetType(ProcessItem)) Then
            Return Me.SelectedNode
        ElseIf Me.SelectedNode.Tag.GetType.Equals(GetType(ProcessStepItem)) Then
            Return Me.SelectedNode.Parent
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' The new node becomes focused. Selecting a process clears every step selection, so processes
    ''' and steps are never selected together this way.
    ''' </summary>
    Private Sub ProcessTree_AfterSelect(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles Me.AfterSelect
        Dim NewNode As TreeNode = DirectCast(e.Object, TreeNode)
        Me.FocusedNode = NewNode
        If NewNode.Tag.GetType.Equals(GetType(ProcessItem)) Then
            Dim Pnode As TreeNode
            Dim Cnode As TreeNode
            For Each Pnode In Me.Nodes

                For Each Cnode In Pnode.Nodes
                    Cnode.Selected = False
                Next
            Next
        End If


    End Sub
    ''' <summary>
    ''' Keeps the selection on one level. While a selection exists, a right-click selection is
    ''' refused, and Shift or Ctrl can add processes only to processes and steps only to steps of
    ''' the same process. Each refusal also cancels the following focus change through
    ''' m_CancelFocus.
    ''' </summary>
    Private Sub ProcessTree_BeforeSelect(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectCancelEventArgs) Handles Me.BeforeSelect
        Dim NewNode As TreeNode = DirectCast(e.Object, TreeNode)
        'Disallow for selection of mixed implicit selections
        If Me.SelectedNodes.Count > 0 _
            AndAlso Windows.Forms.Control.MouseButtons = Windows.Forms.MouseButtons.Right Then
            e.Cancel = True
            m_CancelFocus = True
            Exit Sub
        End If
        If My.Computer.Keyboard.ShiftKeyDown OrElse My.Computer.Keyboard.CtrlKeyDown Then
            If Me.SelectedNodes.Count > 0 Then
                If Me.SelectedNodes(0).Parent Is Nothing AndAlso NewNode.Parent Is Nothing Then
                    Exit Sub 'everything ok
                ElseIf Me.SelectedNodes(0).Parent Is Nothing AndAlso Not NewNode.Parent Is Nothing Then
                    e.Cancel = True
                    m_CancelFocus = True
                    Exit Sub 'new Node is ProcessStepItem and selected is ProcessItem
                ElseIf NewNode.Parent Is Nothing AndAlso Not Me.SelectedNodes(0).Parent Is Nothing Then
                    e.Cancel = True
                    m_CancelFocus = True
                    Exit Sub 'new node is ProcessItem and selected is ProcessStepItem
                ElseIf Not Me.SelectedNodes(0).Parent.Equals(NewNode.Parent) Then
                    e.Cancel = True
                    m_CancelFocus = True
                    Exit Sub 'ProcessStepItems do not have same parent
                End If
            End If
        End If

    End Sub
    ''' <summary>
    ''' Consumes m_CancelFocus, so only the focus change right after a refused selection is
    ''' cancelled.
    ''' </summary>
    Private Sub ProcessTree1_FocusedNodeChanging(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectCancelEventArgs) Handles Me.FocusedNodeChanging
        If m_CancelFocus Then
            e.Cancel = True
            m_CancelFocus = False
        End If
    End Sub
    Private Sub ProcessTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.DoubleClick
        Me.EditSelected()
    End Sub
    ''' <summary>
    ''' Checks the node of the new selected process and unchecks the rest. When the selection is
    ''' cleared, the check marks stay as they are.
    ''' </summary>
    Private Sub m_ProcessItems_SelectedProcessItemChanged(ByVal Sender As Object, ByVal e As EventArgs) Handles m_ProcessItems.SelectedProcessItemChanged
        'sets the processitem checkboxes
        Dim tmpPI As ProcessItem = m_ProcessItems.SelectedProcessItem
        If Not tmpPI Is Nothing Then
            Dim pi1 As ProcessItem
            Dim node As TreeNode
            For Each node In Me.Nodes
                pi1 = DirectCast(node.Tag, ProcessItem)
                If pi1.Equals(tmpPI) Then
                    node.Checked = True
                Else
                    node.Checked = False
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' Clears the node's reference to its item.
    ''' </summary>
    Private Sub DestroyNode(ByVal xnode As TreeNode)
        If Not xnode.Tag Is Nothing Then
            xnode.Tag = Nothing
        End If
    End Sub
#End Region
#Region "System Events"
    ''' <summary>
    ''' Ctrl+A, Ctrl+C and Ctrl+V map to select all, copy and paste. Delete needs no modifier and
    ''' asks for confirmation in DeleteSelected.
    ''' </summary>
    Private Sub ProcessTree_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        'the stuff needed for dealing with features
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then 'select all
                    Me.SelectAll()
                End If
            Case Keys.Delete
                Me.DeleteSelected()
            Case Keys.C
                If e.Control Then 'copy 
                    Me.CopyToClipboard()
                End If
            Case Keys.V
                ' CanPaste is checked first, so Paste runs only with usable clipboard data.
                If e.Control AndAlso Me.CanPaste Then 'paste
                    Me.Paste()
                End If
        End Select
    End Sub

#End Region
#Region "DragDrop"

    ''' <summary>
    ''' True when TargetNode is a process that already holds one of the selected steps, so steps
    ''' can't be dropped onto their own process. Any step target, or no match, returns the default
    ''' False.
    ''' </summary>
    Private Function TargetIsInDropCollection(ByVal TargetNode As LidorSystems.IntegralUI.Lists.TreeNode) As Boolean

        If Not TargetNode.Parent Is Nothing Then Return False
        Dim x As LidorSystems.IntegralUI.Lists.TreeNode
        For Each x In Me.SelectedNodes
            If Not x.Parent Is Nothing Then
                If x.Parent.Equals(TargetNode) Then
                    Return True
                End If
            End If
        Next

    End Function
    ''' <summary>
    ''' A drop is refused over no node, on a selected node, on the dragged steps' own process, or on
    ''' a step whose drop position can't be determined. A process node with no position appends.
    ''' </summary>
    Private Sub ProcessTargetDragOver(ByVal e As System.Windows.Forms.DragEventArgs)
        Dim bAllow As Boolean = False
        Dim clientPoint As System.Drawing.Point
        clientPoint = Me.PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim targetNode As LidorSystems.IntegralUI.Lists.TreeNode = Nothing
        Try
            targetNode = Me.GetNodeAt(clientPoint)
        Catch ex As Exception
            e.Effect = DragDropEffects.None
            Exit Sub
        End Try
        'Stop no action if we are over a selected item or over no node
        If targetNode Is Nothing OrElse targetNode.Selected Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        If Me.TargetIsInDropCollection(targetNode) Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        Dim Pos As Integer = -1
        If Not targetNode Is Nothing Then
            Pos = Me.GetDropPos(targetNode, clientPoint)
        End If
        'Stop no action if we cannot determine a position
        If Not targetNode.Parent Is Nothing AndAlso Pos = -1 Then
            e.Effect = DragDropEffects.None
            Exit Sub
        End If
        ' The dragged data type must match the selection mode: a node collection in the
        ' multi-selection modes, a single node in One.
        Select Case Me.SelectionMode
            Case Windows.Forms.SelectionMode.MultiSimple, Windows.Forms.SelectionMode.MultiExtended
                If e.Data.GetDataPresent(GetType(LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)) Then
                    bAllow = True
                End If
            Case Windows.Forms.SelectionMode.One
                If e.Data.GetDataPresent(GetType(LidorSystems.IntegralUI.Lists.TreeNode)) Then
                    bAllow = True
                End If
        End Select
        If bAllow Then
            ' Bit value 8 in KeyState is the Ctrl key. Ctrl together with a source that allows
            ' copying gives Copy; every other case gives Move.
            If (e.KeyState And 8) = 8 AndAlso (e.AllowedEffect And DragDropEffects.Copy) = DragDropEffects.Copy Then
                e.Effect = DragDropEffects.Copy
            Else
                e.Effect = DragDropEffects.Move
            End If
        Else
            e.Effect = DragDropEffects.None
        End If
    End Sub

    ''' <summary>
    ''' Only drops in TargetAllChanges mode are handled. Dragged steps are placed at the drop
    ''' position under the target's process, or appended when dropped on a process node. Move reuses
    ''' the step objects and Copy makes new steps; either way the target's steps are renumbered and
    ''' every process list is rebuilt from the tree.
    ''' </summary>
    Private Overloads Sub TreeView1_DragDrop(ByVal sender As Object, _
      ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragDrop
        Dim Pos As Integer
        Dim tNodeCol As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection = Nothing
        If Me.DragDropMode <> LidorSystems.IntegralUI.DragDropMode.TargetAllChanges Then Exit Sub
        Dim clientPoint As System.Drawing.Point
        clientPoint = Me.PointToClient(New System.Drawing.Point(e.X, e.Y))
        Dim targetNode As LidorSystems.IntegralUI.Lists.TreeNode = Nothing
        Try
            targetNode = Me.GetNodeAt(clientPoint)
        Catch ex As Exception
            Exit Sub
        End Try
        Pos = -1
        Pos = Me.GetDropPos(targetNode, clientPoint)
        Select Case Me.SelectionMode
            Case Windows.Forms.SelectionMode.MultiSimple, Windows.Forms.SelectionMode.MultiExtended
                If e.Data.GetDataPresent(GetType(LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)) Then
                    tNodeCol = DirectCast(e.Data.GetData(GetType(LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)), LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection)
                End If
            Case Windows.Forms.SelectionMode.One
                If e.Data.GetDataPresent(GetType(LidorSystems.IntegralUI.Lists.TreeNode)) Then
                    tNodeCol = New LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection
                    Dim tn As LidorSystems.IntegralUI.Lists.TreeNode = DirectCast(e.Data.GetData(GetType(LidorSystems.IntegralUI.Lists.TreeNode)), LidorSystems.IntegralUI.Lists.TreeNode)
                    tNodeCol.Add(tn)
                End If
            Case Windows.Forms.SelectionMode.None
                Exit Sub
        End Select
        If tNodeCol Is Nothing Then Exit Sub
        Dim x As Integer
        Select Case e.Effect
            Case System.Windows.Forms.DragDropEffects.Move
                'Insert cloned nodes at drop point
                For x = 0 To tNodeCol.Count - 1
                    Dim tNode As TreeNode = Me.CloneNode(tNodeCol.Item(x))
                    tNode.Tag = tNodeCol.Item(x).Tag
                    If Not targetNode.Parent Is Nothing Then
                        ' Each dragged node is inserted at the same index, Pos, among the target
                        ' step's siblings.
                        targetNode.Parent.Nodes.Insert(Pos, tNode)
                    Else
                        targetNode.Nodes.Add(tNode)
                    End If
                Next
                Dim tmpGUID As Guid = Guid.NewGuid
                ' Marks the originals by setting their text to a fresh GUID. The clones already
                ' copied the real text, so only the originals match when nodes are removed below.
                If (e.Effect = DragDropEffects.Move) Then
                    For x = tNodeCol.Count - 1 To 0 Step -1
                        tNodeCol.Item(x).Text = tmpGUID.ToString
                    Next
                End If
                'Select parent node
                Dim pNode As LidorSystems.IntegralUI.Lists.TreeNode = tNodeCol.Item(0).Parent
                'remove all nodes that have a specific GUID
                'backwards
                For x = pNode.Nodes.Count - 1 To 0 Step -1
                    Dim sTmp As TreeNode = pNode.Nodes.Item(x)
                    If sTmp.Text.Equals(tmpGUID.ToString) Then
                        sTmp.Remove()
                    End If
                Next
                'set nodes orders and save
                Me.SetNodePriorities(If(targetNode.Parent, targetNode))
                ' Steps are renumbered 1, 2, 3… in their new tree order and marked dirty. Every
                ' process's step list (and each step's process) is then rebuilt from the tree, and
                ' the dirty icons are refreshed.
                Me.UpdateDatabaseFromNodes()
                Me.SetNodeImages()
            Case System.Windows.Forms.DragDropEffects.Copy
                Dim PGuid As Guid = Guid.Empty
                ' The target process Id: the target's own Tag for a process node, or its parent's
                ' Tag for a step.
                PGuid = DirectCast(If(targetNode.Parent, targetNode).Tag, ProcessItem).Id
                For x = 0 To tNodeCol.Count - 1
                    ' A copy passes the target process Id, so CloneNode gives the node a new step
                    ' of that process, with a new Id and the dragged step's technology.
                    Dim tNode As TreeNode = Me.CloneNode(tNodeCol.Item(x), PGuid)
                    If Not targetNode.Parent Is Nothing Then
                        targetNode.Parent.Nodes.Insert(Pos, tNode)
                    Else
                        targetNode.Nodes.Add(tNode)
                    End If
                Next
                Me.SetNodePriorities(If(targetNode.Parent, targetNode))
                Me.UpdateDatabaseFromNodes()
                Me.SetNodeImages()
        End Select
    End Sub
    ''' <summary>
    ''' Only the in-memory step lists of every process are rebuilt from tree order, each step with
    ''' the process it now sits under; nothing is written to the knowledge base here.
    ''' </summary>
    Private Sub UpdateDatabaseFromNodes()
        'Update the items from the treenodes
        'really only for processsteps
        Dim pNode As LidorSystems.IntegralUI.Lists.TreeNode
        Dim vNode As LidorSystems.IntegralUI.Lists.TreeNode
        For Each pNode In Me.Nodes
            Dim PI As ProcessItem = DirectCast(pNode.Tag, ProcessItem)
            PI.ProcessStepItems.Clear()
            For Each vNode In pNode.Nodes
                Dim PSI As ProcessStepItem = DirectCast(vNode.Tag, ProcessStepItem)
                ' Parent is reset because a moved step may now sit under a different process.
                PSI.Parent = PI
                PI.ProcessStepItems.Add(PSI)
            Next
        Next

    End Sub
    ''' <summary>
    ''' Called with the process node that received the drop; the process itself is marked dirty as
    ''' well as its steps.
    ''' </summary>
    Private Sub SetNodePriorities(ByVal ProcessNode As LidorSystems.IntegralUI.Lists.TreeNode)
        Dim x As Integer = 1
        For Each vNode As LidorSystems.IntegralUI.Lists.TreeNode In ProcessNode.Nodes
            DirectCast(vNode.Tag, ProcessStepItem).CYBERIOProcessStep.Priority = x
            x += 1
            DirectCast(vNode.Tag, ProcessStepItem).Dirty = True
        Next
        DirectCast(ProcessNode.Tag, ProcessItem).Dirty = True
    End Sub

    ''' <summary>
    ''' Guid.Empty keeps the same Tag object, as a Move needs.
    ''' </summary>
    Private Overloads Function CloneNode(ByRef xnode As LidorSystems.IntegralUI.Lists.TreeNode) As LidorSystems.IntegralUI.Lists.TreeNode
        Return CloneNode(xnode, Guid.Empty)
    End Function
    ''' <summary>
    ''' Copies the display state (text, images, check marks and Content). The item in Tag is shared
    ''' unless a process Id is given.
    ''' </summary>
    Private Overloads Function CloneNode(ByRef xnode As LidorSystems.IntegralUI.Lists.TreeNode, ByVal ProcessId As Guid) As LidorSystems.IntegralUI.Lists.TreeNode
        Dim vnode As TreeNode = New TreeNode
        With vnode
            .Text = xnode.Text
            .Image = xnode.Image
            .ImageIndex = xnode.ImageIndex
            .ImageList = xnode.ImageList
            .SelectedImage = xnode.SelectedImage
            .SelectedImageIndex = xnode.SelectedImageIndex
            .Tag = xnode.Tag
            'if the ProcessId has a Guid value then the node gets a new step with a new Id in that process
            If Not ProcessId.Equals(Guid.Empty) Then
                .Tag = CopyStep(DirectCast(xnode.Tag, ProcessStepItem).CYBERIOProcessStep, ProcessId)
            End If
            .TagString = xnode.TagString
            .Checked = xnode.Checked
            .CheckState = xnode.CheckState
            .CheckBoxVisible = xnode.CheckBoxVisible
            .Content = xnode.Content
        End With

        Return vnode
    End Function
    ''' <summary>
    ''' A new step of the process ProcessId, with a new Id, the step's name, priority and cycle and a
    ''' copy of its technology.
    ''' </summary>
    Private Shared Function CopyStep(ByVal PSK As Collections.PartsFeaturesProcesses.ProcessStep, ByVal ProcessId As Guid) As ProcessStepItem
        Dim PSI As New ProcessStepItem(New Collections.PartsFeaturesProcesses.ProcessStep(Guid.NewGuid, PSK.Name, ProcessId, PSK.Priority, PSK.espCuttingCycle))
        PSI.CYBERIOProcessStep.SetTechnology(PSK.GetTechnology())
        Return PSI
    End Function
    Private Sub TreeView1_DragOver(ByVal sender As Object, ByVal e As System.Windows.Forms.DragEventArgs) Handles Me.DragOver
        ProcessTargetDragOver(e)
    End Sub
    ''' <summary>
    ''' Only step nodes can be dragged, and only with the left button. The data matches what
    ''' ProcessTargetDragOver and the DragDrop handler look for: the SelectedNodes collection in the
    ''' multi-selection modes, and the single selected node in One.
    ''' </summary>
    Private Sub TreeView1_ItemDrag(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ItemDragEventArgs) Handles Me.ItemDrag
        Dim tn As LidorSystems.IntegralUI.Lists.TreeNode = DirectCast(e.Item, LidorSystems.IntegralUI.Lists.TreeNode)
        If tn.Parent Is Nothing Then Exit Sub
        'Drag shows a processstep
        If e.Button = System.Windows.Forms.MouseButtons.Left Then
            Select Case Me.SelectionMode
                Case Windows.Forms.SelectionMode.MultiSimple, Windows.Forms.SelectionMode.MultiExtended
                    Me.DoDragDrop(Me.SelectedNodes, DragDropEffects.All)
                Case Windows.Forms.SelectionMode.One
                    Me.DoDragDrop(Me.SelectedNode, DragDropEffects.All)
            End Select
        End If
    End Sub
#End Region

End Class
