' A Windows Forms user control that lists the processes matching a feature type, a key and a set
' of values as top-level tree nodes, with each process's steps as child nodes. The user can
' rename, add, delete, copy, paste, move, import and export these nodes. Initialize stores the
' selection and calls InitilizeProcessesTree, which refills m_Processes from the database and
' rebuilds the tree; many edit routines call it again to refresh. A process node's Tag holds its
' Process, a step node's Tag holds its ProcessStep, and each Process.Tag holds the ProcessSteps
' collection loaded for it; most routines reach their data through these tags. Editing or adding a
' technology swaps a tech page into the parent frmProcessTechnology's left panel and disables this
' control until the page's exit event restores the layout.
Imports System.Collections.Specialized
Imports System.ComponentModel
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.CYBERIOManagerUI.IxriRia
Imports BRIVORIO.KBMDAL.CYBERIOSettings
Imports BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses
Imports Keys = System.Windows.Forms.Keys


''' <summary>
''' Hosted on a frmProcessTechnology: PTForm and ProcessSteps_PopulateTechStepMenu cast ParentForm
''' to that type, and many routines call ParentForm.Activate after saving.
''' </summary>
Friend Class ProcessesBox

    ''' <summary>
    ''' Raised after a renamed process or step has been saved, with the renamed TreeNode as sender
    ''' and Nothing as the event args.
    ''' </summary>
    Event NodeLabelChanged(Sender As Object, e As EventArgs)
    Event OnNoTreeData(ByVal Sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Raised when every selected node belongs to the same process, whether it is the process node
    ''' itself or one of its steps.
    ''' </summary>
    Event OnProcessSelected(ByVal Sender As Object, ByVal e As ProcessSelectedEventArgs)
    ''' <summary>
    ''' Raised when the selection becomes empty or spans nodes of more than one process.
    ''' </summary>
    Event OnProcessDeSelected(ByVal Sender As Object, ByVal e As System.EventArgs)

    ''' <summary>
    ''' Unit filter passed to the database fill; Initialize keeps only 70 or 71 and turns any other
    ''' value into -1.
    ''' </summary>
    Dim m_DefaultUnit As Integer

    ''' <summary>
    ''' Settings manager assigned in Initialize.
    ''' </summary>
    Dim m_CYBERIOSettings As CYBERIOSettings.CYBERIOPartFeaturesProcessesManager

    ''' <summary>
    ''' Parent form cached on first use by the PTForm property.
    ''' </summary>
    Dim m_PTForm As frmProcessTechnology

#Region "Constructors and Initialization"
    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Entry point that must run before the tree shows anything. SelectedValues may be Nothing and
    ''' is then treated as an empty list; CurrentKey may be Nothing and then yields Guid.Empty.
    ''' ByRef lets the caller's variable be written, though only the field is assigned here.
    ''' </summary>
    Public Sub Initialize(ByVal SelectedFeatureType As FeatureType,
                              ByVal CurrentKey As Key,
                              ByVal SelectedValues As List(Of Value),
                              ByVal FilterUnit As Integer,
                          ByRef CYBERIOSettings As CYBERIOPartFeaturesProcessesManager)

        ' Stored before the early exit, so the argument is what the field holds when no feature
        ' type is given.
        Me.m_CYBERIOSettings = CYBERIOSettings

        ' With no feature type the tree is emptied and all other fields keep the values of the
        ' previous call.
        If SelectedFeatureType Is Nothing Then
            MultiSelectTreeView1.Nodes.Clear()
            Exit Sub
        End If


        ' From here on the field holds a freshly created manager instead of the one passed in.
        Me.m_CYBERIOSettings = New CYBERIOPartFeaturesProcessesManager


        m_DefaultUnit = FilterUnit

        ' Example: FilterUnit 70 or 71 is kept as is; 5, 0 or -1 all end up as -1.
        If m_DefaultUnit <> 70 AndAlso m_DefaultUnit <> 71 Then
            m_DefaultUnit = -1
        End If

        m_FeatureType = SelectedFeatureType
        m_Values = SelectedValues
        m_CurrentKey = CurrentKey

        ' Guid.Empty stands for "no key"; Processes_PasteToAllValues and the context menu test
        ' m_CurrentKey itself, not this Id.
        If m_CurrentKey IsNot Nothing Then
            m_CurrentKeyId = m_CurrentKey.Id
        Else
            m_CurrentKeyId = Guid.Empty
        End If


        If m_FeatureType IsNot Nothing Then
            m_SelectedFeatureTypeId = m_FeatureType.Id
        Else
            m_SelectedFeatureTypeId = Guid.Empty
        End If


        ' The list of Ids passed to the fill and used when a new process is created.
        m_SelectedValueIds = New List(Of Guid)
        If m_Values Is Nothing Then
            m_Values = New List(Of BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)
        End If

        ' One Id per value, in the order of the values; an empty value list gives an empty Id
        ' list.
        m_SelectedValueIds = New List(Of Guid)
        For Each v As Value In m_Values
            m_SelectedValueIds.Add(v.Id)
        Next

        ' The flag makes MultiSelectTreeView1_AfterSelectedNodesChanged return at once, so
        ' clearing and rebuilding the nodes raises no selection events during initialization.
        m_InInitialize = True
        InitilizeProcessesTree()
        m_InInitialize = False

        ' Puts the parent form's add-step menu item into this control's context menu each time
        ' Initialize gets past the feature type check.
        ProcessSteps_PopulateTechStepMenu()

    End Sub

#End Region

#Region "Initialize Methodes"
    ''' <summary>
    ''' Guid.Empty when no feature type was given; used for every database query made by this
    ''' control.
    ''' </summary>
    Private m_SelectedFeatureTypeId As Guid
    ''' <summary>
    ''' Value Ids matching m_Values; new processes are created for exactly these values.
    ''' </summary>
    Private m_SelectedValueIds As List(Of Guid)
    Private m_CurrentKeyId As Guid = Guid.Empty
    Private m_FeatureType As FeatureType
    Private m_Values As List(Of Value)
    Private m_CurrentKey As Key
    ''' <summary>
    ''' The processes currently shown. Created on first use and refilled by InitilizeProcessesTree;
    ''' additions, deletions and unlinking of the shown processes are saved through it.
    ''' </summary>
    Private m_Processes As Processes
    ''' <summary>
    ''' True only while Initialize rebuilds the tree.
    ''' </summary>
    Private m_InInitialize As Boolean


    ''' <summary>
    ''' Reloads m_Processes from the database and rebuilds the whole tree, so any expansion or
    ''' selection state is lost. Called by Initialize and after pastes, relationship edits and share
    ''' removal.
    ''' </summary>
    Private Sub InitilizeProcessesTree()
        Dim oSDK As KBMDAL.CYBERIOSettings.Settings = New KBMDAL.CYBERIOSettings.Settings
        ' True when the configured process list return style equals Ranked; the value is passed as
        ' the flag argument of the fill.
        Dim bShowOnlyExactMatch = oSDK.ProcessManager.ProcessListReturnStyle = KBMDAL.CYBERIOSettings.ProcessManager.ProcessReturnStyle.Ranked
        If m_Processes Is Nothing Then
            m_Processes = New Processes
        End If

        ' The fill is limited by the configured maximum count and filtered by feature type, value
        ' Ids and m_DefaultUnit.
        m_Processes.FillBy_FeatureType_Values_Unit(oSDK.ProcessManager.MaxProcesses, bShowOnlyExactMatch, m_SelectedFeatureTypeId, m_SelectedValueIds, m_DefaultUnit)

        If m_Processes Is Nothing Then
            m_Processes = New Processes
        End If


        MultiSelectTreeView1.Nodes.Clear()

        ' Processes_AddNode already loads a ProcessSteps collection into Proc.Tag. A second
        ' collection is loaded here and, only for a process with at least one step, replaces that
        ' Tag inside the inner loop, so the Tag always matches the collection whose steps were
        ' shown.
        For Each oProc As Process In m_Processes
            Dim oNode = Processes_AddNode(oProc)
            Dim oProcessSteps As New ProcessSteps
            oProcessSteps.FillByProcessId(oProc.Id)
            For Each oProcStep As ProcessStep In oProcessSteps
                Dim oNode2 = ProcessSteps_AddNode(oProcStep, oNode)
                ' EnsureVisible expands every parent, so each process with steps appears expanded
                ' after a rebuild.
                oNode2.EnsureVisible()
                oProc.Tag = oProcessSteps
            Next
        Next

        ' Both the single and the multiple selection are reset, so nothing is selected after a
        ' rebuild.
        MultiSelectTreeView1.SelectedNode = Nothing
        MultiSelectTreeView1.SelectedNodes = Nothing
    End Sub
#End Region

#Region "Global Routines which enables/disables Menus"
    ''' <summary>
    ''' Processes take precedence: when any process node is selected, only processes are copied, and
    ''' selected steps are ignored. Steps are exported to a PRC file only when no process node is
    ''' selected.
    ''' </summary>
    Private Sub Selection_Copy()
        Dim bRet = Processes_GetSelected()
        If bRet IsNot Nothing Then
            Processes_Copy()
            Exit Sub
        End If

        Dim b = ProcessSteps_GetSelected()
        If b IsNot Nothing Then ProcessSteps_CopyPRC()
    End Sub

    ''' <summary>
    ''' A process object on the clipboard wins over PRC files. It is pasted as an independent copy
    ''' (not a link), and the tree is refreshed when the number of processes changes.
    ''' </summary>
    Private Sub Selection_Paste()

        If CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process) Then
            Processes_Paste(m_Processes, False, True)
            Exit Sub
        End If

        If CopyPasteHelper.CanPasteProcessStepTechnology() Then
            ProcessSteps_PastePRC()
        End If
    End Sub

    ''' <summary>
    ''' Processes and steps in the selection are deleted in two separate passes, each with its own
    ''' confirmation.
    ''' </summary>
    Private Sub Seletion_Delete()
        Dim bRet = Processes_GetSelected()
        If bRet IsNot Nothing Then Processes_DeleteSelected(False)
        Dim b = ProcessSteps_GetSelected()
        If b IsNot Nothing Then ProcessSteps_DeleteSelected()
    End Sub

    ''' <summary>
    ''' Returns Nothing unless exactly one node is selected, whether that node is a process or a
    ''' step.
    ''' </summary>
    Friend Function Selection_GetSingleSelectedNode() As TreeNode
        If Not (MultiSelectTreeView1.SelectedNodes.Count = 1) Then Return Nothing
        Dim oNode As TreeNode = Nothing
        oNode = MultiSelectTreeView1.SelectedNodes(0)
        Return oNode
    End Function
