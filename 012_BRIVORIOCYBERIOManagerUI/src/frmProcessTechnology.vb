''' <summary>
''' Editing form for the process knowledge base: a feature tree (PartsFeatures1) and a process tree
''' (ProcessesBox1) feed a shared PropertyGrid, and a collapsible variable editor shows the current
''' key. Initialize must run after construction; it creates the settings object, passes it to the
''' child controls, restores filters, selection and pane states, then raises InitializeComplete.
''' Selecting nodes in either tree fills SelectedObjects, which the property grid, label renames and
''' grid edits read and write back through the owning control's Modify methods or the parent
''' collection's SaveChanges. Long operations in PartsFeatures1 bracket themselves with
''' BeginProcessing and EndProcessing, which lock the panes, mirror the busy state to frmMain and
''' block closing. Settings changed here are saved when the form closes.
''' </summary>
Friend Class frmProcessTechnology
    Friend Event InitializeComplete(ByVal Sender As Object, ByVal e As System.EventArgs)
    Private WithEvents m_CMPartTypes As System.Windows.Forms.CurrencyManager
    Private m_IsProcessing As Boolean
    Private m_RunningThreads As Integer = 0
    Private m_DisposeAfterThread As Boolean

    ''' <summary>
    ''' Both trees are taken from child controls in Initialize; declaring them WithEvents lets
    ''' m_Tree_AfterSelectedNodesChanged handle selection in either tree.
    ''' </summary>
    Private WithEvents m_FeatureTypeTree As MultiSelectTreeView
    Private WithEvents m_ProcessTree As MultiSelectTreeView
    Private WithEvents m_VarGrid As Infragistics.Win.UltraWinGrid.UltraGrid
    Private WithEvents m_Variables As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Variables
    Private WithEvents m_Values As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Values
    Private WithEvents m_Processes As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Processes
    ''' <summary>
    ''' Key whose variables VariableEditBox1 shows. It is set from a single selected Key node, or
    ''' from the parent Key of a single selected Value node, and is reset to Nothing on each
    ''' selection change while the variables pane is expanded.
    ''' </summary>
    Private m_CurrentKey As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key
    ''' <summary>
    ''' Settings object created in Initialize and shared with PartsFeatures1, ProcessesBox1 and
    ''' VariableEditBox1; it holds the filters, selection and pane visibility that are restored on
    ''' open and written back on close.
    ''' </summary>
    Private m_CYBERIOSettings As BRIVORIO.KBMDAL.CYBERIOSettings.CYBERIOPartFeaturesProcessesManager
    ''' <summary>
    ''' Backing field for Processing: True between BeginProcessing and EndProcessing, and while it
    ''' is True FormClosing cancels the close.
    ''' </summary>
    Private m_Processing As Boolean
	''' <summary>
	''' Tags of the currently selected tree nodes, in selection order; read by the label-rename and
	''' property-grid handlers and shown in PropertyGrid1.
	''' </summary>
	Private m_SelectedObjects() As Object

    Public Sub New()
        MyBase.New()

        'Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()

        'Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        Me.KeyPreview = True
	End Sub

    ''' <summary>
    ''' Must be called once after construction and before the form is used, because the handlers
    ''' below read m_CYBERIOSettings. The settings are handed to PartsFeatures1 first; its filters,
    ''' part type and node selection are then restored from that same object.
    ''' </summary>
    Friend Sub Initialize()
        Windows.Forms.Control.CheckForIllegalCrossThreadCalls = False
        m_CYBERIOSettings = New BRIVORIO.KBMDAL.CYBERIOSettings.CYBERIOPartFeaturesProcessesManager
        Me.PartsFeatures1.InitializeSettings(m_CYBERIOSettings)
        m_Processes = New BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Processes
        ' Assigning the inner tree views here is what wires their AfterSelectedNodesChanged events
        ' to this form; before these lines no selection in either tree reaches the property grid.
        m_FeatureTypeTree = Me.PartsFeatures1.MultiSelectTreeView1
        m_ProcessTree = Me.ProcessesBox1.MultiSelectTreeView1
        ' Restores the view, type and unit filters first, then the part type, then the selected
        ' feature type, key and values.
        Me.PartsFeatures1.SetAllFilters(m_CYBERIOSettings.FeatureViewFilter, m_CYBERIOSettings.espFeatureTypeFilter, m_CYBERIOSettings.UnitFilter)
        Me.PartsFeatures1.SetSelectedPartType(m_CYBERIOSettings.PartId)
        Me.PartsFeatures1.SetSelectedNodes(m_CYBERIOSettings.FeatureTypeId, m_CYBERIOSettings.KeyId, m_CYBERIOSettings.Values)
        ' Pane expansion and the grid's toolbar and help states come from the saved settings and
        ' are written back whenever the user changes them.
        Me.UltraExpandableGroupBoxVariables.Expanded = m_CYBERIOSettings.VariablesVisible
        Me.PropertyGrid1.ToolbarVisible = m_CYBERIOSettings.PropertyGridToolbarVisible
        Me.PropertyGrid1.HelpVisible = m_CYBERIOSettings.PropertyGridHelpVisible
        ' Builds the add-process-step menu from the technology categories and cutting cycles.
        ProcessSteps_PopulateTechStepMenu()
        ' Ending with EndProcessing means all panes start enabled and Processing starts False.
        Me.EndProcessing()
        ' Listeners receive Nothing as the EventArgs.
        RaiseEvent InitializeComplete(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Each filter menu item only sets the matching filter on PartsFeatures1; the toolbar captions
    ''' are refreshed when PartsFeatures1 raises OnFilterChange.
    ''' </summary>
    Private Sub ToolStripMenuItemUnitInch_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUnitInch.Click
        Me.PartsFeatures1.FeatureUnitFilter = PartsFeatures.UnitFilter.Inch
    End Sub

    Private Sub ToolStripMenuItemUnitMetric_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUnitMetric.Click
        Me.PartsFeatures1.FeatureUnitFilter = PartsFeatures.UnitFilter.Metric
    End Sub

    Private Sub ToolStripMenuItemUnitNeutral_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemUnitNeutral.Click
        Me.PartsFeatures1.FeatureUnitFilter = PartsFeatures.UnitFilter.Any
    End Sub

    Private Sub ToolStripMenuItemShowUnassigned_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemShowUnassigned.Click
        Me.PartsFeatures1.FeatureViewFilter = PartsFeatures.ViewFilter.Unassigned
    End Sub

    Private Sub ToolStripMenuItemShowByPartType_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemShowByPartType.Click
        Me.PartsFeatures1.FeatureViewFilter = PartsFeatures.ViewFilter.ByPartType
    End Sub

    Private Sub ToolStripMenuItemShowAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemShowAll.Click
        Me.PartsFeatures1.FeatureViewFilter = PartsFeatures.ViewFilter.Any
    End Sub

    Private Sub ToolStripMenuItemFeatureTypeAny_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFeatureTypeAny.Click
        Me.PartsFeatures1.FeatureTypeFilter = PartsFeatures.TypeFilter.Any
    End Sub

    Private Sub ToolStripMenuItemFeatureTypeChainFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFeatureTypeChainFeature.Click
        Me.PartsFeatures1.FeatureTypeFilter = PartsFeatures.TypeFilter.ChainFeature
    End Sub

    Private Sub ToolStripMenuItemFeatureTypeDraftConicFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFeatureTypeDraftConicFeature.Click
        Me.PartsFeatures1.FeatureTypeFilter = PartsFeatures.TypeFilter.DraftConicFeature
    End Sub

    Private Sub ToolStripMenuItemFeatureSet_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFeatureSet.Click
        Me.PartsFeatures1.FeatureTypeFilter = PartsFeatures.TypeFilter.FeatureSet
    End Sub

    Private Sub ToolStripMenuItemFeatureTypePtopFeature_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFeatureTypePtopFeature.Click
        Me.PartsFeatures1.FeatureTypeFilter = PartsFeatures.TypeFilter.PtopFeature
    End Sub

    Private Sub ToolStripMenuItemFeatureTypeRuledFeatue_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemFeatureTypeRuledFeatue.Click
        Me.PartsFeatures1.FeatureTypeFilter = PartsFeatures.TypeFilter.RuledFeature
    End Sub

    ''' <summary>
    ''' Locks every editing pane and mirrors the busy state to the parent form; called when
    ''' PartsFeatures1 raises OnBeginProcessing. A parent form, if present, must be a frmMain, since
    ''' CType throws InvalidCastException for any other form type.
    ''' </summary>
    Private Sub BeginProcessing()
        Me.Processing = True
        Me.GroupBoxProperties.Enabled = False
        Me.ProcessesBox1.Enabled = False
        Me.PartsFeatures1.Enabled = False
        Me.VariableEditBox1.Enabled = False
        Me.StatusStrip1.Enabled = False
        If Not Me.ParentForm Is Nothing Then
            Dim t As frmMain = Nothing
            t = CType(Me.ParentForm, frmMain)
            t.BeginProcessing()
        End If
    End Sub

    ''' <summary>
    ''' Reverses BeginProcessing: the parent is told first, then the panes are re-enabled and
    ''' Processing is cleared. DoEvents then lets queued window messages, such as repaints of the
    ''' re-enabled controls, be handled before returning.
    ''' </summary>
    Private Sub EndProcessing()
        If Not Me.ParentForm Is Nothing Then
            Dim t As frmMain = Nothing
            t = CType(Me.ParentForm, frmMain)
            t.EndProcessing()
        End If
        Me.GroupBoxProperties.Enabled = True
        Me.ProcessesBox1.Enabled = True
        Me.PartsFeatures1.Enabled = True
        Me.VariableEditBox1.Enabled = True
        Me.StatusStrip1.Enabled = True
        Me.Processing = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Reflects only the flag; setting it neither locks nor unlocks any control.
    ''' </summary>
    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal value As Boolean)
            m_Processing = value
        End Set
    End Property

    ''' <summary>
    ''' Closing is refused while Processing is True. Otherwise the expanded state of the variables
    ''' pane is copied into the settings object before PartsFeatures1 and My.Settings are saved.
    ''' </summary>
    Private Sub frmProcessTechnology_FormClosing(ByVal sender As Object, ByVal e As System.Windows.Forms.FormClosingEventArgs) Handles Me.FormClosing
        If Me.Processing Then
            e.Cancel = True
            Exit Sub
        End If
        Me.m_CYBERIOSettings.VariablesVisible = Me.UltraExpandableGroupBoxVariables.Expanded
        Me.PartsFeatures1.SaveUserSettings()
        My.Settings.Save()
        Dim m As BRIVORIO.CYBERIOManagerUI.frmMain = Nothing
        ' The cast is guarded here, so a parent of another type just skips the reset; when the
        ' parent is a frmMain, its reference to this form is cleared.
        If Not Me.ParentForm Is Nothing Then
            Try
                m = CType(Me.ParentForm, BRIVORIO.CYBERIOManagerUI.frmMain)
            Catch ex As Exception

            End Try
        End If
        If Not m Is Nothing Then
            m.m_frmProcesstechnology = Nothing
        End If
    End Sub

    Private Sub SaveChanges()

    End Sub

    ''' <summary>
    ''' Runs after the state has flipped, so on expanding the grid is rebuilt for m_CurrentKey,
    ''' which may hold a key chosen while the pane was collapsed. The splitter is usable only while
    ''' the pane is expanded.
    ''' </summary>
    Private Sub UltraExpandableGroupBoxVariables_ExpandedStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraExpandableGroupBoxVariables.ExpandedStateChanged
        If Me.UltraExpandableGroupBoxVariables.Expanded Then
            Me.VariableEditBox1.IntitializeGrid(m_CurrentKey, m_CYBERIOSettings)
        End If
        Me.SplitterVariables.Enabled = Me.UltraExpandableGroupBoxVariables.Expanded
    End Sub

    ''' <summary>
    ''' Runs before the flip, so Expanded still holds the old state: a collapsed pane about to open
    ''' gets 150 pixels, and an open one about to close shrinks to 35.
    ''' </summary>
    Private Sub UltraExpandableGroupBoxVariables_ExpandedStateChanging(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles UltraExpandableGroupBoxVariables.ExpandedStateChanging
        If Not Me.UltraExpandableGroupBoxVariables.Expanded Then
            Me.PanelVariables.Height = 150
        Else
            Me.PanelVariables.Height = 35
        End If
    End Sub

    ''' <summary>
    ''' Sender is the renamed TreeNode itself, not a control. The node's tag is looked up among
    ''' SelectedObjects, so only a node in the current selection is saved. Type checks use exact
    ''' GetType equality, so a subclass of these types matches no branch. Each branch copies a value
    ''' from the node into the object and saves through the object's parent collection.
    ''' </summary>
    Private Sub PartsFeatures1_NodeLabelChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.NodeLabelChanged
        Dim aNode As System.Windows.Forms.TreeNode = CType(Sender, System.Windows.Forms.TreeNode)
        For Each o As Object In Me.SelectedObjects
            If o.Equals(aNode.Tag) Then
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)) Then
                    Dim FeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)
                    FeatureType.Name = aNode.Text
                    FeatureType.GetParentFeatureTypes.SaveChanges()
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)) Then
                    Dim Key As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)
                    Key.Caption = aNode.Text
                    Key.GetParentKeys.SaveChanges()
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)) Then
                    Dim Value As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)
                    Value.Name = aNode.Name
                    Value.GetParentValues.SaveChanges()
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)) Then
                    Dim Process As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)
                    Process.Name = aNode.Name
                    Process.GetParentProcesses.SaveChanges()
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)) Then
                    Dim ProcessStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)
                    ProcessStep.Name = aNode.Name
                    ProcessStep.GetParentProcessSteps.SaveChanges()
                End If

            End If
        Next
    End Sub

    ''' <summary>
    ''' Must follow every OnBeforeDelete, or the process tree stays frozen without redrawing.
    ''' </summary>
    Private Sub PartsFeatures1_OnAfterDelete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.OnAfterDelete
        Me.ProcessesBox1.MultiSelectTreeView1.EndUpdate()
    End Sub

    ''' <summary>
    ''' Suspends redraw of the process tree while PartsFeatures1 deletes; OnAfterDelete resumes it,
    ''' so the two always come in pairs.
    ''' </summary>
    Private Sub PartsFeatures1_OnBeforeDelete(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.OnBeforeDelete
        Me.ProcessesBox1.MultiSelectTreeView1.BeginUpdate()
    End Sub

    ''' <summary>
    ''' Busy state raised by PartsFeatures1 is routed through this form so that the other panes and
    ''' frmMain are locked too.
    ''' </summary>
    Private Sub PartsFeatures1_OnBeginProcessing(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.OnBeginProcessing
        BeginProcessing()
    End Sub

    Private Sub PartsFeatures1_OnEndProcessing(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.OnEndProcessing
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Reloads the process tree for the newly chosen feature type, key and values, passing the
    ''' current unit filter and the shared settings.
    ''' </summary>
    Private Sub PartsFeatures_OnFeatureCaseChanged(ByVal Sender As Object, ByVal e As BRIVORIO.CYBERIOManagerUI.FeatureCaseChangedEventArgs) Handles PartsFeatures1.OnFeatureCaseChanged
        Me.ProcessesBox1.Initialize(e.SelectedFeatureType, e.CurrentKey, e.SelectedValues, Me.PartsFeatures1.FeatureUnitFilter, m_CYBERIOSettings)
    End Sub

    ''' <summary>
    ''' Keeps the three toolbar drop-down captions in step with PartsFeatures1's filters by copying
    ''' the text, and for the feature type also the image, from the matching menu item. A filter
    ''' value not listed leaves its caption unchanged.
    ''' </summary>
    Private Sub PartsFeatures_OnFilterChange(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.OnFilterChange
        Select Case Me.PartsFeatures1.FeatureViewFilter
            Case PartsFeatures.ViewFilter.Any
                Me.ToolStripDropDownButtonPartTypeFilter.Text = Me.ToolStripMenuItemShowAll.Text
            Case PartsFeatures.ViewFilter.ByPartType
                Me.ToolStripDropDownButtonPartTypeFilter.Text = Me.ToolStripMenuItemShowByPartType.Text
            Case PartsFeatures.ViewFilter.Unassigned
                Me.ToolStripDropDownButtonPartTypeFilter.Text = Me.ToolStripMenuItemShowUnassigned.Text
        End Select
        Select Case Me.PartsFeatures1.FeatureUnitFilter
            Case PartsFeatures.UnitFilter.Any
                Me.ToolStripDropDownButtonUnitFilter.Text = Me.ToolStripMenuItemUnitNeutral.Text
            Case PartsFeatures.UnitFilter.Inch
                Me.ToolStripDropDownButtonUnitFilter.Text = Me.ToolStripMenuItemUnitInch.Text
            Case PartsFeatures.UnitFilter.Metric
                Me.ToolStripDropDownButtonUnitFilter.Text = Me.ToolStripMenuItemUnitMetric.Text
        End Select
        Select Case Me.PartsFeatures1.FeatureTypeFilter
            Case PartsFeatures.TypeFilter.Any
                Me.ToolStripDropDownButtonFeatureTypeFilter.Text = Me.ToolStripMenuItemFeatureTypeAny.Text
                ' The Any entry has no icon, so the button image is cleared.
                Me.ToolStripDropDownButtonFeatureTypeFilter.Image = Nothing
            Case PartsFeatures.TypeFilter.ChainFeature
                Me.ToolStripDropDownButtonFeatureTypeFilter.Text = Me.ToolStripMenuItemFeatureTypeChainFeature.Text
                Me.ToolStripDropDownButtonFeatureTypeFilter.Image = Me.ToolStripMenuItemFeatureTypeChainFeature.Image
            Case PartsFeatures.TypeFilter.DraftConicFeature
                Me.ToolStripDropDownButtonFeatureTypeFilter.Text = Me.ToolStripMenuItemFeatureTypeDraftConicFeature.Text
                Me.ToolStripDropDownButtonFeatureTypeFilter.Image = Me.ToolStripMenuItemFeatureTypeDraftConicFeature.Image
            Case PartsFeatures.TypeFilter.FeatureSet
                Me.ToolStripDropDownButtonFeatureTypeFilter.Text = Me.ToolStripMenuItemFeatureSet.Text
                Me.ToolStripDropDownButtonFeatureTypeFilter.Image = Me.ToolStripMenuItemFeatureSet.Image
            Case PartsFeatures.TypeFilter.PtopFeature
                Me.ToolStripDropDownButtonFeatureTypeFilter.Text = Me.ToolStripMenuItemFeatureTypePtopFeature.Text
                Me.ToolStripDropDownButtonFeatureTypeFilter.Image = Me.ToolStripMenuItemFeatureTypePtopFeature.Image

            Case PartsFeatures.TypeFilter.RuledFeature
                Me.ToolStripDropDownButtonFeatureTypeFilter.Text = Me.ToolStripMenuItemFeatureTypeRuledFeatue.Text
                Me.ToolStripDropDownButtonFeatureTypeFilter.Image = Me.ToolStripMenuItemFeatureTypeRuledFeatue.Image
        End Select
    End Sub

    ''' <summary>
    ''' Plain accessor; the ReDim in the selection handler resizes the array through it.
    ''' </summary>
    Property SelectedObjects() As Object()
        Get
            Return Me.m_SelectedObjects
        End Get
        Set(ByVal value As Object())
            Me.m_SelectedObjects = value
        End Set
    End Property
	''' <summary>
	''' Handles selection in both trees. SelectedObjects is resized to the node count (three nodes
	''' give indices 0 to 2, no nodes give an empty array) and filled from the node tags. The
	''' property grid is cleared first and reloaded last. The first selected node decides the
	''' caption prefix and whether the grid is enabled, so its Tag must not be Nothing.
	''' </summary>
	Private Sub m_Tree_AfterSelectedNodesChanged(ByVal Sender As Object, ByVal e As SelectedNodesEventArgs) Handles m_FeatureTypeTree.AfterSelectedNodesChanged, m_ProcessTree.AfterSelectedNodesChanged
		Dim strText As String
		ReDim Me.SelectedObjects(e.SelectedNodes.Count - 1)
        Me.PropertyGrid1.SelectedObjects = Nothing
        strText = ""
        If e.SelectedNodes.Count > 0 Then
            Dim aNode As System.Windows.Forms.TreeNode = e.SelectedNodes.Item(0)
            ' For each known tag type, the grid is enabled only if the user has Update permission
            ' on ProcessKBManager; for any other type the grid keeps its previous enabled state.
            If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)) Then
                Me.PropertyGrid1.Enabled = BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update, False)

                strText = My.Resources.String109
            End If
            If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)) Then
                Me.PropertyGrid1.Enabled = BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update, False)

                strText = My.Resources.String110
            End If
            If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)) Then
                Me.PropertyGrid1.Enabled = BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update, False)
                strText = My.Resources.String111
            End If
            If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)) Then
				Dim blnAssignProcess As Boolean = BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update, False)
				Me.PropertyGrid1.Enabled = BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update, False)
                strText = My.Resources.String112
            End If
            If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)) Then
                Me.PropertyGrid1.Enabled = BRIVORIO.KBMDAL.Database.SecurityUtilities.CheckPermission(BRIVORIO.KBMDAL.Database.SecurityUtilities.DBApplication.ProcessKBManager, BRIVORIO.KBMDAL.Database.SecurityUtilities.DBOperation.Update, False)
                strText = My.Resources.String113
            End If
            ' The caption prefix is dropped when any selected node is of a different TreeNode
            ' class than the first one.
            For Each oNode As System.Windows.Forms.TreeNode In e.SelectedNodes
                If Not aNode.GetType.Equals(oNode.GetType()) Then
                    strText = ""
                    Exit For
                End If
            Next
        End If
        Dim selectedpropertyText As String

		' For example, two selected keys give String109 followed by the Properties resource, and a
		' single key gives the PProperty resource instead.
		If e.SelectedNodes.Count > 1 Then
			selectedpropertyText =  My.Resources.Properties
		Else
			selectedpropertyText = My.Resources.PProperty
		End If

		Me.GroupBoxProperties.Text = strText & " " & selectedpropertyText
		If e.SelectedNodes.Count > 0 Then
			Dim i As Integer = 0
			For Each oNode As TreeNode In e.SelectedNodes
				Me.SelectedObjects(i) = oNode.Tag
				i = i + 1
			Next
		End If
		Me.PropertyGrid1.SelectedObjects = Me.SelectedObjects
		' While the variables pane is open, the editor is first cleared with a Nothing key; it is
		' refilled below only for a single Key or Value selection, so multi-selections leave it
		' empty.
		If Me.UltraExpandableGroupBoxVariables.Expanded Then
			Me.m_CurrentKey = Nothing
			Me.VariableEditBox1.IntitializeGrid(m_CurrentKey, m_CYBERIOSettings)
		End If
		' Only a single selection sets m_CurrentKey; with the pane collapsed the key is just
		' stored and shown on the next expand.
		If e.SelectedNodes.Count = 1 Then
			If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)) Then
				Me.m_CurrentKey = CType(e.SelectedNodes.Item(0).Tag, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)
				If Me.UltraExpandableGroupBoxVariables.Expanded Then
					Me.VariableEditBox1.IntitializeGrid(m_CurrentKey, m_CYBERIOSettings)
				End If
			End If
			If e.SelectedNodes.Item(0).Tag.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)) Then
				' A Value node's parent node must carry its Key, or this cast fails.
				Me.m_CurrentKey = CType(e.SelectedNodes.Item(0).Parent.Tag, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)
				If Me.UltraExpandableGroupBoxVariables.Expanded Then
					Me.VariableEditBox1.IntitializeGrid(m_CurrentKey, m_CYBERIOSettings)
				End If
			End If
		End If
	End Sub


    ''' <summary>
    ''' Fires when the selected grid row changes. Every selected object is handed back to the
    ''' control that owns it: feature types, keys and values go to PartsFeatures1, and processes and
    ''' steps go to ProcessesBox1. Nothing entries are skipped.
    ''' </summary>
    Private Sub PropertyGrid1_SelectedGridItemChanged(ByVal sender As Object, ByVal e As System.Windows.Forms.SelectedGridItemChangedEventArgs) Handles PropertyGrid1.SelectedGridItemChanged
        For Each o As Object In Me.SelectedObjects
            If Not o Is Nothing Then
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)) Then
                    Dim FeatureType As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.FeatureType)
                    Me.PartsFeatures1.ModifyFeatureType(FeatureType)
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)) Then
                    Dim Key As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Key)
                    Me.PartsFeatures1.ModifyKey(Key)
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)) Then
                    Dim Value As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Value)
                    Me.PartsFeatures1.ModifyValue(Value)
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)) Then
                    Dim Process As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.Process)
                    Me.ProcessesBox1.Processes_Modify(Process)
                End If
                If o.GetType.Equals(GetType(BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)) Then
                    Dim ProcessStep As BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep = CType(o, BRIVORIO.KBMDAL.Collections.PartsFeaturesProcesses.ProcessStep)
                    Me.ProcessesBox1.ProcessSteps_Modify(ProcessStep)
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Rebuilds the rule submenus each time the menu opens. Items tagged with a RuleModule from the
    ''' previous opening are removed back to front so that RemoveAt does not shift items still to be
    ''' visited: with five items, removing index 3 leaves 0 to 2 in place for the next steps.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStripPropGrid.Opening
        Dim objpd As ComponentModel.PropertyDescriptor
        For i As Integer = Me.ContextMenuStripPropGrid.Items.Count - 1 To 0 Step -1
            Dim aMenuitem As System.Windows.Forms.ToolStripItem = Me.ContextMenuStripPropGrid.Items(i)
            If Not aMenuitem.Tag Is Nothing Then
                If aMenuitem.Tag.GetType.Equals(GetType(BRIVORIO.CYBERIORuleProcessor.Rules.RuleModule)) Then
                    Me.ContextMenuStripPropGrid.Items.RemoveAt(i)
                End If
            End If
        Next
        ' Check marks mirror the saved settings, which the toolbar and help toggles keep in step
        ' with the grid.
        Me.ToolStripMenuItemPropGridToolbar.Checked = Me.m_CYBERIOSettings.PropertyGridToolbarVisible
        Me.ToolStripMenuItemPropGridHelpPane.Checked = Me.m_CYBERIOSettings.PropertyGridHelpVisible
        If Me.PropertyGrid1.SelectedGridItem Is Nothing Then
            Me.ToolStripMenuItemPropeGridSeperator1.Visible = False
            Exit Sub
        Else
            Me.ToolStripMenuItemPropeGridSeperator1.Visible = True
        End If
        objpd = Nothing
        objpd = Me.PropertyGrid1.SelectedGridItem.PropertyDescriptor
        ' Rule menus appear only for a property named RecognitionRule, matched without regard to
        ' case; other properties show just the fixed items.
        If objpd Is Nothing OrElse objpd.Name.ToLower <> "recognitionrule" Then
            ToolStripMenuItemPropeGridSeperator1.Visible = False
            Exit Sub
        Else
            ToolStripMenuItemPropeGridSeperator1.Visible = True
        End If

        ' Modules are reloaded from all three sources on every opening, so the menu reflects the
        ' current rule modules rather than a cached list.
        Dim arrRuleModules As New BRIVORIO.CYBERIORuleProcessor.Rules.RuleModules
        arrRuleModules.LoadVbModules()
        arrRuleModules.LoadESPRITObjects()
        arrRuleModules.LoadUserObjects()
        For Each oRuleModule As BRIVORIO.CYBERIORuleProcessor.Rules.RuleModule In arrRuleModules
            ' Modules flagged ESPRITCodeModule are left out. The rest form three levels: rule
            ' module, its code modules, and their code items. Only the leaf items get a click
            ' handler, and each leaf's Tag holds the item's code text.
            If Not oRuleModule.ESPRITCodeModule Then
                Dim aMenuitem As System.Windows.Forms.ToolStripMenuItem = CType(Me.ContextMenuStripPropGrid.Items.Add(oRuleModule.Name, Me.ImageListRules.Images.Item("closedfolder")), System.Windows.Forms.ToolStripMenuItem)
                aMenuitem.Tag = oRuleModule
                For Each oCodeModule As BRIVORIO.CYBERIORuleProcessor.Rules.CodeModule In oRuleModule.CodeModules
                    Dim strImage As String = "unknown"
                    ' Class and enum modules get their own icons; any other module type uses the
                    ' unknown image.
                    Select Case oCodeModule.ModuleType
                        Case BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeModuleType.ClassModuleType
                            strImage = "class"
                        Case BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeModuleType.EnumModuleType
                            strImage = "enum"
                    End Select
                    Dim asubMenuitem As ToolStripMenuItem = CType(aMenuitem.DropDownItems.Add(oCodeModule.Name, Me.ImageListRules.Images.Item(strImage)), System.Windows.Forms.ToolStripMenuItem)
                    For Each oCodeItem As BRIVORIO.CYBERIORuleProcessor.Rules.CodeItem In oCodeModule.CodeItems
                        Dim strImage1 As String = "unknown"
                        Select Case oCodeItem.CodeItemType
                            Case BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeItemType.EnumItemCodeitem
                                strImage = "enumitem"
                            Case BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeItemType.MethodCodeItem
                                strImage = "method"
                            Case BRIVORIO.CYBERIORuleProcessor.Rules.Constants.CodeItemType.PropertyCodeItem
                                strImage = "property"
                        End Select
                        Dim asubsubMenuitem As ToolStripMenuItem = CType(asubMenuitem.DropDownItems.Add(oCodeItem.Name, Me.ImageListRules.Images.Item(strImage), AddressOf Me.CodeItemMenuItem_Click), System.Windows.Forms.ToolStripMenuItem)
                        asubsubMenuitem.Tag = oCodeItem.Code
                    Next
                Next
            End If
        Next

    End Sub

    ''' <summary>
    ''' Assigns the clicked leaf's code text to the RecognitionRule property of every object in the
    ''' property grid through late binding, so each selected object must expose a writable
    ''' RecognitionRule or CallByName throws. The grid is refreshed afterwards to show the new
    ''' value.
    ''' </summary>
    Private Sub CodeItemMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        For Each o As Object In Me.PropertyGrid1.SelectedObjects
            Dim args() As Object
            ReDim args(0)
            If Not CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag Is Nothing Then
                If CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag) Is Nothing Then
                Else
                    args(0) = CStr(CType(sender, System.Windows.Forms.ToolStripMenuItem).Tag)
                    CallByName(o, "RecognitionRule", CallType.Let, args)
                End If
            End If
        Next
        PropertyGrid1.Refresh()
    End Sub

    ''' <summary>
    ''' Toggles the grid toolbar and stores the new state, so the next Initialize restores it.
    ''' </summary>
    Private Sub ToolStripMenuItemPropGridToolbar_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPropGridToolbar.Click
        Me.PropertyGrid1.ToolbarVisible = Not Me.PropertyGrid1.ToolbarVisible
        Me.m_CYBERIOSettings.PropertyGridToolbarVisible = Me.PropertyGrid1.ToolbarVisible
    End Sub

    ''' <summary>
    ''' Toggles the grid's description pane and stores the new state for the next Initialize.
    ''' </summary>
    Private Sub DescriptionToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripMenuItemPropGridHelpPane.Click
        Me.PropertyGrid1.HelpVisible = Not Me.PropertyGrid1.HelpVisible
        Me.m_CYBERIOSettings.PropertyGridHelpVisible = Me.PropertyGrid1.HelpVisible
    End Sub

    ''' <summary>
    ''' When PartsFeatures1 reports an empty tree there is nothing to edit, so the grid is emptied.
    ''' </summary>
    Private Sub PartsFeatures1_OnNoTreeData(ByVal Sender As Object, ByVal e As System.EventArgs) Handles PartsFeatures1.OnNoTreeData
        Me.PropertyGrid1.SelectedObjects = Nothing
    End Sub

    ''' <summary>
    ''' Opens the fixed help topic for this form.
    ''' </summary>
    Friend Sub ShowHelp()
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10529")
    End Sub

    ''' <summary>
    ''' Works because the constructor sets KeyPreview, so F1 reaches the form even when a child
    ''' control has focus; SuppressKeyPress keeps the key from also reaching that control.
    ''' </summary>
    Private Sub frmProcessTechnology_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        Select Case e.KeyCode
            Case System.Windows.Forms.Keys.F1
                ShowHelp()
                e.SuppressKeyPress = True

            Case Else
        End Select

    End Sub

