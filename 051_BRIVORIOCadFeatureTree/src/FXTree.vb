' Shows the CAD files of the open Esprit document as a tree of files and features, and keeps that
' tree and the document's selection group in step. RefreshCadFiles and ProcessCadObject build the
' nodes recursively, store each Esprit object in its node's Tag, and subscribe to each CadFiles
' collection they meet, so that removals, updates and modifications rebuild all or part of the
' tree. Selecting nodes adds their solids or faces to the Esprit group, and GroupChange goes the
' other way, selecting nodes from the group; the flags m_InEspritGrouping and m_GroupEventsEnabled
' stop each direction from echoing back into the other. A timer driven by the add-in settings
' periodically refreshes the file status icons.
Imports system
Imports System.Collections.Generic
Imports LidorSystems.IntegralUI
Imports LidorSystems.IntegralUI.Lists
Imports LidorSystems.IntegralUI.Lists.Collections

Partial Public Class FXTree
    Inherits TreeView
    Friend Sub New()
        TreeView.License("YOUR-INTEGRALUI-LICENSE-KEY")
        InitializeComponent()
        ' Keeps a WithEvents reference to the selection collection so that m_SelectedNodes_Added
        ' and m_SelectedNodes_Removed run on every selection change and mirror it into the Esprit
        ' group.
        m_SelectedNodes = SelectedNodes
    End Sub
    ''' <summary>
    ''' Starts, retimes or stops the status-refresh timer from the settings; the timer is created
    ''' only once and reused on later calls.
    ''' </summary>
    Friend Sub SetAutoTimer()
        Try

            If (Commands.AddInApp IsNot Nothing) Then
                If Commands.AddInApp.Settings.AutoUpdate Then
                    If m_Timer Is Nothing Then
                        m_Timer = New System.Windows.Forms.Timer
                    End If
                    ' Interval is in milliseconds, so 1 h 2 min 3 s gives 3723 s and 3,723,000 ms.
                    ' If the total is 0, the Windows Forms timer rejects the interval and the
                    ' exception is swallowed below, so Start is never reached.
                    m_Timer.Interval = GetSeconds() * 1000
                    m_Timer.Start()
                ElseIf m_Timer IsNot Nothing Then
                    m_Timer.Stop()
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Converts the auto-update hours, minutes and seconds into one count of seconds. Any
    ''' exception, such as a missing add-in object or an Integer overflow on very large values,
    ''' makes it return 0.
    ''' </summary>
    Private Function GetSeconds() As Integer

        Try

            Dim hours As Integer = Commands.AddInApp.Settings.AutoUpdateHours
            Dim minutes As Integer = Commands.AddInApp.Settings.AutoUpdateMinutes
            Dim seconds As Integer = Commands.AddInApp.Settings.AutoUpdateSeconds
            Dim result As Integer = 0

            result += (hours * 60 * 60)
            result += (minutes * 60)
            result += seconds

            Return result

        Catch ex As Exception

        End Try

        Return 0

    End Function
    ''' <summary>
    ''' Applies the user's colours from the settings; a colour left at Color.Empty counts as unset
    ''' and keeps the control's current style.
    ''' </summary>
    Friend Sub LoadSettings()

        If Not Commands.AddInApp.Settings.BackgroundColor.Equals(Color.Empty) Then
            ColorStyle.BackColor = Commands.AddInApp.Settings.BackgroundColor
        End If
        If Not Commands.AddInApp.Settings.BackgroundColor2.Equals(Color.Empty) Then
            ColorStyle.BackFadeColor = Commands.AddInApp.Settings.BackgroundColor2
        End If
        If Not Commands.AddInApp.Settings.SelectionBackColor.Equals(Color.Empty) Then
            SelectedNodeStyle.BackColor = Commands.AddInApp.Settings.SelectionBackColor
        End If
        If Not Commands.AddInApp.Settings.SelectionForeColor.Equals(Color.Empty) Then
            SelectedNodeStyle.TextColor = Commands.AddInApp.Settings.SelectionForeColor
        End If
        ' Focused nodes are drawn like normal nodes, so only selection is visible; focus changes
        ' are also cancelled in FXTree_FocusedNodeChanging.
        Me.FocusedNodeStyle = Me.NormalNodeStyle
    End Sub
    Friend Sub SetOptions()
        ' The options dialog gets this tree, so it can act on it, and is shown modally with the
        ' tree as its owner.
        Dim Frm As New FrmOptions(Me)
        Frm.ShowDialog(Me)
    End Sub
    ''' <summary>
    ''' If the single selected node has children that have children of their own, each of those
    ''' children is expanded fully. Only when no child has children is the selected node itself
    ''' expanded. With several or no nodes selected, nothing happens.
    ''' </summary>
    Friend Sub PerformExpandAll()
        Dim SingleNode As TreeNode
        SingleNode = GetSingleSelectedNode()
        If SingleNode IsNot Nothing Then
            Dim HasSubNodes As Boolean = False
            Dim SN As TreeNode
            ' Example: a file node holding a folder node with features expands that folder and its
            ' subtree; a node holding only leaf features expands itself instead.
            For Each SN In SingleNode.Nodes
                If SN.Nodes.Count > 0 Then
                    HasSubNodes = True
                    SN.ExpandAll()
                End If
            Next
            If Not HasSubNodes Then
                SingleNode.ExpandAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Mirrors PerformExpandAll: it collapses each child that has children, or the selected node
    ''' itself when none do.
    ''' </summary>
    Friend Sub PerformCollapseAll()
        Dim SingleNode As TreeNode
        SingleNode = GetSingleSelectedNode()
        If SingleNode IsNot Nothing Then
            Dim HasSubNodes As Boolean = False
            Dim SN As TreeNode
            For Each SN In SingleNode.Nodes
                If SN.Nodes.Count > 0 Then
                    HasSubNodes = True
                    SN.CollapseAll()
                End If
            Next
            If Not HasSubNodes Then
                SingleNode.CollapseAll()
            End If
        End If
    End Sub
    ''' <summary>
    ''' Returns a node only when exactly one is selected. Multi-selection and empty selection both
    ''' give Nothing.
    ''' </summary>
    Friend Function GetSingleSelectedNode() As TreeNode
        If SelectedNodes.Count = 1 Then
            Return SelectedNodes(0)
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' Tears the tree down: it unsubscribes from every CadFiles collection, drops the Esprit object
    ''' held in each node's Tag, then removes all nodes.
    ''' </summary>
    Friend Sub DisposeTree()

        RemoveAllCadFilesHandler()

        Dim i As Integer = 0

        Dim Node As TreeNode
        For Each Node In AllNodes
            i += 1
            Try
                Node.Tag = Nothing
            Catch ex As Exception
            End Try
        Next

        Me.Nodes.Clear()
    End Sub

    ''' <summary>
    ''' Flattens the whole tree into a new collection in depth-first pre-order, keeping only the
    ''' nodes whose CadObjectType shares a bit with Filter. The list is rebuilt on each call, so
    ''' callers that loop should fetch it once.
    ''' </summary>
    Friend ReadOnly Property AllNodes(ByVal Filter As Constants.CadObjectType) As TreeNodeCollection
        Get
            Dim List As New TreeNodeCollection(Me)
            RecurseNodes(Nodes, List, Filter)
            Return List
        End Get
    End Property
    ''' <summary>
    ''' Same as the filtered overload, with the None filter, so every node is included.
    ''' </summary>
    Friend ReadOnly Property AllNodes() As TreeNodeCollection
        Get
            Dim List As New TreeNodeCollection(Me)
            RecurseNodes(Nodes, List, Constants.CadObjectType.None)
            Return List
        End Get
    End Property
    ''' <summary>
    ''' Every node is treated as an FXTreeNode. With a filter, children are searched even when their
    ''' parent does not match, so, for example, CadFile nodes nested under folder nodes are still
    ''' found.
    ''' </summary>
    Private Sub RecurseNodes(ByVal Nodes As TreeNodeCollection, ByRef NodeList As TreeNodeCollection, ByVal Filter As Constants.CadObjectType)
        If (Filter = Constants.CadObjectType.None) Then
            Dim TN As FXTreeNode

            For Each TN In Nodes
                NodeList.Add(TN)
                If TN.Nodes.Count > 0 Then
                    RecurseNodes(TN.Nodes, NodeList, Filter)
                End If
            Next
        Else
            Dim HN As FXTreeNode

            For Each HN In Nodes
                ' Bitwise And of the flag values; any nonzero result counts as a match.
                If (Filter And HN.CadObjectType) Then
                    NodeList.Add(HN)
                End If
                If HN.Nodes.Count > 0 Then
                    RecurseNodes(HN.Nodes, NodeList, Filter)
                End If
            Next
        End If
    End Sub
    ''' <summary>
    ''' A right-click on a node that is already selected skips the base handler, leaving the current
    ''' multi-selection as it is, for example for a context menu.
    ''' </summary>
    Protected Overrides Sub OnMouseDown(ByVal e As System.Windows.Forms.MouseEventArgs)
        If e.Button = Windows.Forms.MouseButtons.Right Then
            Dim ClickedPoint As New Point(e.X, e.Y)
            Dim clickedNode As TreeNode = GetNodeAt(ClickedPoint)
            If clickedNode IsNot Nothing Then
                If clickedNode.Selected Then
                    Exit Sub
                End If
            End If
        End If
        MyBase.OnMouseDown(e)
    End Sub
    ''' <summary>
    ''' Adds every node in pre-order; each addition raises m_SelectedNodes_Added, which pushes that
    ''' node's solids or faces into the Esprit group.
    ''' </summary>
    Public Sub SelectAll()
        Dim Node As TreeNode
        For Each Node In AllNodes
            Me.SelectedNodes.Add(Node)
        Next
    End Sub

    Friend Property InEspritGroup() As Boolean
        Get
            Return m_InEspritGroup
        End Get
        Set(ByVal value As Boolean)
            m_InEspritGroup = value
        End Set
    End Property

    ''' <summary>
    ''' Builds the set of currently unselected nodes, then makes it the selection.
    ''' </summary>
    Public Sub InvertSelection()
        Dim Nodes As TreeNodeCollection = AllNodes
        Dim Inversed As New TreeNodeCollection
        Dim Node As TreeNode
        For Each Node In Nodes
            If Not Me.SelectedNodes.Contains(Node) Then
                Inversed.Add(Node)
            End If
        Next
        ' Item(0) throws on an empty list when every node was selected, and the first root node is
        ' used instead.
        Try
            SelectedNode = Inversed.Item(0)
        Catch ex As Exception
            SelectedNode = Me.Nodes.Item(0)
        End Try
        Me.SelectedNodes.Clear()
        Dim Srn As TreeNode
        For Each Srn In Inversed
            Me.SelectedNodes.Add(Srn)
        Next
    End Sub
    ''' <summary>
    ''' Classifies a feature by the first two letters of its TypeDescriptor, ignoring case: "sw",
    ''' "se" and "in" map to their CadFileSource members, and any other prefix, including a shorter
    ''' string, falls to the last member.
    ''' </summary>
    Private Function GetCadFileType(ByVal CF As Esprit.CadFeature) As Constants.CadFileSource
        Dim TypeSrc As String = CF.TypeDescriptor
        Select Case LCase(Mid(TypeSrc, 1, 2))
            Case "sw"
                Return Constants.CadFileSource.SolidWorks
            Case "se"
                Return Constants.CadFileSource.SolidEdge
            Case "in"
                Return Constants.CadFileSource.Inventor
            Case Else
                Return Constants.CadFileSource.CoreTech
        End Select
    End Function
    ''' <summary>
    ''' Strips the directory and the extension: "dir\bracket.stp" gives "bracket". Replace removes
    ''' every occurrence of the extension text, so "part.x.x" gives "part".
    ''' </summary>
    Private Function GetGUIFileName(ByVal FileName As String) As String
        Return Replace(System.IO.Path.GetFileName(FileName), System.IO.Path.GetExtension(FileName), "")
    End Function
    ''' <summary>
    ''' Rebuilds the whole tree from the document's top-level CadFiles, with drawing suspended.
    ''' Handlers are removed first because ProcessCadObject subscribes again to each collection it
    ''' visits.
    ''' </summary>
    Friend Sub RefreshCadFiles()
        SuspendUpdate()
        RemoveAllCadFilesHandler()

        Nodes.Clear()
        If Commands.AddInApp.espApplication.Document.CadFiles.Count > 0 Then
            ProcessCadObject(Me.Nodes, Commands.AddInApp.espApplication.Document.CadFiles)
        End If
        ExpandAll()
        ResumeUpdate()

        ' From now on, file status is always read from Esprit; only the first build may skip it,
        ' depending on CheckFileStatusOnOpen.
        m_FirstRefresh = False

    End Sub
    ''' <summary>
    ''' Recursive builder that dispatches on the Esprit type of Obj: CadFiles, CadFile, CadFeatures
    ''' or CadFeature. Each branch adds nodes under ParentNodes and recurses into child collections.
    ''' Passing Nothing as ParentNodes means the root.
    ''' </summary>
    Friend Sub ProcessCadObject(ByVal ParentNodes As TreeNodeCollection, ByVal Obj As Object)
        Dim T As TimeSpan = System.DateTime.Now.TimeOfDay

        If ParentNodes Is Nothing Then
            ParentNodes = Me.Nodes
        End If
        If TypeOf Obj Is Esprit.CadFiles Then
            Dim CFs As Esprit.CadFiles = Obj
            ' Each collection shown is watched so that later removals, updates and modifications
            ' reach this tree.
            AddCadFilesHandler(CFs)

            ' With ShowAllParentNodes on, a folder node is put between the parent and the
            ' collection's items, and the items are added under that folder.
            If Commands.AddInApp.Settings.ShowAllParentNodes Then

                Dim N As New FXTreeNode
                With N
                    .Tag = Obj
                    .Text = My.Resources.CadFiles
                    .Image = Commands.AddInApp.TreeImages.Item("FolderClosed")
                    .SelectedImage = .Image
                    .CadObjectType = Constants.CadObjectType.CadFiles
                End With
                ParentNodes.Add(N)
                ParentNodes = N.Nodes
            End If

            If CFs.Count > 0 Then

                ' Esprit collections are indexed from 1. An item that fails to load is reported
                ' and skipped, and the loop goes on to the next item.
                For i As Integer = 1 To CFs.Count
                    Dim CDF As Esprit.CadFile = Nothing
                    Try

                        CDF = CFs.Item(i)

                    Catch ex As Exception
                        Utilities.ShowError(My.Resources.ErrorCreatingCadFile & "  " & ex.Message)
                    End Try
                    If CDF IsNot Nothing Then
                        ProcessCadObject(ParentNodes, CDF)
                    End If
                Next

            End If
        End If

        If TypeOf Obj Is Esprit.CadFile Then
            Dim CF As Esprit.CadFile = CType(Obj, Esprit.CadFile)

            If CF.CadFeatures IsNot Nothing Then

                ' A file with neither features nor sub-files gets no node at all.
                If CF.CadFeatures.Count > 0 OrElse CF.CadFiles.Count > 0 Then

                    Dim N As New FXTreeNode

                    With N
                        .Tag = Obj
                        .Text = GetGUIFileName(CF.FileName)
                        .CadObjectType = Constants.CadObjectType.CadFile

                        ' A file holding other files gets the assembly icon. Otherwise, its icon
                        ' is chosen by source type and status.
                        If CF.CadFiles.Count > 0 Then

                            .Image = Commands.AddInApp.TreeImages.Item("SW_FileAssembly")
                            .SelectedImage = .Image

                        ElseIf CF.CadFeatures.Count > 0 Then

                            ' While the flag is set, CadFiles_OnModify ignores any notification,
                            ' so reading Status cannot start a rebuild in the middle of one.
                            m_InCheckStatus = True
                            Dim FeatureStatus As EspritConstants.espCadFileStatus
                            ' On the first build, the status is read only if CheckFileStatusOnOpen
                            ' is set. Otherwise, the file is shown as unchanged.
                            If m_FirstRefresh Then
                                If Not Commands.AddInApp.Settings.CheckFileStatusOnOpen Then
                                    FeatureStatus = EspritConstants.espCadFileStatus.espCadFileStatusUnchanged
                                Else
                                    FeatureStatus = CF.Status
                                End If
                            Else
                                FeatureStatus = CF.Status
                            End If

                            ' The source type is taken from the first feature only.
                            .Image = Commands.AddInApp.TreeImages.Item(GetCadFileType(CF.CadFeatures.Item(1)), FeatureStatus)
                            m_InCheckStatus = False
                            .SelectedImage = .Image

                        Else
                            .Image = Commands.AddInApp.TreeImages.Item("")
                            .SelectedImage = .Image

                        End If

                    End With
                    ParentNodes.Add(N)

                    ' Features are added before sub-files, so a file's features are listed above
                    ' its child files.
                    If CF.CadFeatures.Count > 0 Then
                        ProcessCadObject(N.Nodes, CF.CadFeatures)
                    End If

                    If CF.CadFiles.Count > 0 Then
                        ProcessCadObject(N.Nodes, CF.CadFiles)
                    End If

                End If
            End If
        End If
        If TypeOf Obj Is Esprit.CadFeatures Then
            Dim CFs As Esprit.CadFeatures = CType(Obj, Esprit.CadFeatures)
            ' Same optional folder node as for CadFiles. Because each feature's child collection
            ' passes through here too, every nested feature list also gets its own folder when the
            ' setting is on.
            If Commands.AddInApp.Settings.ShowAllParentNodes Then


                Dim N As New FXTreeNode
                With N
                    .Tag = Obj
                    .Text = My.Resources.CadFeatures
                    .Image = Commands.AddInApp.TreeImages.Item("FolderClosed")
                    .SelectedImage = .Image
                    .CadObjectType = Constants.CadObjectType.CadFeatures
                End With

                ParentNodes.Add(N)
                ParentNodes = N.Nodes
            End If
            For i As Integer = 1 To CFs.Count
                ProcessCadObject(ParentNodes, CFs.Item(i))
            Next

        End If
        If TypeOf Obj Is Esprit.CadFeature Then
            Dim CF As Esprit.CadFeature = CType(Obj, Esprit.CadFeature)
            Dim N As New FXTreeNode
            ' If reading a feature property fails, the node is still added with whatever was set
            ' before the failure.
            Try
                With N
                    .Tag = Obj
                    .Text = CF.Caption
                    .Image = Commands.AddInApp.TreeImages.Item(CF.TypeDescriptor)
                    .CadObjectType = Constants.CadObjectType.CadFeature
                    .SelectedImage = .Image
                    .Visible = CF.Visible
                End With
            Catch ex As Exception
            End Try
            ParentNodes.Add(N)
            ' Recurses into sub-features. If CF.CadFeatures is Nothing, none of the type tests
            ' match and nothing is added.
            ProcessCadObject(N.Nodes, CF.CadFeatures)
        End If

    End Sub

    ''' <summary>
    ''' Reports whether the tree's ImageList has an image under Key. A failed lookup counts as
    ''' absent.
    ''' </summary>
    Private Function ImageKeyExists(ByVal Key As String) As Boolean
        Dim TimeImage As Image = Nothing
        Try
            TimeImage = Me.ImageList.Images.Item(Key)
        Catch ex As Exception
        End Try
        ImageKeyExists = Not (TimeImage Is Nothing)
        If TimeImage IsNot Nothing Then
            TimeImage.Dispose()
        End If
    End Function
    ''' <summary>
    ''' Depth-first search for the node whose Tag equals iFeature. The result comes back through
    ''' oNode, and a non-Nothing oNode on entry stops every further call, which ends the search once
    ''' a match is found.
    ''' </summary>
    Private Sub LookUpFeature(ByVal iFeature As Esprit.CadFeature, ByVal iNodes As TreeNodeCollection, ByRef oNode As TreeNode)
        If iFeature Is Nothing Or iNodes Is Nothing Or oNode IsNot Nothing Then
            Exit Sub
        End If
        Dim icount As Integer = iNodes.Count
        Dim Found As Boolean = False
        For i As Integer = 0 To icount - 1
            Found = (iNodes.Item(i).Tag).Equals(iFeature)
            If Not Found Then
                LookUpFeature(iFeature, iNodes.Item(i).Nodes, oNode)
            Else
                oNode = iNodes.Item(i)
                Exit For
            End If
        Next
    End Sub
    ''' <summary>
    ''' Cleared by the selection handlers before they change the Esprit group, so the next
    ''' GroupChange call, raised by that change, is skipped once.
    ''' </summary>
    Private m_GroupEventsEnabled As Boolean = True

    Friend Sub GroupBeforeDelete()

    End Sub
    Friend Sub GroupAfterDelete()

    End Sub
    ''' <summary>
    ''' Mirrors the Esprit selection group into the tree: bodies select their CadFile nodes, and
    ''' faces select the features that own them.
    ''' </summary>
    Friend Sub GroupChange()

        ' Skips one call after the tree changed the group itself, then re-arms for the next call.
        If Not m_GroupEventsEnabled Then
            m_GroupEventsEnabled = True
            Exit Sub
        End If

        Try
            Me.SelectedNodes.Clear()
        Catch ex As Exception

        End Try

        Dim Als As List(Of EspritSolids.SolidFace) = Utilities.GetFacesFromGroup()
        Dim Bls As List(Of Esprit.Solid) = Utilities.GetBodiesFromGroup()
        If Als.Count = 0 AndAlso Bls.Count = 0 Then
            Exit Sub
        End If

        ' m_InEspritGrouping makes the selection handlers ignore the nodes added below, so they
        ' are not written back into the group.
        SuspendUpdate()
        m_InEspritGrouping = True
        InEspritGroup = True

        Dim N As TreeNodeCollection = AllNodes(Constants.CadObjectType.CadFile)

        ' Bodies are matched to file nodes by CadFile.Identity, not by object reference.
        If Bls.Count > 0 Then
            Dim List As New List(Of Integer)
            For Each FBS As Esprit.Solid In Bls
                Dim CF As Esprit.CadFile = FBS.CadFile
                If Not CF Is Nothing Then
                    List.Add(CF.Identity)
                End If
            Next
            For Each FND As TreeNode In N

                Dim FN As Esprit.CadFile = FND.Tag
                If Not FN Is Nothing Then
                    Dim FID As Integer = FN.Identity
                    If List.Contains(FID) Then
                        Me.SelectedNodes.Add(FND)
                    End If
                End If
            Next
        End If


        ' For each file node, Esprit finds which of its features contain the grouped faces, and
        ' the nodes for those features are selected.
        If Als.Count > 0 Then
            For Each FND As TreeNode In N
                Dim FN As Esprit.CadFile = FND.Tag

                Dim SCF As Esprit.CadFeatures = FN.CadFeatures

                Dim FeatureList As Esprit.CadFeatures = SCF.GetCadFeaturesFromFaces(Als.ToArray())

                For i As Integer = 1 To FeatureList.Count
                    Dim CFT As Esprit.CadFeature = FeatureList.Item(i)
                    SelectNodeByCadFeature(FND.Nodes, CFT)
                Next

            Next
        End If

        m_InEspritGrouping = False
        InEspritGroup = False
        ResumeUpdate()
    End Sub
    ''' <summary>
    ''' Collects every CadFeature in the document, depth-first, including features nested in
    ''' sub-files and in other features.
    ''' </summary>
    Private Function AllCadFeatures() As List(Of Esprit.CadFeature)
        Dim List As New List(Of Esprit.CadFeature)
        RecurseForCadFeatures(Commands.AddInApp.espApplication.Document.CadFiles, List)
        Return List
    End Function
    Private Sub RecurseForCadFeatures(ByVal Obj As Object, ByRef oCadFeatures As List(Of Esprit.CadFeature))

        If TypeOf (Obj) Is Esprit.CadFiles Then
            Dim CFs As Esprit.CadFiles = CType(Obj, Esprit.CadFiles)
            If CFs.Count > 0 Then
                For Each CFile As Esprit.CadFile In CFs
                    RecurseForCadFeatures(CFile, oCadFeatures)
                Next
            End If
        End If
        If TypeOf Obj Is Esprit.CadFile Then
            Dim CF As Esprit.CadFile = CType(Obj, Esprit.CadFile)
            RecurseForCadFeatures(CF.CadFeatures, oCadFeatures)
            RecurseForCadFeatures(CF.CadFiles, oCadFeatures)
        End If
        If TypeOf Obj Is Esprit.CadFeatures Then
            Dim CFs As Esprit.CadFeatures = CType(Obj, Esprit.CadFeatures)
            For i As Integer = 1 To CFs.Count
                RecurseForCadFeatures(CFs.Item(i), oCadFeatures)
            Next
        End If
        If TypeOf Obj Is Esprit.CadFeature Then
            Dim CF As Esprit.CadFeature = CType(Obj, Esprit.CadFeature)
            oCadFeatures.Add(CF)
            RecurseForCadFeatures(CF.CadFeatures, oCadFeatures)
        End If

    End Sub
    ''' <summary>
    ''' Scans all nodes and selects and scrolls to each whose Tag is the same object as oCadFeature,
    ''' compared by reference. A Nothing feature clears SelectedNode instead.
    ''' </summary>
    Private Sub SelectNodeByCadFeature(ByVal Parent As TreeNodeCollection, ByRef oCadFeature As Esprit.CadFeature)

        If Parent Is Nothing Then
            Parent = AllNodes(Constants.CadObjectType.CadFeature)
        End If

        If Not oCadFeature Is Nothing Then

            Dim CF As Esprit.CadFeature
            For Each TN As TreeNode In AllNodes
                CF = Nothing
                Try
                    CF = TN.Tag
                Catch ex As Exception
                End Try
                If CF IsNot Nothing Then
                    If CF Is oCadFeature Then
                        Me.SelectedNodes.Add(TN)
                        TN.EnsureVisible()
                    End If
                End If
            Next

        Else
            Me.SelectedNode = Nothing
        End If
    End Sub
    ''' <summary>
    ''' Overload that passes no parent collection.
    ''' </summary>
    Private Sub SelectNodeByCadFeature(ByRef oCadFeature As Esprit.CadFeature)
        SelectNodeByCadFeature(Nothing, oCadFeature)
    End Sub
    Private m_InEspritGroup As Boolean
    Private m_InEspritGrouping As Boolean
    ''' <summary>
    ''' Holds the Esprit collections subscribed to, keyed by the collection itself, so that a
    ''' collection is never subscribed twice.
    ''' </summary>
    Private m_PreviousSelectedNodes As List(Of TreeNode)
    Private m_EventSinks As Hashtable
    ''' <summary>
    ''' Rebuilds the Esprit group from the faces of all selected feature nodes. With only Ctrl held,
    ''' the group is extended instead of cleared first.
    ''' </summary>
    Private Sub Me_AfterSelect(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs)

        If m_InEspritGrouping Then
            Exit Sub
        End If

        ' Makes the group change caused below be ignored by GroupChange.
        m_GroupEventsEnabled = False

        If Not System.Windows.Forms.Control.ModifierKeys = System.Windows.Forms.Keys.Control Then
            Commands.AddInApp.espApplication.Document.Group.Clear()
        End If

        For Each N As TreeNode In Me.SelectedNodes
            Dim CF As Esprit.CadFeature = Nothing
            Try
                CF = N.Tag
            Catch ex As Exception
            End Try
            If CF IsNot Nothing Then

                Dim SCFS As EspritSolids.SolidFaces = Nothing
                Try
                    SCFS = CF.Faces
                Catch ex As Exception
                End Try
                If SCFS IsNot Nothing Then

                    Dim Count As Integer = SCFS.Count
                    For i As Integer = 1 To Count
                        Commands.AddInApp.espApplication.Document.Group.Add(SCFS.Item(i))
                    Next
                End If
            End If
        Next

        Commands.AddInApp.espApplication.Document.Refresh()
    End Sub
    ''' <summary>
    ''' Returns the features that have a face whose Tag equals Face.Tag. Features is indexed from 0
    ''' and SolidFaces from 1. A feature appears once for each matching face. A Nothing argument
    ''' gives Nothing rather than an empty list.
    ''' </summary>
    Private Function GetCadFeaturesContainingFace(ByVal Features As List(Of Esprit.CadFeature), ByVal Face As EspritSolids.SolidFace) As List(Of Esprit.CadFeature)
        If Features Is Nothing Then
            Return Nothing
        End If
        If Face Is Nothing Then
            Return Nothing
        End If
        Dim List As New List(Of Esprit.CadFeature)
        For i As Integer = 0 To Features.Count - 1
            Dim SCF As Esprit.CadFeature = Nothing
            Try
                SCF = Features.Item(i)
            Catch ex As Exception

            End Try
            If SCF IsNot Nothing Then
                Dim SCFS As EspritSolids.SolidFaces = Nothing
                Try
                    SCFS = SCF.Faces
                Catch ex As Exception

                End Try
                If SCFS IsNot Nothing Then
                    For i2 As Integer = 1 To SCFS.Count
                        If SCFS.Item(i2).Tag = Face.Tag Then
                            List.Add(SCF)
                        End If
                    Next
                End If
            End If
        Next
        Return List
    End Function
    ''' <summary>
    ''' Creates an Esprit plane from every feature node whose TypeDescriptor, ignoring case, is one
    ''' of the three reference-plane descriptors.
    ''' </summary>
    Friend Sub CreateAllPlanes()
        For Each TN As TreeNode In AllNodes
            Dim CF As Esprit.CadFeature = Nothing
            If TN.Tag IsNot Nothing Then
                CF = TryCast(TN.Tag, Esprit.CadFeature)
            End If
            If CF IsNot Nothing Then
                Select Case LCase(CF.TypeDescriptor)
                    Case LCase("SW_RefPlane"), "se_igrefplane", "ct_plane"
                        Utilities.CreatePlaneFromCadFeature(CF)
                End Select
            End If
        Next
    End Sub

    ''' <summary>
    ''' Creates a work coordinate from every feature whose descriptor is one of the three
    ''' coordinate-system descriptors.
    ''' </summary>
    Friend Sub CreateAllWorkCoordinates()
        For Each TN As TreeNode In AllNodes
            Dim CF As Esprit.CadFeature = Nothing
            Try
                CF = TN.Tag
            Catch ex As Exception
            End Try
            If CF IsNot Nothing Then
                Select Case LCase(CF.TypeDescriptor)
                    Case LCase("SW_CoordSys"), "se_igcoordinatesystemfeatureobject", "ct_workcoordinate"
                        Utilities.CreateWorkCoordinateFromCadFeature(CF)
                End Select
            End If
        Next
    End Sub
    ''' <summary>
    ''' Creates points from reference-point features and axes from reference-axis features. Only
    ''' these two descriptors are handled.
    ''' </summary>
    Friend Sub CreateAllGeometry()
        Dim TN As TreeNode
        For Each TN In AllNodes
            Dim CF As Esprit.CadFeature = Nothing
            Try
                CF = TN.Tag
            Catch ex As Exception
            End Try
            If CF IsNot Nothing Then
                Select Case LCase(CF.TypeDescriptor)
                    Case LCase("SW_RefPoint")
                        Utilities.CreatePointFromCadFeature(CF)
                    Case LCase("SW_RefAxis")
                        Utilities.CreateAxisFromCadFeature(CF)
                End Select
            End If
        Next

    End Sub
    ''' <summary>
    ''' Acts only when exactly one node is selected and it holds a CadFile, and calls Update only
    ''' when the file reports that it can update.
    ''' </summary>
    Friend Sub UpdateCadFile()
        If SelectedNodes.Count <> 1 Then
            Exit Sub
        End If
        Dim CF As Esprit.CadFile = TryCast(SelectedNodes.Item(0).Tag, Esprit.CadFile)
        If CF Is Nothing Then
            Exit Sub
        End If
        With CF
            Try
                If .CanUpdate Then
                    .Update()
                End If
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorRestoringLink & vbCrLf & vbCrLf & ex.Message)
            End Try
        End With

    End Sub
    ''' <summary>
    ''' Same single-file rule as UpdateCadFile, gated on CanRestore.
    ''' </summary>
    Friend Sub RestoreSelectedCadFileLink()
        If SelectedNodes.Count <> 1 Then
            Exit Sub
        End If
        Dim CF As Esprit.CadFile = TryCast(SelectedNodes.Item(0).Tag, Esprit.CadFile)
        If CF Is Nothing Then
            Exit Sub
        End If
        With CF
            Try
                If .CanRestore Then
                    .Restore()
                End If
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorRestoringLink & vbCrLf & vbCrLf & ex.Message)
            End Try
        End With

    End Sub
    ''' <summary>
    ''' Removes the single selected file from the collection that owns it: its parent file's
    ''' CadFiles, or the document's top-level CadFiles when it has no parent. If that collection is
    ''' watched, CadFiles_AfterRemove then rebuilds the tree.
    ''' </summary>
    Friend Sub DeleteSelectedCadFile()
        If SelectedNodes.Count <> 1 Then
            Exit Sub
        End If
        Dim CF As Esprit.CadFile = TryCast(SelectedNodes.Item(0).Tag, Esprit.CadFile)
        If CF Is Nothing Then
            Exit Sub
        End If
        With CF
            Try
                Dim CTFS As Esprit.CadFiles = Nothing
                If CF.Parent Is Nothing Then
                    CTFS = Commands.AddInApp.espApplication.Document.CadFiles
                Else
                    Dim CFL As Esprit.CadFile = CF.Parent
                    CTFS = CFL.CadFiles
                End If
                If CTFS IsNot Nothing Then
                    Try
                        CTFS.Remove(CF)
                    Catch ex As Exception

                    End Try
                End If
            Catch ex As Exception
                Utilities.ShowError(ex.Message)
            End Try
        End With
    End Sub
    ''' <summary>
    ''' Requires exactly one selected node. GetSelectedCadFeature below accepts any selection and
    ''' uses only its first node.
    ''' </summary>
    Friend Function GetSelectedCadFile() As Esprit.CadFile
        If SelectedNodes.Count = 1 Then
            Dim TFO As Object = SelectedNodes.Item(0).Tag
            If TypeOf TFO Is Esprit.CadFile Then
                Return CType(TFO, Esprit.CadFile)
            End If
        End If
        Return Nothing
    End Function
    ''' <summary>
    ''' With several nodes selected, only the first one is considered.
    ''' </summary>
    Private Function GetSelectedCadFeature() As Esprit.CadFeature
        If SelectedNodes.Count > 0 Then
            Dim TFO As Object = SelectedNodes.Item(0).Tag
            If TypeOf TFO Is Esprit.CadFeature Then
                Return CType(TFO, Esprit.CadFeature)
            End If
        End If
        Return Nothing
    End Function
    Friend Sub CreatePoint()
        Dim CF As Esprit.CadFeature = GetSelectedCadFeature()
        If CF IsNot Nothing Then
            Utilities.CreatePointFromCadFeature(CF)
        End If
    End Sub
    Friend Sub SelectAllChildren()

    End Sub
    Friend Sub CreateAxis()

        Dim CF As Esprit.CadFeature = GetSelectedCadFeature()
        If CF IsNot Nothing Then
            Utilities.CreateAxisFromCadFeature(CF)
        End If
    End Sub
    Friend Sub CreatePlane()
        Dim CF As Esprit.CadFeature = GetSelectedCadFeature()
        If CF IsNot Nothing Then
            Utilities.CreatePlaneFromCadFeature(CF)
        End If
    End Sub
    Friend Sub ActivatePlane()
        Dim CF As Esprit.CadFeature = GetSelectedCadFeature()
        If CF IsNot Nothing Then
            Utilities.ActivatePlaneFromCadFeature(CF)
        End If
    End Sub
    Friend Sub CreateWorkCoordinate()
        Dim CF As Esprit.CadFeature = GetSelectedCadFeature()
        If CF IsNot Nothing Then
            Utilities.CreateWorkCoordinateFromCadFeature(CF)
        End If
    End Sub

    Friend Sub ActivateWorkCoordinate()
        Dim CF As Esprit.CadFeature = GetSelectedCadFeature()
        If CF IsNot Nothing Then
            Utilities.ActivateWorkCoordinateFromCadFeature(CF)
        End If
    End Sub

    Private Sub FXTree_AfterCollapse(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles Me.AfterCollapse
        Dim N As FXTreeNode = CType(e.Object, FXTreeNode)

        If N.CollapsableFolderNode Then
            N.Image = Commands.AddInApp.TreeImages.Item("FolderClosed")
            N.SelectedImage = N.Image
        End If

    End Sub
    Private Sub FXTree_AfterExpand(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles Me.AfterExpand

        Dim N As FXTreeNode = CType(e.Object, FXTreeNode)
        If N.CollapsableFolderNode Then
            N.Image = Commands.AddInApp.TreeImages.Item("FolderOpen")
            N.SelectedImage = N.Image
        End If

    End Sub

    Private Sub FXTree_BeforeSelect(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectCancelEventArgs) Handles Me.BeforeSelect

    End Sub

    Private Sub FXTree_AfterSelect(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.ObjectEventArgs) Handles Me.AfterSelect

    End Sub
    ''' <summary>
    ''' Copies the values first because RemoveCadFilesHandler deletes entries from m_EventSinks, and
    ''' a Hashtable cannot be changed while it is enumerated.
    ''' </summary>
    Friend Sub RemoveAllCadFilesHandler()
        If m_EventSinks Is Nothing Then
            Exit Sub
        End If
        Dim cfs As New List(Of Esprit.CadFiles)
        For Each cdf As Esprit.CadFiles In m_EventSinks.Values
            cfs.Add(cdf)
        Next

        For Each cdf As Esprit.CadFiles In cfs
            RemoveCadFilesHandler(cdf)
        Next
        m_EventSinks.Clear()
    End Sub
    Private WithEvents cd As Esprit.CadFiles

    ''' <summary>
    ''' Follows the changes of a CadFiles collection that the tree shows; each collection once.
    ''' </summary>
    Friend Sub AddCadFilesHandler(ByVal CFs As Esprit.CadFiles)
        If m_EventSinks Is Nothing Then
            m_EventSinks = New Hashtable
        End If
        If m_EventSinks.ContainsKey(CFs) Then
            Exit Sub
        End If
        AddHandler CFs.BeforeRemove, AddressOf CadFiles_BeforeRemove
        AddHandler CFs.AfterRemove, AddressOf CadFiles_AfterRemove
        AddHandler CFs.BeforeUpdate, AddressOf CadFiles_BeforeUpdate
        AddHandler CFs.AfterUpdate, AddressOf CadFiles_AfterUpdate
        AddHandler CFs.OnModify, AddressOf CadFiles_OnModify
        m_EventSinks.Add(CFs, CFs)
    End Sub

    ''' <summary>
    ''' Must be given the same collection object that was subscribed, since the handlers are
    ''' detached from it and the table entry is keyed by it.
    ''' </summary>
    Friend Sub RemoveCadFilesHandler(ByVal CFs As Esprit.CadFiles)
        RemoveHandler CFs.BeforeRemove, AddressOf CadFiles_BeforeRemove
        RemoveHandler CFs.AfterRemove, AddressOf CadFiles_AfterRemove
        RemoveHandler CFs.BeforeUpdate, AddressOf CadFiles_BeforeUpdate
        RemoveHandler CFs.AfterUpdate, AddressOf CadFiles_AfterUpdate
        RemoveHandler CFs.OnModify, AddressOf CadFiles_OnModify
        m_EventSinks.Remove(CFs)
    End Sub
    Private Sub CadFiles_AfterRemove()
        RefreshCadFiles()
    End Sub
    Private m_InUpdate As Boolean
    ''' <summary>
    ''' Together with CadFiles_BeforeUpdate, this brackets a file update: modifications reported in
    ''' between are ignored, then the whole tree is rebuilt once.
    ''' </summary>
    Private Sub CadFiles_AfterUpdate(ByVal CadFile As Object)
        RefreshCadFiles()
        m_InUpdate = False
    End Sub
    Private Sub CadFiles_BeforeRemove(ByVal CadFile As Object, ByRef bOverride As Boolean)

    End Sub
    Private Sub CadFiles_BeforeUpdate(ByVal CadFile As Object, ByRef bOverride As Boolean)
        m_InUpdate = True
    End Sub

    ''' <summary>
    ''' Refreshes one file node's icon from its current Esprit status and resets its text to the
    ''' bare file name. The node's Tag must hold a CadFile, and files without features keep their
    ''' icon.
    ''' </summary>
    Friend Sub ResetStatus(ByVal OCadFileNode As TreeNode)
        Dim mimg As Image = OCadFileNode.Image
        Dim OCadFile As Esprit.CadFile
        OCadFile = CType(OCadFileNode.Tag, Esprit.CadFile)

        If OCadFile.CadFeatures.Count > 0 Then
            m_InCheckStatus = True
            Dim im As Image = Commands.AddInApp.TreeImages.Item(GetCadFileType(OCadFile.CadFeatures.Item(1)), OCadFile.Status)
            OCadFileNode.Image = im
            OCadFileNode.Text = GetGUIFileName(OCadFile.FileName)
            m_InCheckStatus = False

            OCadFileNode.SelectedImage = OCadFileNode.Image
        Else
            OCadFileNode.Text = GetGUIFileName(OCadFile.FileName)

        End If
    End Sub
    ''' <summary>
    ''' Runs on each timer tick over every CadFile node.
    ''' </summary>
    Friend Sub ResetStatus()

        For Each OCadFileNode As TreeNode In AllNodes(Constants.CadObjectType.CadFile)
            ResetStatus(OCadFileNode)
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds only the changed file's subtree and keeps its expanded state. Modifications are
    ''' ignored during status checks and file updates.
    ''' </summary>
    Private Sub CadFiles_OnModify(ByVal CadFile As Object)
        If m_InCheckStatus Then
            Exit Sub
        End If
        If m_InUpdate Then
            Exit Sub
        End If

        Dim cad As Esprit.CadFile = CadFile
        Dim CFN As TreeNode = FindCadFileNode(cad)
        If CFN IsNot Nothing Then
            Dim curex As Boolean = CFN.IsExpanded
            CFN.Nodes.Clear()
            ResetStatus(CFN)
            If cad.CadFeatures.Count > 0 Then
                ProcessCadObject(CFN.Nodes, cad.CadFeatures)
            End If
            If cad.CadFiles.Count > 0 Then
                ProcessCadObject(CFN.Nodes, cad.CadFiles)
            End If
            If curex Then
                CFN.Expand()
            End If
        Else
            ' With no matching node, the file's sub-files are added at the root.
            ProcessCadObject(Nothing, cad.CadFiles)

        End If

    End Sub
    ''' <summary>
    ''' Matches by Identity, so a different object for the same file is still found.
    ''' </summary>
    Private Function FindCadFileNode(ByVal oCadFile As Esprit.CadFile) As TreeNode
        For Each N As TreeNode In AllNodes(Constants.CadObjectType.CadFile)
            Dim CF As Esprit.CadFile = CType(N.Tag, Esprit.CadFile)
            If CF.Identity.Equals(oCadFile.Identity) Then
                Return N
            End If
        Next
        Return Nothing
    End Function
    Private m_InCheckStatus As Boolean = False
    Private m_FirstRefresh As Boolean = True
    Private WithEvents m_Timer As System.Windows.Forms.Timer
    Private Sub FXTree_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        If m_Timer IsNot Nothing Then
            m_Timer.Stop()
            m_Timer.Dispose()
        End If
    End Sub
    ''' <summary>
    ''' Every focus change raised through this event is cancelled, leaving focus to SelectNode,
    ''' which sets FocusedNode directly.
    ''' </summary>
    Private Sub FXTree_FocusedNodeChanging(ByVal sender As System.Object, ByVal e As LidorSystems.IntegralUI.ObjectCancelEventArgs) Handles Me.FocusedNodeChanging
        e.Cancel = True
    End Sub

    Private Sub m_Timer_Tick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_Timer.Tick

        ResetStatus()

    End Sub
    Private WithEvents m_SelectedNodes As LidorSystems.IntegralUI.Lists.Collections.TreeNodeCollection
    ''' <summary>
    ''' Pushes a newly selected node into the Esprit group: a CadFile adds all of its solids, and a
    ''' CadFeature adds its faces, after which the document is redrawn.
    ''' </summary>
    Private Sub m_SelectedNodes_Added(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.Collections.ObjectCollectionEventArgs) Handles m_SelectedNodes.Added
        If m_InEspritGrouping Then
            Exit Sub
        End If

        m_GroupEventsEnabled = False

        Dim N As TreeNode = e.Value
        Dim CFL As Esprit.CadFile = TryCast(N.Tag, Esprit.CadFile)
        If CFL IsNot Nothing Then

            ' Solids are looked up in the document by their id written as a string.
            Dim len As System.Array = CFL.SolidIds(True)
            If len IsNot Nothing Then
                For Each val As Integer In len
                    Dim sstr As String = val.ToString()
                    Dim S As Esprit.Solid = Commands.AddInApp.espApplication.Document.Solids(sstr)
                    Commands.AddInApp.espApplication.Document.Group.Add(S)
                Next
            End If
        End If

        Dim AL As Esprit.CadFeature = Nothing
        AL = TryCast(N.Tag, Esprit.CadFeature)
        If AL IsNot Nothing Then
            Dim [AS] As EspritSolids.SolidFaces = Nothing
            Try
                [AS] = AL.Faces
            Catch ex As Exception

            End Try
            If [AS] IsNot Nothing Then
                Dim c As Integer = [AS].Count
                For q As Integer = 1 To c
                    Try
                        Commands.AddInApp.espApplication.Document.Group.Add([AS].Item(q))
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If

        Commands.AddInApp.espApplication.Document.Refresh()

    End Sub
    ''' <summary>
    ''' Reverses m_SelectedNodes_Added for a deselected node. Each removal is attempted separately,
    ''' so an item missing from the group is skipped.
    ''' </summary>
    Private Sub m_SelectedNodes_Removed(ByVal sender As Object, ByVal e As LidorSystems.IntegralUI.Collections.ObjectCollectionEventArgs) Handles m_SelectedNodes.Removed
        If m_InEspritGrouping Then
            Exit Sub
        End If

        m_GroupEventsEnabled = False
        Dim N As TreeNode = e.Value
        Dim Index As Integer = -1
        Dim CFL As Esprit.CadFile = TryCast(N.Tag, Esprit.CadFile)
        If CFL IsNot Nothing Then
            Dim len As System.Array = CFL.SolidIds(True)
            If len IsNot Nothing Then
                For Each val As Integer In len
                    Dim sstr As String = val.ToString()
                    Dim S As Esprit.Solid = Commands.AddInApp.espApplication.Document.Solids(sstr)
                    Try
                        Commands.AddInApp.espApplication.Document.Group.Remove(S)
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
        Dim AL As Esprit.CadFeature = Nothing
        AL = TryCast(N.Tag, Esprit.CadFeature)
        If AL IsNot Nothing Then
            Dim [AS] As EspritSolids.SolidFaces = Nothing
            Try
                [AS] = AL.Faces
            Catch ex As Exception

            End Try
            If [AS] IsNot Nothing Then
                Dim c As Integer = [AS].Count
                For q As Integer = 1 To c
                    Try
                        Commands.AddInApp.espApplication.Document.Group.Remove([AS].Item(q))
                    Catch ex As Exception
                    End Try
                Next
            End If
        End If
        Commands.AddInApp.espApplication.Document.Refresh()
    End Sub
    ''' <summary>
    ''' Returns the 1-based position of obj in the Esprit group, or -1 if it is absent.
    ''' </summary>
    Private Function GetGroupIndex(ByVal obj As Object) As Integer
        For i As Integer = 1 To Commands.AddInApp.espApplication.Document.Group.Count
            Dim gobj As Object = Commands.AddInApp.espApplication.Document.Group.Item(i)

            If obj.Equals(gobj) Then
                Return i
            End If
        Next
        Return -1
    End Function
    ''' <summary>
    ''' Replaces arrow, Home and End navigation with explicit moves over visible siblings and
    ''' children.
    ''' </summary>
    Private Sub FXTree_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown
        If SelectedNode Is Nothing Then
            Exit Sub
        End If
        Select Case e.KeyCode
            Case Keys.Right
                SelectedNode.Expand()
                Exit Sub
            Case Keys.Left
                SelectedNode.Collapse()
                Exit Sub
            Case Keys.Home
                If Nodes.Count > 0 Then
                    SelectNode(Nodes.Item(0))
                    Exit Sub
                End If
            Case Keys.End
                If Nodes.Count > 0 Then
                    ' End goes to the last node in pre-order, which may sit inside a collapsed
                    ' branch.
                    Dim NodesList As TreeNodeCollection = AllNodes
                    Try
                        SelectNode(NodesList.Item(NodesList.Count - 1))

                    Catch ex As Exception
                    End Try

                End If
            ' Up from a first child goes to its parent. Up onto an expanded sibling with children
            ' goes to that sibling's last child, one level deep only. Otherwise, Up goes to the
            ' previous sibling.
            Case Keys.Up
                If SelectedNode.Parent IsNot Nothing Then
                    If SelectedNode.Parent.Nodes IsNot Nothing Then
                        If IsFirstNode(SelectedNode.Parent.Nodes, SelectedNode) Then
                            SelectNode(SelectedNode.Parent)
                            Exit Sub
                        End If
                    End If
                End If
                If SelectedNode.PrevNode IsNot Nothing Then
                    If SelectedNode.PrevNode.Nodes.Count > 0 Then
                        If SelectedNode.PrevNode.IsExpanded Then
                            SelectNode(SelectedNode.PrevNode.Nodes.Item(SelectedNode.PrevNode.Nodes.Count - 1))
                            Exit Sub

                        End If
                    End If
                End If
                If SelectedNode.PrevNode IsNot Nothing Then
                    SelectNode(SelectedNode.PrevNode)
                    Exit Sub
                End If
            Case Keys.Down
                If Not SelectedNode Is Nothing Then

                    ' A node with children moves into its first child only when expanded. When
                    ' collapsed, it skips to its next sibling.
                    If SelectedNode.Nodes.Count > 0 Then
                        If SelectedNode.IsExpanded Then
                            SelectNode(SelectedNode.Nodes(0))
                        Else
                            If SelectedNode.NextNode IsNot Nothing Then
                                SelectNode(SelectedNode.NextNode)
                            End If
                        End If
                        Exit Sub
                    End If

                    If SelectedNode.Parent IsNot Nothing Then
                        If SelectedNode.Parent.Nodes IsNot Nothing Then
                            ' Down from a last child goes to the parent's next sibling. If there
                            ' is none, the selection stays where it is.
                            If IsLastNode(SelectedNode.Parent.Nodes, SelectedNode) Then
                                Try
                                    If SelectedNode.Parent.NextNode IsNot Nothing Then
                                        SelectNode(SelectedNode.Parent.NextNode)
                                    End If
                                Catch ex As Exception

                                End Try


                                Exit Sub
                            End If
                        End If
                    End If
                End If
                If SelectedNode.NextNode IsNot Nothing Then
                    SelectNode(SelectedNode.NextNode)
                    Exit Sub
                End If
        End Select

    End Sub
    ''' <summary>
    ''' Selects, focuses and scrolls to the node in one step, so the keyboard moves behave
    ''' consistently.
    ''' </summary>
    Private Sub SelectNode(ByVal Node As TreeNode)
        Me.SelectedNode = Node
        Me.FocusedNode = Node
        SelectedNode.EnsureVisible()
    End Sub
    ''' <summary>
    ''' Compares against the last item with Equals. An empty collection gives False.
    ''' </summary>
    Private Function IsLastNode(ByVal Nodes As TreeNodeCollection, ByVal Node As TreeNode) As Boolean
        If Nodes.Count > 0 Then
            If Nodes(Nodes.Count - 1).Equals(Node) Then
                Return True
            End If
        End If
        Return False
    End Function
    ''' <summary>
    ''' Same test as IsLastNode, made against the first item.
    ''' </summary>
    Private Function IsFirstNode(ByVal Nodes As TreeNodeCollection, ByVal Node As TreeNode) As Boolean
        If Nodes.Count > 0 Then
            If Nodes(0).Equals(Node) Then
                Return True
            End If
        End If
        Return False
    End Function

End Class