#End Region

#Region "Process TreeData Routines"

    ''' <summary>
    ''' The modifier test uses equality, so Ctrl combined with Shift or Alt does not count as Ctrl.
    ''' Handled keys set SuppressKeyPress as well, so the tree view does not also process them.
    ''' </summary>
    Private Sub MultiSelectTreeView1_KeyDown(sender As Object, e As KeyEventArgs) Handles MultiSelectTreeView1.KeyDown
        Dim bCTRL = Control.ModifierKeys = Keys.Control
        Dim bSHIFT = Control.ModifierKeys = Keys.Shift

        Select Case e.KeyCode
            Case Keys.F2
                RenameNode()
                e.Handled = True
                e.SuppressKeyPress = True

            ' After collapsing, the first root is selected so the selection stays on a visible
            ' node; an empty tree is left without a selection.
            Case Keys.F8    'Close all nodes
                MultiSelectTreeView1.CollapseAll()
                If MultiSelectTreeView1.Nodes.Count > 0 Then MultiSelectTreeView1.SelectedNode = MultiSelectTreeView1.Nodes(0)
                e.Handled = True
                e.SuppressKeyPress = True

            Case Keys.F9   'Show all nodes
                MultiSelectTreeView1.ExpandAll()
                e.Handled = True
                e.SuppressKeyPress = True

            ' Ctrl+N adds a new process and opens its label for editing at once.
            Case Keys.N
                If bCTRL Then
                    Processes_AddNew()
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            ' Delete acts without checking modifiers.
            Case Keys.C
                If bCTRL Then
                    Selection_Copy()
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If

            Case Keys.V
                If bCTRL Then
                    Selection_Paste()
                    e.Handled = True
                    e.SuppressKeyPress = True
                End If
            ' The Delete key works on both processes and steps in the current selection.
            Case Keys.Delete
                Seletion_Delete()
                e.Handled = True
                e.SuppressKeyPress = True
        End Select

    End Sub

    ''' <summary>
    ''' Only a double-click on a step opens the technology editor; a double-click on a process node
    ''' does nothing here.
    ''' </summary>
    Private Sub MultiSelectTreeView1_NodeMouseDoubleClick(sender As Object, e As TreeNodeMouseClickEventArgs) Handles MultiSelectTreeView1.NodeMouseDoubleClick
        If e.Node.Tag.GetType.Equals(GetType(KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)) Then ProcessSteps_Edit()
    End Sub

    ''' <summary>
    ''' Set by RenameNode when a label edit starts and cleared when the edit ends or is cancelled.
    ''' </summary>
    Private m_binrename As Boolean = False

    ''' <summary>
    ''' e.Label is Nothing when the user leaves the edit without changing the text. In Visual Basic,
    ''' Nothing = "" is True, so an unchanged label and an emptied label both cancel the edit and
    ''' switch label editing off.
    ''' </summary>
    Private Sub MultiSelectTreeView1_AfterLabelEdit(ByVal sender As Object, ByVal e As NodeLabelEditEventArgs) Handles MultiSelectTreeView1.AfterLabelEdit
        If e.Label = "" Then e.CancelEdit = True : m_binrename = False : MultiSelectTreeView1.LabelEdit = False : Exit Sub




        ' The new name is written inside BeginEdit/EndEdit and then saved through the process's
        ' owning collection. If the save fails, the message is shown, the handler returns and
        ' NodeLabelChanged is not raised.
        If e.Node.Tag.GetType.Equals(GetType(KBMDAL.Collections.PartsFeaturesProcesses.Process)) Then
            Dim oValue As KBMDAL.Collections.PartsFeaturesProcesses.Process = CType(e.Node.Tag, KBMDAL.Collections.PartsFeaturesProcesses.Process)
            oValue.BeginEdit()
            oValue.Name = e.Label
            oValue.EndEdit()
            Try
                oValue.GetParentProcesses.SaveChanges()
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Me.ParentForm.Focus()

            RaiseEvent NodeLabelChanged(e.Node, Nothing)

        End If

        ' Same sequence for a step: rename and save through the owning ProcessSteps, then raise
        ' NodeLabelChanged.
        If e.Node.Tag.GetType.Equals(GetType(KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)) Then
            Dim oProcessStep As KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep = CType(e.Node.Tag, KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)
            oProcessStep.BeginEdit()
            oProcessStep.Name = e.Label
            oProcessStep.EndEdit()
            Try
                oProcessStep.GetParentProcessSteps.SaveChanges()
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Me.ParentForm.Activate()

            RaiseEvent NodeLabelChanged(e.Node, Nothing)

        End If
        ' Label editing is switched off again, so a later click cannot start an edit; only
        ' RenameNode or a new process re-enables it.
        MultiSelectTreeView1.LabelEdit = False
        e.CancelEdit = False
        m_binrename = False
    End Sub

    ''' <summary>
    ''' The first selected node fixes the reference process; a step node contributes its parent
    ''' node's process. Example: selecting process A and a step of A raises OnProcessSelected with A
    ''' and the first node; selecting a step of A and a step of B raises OnProcessDeSelected.
    ''' </summary>
    Private Sub MultiSelectTreeView1_AfterSelectedNodesChanged(ByVal Sender As Object, ByVal e As SelectedNodesEventArgs) Handles MultiSelectTreeView1.AfterSelectedNodesChanged
        If m_InInitialize Then Exit Sub
        If Not MultiSelectTreeView1.SelectedNodes.Count > 0 Then
            RaiseEvent OnProcessDeSelected(Me, Nothing)
            Exit Sub
        End If

        Dim SelectedProcess As Process = Nothing
        Dim SelectedNode = MultiSelectTreeView1.SelectedNodes(0)

        If SelectedNode.Tag.GetType.Equals(GetType(Process)) Then SelectedProcess = CType(SelectedNode.Tag, Process)
        If SelectedNode.Tag.GetType.Equals(GetType(ProcessStep)) Then SelectedProcess = CType(SelectedNode.Parent.Tag, Process)
        For Each oNode As TreeNode In MultiSelectTreeView1.SelectedNodes
            Dim CurrentProcess As Process = Nothing
            If oNode.Tag.GetType.Equals(GetType(Process)) Then CurrentProcess = CType(oNode.Tag, Process)
            If oNode.Tag.GetType.Equals(GetType(ProcessStep)) Then CurrentProcess = CType(oNode.Parent.Tag, Process)

            ' Processes are compared by Id, not by object reference.
            Dim bSame = SelectedProcess.Id.Equals(CurrentProcess.Id)
            If Not bSame Then
                RaiseEvent OnProcessDeSelected(Me, Nothing)
                Exit Sub
            End If
        Next

        RaiseEvent OnProcessSelected(Me, New ProcessSelectedEventArgs(SelectedProcess, SelectedNode))

    End Sub

#Region "Paste Processes to all Values"
    ''' <summary>
    ''' Pastes the clipboard processes as links into the process list of every value of the current
    ''' key, one value at a time, and rebuilds the tree once at the end. This fill has no unit
    ''' filter, unlike InitilizeProcessesTree.
    ''' </summary>
    Private Sub Processes_PasteToAllValues()
        ' Both a key and a feature type must have been set by Initialize; otherwise nothing
        ' happens.
        If m_CurrentKey Is Nothing Then Exit Sub
        If m_FeatureType Is Nothing Then Exit Sub

        Dim oValues As New Values
        oValues.FillByKey(m_CurrentKey.Id)

        Dim oSDK As KBMDAL.CYBERIOSettings.Settings = New KBMDAL.CYBERIOSettings.Settings
        Dim bShowOnlyExactMatch = oSDK.ProcessManager.ProcessListReturnStyle = KBMDAL.CYBERIOSettings.ProcessManager.ProcessReturnStyle.Ranked

        ' Example: a key with three values runs three separate fill-and-paste rounds, each over
        ' the processes matching only that one value Id.
        For Each Value As Value In oValues
            Dim oValueIds As New List(Of Guid)
            oValueIds.Add(Value.Id)

            Dim oProcesses As New Processes
            oProcesses.FillBy_FeatureType_Values(oSDK.ProcessManager.MaxProcesses, bShowOnlyExactMatch, m_SelectedFeatureTypeId, oValueIds)
            ' bAsLink True and bRefreshTree False: links are added and saved per value, and the
            ' tree is rebuilt only once after the loop.
            Processes_Paste(oProcesses, True, False)
        Next
        InitilizeProcessesTree()

    End Sub