#Region "Process Steps"
	''' <summary>
	''' Fills the add-process-step menu with one entry per technology category and that category's
	''' cutting cycles beneath it. The Static cycle list is filled on the first call and reused on
	''' later calls for this form instance, while the menu itself is cleared and rebuilt every time.
	''' </summary>
	Private Sub ProcessSteps_PopulateTechStepMenu()
		Static g_espCuttingCycles As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycles

		If (g_espCuttingCycles Is Nothing) Then
			g_espCuttingCycles = New BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycles
			g_espCuttingCycles.Fill()
		End If
		Try
			Me.ToolStripMenuItemAddNewProcessStep.DropDownItems.Clear()
		Catch

		End Try

		Dim arrTechCategories As New BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyCategories(True, True)
		For Each oTechCategory As BRIVORIO.KBMDAL.TechnologyUtilities.TechnologyCategory In arrTechCategories
			Dim amenuItem2 As System.Windows.Forms.ToolStripItem = Me.ToolStripMenuItemAddNewProcessStep.DropDownItems.Add(oTechCategory.Category)
			Dim aMenuItem As ToolStripDropDownItem = Nothing

            ' Cycles are matched to a category by CategoryID; a category without matching cycles
            ' stays a plain entry with no submenu. Each cycle item is tagged "tech" followed by
            ' the cycle Id (Id 12 gives tech12), and clicks go to TechMenuItemClick.
            For Each oCuttingCycle As BRIVORIO.KBMDAL.Collections.Constants.espCuttingCycle In g_espCuttingCycles
                If oCuttingCycle.Category = oTechCategory.CategoryID Then
                    aMenuItem = CType(amenuItem2, ToolStripDropDownItem)
                    Dim aMenuItem1 As System.Windows.Forms.ToolStripItem = aMenuItem.DropDownItems.Add(oCuttingCycle.Name & "", Utilities.GetTechnologyImage(oCuttingCycle.Id), New System.EventHandler(AddressOf TechMenuItemClick))
                    aMenuItem1.Tag = "tech" & oCuttingCycle.Id
                End If
            Next
        Next
    End Sub

	''' <summary>
	''' Forwards the click with the original sender, so ProcessesBox1 receives the clicked item and
	''' its tech tag.
	''' </summary>
	Private Sub TechMenuItemClick(ByVal sender As Object, ByVal e As EventArgs)
		Me.ProcessesBox1.TechMenuItemClick(sender, e)
	End Sub
#End Region


End Class