#End Region

    ''' <summary>
    ''' Queries the database on every access. It returns the unit of the first feature type found
    ''' for m_SelectedFeatureTypeId, or -1 when none is found.
    ''' </summary>
    Public ReadOnly Property SelectedFeatureTypeUnit As Integer
        Get
            Dim oFeatureTypes As New FeatureTypes
            oFeatureTypes.Fill(m_SelectedFeatureTypeId)
            If oFeatureTypes.Count > 0 Then
                Dim oFeatureType As FeatureType = oFeatureTypes(0)
                Return oFeatureTypes(0).Unit
            End If
            Return -1
        End Get
    End Property

#Region "Process Copy/Paste/Delete routines"
    ''' <summary>
    ''' Pastes the processes whose Ids are on the custom clipboard into CurrentProcesses. As links,
    ''' the same record is added under its existing Id; as copies, a new record with a new Id, a
    ''' unique name and duplicated steps is created. Each item is saved as soon as it is added.
    ''' </summary>
    Private Sub Processes_Paste(ByVal CurrentProcesses As Processes, ByVal bAsLink As Boolean, ByVal bRefreshTree As Boolean)

        ' Needs Update permission on the process knowledge base; without it nothing is pasted.
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        If Not CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process) Then Exit Sub

        ' Existing names are read once before the loop and are the basis for the unique names of
        ' the copies.
        Dim oNames = CurrentProcesses.GetNames

        Dim oCustomObject As CustomClipboardObject = CopyPasteHelper.GetCustomClipBoardObject()
        If oCustomObject Is Nothing Then Return
        If oCustomObject.CustomObjectType <> CustomClipboardObject.ObjectType.Process Then Exit Sub
        ' An empty clipboard object is ignored.
        If oCustomObject.Ids.Count = 0 Then Exit Sub

        ' Count before pasting; the tree is rebuilt only when this count has changed.
        Dim nCount = CurrentProcesses.Count

        Dim oExistingProcesses As New Processes
        For Each Id As Guid In oCustomObject.Ids
            oExistingProcesses.Fill(Id)
            If oExistingProcesses.Count > 0 Then
                If bAsLink = True Then
                    ' A link keeps the original Id, so the stored process becomes shared with the
                    ' new feature case.
                    Dim oProcess As Process = CType(oExistingProcesses(0).Clone, Process)

                    ' A unit mismatch stops the whole paste. Items pasted before it remain saved,
                    ' and the tree is not refreshed.
                    If oProcess.Unit <> SelectedFeatureTypeUnit Then
                        MessageBox.Show(My.Resources.String494, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    ' Links already present by Id are skipped, so pasting the same link twice adds
                    ' it only once.
                    If Processes_ProcessExists(CurrentProcesses, Id) Then Continue For
                    CurrentProcesses.Add(oProcess)
                    oProcess.BeginEdit()
                    oProcess.State = KBMDAL.Collections.DataObjectBase.ObjectState.Added
                    ' Linked processes are marked as not an exact match for this feature case,
                    ' which gives them the "process" or "processshared" icon.
                    oProcess.FeatureCaseExactMatch = False
                    oProcess.EndEdit()

                    CurrentProcesses.SaveChanges()
                    Me.ParentForm.Activate()
                Else
                    Dim oProcess = CType(oExistingProcesses(0).Clone, Process)

                    If oProcess.Unit <> SelectedFeatureTypeUnit Then
                        MessageBox.Show(My.Resources.String494, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End If

                    ' The copy's name is made unique against the names read before the loop.
                    Dim sUniqueName = TextHelper.GetUniqueName(oNames, oProcess.Name)
                    oProcess.Name = sUniqueName
                    ' A new Id makes the copy an independent record; the source process is left
                    ' unchanged.
                    oProcess.Id = Guid.NewGuid
                    oProcess.State = KBMDAL.Collections.DataObjectBase.ObjectState.Added
                    oProcess.FeatureCaseExactMatch = True
                    CurrentProcesses.Add(oProcess)

                    ' Collection that receives the copied steps, attached as the new process's
                    ' Tag.
                    Dim oProcessSteps As New ProcessSteps
                    oProcessSteps.FillByProcessId(oProcess.Id)
                    oProcess.Tag = oProcessSteps
                    CurrentProcesses.SaveChanges()

                    Me.ParentForm.Activate()

                    ' The source steps are loaded by the original clipboard Id. Each copy gets a
                    ' new Id, the new process as owner, priority 0 and the source cutting cycle,
                    ' and its technology is copied through GetTechnology/SetTechnology.
                    Dim CurrentProcessSteps As New ProcessSteps
                    CurrentProcessSteps.FillByProcessId(Id)
                    For Each oProcessstep As ProcessStep In CurrentProcessSteps
                        Dim newProcessStep As New ProcessStep(Guid.NewGuid(), oProcessstep.Name, oProcess.Id, 0, oProcessstep.espCuttingCycle)
                        oProcessSteps.Add(newProcessStep)
                        newProcessStep.SetTechnology(oProcessstep.GetTechnology())
                    Next
                    Try
                        oProcessSteps.SaveChanges()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    Me.ParentForm.Activate()
                End If
            End If
        Next

        ' Example: with 5 processes shown and 3 clipboard Ids of which 1 is already linked, a link
        ' paste adds 2; the count changes from 5 to 7 and the tree is rebuilt.
        If bRefreshTree AndAlso CurrentProcesses.Count <> nCount Then InitilizeProcessesTree()
    End Sub

    ''' <summary>
    ''' Linear search by Id in the given collection.
    ''' </summary>
    Private Function Processes_ProcessExists(ByVal oProcesses As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Processes, ByVal Id As System.Guid) As Boolean
        For Each oProcess As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process In oProcesses
            If oProcess.Id.Equals(Id) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' Linear search by Id in m_Processes.
    ''' </summary>
    Private Function Processes_ProcessExists(ByVal Id As System.Guid) As Boolean
        For Each oProcess As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process In m_Processes
            If oProcess.Id.Equals(Id) Then Return True
        Next
        Return False
    End Function


    ''' <summary>
    ''' Only the Ids of the selected processes go to the clipboard; Processes_Paste reloads each
    ''' process from the database by Id.
    ''' </summary>
    Private Sub Processes_Copy()
        Dim oProcesses As List(Of Process) = Processes_GetSelected()

        If oProcesses IsNot Nothing Then
            Dim oCustomObject As New CustomClipboardObject
            oCustomObject.CustomObjectType = CustomClipboardObject.ObjectType.Process
            For Each oProcess As Process In oProcesses
                oCustomObject.Ids.Add(oProcess.Id)
            Next
            CopyPasteHelper.CopyCustomClipboardObject(oCustomObject)
        End If

    End Sub

    ''' <summary>
    ''' Applies the recognition rule, unit, name and description of an externally edited process to
    ''' the matching process shown in the tree, saves it and updates the node text. Only root nodes
    ''' are searched, since processes never appear as children.
    ''' </summary>
    Friend Sub Processes_Modify(ByVal oProcess As Process)
        For Each oNode As TreeNode In MultiSelectTreeView1.Nodes
            If oNode.Tag.GetType.Equals(GetType(Process)) Then
                Dim CurrentProcess As Process = CType(oNode.Tag, Process)
                If CurrentProcess.Id.Equals(oProcess.Id) Then
                    With CurrentProcess
                        .BeginEdit()
                        .RecognitionRule = oProcess.RecognitionRule
                        .Unit = oProcess.Unit
                        .Name = oProcess.Name
                        .Description = oProcess.Description
                        .EndEdit()
                        .GetParentProcesses.SaveChanges()
                        Me.ParentForm.Activate()
                        oNode.Text = .Name
                    End With
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Adds a root node without selecting it, scrolling to it or starting a label edit.
    ''' </summary>
    Private Function Processes_AddNode(ByVal Proc As Process) As TreeNode
        Return Processes_AddNode(Proc, False, False, False)
    End Function

    ''' <summary>
    ''' Appends a root node for the process at the end of the tree and loads that process's steps
    ''' into its Tag. The icon depends on two flags: exact match and shared gives
    ''' "processexactmatchshared", exact only gives "processexactmatch", shared only gives
    ''' "processshared", and neither gives "process".
    ''' </summary>
    Private Function Processes_AddNode(ByVal Proc As Process, ByVal bSelect As Boolean, ByVal bEditMode As Boolean, ByVal bEnsureVisible As Boolean) As TreeNode
        Dim oNode As New TreeNode

        With oNode
            Dim oProcessSteps As New ProcessSteps
            oProcessSteps.FillByProcessId(Proc.Id)
            Proc.Tag = oProcessSteps
            .Tag = Proc
            .Text = Proc.Name
            If Proc.FeatureCaseExactMatch Then
                ' Set exact Match Icon
                If Proc.IsShared Then
                    .ImageKey = "processexactmatchshared"
                    .SelectedImageKey = "processexactmatchshared"
                Else
                    .ImageKey = "processexactmatch"
                    .SelectedImageKey = "processexactmatch"
                End If
            Else
                ' Set similar Icon
                If Proc.IsShared Then
                    .ImageKey = "processshared"
                    .SelectedImageKey = "processshared"
                Else
                    .ImageKey = "process"
                    .SelectedImageKey = "process"
                End If

            End If
        End With

        MultiSelectTreeView1.Nodes.Add(oNode)

        If bSelect Then MultiSelectTreeView1.SelectedNode = oNode

        If bEnsureVisible Then oNode.EnsureVisible()


        ' Label editing is enabled just for this node; MultiSelectTreeView1_AfterLabelEdit
        ' disables it again when the edit ends.
        If bEditMode Then
            MultiSelectTreeView1.LabelEdit = True
            oNode.BeginEdit()
        End If

        Return oNode
    End Function


    ''' <summary>
    ''' Counts process nodes only. Example: one process plus two of its steps selected gives True;
    ''' two processes give False.
    ''' </summary>
    Private Function Processes_IsSingleSelected() As Boolean
        Dim ret = Processes_GetSelected()
        If ret Is Nothing Then Return False
        Return ret.Count = 1
    End Function


    ''' <summary>
    ''' Returns Nothing instead of an empty list when no process node is selected; callers test for
    ''' Nothing.
    ''' </summary>
    Private Function Processes_GetSelected() As List(Of Process)
        Dim myProcesses As List(Of Process) = Nothing

        For Each oNode As TreeNode In MultiSelectTreeView1.SelectedNodes

            If oNode.Tag.GetType.Equals(GetType(Process)) Then
                If myProcesses Is Nothing Then myProcesses = New List(Of Process)
                myProcesses.Add(CType(oNode.Tag, Process))
            End If
        Next

        Return myProcesses
    End Function

    ''' <summary>
    ''' Deletes the selected processes after one confirmation. With bRemoveLinkOnly, a process is
    ''' only removed from this feature case; otherwise it is removed from the collection. The prompt
    ''' wording is chosen by bRemoveLinkOnly, and the singular or plural word by whether more than
    ''' one process is selected.
    ''' </summary>
    Sub Processes_DeleteSelected(ByVal bRemoveLinkOnly As Boolean)
        ' Needs Delete permission on the process knowledge base.
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Delete) Then Exit Sub
        Dim oProcesses As List(Of Process) = Processes_GetSelected()
        If oProcesses Is Nothing Then Exit Sub

        Dim Answer As DialogResult = DialogResult.No
        Answer = MessageBox.Show(IIf(bRemoveLinkOnly, My.Resources.String125, My.Resources.String126) & " " & oProcesses.Count.ToString & " " & My.Resources.String127 & " " & IIf(oProcesses.Count > 1, My.Resources.String128, My.Resources.String129) & "?" & vbCrLf & vbCrLf & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = DialogResult.No Then Exit Sub

        ' Walks the selection from the last node to the first and saves m_Processes once for every
        ' selected node, including step nodes. The first save error ends the loop.
        For i = MultiSelectTreeView1.SelectedNodes.Count - 1 To 0 Step -1
            Dim oNode As TreeNode = MultiSelectTreeView1.SelectedNodes(i)
            If oNode.Tag.GetType.Equals(GetType(Process)) Then
                ' The node leaves the tree before the data change is saved, so it is gone from the
                ' view even if the save then fails.
                oNode.Remove()
                Dim Proc As Process = CType(oNode.Tag, Process)
                If bRemoveLinkOnly Then
                    m_Processes.RemoveFromFeatureCase(Proc)
                Else
                    m_Processes.Remove(Proc)
                End If
            End If

            Try
                m_Processes.SaveChanges()
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit For
            End Try
            Me.ParentForm.Activate()
        Next
    End Sub


    ''' <summary>
    ''' Creates a process named by the resource String130 for the current feature type and value
    ''' Ids, saves it, and adds its node selected, scrolled into view and in label edit mode so the
    ''' user can type a name at once. The typed name is saved again by
    ''' MultiSelectTreeView1_AfterLabelEdit.
    ''' </summary>
    Public Sub Processes_AddNew()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim oUnit = m_DefaultUnit
        Dim oFeatureTypes As New FeatureTypes
        oFeatureTypes.Fill(m_SelectedFeatureTypeId)
        ' Without a feature type record nothing is created. The new process takes its unit from
        ' that record, not from m_DefaultUnit.
        If oFeatureTypes.Count = 0 Then Exit Sub

        Dim oNewProcess As New Process(Guid.NewGuid, My.Resources.String130, "", oFeatureTypes(0).Unit, "", m_SelectedFeatureTypeId, m_SelectedValueIds)
        m_Processes.Add(oNewProcess)
        ' A process created here belongs directly to this feature case, so it gets the exact-match
        ' icon.
        oNewProcess.FeatureCaseExactMatch = True

        Dim oProcessSteps As New ProcessSteps
        oProcessSteps.FillByProcessId(oNewProcess.Id)
        oNewProcess.Tag = oProcessSteps

        Processes_AddNode(oNewProcess, True, True, True)

        m_Processes.SaveChanges()
        Me.ParentForm.Activate()

    End Sub

    ''' <summary>
    ''' Finds the process that new or imported steps should go to, using the first selected node. A
    ''' step gives its parent's process even if other nodes are also selected. A process is returned
    ''' only when it is the only selected process. Example: one step of A selected gives A; two
    ''' processes selected gives Nothing.
    ''' </summary>
    Private Function Processes_GetCurrentRoot() As Process


        For Each CurrentNode As TreeNode In MultiSelectTreeView1.SelectedNodes
            If CurrentNode.Tag.GetType.Equals(GetType(ProcessStep)) Then
                Return CType(CurrentNode.Parent.Tag, Process)
            End If

            If CurrentNode.Tag.GetType.Equals(GetType(Process)) Then
                If Not Processes_IsSingleSelected() Then Return Nothing
                Return CType(CurrentNode.Tag, Process)
            End If

        Next

        Return Nothing
    End Function

    ''' <summary>
    ''' Finds a root node by process Id, or returns Nothing. Every root Tag is cast to Process.
    ''' </summary>
    Private Function Processes_GetTreeNode(ByVal Proc As Process) As TreeNode
        For Each oNode As TreeNode In MultiSelectTreeView1.Nodes
            If CType(oNode.Tag, Process).Id.Equals(Proc.Id) Then Return oNode
        Next
        Return Nothing
    End Function


#End Region

#End Region

#Region "ProcessSteps TreeData Routines"

    ''' <summary>
    ''' Imports a PRC file chosen by the user.
    ''' </summary>
    Private Sub ProcessSteps_ImportPRC()
        ProcessSteps_ImportPRC("")
    End Sub

    ''' <summary>
    ''' Imports a PRC file into the steps of the current root process and adds tree nodes for the
    ''' imported steps. An empty file name opens a file dialog first.
    ''' </summary>
    Private Sub ProcessSteps_ImportPRC(ByVal Filename As String)
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim CurrentRoot As Process = Processes_GetCurrentRoot()
        If CurrentRoot Is Nothing Then Exit Sub

        Dim CurrentProcessSteps As ProcessSteps = CType(CurrentRoot.Tag, ProcessSteps)
        ' Step count before the import, used to add nodes only for the new steps.
        Dim nCount As Integer = CurrentProcessSteps.Count


        If Filename = "" OrElse Filename = String.Empty Then
            Dim OpenFileDialog1 = New OpenFileDialog
            With OpenFileDialog1
                .Filter = My.Resources.String85 & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.String84
                .CheckFileExists = True
                .CheckPathExists = True
                .Multiselect = False
            End With
            ' If the dialog is cancelled, Filename stays empty and IO.File.Exists returns False,
            ' so no import is attempted.
            If OpenFileDialog1.ShowDialog = DialogResult.OK Then Filename = OpenFileDialog1.FileName
            OpenFileDialog1.Dispose()
        End If

        If IO.File.Exists(Filename) Then
            Try
                Application.DoEvents()
                CurrentProcessSteps.ImportPrc(Filename)
                Try
                    CurrentProcessSteps.SaveChanges()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                    Exit Sub
                End Try
                Me.ParentForm.Activate()
                ' Example: a process with 3 steps that receives 2 imported steps gets nodes for
                ' items 3 and 4 only; existing nodes are untouched.
                For i = nCount To CurrentProcessSteps.Count - 1
                    ProcessSteps_AddNode(CurrentProcessSteps(i), Processes_GetTreeNode(CurrentRoot))
                Next
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If
    End Sub

    ''' <summary>
    ''' Imports every PRC file on the clipboard into the same current root process; each file needs
    ''' Update permission and a current root.
    ''' </summary>
    Private Sub ProcessSteps_PastePRC()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub
        Dim oCol As StringCollection = CopyPasteHelper.GetPRCFilesFromClipboard
        If oCol Is Nothing Then Exit Sub
        For Each oFile As String In oCol
            ProcessSteps_ImportPRC(oFile)
        Next
    End Sub


    ''' <summary>
    ''' Exports the selected steps to a temporary PRC file and puts that file on the clipboard, so
    ''' Selection_Paste can import it. The temp folder is cleared before the export writes the new
    ''' file.
    ''' </summary>
    Private Sub ProcessSteps_CopyPRC()
        Dim TempFile As String = ""
        Try
            TempFile = CopyPasteHelper.GetTempPRCFileName
        Catch ex As Exception
            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            Exit Sub
        End Try
        CopyPasteHelper.ClearClipboardTempFolder()
        ProcessSteps_ExportPRC(TempFile)
        CopyPasteHelper.CopyFileToClipboard(TempFile)
    End Sub

    ''' <summary>
    ''' Exports the selected steps to a file chosen in a save dialog.
    ''' </summary>
    Private Sub ProcessSteps_ExportPRC()
        ProcessSteps_ExportPRC("")
    End Sub

    ''' <summary>
    ''' Writes the selected steps to a PRC file by their Ids, through the collection that owns the
    ''' first selected step. An empty file name opens a save dialog; cancelling it leaves the name
    ''' empty and skips the export.
    ''' </summary>
    Private Sub ProcessSteps_ExportPRC(ByVal FileName As String)
        Dim oProcessSteps As List(Of ProcessStep) = ProcessSteps_GetSelected()
        If oProcessSteps Is Nothing Then Exit Sub
        If oProcessSteps.Count <= 0 Then Exit Sub

        Dim currentColl = oProcessSteps.Item(0).GetParentProcessSteps
        Dim currentIdColl As New List(Of Guid)
        For Each oStepId As ProcessStep In oProcessSteps
            currentIdColl.Add(oStepId.Id)
        Next
        If FileName = "" OrElse FileName = String.Empty Then
            Dim sd As New SaveFileDialog
            With sd
                .Filter = My.Resources.String85 & " (*.prc)|*.prc"
                .RestoreDirectory = True
                .Title = My.Resources.String86
                .AddExtension = True
            End With
            If sd.ShowDialog = DialogResult.OK Then FileName = sd.FileName
            sd.Dispose()
        End If

        If FileName <> "" Then
            Try
                Application.DoEvents()
                currentColl.ExportPrc(currentIdColl, FileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End Try
        End If

    End Sub

    ''' <summary>
    ''' Copies the name of an externally edited step to the matching step in the tree, saves it and
    ''' updates the node text. It searches all nodes, not just the roots.
    ''' </summary>
    Friend Sub ProcessSteps_Modify(ByVal oProcessStep As ProcessStep)
        For Each oNode As TreeNode In MultiSelectTreeView1.AllNodes
            If oNode.Tag.GetType.Equals(GetType(ProcessStep)) Then
                Dim CurrentProcessStep As ProcessStep = CType(oNode.Tag, ProcessStep)
                If CurrentProcessStep.Id.Equals(oProcessStep.Id) Then
                    With CurrentProcessStep
                        .BeginEdit()
                        .Name = oProcessStep.Name
                        .EndEdit()
                        .GetParentProcessSteps.SaveChanges()
                        Me.ParentForm.Activate()
                        oNode.Text = .Name
                    End With
                End If
            End If
        Next
    End Sub


    ''' <summary>
    ''' Returns Nothing instead of an empty list when no step node is selected.
    ''' </summary>
    Private Function ProcessSteps_GetSelected() As List(Of ProcessStep)
        Dim myProcessSteps As List(Of ProcessStep) = Nothing

        For Each oNode As TreeNode In MultiSelectTreeView1.SelectedNodes

            If oNode.Tag.GetType.Equals(GetType(ProcessStep)) Then
                If myProcessSteps Is Nothing Then myProcessSteps = New List(Of ProcessStep)
                myProcessSteps.Add(CType(oNode.Tag, ProcessStep))
            End If
        Next

        Return myProcessSteps
    End Function

    ''' <summary>
    ''' Deletes the selected steps after one confirmation. Each step is removed and saved through
    ''' its owning collection, and only then is its node removed. The prompt uses the singular or
    ''' plural word depending on the count.
    ''' </summary>
    Public Sub ProcessSteps_DeleteSelected()

        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Delete) Then Exit Sub
        Dim ProcessSteps As List(Of ProcessStep) = ProcessSteps_GetSelected()
        If ProcessSteps Is Nothing Then Exit Sub

        Dim Answer As DialogResult = DialogResult.No
        Answer = MessageBox.Show(My.Resources.String67 & " " & ProcessSteps.Count.ToString & " " & My.Resources.String127 & " " & IIf(ProcessSteps.Count > 1, My.Resources.String131, My.Resources.String132) & "?" & vbCrLf & vbCrLf & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If Answer = DialogResult.No Then Exit Sub

        For i = MultiSelectTreeView1.SelectedNodes.Count - 1 To 0 Step -1
            Dim oNode As TreeNode = MultiSelectTreeView1.SelectedNodes(i)
            If oNode.Tag.GetType.Equals(GetType(ProcessStep)) Then
                Dim oProcessStep As ProcessStep = CType(oNode.Tag, ProcessStep)
                oProcessStep.GetParentProcessSteps.Remove(oProcessStep)
                oProcessStep.GetParentProcessSteps.SaveChanges()
                Me.ParentForm.Activate()
                oNode.Remove()

            End If

        Next
    End Sub

    ''' <summary>
    ''' True only when exactly one step node is in the selection, whatever process nodes are also
    ''' selected.
    ''' </summary>
    Private Function ProcessSteps_IsSingleSelected() As Boolean
        Dim oProcessSteps As List(Of ProcessStep) = ProcessSteps_GetSelected()
        If oProcessSteps Is Nothing Then Return False
        Return oProcessSteps.Count = 1
    End Function

    ''' <summary>
    ''' Appends a step node without selecting it or scrolling to it.
    ''' </summary>
    Private Function ProcessSteps_AddNode(ByVal ProcStep As ProcessStep, ByVal ParentNode As TreeNode) As TreeNode
        Return ProcessSteps_AddNode(ProcStep, ParentNode, False, False)
    End Function

    ''' <summary>
    ''' Appends a child node for the step under ParentNode. The icon key is "tech" followed by the
    ''' cutting cycle; for example, cutting cycle 5 gives "tech5". The step's image is added to
    ''' ImageList1 only the first time that key appears and is shared afterwards.
    ''' </summary>
    Private Function ProcessSteps_AddNode(ByVal ProcStep As ProcessStep, ByVal ParentNode As TreeNode, ByVal bSelect As Boolean, ByVal bEnsureVisible As Boolean) As TreeNode
        Dim oNode As New TreeNode

        With oNode
            .Tag = ProcStep
            .Text = ProcStep.Name

            ' überprüfen ob icon bereits eingefügt

            Dim sKey As String = "tech" & ProcStep.espCuttingCycle.ToString

            If ImageList1.Images.IndexOfKey(sKey) = -1 Then
                Dim oImage As Drawing.Image = ProcStep.GetTechImage
                ImageList1.Images.Add(sKey, oImage)
            End If

            .ImageKey = sKey
            .SelectedImageKey = sKey

        End With

        ParentNode.Nodes.Add(oNode)

        If bSelect Then MultiSelectTreeView1.SelectedNode = oNode

        If bEnsureVisible Then oNode.EnsureVisible()

        Return oNode
    End Function


#End Region

#Region "Edit/Add Technology"
    ''' <summary>
    ''' Step being added or edited. Set before the tech page opens and used by the exit handlers.
    ''' </summary>
    Dim m_CurrentProcessStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep
    ''' <summary>
    ''' Collection that receives a newly added step.
    ''' </summary>
    Dim m_CurrentProcessSteps As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessSteps
    ''' <summary>
    ''' Process node under which a newly added step's node is placed.
    ''' </summary>
    Dim m_CurrentProcessNode As TreeNode
    ''' <summary>
    ''' Left panel width saved before the tech page widens it, restored on exit.
    ''' </summary>
    Dim m_PreEditLeftPanelWidth As Integer

    ''' <summary>
    ''' Casts ParentForm on first use; CType throws InvalidCastException if the host form is not
    ''' frmProcessTechnology.
    ''' </summary>
    Public ReadOnly Property PTForm As frmProcessTechnology
        Get
            If m_PTForm Is Nothing Then
                m_PTForm = CType(Me.ParentForm, frmProcessTechnology)
            End If
            Return m_PTForm
        End Get
    End Property

    ''' <summary>
    ''' Creates a step with the given cutting cycle for the current root process. With bSilent, the
    ''' default technology is stored, the step is named and saved, and its node is added at once.
    ''' Otherwise the tech page opens, and m_techpageAdd_OnTechPageExit adds the step only if the
    ''' user confirms.
    ''' </summary>
    Private Sub ProcessSteps_AddTech(ByVal techtype As Integer, ByVal bSilent As Boolean)

        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim CurrentRoot As Process = Processes_GetCurrentRoot()
        If CurrentRoot Is Nothing Then Exit Sub
        m_CurrentProcessSteps = CType(CurrentRoot.Tag, ProcessSteps)
        If m_CurrentProcessSteps Is Nothing Then Exit Sub
        ' Priority is one past the current count. Example: a process with 3 steps gives the new
        ' step priority 4.
        m_CurrentProcessStep = New ProcessStep(Guid.NewGuid(), "", CurrentRoot.Id, m_CurrentProcessSteps.Count + 1, techtype)
        m_CurrentProcessNode = Processes_GetTreeNode(CurrentRoot)
        ' The new technology's default unit comes from the owning process.
        m_CurrentProcessStep.SetNewTechnologyDefaultUnit(CurrentRoot.Unit)

        Dim TechUtility As New ValvaFen.TechnologyUtility
        Dim tech As ValvaFen.ITechnology = m_CurrentProcessStep.GetTechnology()
        If bSilent Then
            m_CurrentProcessStep.SetTechnology(tech)
            m_CurrentProcessSteps.Add(m_CurrentProcessStep)
            m_CurrentProcessStep.BeginEdit()
            ' The name prefers the technology Caption, and falls back to Name when reading Caption
            ' throws or Caption is empty.
            Try
                m_CurrentProcessStep.Name = tech.Caption
            Catch ex As Exception
                m_CurrentProcessStep.Name = tech.Name
            End Try
            If m_CurrentProcessStep.Name = "" Then
                m_CurrentProcessStep.Name = tech.Name
            End If

            m_CurrentProcessStep.EndEdit()
            Try
                m_CurrentProcessSteps.SaveChanges()
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try

            Me.ParentForm.Activate()
            ProcessSteps_AddNode(m_CurrentProcessStep, m_CurrentProcessNode, True, True)
        Else
            EditTechInTab(tech, True)
        End If

    End Sub

    ''' <summary>
    ''' Opens the tech page for the single selected step; with several steps selected, or with none,
    ''' nothing happens.
    ''' </summary>
    Private Sub ProcessSteps_Edit()

        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        If Not ProcessSteps_IsSingleSelected() Then Exit Sub
        m_CurrentProcessStep = ProcessSteps_GetSelected.Item(0)
        Dim TechUtility As New ValvaFen.TechnologyUtility
        If m_CurrentProcessStep Is Nothing Then Exit Sub
        Dim tech As ValvaFen.ITechnology = m_CurrentProcessStep.GetTechnology()
        EditTechInTab(tech, False)
    End Sub

    ''' <summary>
    ''' Shows the technology editor in place of the parts and features panel. All parameters are
    ''' unlocked, the left panel is widened and the status strip and this control are disabled. The
    ''' exit handler chosen by IsAddNew undoes these changes and removes itself.
    ''' </summary>
    Private Sub EditTechInTab(ByRef Tech As ValvaFen.Technology, ByVal IsAddNew As Boolean)

        For Each oParam As ValvaFen.Parameter In Tech
            oParam.Locked = False
        Next


        Cursor = Cursors.WaitCursor

        Dim mTechp As New BRIVORIO.TechEditor.Commands
        Dim handler As New ProcessTechHandler(Tech, True)
        handler.TechEditType = EspritConstants.espTechEditType.espNoValueEdit
        m_techpage = mTechp.GetTechPage(Nothing, handler)
        m_PreEditLeftPanelWidth = PTForm.PanelLeft.Width
        ' Width * 0.5 is a Double that is converted to Integer with round-half-to-even. Example:
        ' form width 1201 gives 600.5, which becomes 600.
        PTForm.PanelLeft.Width = PTForm.Width * 0.5
        PTForm.PartsFeatures1.Visible = False
        PTForm.PanelLeft.Controls.Add(m_techpage)

        PTForm.StatusStrip1.Enabled = False
        Me.Enabled = False


        m_techpage.Dock = DockStyle.Fill
        Cursor = Cursors.Default

        If IsAddNew Then
            AddHandler m_techpage.OnTechPageExit, AddressOf m_techpageAdd_OnTechPageExit
        Else
            AddHandler m_techpage.OnTechPageExit, AddressOf m_techpageEdit_OnTechPageExit
        End If
    End Sub



    ''' <summary>
    ''' Tech page currently open; set to Nothing by the exit handlers.
    ''' </summary>
    Dim m_techpage As TechEditor.TechControls.TechPage


    ''' <summary>
    ''' On OK, stores the edited technology in the existing step, renames it from Caption with a
    ''' fallback to Name, and saves. Whatever the exit code, it restores the panel width, the parts
    ''' panel, the status strip and this control, then detaches itself.
    ''' </summary>
    Private Sub m_techpageEdit_OnTechPageExit(ByVal Sender As Object, ByVal e As TechEditor.TechPageExitEventArgs)
        With e
            If .ExitCode = TechEditor.TechPageExitEventArgs.DlgExitCode.espDLGOK Then
                m_CurrentProcessStep.SetTechnology(.Technology)
                m_CurrentProcessStep.BeginEdit()
                Try
                    m_CurrentProcessStep.Name = .Technology.Caption
                Catch ex As Exception
                    m_CurrentProcessStep.Name = .Technology.Name
                End Try
                If m_CurrentProcessStep.Name = "" Then
                    m_CurrentProcessStep.Name = .Technology.Name
                End If

                m_CurrentProcessStep.EndEdit()
                m_CurrentProcessStep.GetParentProcessSteps.SaveChanges()
            End If


            .Cancel = False
            PTForm.PanelLeft.Width = m_PreEditLeftPanelWidth
            PTForm.PartsFeatures1.Visible = True
            PTForm.StatusStrip1.Enabled = True
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            RemoveHandler m_techpage.OnTechPageExit, AddressOf m_techpageEdit_OnTechPageExit
            m_techpage = Nothing
        End With
    End Sub


    ''' <summary>
    ''' On OK, adds the prepared step to its collection, names it like the edit handler, saves it
    ''' and adds a selected, visible node under the stored process node. A save error is shown, but
    ''' the node is still added. The layout is restored as in the edit handler.
    ''' </summary>
    Private Sub m_techpageAdd_OnTechPageExit(ByVal Sender As Object, ByVal e As TechEditor.TechPageExitEventArgs)
        With e
            If .ExitCode = TechEditor.TechPageExitEventArgs.DlgExitCode.espDLGOK Then
                m_CurrentProcessStep.SetTechnology(e.Technology)
                m_CurrentProcessSteps.Add(m_CurrentProcessStep)
                m_CurrentProcessStep.BeginEdit()
                Try
                    m_CurrentProcessStep.Name = e.Technology.Caption
                Catch ex As Exception
                    m_CurrentProcessStep.Name = e.Technology.Name
                End Try
                If m_CurrentProcessStep.Name = "" Then
                    m_CurrentProcessStep.Name = e.Technology.Name
                End If

                m_CurrentProcessStep.EndEdit()
                Try
                    m_CurrentProcessSteps.SaveChanges()
                Catch ex As Exception
                    MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                End Try
                ProcessSteps_AddNode(m_CurrentProcessStep, m_CurrentProcessNode, True, True)
            End If

            .Cancel = False
            PTForm.PanelLeft.Width = m_PreEditLeftPanelWidth
            PTForm.PartsFeatures1.Visible = True
            PTForm.StatusStrip1.Enabled = True
            Me.Enabled = True
            Me.Cursor = Cursors.Default
            RemoveHandler m_techpage.OnTechPageExit, AddressOf m_techpageAdd_OnTechPageExit
            m_techpage = Nothing

            m_UserAdd = False
        End With
    End Sub


    ''' <summary>
    ''' Searches the children of each root node for the step with the given Id, or returns Nothing.
    ''' </summary>
    Private Function ProcessSteps_GetTreeNode(ByVal oProcessStep As ProcessStep) As TreeNode
        For Each oNode As TreeNode In MultiSelectTreeView1.Nodes
            For Each oChildNode As TreeNode In oNode.Nodes
                If CType(oChildNode.Tag, ProcessStep).Id.Equals(oProcessStep.Id) Then
                    Return oChildNode
                End If
            Next
        Next
        Return Nothing
    End Function
#End Region

#Region "Move Processsteps Routines"

    ''' <summary>
    ''' Moves the single selected step one place up or down. A clone of its node is inserted at the
    ''' new position and the original is removed. Then the priorities of all sibling steps are
    ''' renumbered from 1 in tree order and saved. The clone keeps the same Tag, so it refers to the
    ''' same ProcessStep.
    ''' </summary>
    Private Sub ProcessSteps_Move(ByVal MoveUp As Boolean)

        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub
        If Not MultiSelectTreeView1.SelectedNodes.Count = 1 Then Exit Sub
        Dim oNode As TreeNode = MultiSelectTreeView1.SelectedNodes(0)

        If oNode Is Nothing Then Exit Sub
        ' Process nodes cannot be moved; only steps are reordered.
        If oNode.Tag.GetType.Equals(GetType(Process)) Then Exit Sub
        Dim oParent As TreeNode = oNode.Parent
        Dim oCol As TreeNodeCollection = oParent.Nodes
        Dim CloneNode As New TreeNode
        CloneNode = CType(oNode.Clone, TreeNode)
        Dim index As Integer = -1
        ' At the first or last position, PrevNode or NextNode is Nothing; the resulting exception
        ' is caught and the move is abandoned.
        Try
            If MoveUp Then
                index = oNode.PrevNode.Index
            Else
                index = oNode.NextNode.Index + 1
            End If
        Catch ex As Exception

            Exit Sub

        End Try


        If index = -1 Then Exit Sub
        ' Example with steps A, B, C: moving B up inserts the clone at index 0, giving B', A, B,
        ' C, and removing B leaves B', A, C. Moving B down inserts it at 2 + 1 = 3, giving A, B,
        ' C, B', and removing B leaves A, C, B'.
        oCol.Insert(index, CloneNode)
        oNode.Remove()

        If oNode.Tag.GetType.Equals(GetType(ProcessStep)) Then
            Dim i As Integer = 1
            Dim oIdColl As ProcessSteps = Nothing
            For Each oNode2 As TreeNode In oCol
                Dim oProcessStep As ProcessStep = CType(oNode2.Tag, ProcessStep)
                oProcessStep.BeginEdit()
                ' Priorities are rewritten for every sibling, so they stay consecutive from 1.
                oProcessStep.Priority = i
                oProcessStep.EndEdit()
                i += 1
                If oIdColl Is Nothing Then
                    oIdColl = oProcessStep.GetParentProcessSteps
                End If
            Next
            Try
                If oIdColl IsNot Nothing Then oIdColl.SaveChanges()
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                Exit Sub
            End Try


            Me.ParentForm.Activate()
        End If

        ' The original node is gone, so the clone becomes the selection.
        MultiSelectTreeView1.SelectedNode = CloneNode
    End Sub
#End Region

#Region "Rename Node Routines"
    ''' <summary>
    ''' Needs Update permission. Enables label editing and starts editing the first selected node;
    ''' MultiSelectTreeView1_AfterLabelEdit saves the name and disables editing again.
    ''' </summary>
    Private Sub RenameNode()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub
        MultiSelectTreeView1.LabelEdit = True
        If MultiSelectTreeView1.SelectedNodes.Count > 0 Then MultiSelectTreeView1.SelectedNodes(0).BeginEdit() : m_binrename = True
    End Sub
#End Region

#Region "Toolstrip Routines"
    Private Sub ToolStripMenuItemOpenFile_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemOpenFile.Click
        ProcessSteps_ImportPRC()
    End Sub

    Private Sub ToolStripMenuItemRename_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemRename.Click
        RenameNode()
    End Sub

    Private Sub ToolStripMenuItemAddNewProcess_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemAddNewProcess.Click
        Processes_AddNew()
    End Sub

    Private Sub ToolStripMenuItemDelete_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemDelete.Click
        Seletion_Delete()
    End Sub

    ''' <summary>
    ''' Unlinks the selected processes from this feature case instead of deleting them.
    ''' </summary>
    Private Sub ToolStripMenuItemDeleteProcessFromProcessStep_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemDeleteProcessFromProcessStep.Click
        Dim oProcesses As List(Of Process) = Processes_GetSelected()
        If oProcesses IsNot Nothing Then Processes_DeleteSelected(True)
    End Sub



    ''' <summary>
    ''' Puts the parent form's add-step menu item into this control's context menu at index 2.
    ''' ContextMenuStrip1_Opening later finds it by the name "ToolStripMenuItemAddNewProcessStep".
    ''' </summary>
    Private Sub ProcessSteps_PopulateTechStepMenu()

        Dim frm As frmProcessTechnology = CType(Me.ParentForm, frmProcessTechnology)

        ContextMenuStrip1.Items.Insert(2, frm.ToolStripMenuItemAddNewProcessStep)

    End Sub

    ''' <summary>
    ''' Sets the state of each menu item from the current selection and the clipboard each time the
    ''' menu opens. Without a feature type the menu does not open at all.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuStrip1.Opening
        If m_FeatureType Is Nothing Then e.Cancel = True : Exit Sub


        ToolStripMenuItemAddNewProcess.Enabled = m_FeatureType IsNot Nothing
        ToolStripMenuItemEditProcessRelationshipToFeatureCase.Enabled = m_FeatureType IsNot Nothing
        ToolStripMenuItemCollapseAll.Enabled = MultiSelectTreeView1.Nodes.Count > 0
        ToolStripMenuItemExpandAll.Enabled = MultiSelectTreeView1.Nodes.Count > 0
        ToolStripMenuItemRename.Enabled = MultiSelectTreeView1.SelectedNodes.Count = 1
        ContextMenuStrip1.Items.Item("ToolStripMenuItemAddNewProcessStep").Enabled = MultiSelectTreeView1.SelectedNodes.Count = 1

        Dim bSingleProcessSelected = Processes_IsSingleSelected()
        Dim oProcesses As List(Of Process) = Processes_GetSelected()
        Dim oProcessSteps As List(Of ProcessStep) = ProcessSteps_GetSelected()


        ToolStripMenuItemDeleteProcessFromProcessStep.Enabled = oProcesses IsNot Nothing
        ToolStripMenuItemEditProcessRelationshipToFeatureCase.Enabled = True
        ToolStripMenuItemDelete.Enabled = MultiSelectTreeView1.SelectedNodes.Count <> 0
        ToolStripMenuItemSaveFile.Enabled = oProcessSteps IsNot Nothing
        ' Importing needs a target process, so it is enabled when steps are selected or when
        ' exactly one process is selected, as Processes_GetCurrentRoot requires.
        ToolStripMenuItemOpenFile.Enabled = oProcessSteps IsNot Nothing OrElse Processes_IsSingleSelected()
        ToolStripMenuItemEditProcessStep.Enabled = ProcessSteps_IsSingleSelected()
        ToolStripMenuItemCopy.Enabled = (oProcessSteps IsNot Nothing OrElse oProcesses IsNot Nothing)
        ToolStripMenuItemPaste.Enabled = CopyPasteHelper.CanPasteProcessStepTechnology() OrElse CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process)
        ToolStripMenuItemPasteAsLink.Enabled = CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process)
        ' Pasting to all values needs a key, because Processes_PasteToAllValues loads the values
        ' through it.
        ToolStripMenuItemPasteToValuesAsLink.Enabled = CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process) AndAlso m_CurrentKey IsNot Nothing
        ToolStripMenuItemAdvancedPaste.Enabled = CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process)
        ToolStripMenuItemFile.Enabled = ToolStripMenuItemSaveFile.Enabled OrElse ToolStripMenuItemOpenFile.Enabled

        ' Move items depend on the step's position among its siblings. Example: the first of three
        ' steps can only move down, and the last can only move up.
        If ProcessSteps_IsSingleSelected() Then
            Dim oNode = MultiSelectTreeView1.SelectedNodes(0)
            Dim oNodes = oNode.Parent.Nodes
            ToolStripMenuItemMoveDown.Enabled = Not oNodes.IndexOf(oNode) = oNodes.Count - 1
            ToolStripMenuItemMoveUp.Enabled = Not oNodes.IndexOf(oNode) = 0
        Else
            ToolStripMenuItemMoveUp.Enabled = False
            ToolStripMenuItemMoveDown.Enabled = False
        End If

        ' Removing the share is offered only if at least one selected process is shared.
        ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare.Enabled = False
        Dim myProcesses As List(Of Process) = Processes_GetSelected()
        If myProcesses IsNot Nothing Then
            For Each proc In myProcesses
                If proc.IsShared Then
                    ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare.Enabled = True
                    Exit For
                End If
            Next
        End If


    End Sub


    ''' <summary>
    ''' Reads the cutting type from a menu item Tag that is a string containing "tech". The
    ''' characters from position 5 onward are converted to an Integer; for example, "tech12" gives
    ''' 12. The step is then added through the tech page, not silently.
    ''' </summary>
    Friend Sub TechMenuItemClick(sender As Object, e As EventArgs)
        Dim CurMenuItem = CType(sender, ToolStripMenuItem)
        Dim cuttingtype As Integer = -1
        If Not CurMenuItem.Tag Is Nothing AndAlso CurMenuItem.Tag.GetType Is GetType(String) AndAlso InStr(CurMenuItem.Tag, "tech") Then
            cuttingtype = CInt(Mid(CurMenuItem.Tag, 5))
        End If

        If Not cuttingtype = -1 Then
            ProcessSteps_AddTech(cuttingtype, False)
        End If

    End Sub

    Private m_UserAdd As Boolean


    Private Sub ToolStripMenuItemMoveUp_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemMoveUp.Click
        ProcessSteps_Move(True)
    End Sub

    Private Sub ToolStripMenuItemMoveDown_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemMoveDown.Click
        ProcessSteps_Move(False)
    End Sub
#End Region

#Region "Process Relationship Routine"
    ''' <summary>
    ''' Opens the relationship dialog over the shown processes and the feature type's unit, and
    ''' rebuilds the tree only when the dialog returns OK.
    ''' </summary>
    Private Sub Processes_EditRelationsShips()
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim oDlg As New frmEditFeatureCaseProcessMembers(m_Processes, SelectedFeatureTypeUnit)


        If oDlg.ShowDialog(Me) = DialogResult.OK Then
            InitilizeProcessesTree()
        End If
        oDlg.Dispose()

    End Sub

    Private Sub ToolStripMenuItemEditProcessRelationshipToFeatureCase_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemEditProcessRelationshipToFeatureCase.Click
        Processes_EditRelationsShips()
    End Sub

    Private Sub ToolStripMenuItemEditProcessStep_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemEditProcessStep.Click
        ProcessSteps_Edit()
    End Sub

    Private Sub ToolStripMenuItemSaveFile_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemSaveFile.Click
        ProcessSteps_ExportPRC()
    End Sub

    Private Sub ToolStripMenuItemCopy_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemCopy.Click
        Selection_Copy()
    End Sub

    Private Sub ToolStripMenuItemPaste_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemPaste.Click
        Selection_Paste()
    End Sub

    ''' <summary>
    ''' Pastes the clipboard processes as links to this feature case and refreshes the tree if the
    ''' count changed.
    ''' </summary>
    Private Sub ToolStripMenuItemPasteAsLink_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemPasteAsLink.Click
        If Not CopyPasteHelper.CanPasteCustom(CustomClipboardObject.ObjectType.Process) Then Exit Sub

        Processes_Paste(m_Processes, True, True)
    End Sub

    ''' <summary>
    ''' This item is enabled only when the tree has nodes, so Nodes(0) exists when it is clicked.
    ''' </summary>
    Private Sub ToolStripMenuItemCollapseAll_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemCollapseAll.Click
        MultiSelectTreeView1.CollapseAll()
        MultiSelectTreeView1.SelectedNode = MultiSelectTreeView1.Nodes(0)
    End Sub

    Private Sub ToolStripMenuItemExpandAll_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemExpandAll.Click
        MultiSelectTreeView1.ExpandAll()
    End Sub

    Private Sub ToolStripMenuItemPasteToValuesAsLink_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemPasteToValuesAsLink.Click
        Processes_PasteToAllValues()
    End Sub

    ''' <summary>
    ''' Unlinks every selected process from this feature case and saves. Each selected process that
    ''' was shared is then re-added under a new Id as an exact match, and its steps are copied to
    ''' new Ids owned by that new process. Processes that were not shared are only unlinked. The
    ''' tree is rebuilt at the end.
    ''' </summary>
    Private Sub ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare_Click(sender As Object, e As EventArgs) Handles ToolStripMenuItemEditProcessRelationshipToFeatureCaseRemoveShare.Click
        If Not KBMDAL.Database.SecurityUtilities.CheckPermission(KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, KBMDAL.Database.SecurityUtilities.DBOperation.Update) Then Exit Sub

        Dim myProcesses As List(Of Process) = Processes_GetSelected()
        If myProcesses IsNot Nothing Then
            For Each proc As Process In myProcesses
                m_Processes.RemoveFromFeatureCase(proc)
            Next

            m_Processes.SaveChanges()
            Me.ParentForm.Activate()

            ' IsShared is read from the in-memory objects, so it still reflects the state from
            ' before the unlink.
            For Each oProc As Process In myProcesses
                If oProc.IsShared Then
                    Dim oProcessStepId As Guid = oProc.Id
                    Dim oNewId As Guid = Guid.NewGuid
                    oProc.BeginEdit()
                    ' A new Id and the Added state make this object an independent process record
                    ' owned by this feature case.
                    oProc.Id = oNewId
                    oProc.State = KBMDAL.Collections.DataObjectBase.ObjectState.Added
                    oProc.FeatureCaseExactMatch = True
                    oProc.EndEdit()
                    m_Processes.Add(oProc)

                    Try
                        m_Processes.SaveChanges()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    Me.ParentForm.Activate()

                    'copy the processsteps and trigger changes/insert
                    Dim oProcessSteps As New ProcessSteps
                    ' Steps are loaded by the old Id kept before the process object was given its
                    ' new Id.
                    oProcessSteps.FillByProcessId(oProcessStepId)

                    Dim newProcessSteps As New ProcessSteps
                    newProcessSteps.FillByProcessId(oNewId)
                    For Each oProcessStep As ProcessStep In oProcessSteps
                        Dim ProcStepId = oProcessStep.Id
                        Dim newId As Guid = Guid.NewGuid

                        oProcessStep.BeginEdit()
                        ' The technology is written back before the Id changes, so it goes with
                        ' the step into the new record.
                        oProcessStep.SetTechnology(oProcessStep.GetTechnology())
                        oProcessStep.Id = Guid.NewGuid
                        oProcessStep.ProcessId = oNewId
                        oProcessStep.State = KBMDAL.Collections.DataObjectBase.ObjectState.Added
                        oProcessStep.EndEdit()
                        newProcessSteps.Add(oProcessStep)
                    Next

                    Try
                        newProcessSteps.SaveChanges()
                    Catch ex As Exception
                        MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                        Exit Sub
                    End Try
                    Me.ParentForm.Activate()
                End If
            Next

            ' Rebuilds the tree so that the unlinked processes and their new copies are shown as
            ' stored.
            InitilizeProcessesTree()
        End If
    End Sub


#End Region

End Class
