' Lists the objects a user digitizes into a private selection set of a bound document, shows that
' set as nodes in a tree, and colors each listed object in the document through a visual
' attribute. InitializeControl binds the document and creates the set, which is named by a new
' GUID. BeginSelection runs from the arrow button or when the tree gets focus, and it makes that
' set the document's active one. EndSelection, or any change of the document's active set, ends
' the selection. The set's add and remove events rebuild the tree nodes and the attributes, and
' VAObjLookup maps each object to its attribute. Selecting nodes in the tree darkens the color of
' those objects, and the events tell the owner about each step.
Imports System.Collections.Generic
Imports System.Linq
Imports System.Windows.Forms.Design
Imports System.ComponentModel
Imports BRIVORIO.Controls.IxriRia
<System.Serializable()> _
<Global.System.ComponentModel.ToolboxItem(True)> _
<System.Drawing.ToolboxBitmap(GetType(ListBox))> _
Partial Public Class MultiItemDigitizeControl
    Inherits UserControl

#Region "Events"
    ''' <summary>
    ''' The events carry no data. Handlers read SelectedObjects, Objects or SelectionSet to see what
    ''' changed.
    ''' </summary>
    Public Event OnAbortSelection(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event AfterSelectedObjectsChanged(ByVal Sender As Object, ByVal e As EventArgs)
    ''' <summary>
    ''' Raised after objects have been added to or removed from the selection set, once the tree and
    ''' the attributes match the set again.
    ''' </summary>
    Public Event AfterSSObjectsChanged(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event AfterEndSelection(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event BeforeContextMenuOpen(ByVal Sender As Object, ByVal e As EventArgs)
#End Region

#Region "Private Variables"
    ''' <summary>
    ''' The GUID name of the set this control created. DeleteSelectionSet finds the set in the
    ''' document by this name.
    ''' </summary>
    Dim m_SSName As String
    Dim m_Document As Esprit.Document
    ''' <summary>
    ''' True from BeginSelection until EndSelection. Focus events check it so they don't restart a
    ''' selection that is already running.
    ''' </summary>
    Dim m_InSelection As Boolean
    ''' <summary>
    ''' The graphics collection that OnDelete was hooked on. It is kept so ReleaseDocument can
    ''' unhook the same instance.
    ''' </summary>
    Dim m_GOC As Esprit.GraphicsCollection
    Dim m_ItemSelectionColor As Color = Color.Green
    Dim m_ClearVisualAttributesOnDocSSChange As Boolean = False 'clear the new visual attributes if the document ss changes (like if you finish the operation)


    ''' <summary>
    ''' Maps each listed object to the visual attribute this control added for it, so the control
    ''' only ever removes or recolors its own attributes.
    ''' </summary>
    Dim m_VAOBJLookup As Hashtable

    Dim m_Transparent As Boolean
    Dim m_EnsureObjectsExclusive As Boolean
    Dim m_SelectionSet As Esprit.SelectionSet
    Dim m_DigitizeMask() As EspritConstants.espDigitizeType
    Dim m_ShowActiveSelectionColor As Boolean
    Dim m_ActiveSelectionColor As Color
    Dim m_ShowSelectionArrow As Boolean

    Dim m_ClearOnLostFocus As Boolean
    Dim m_backcolor As Color

    ''' <summary>
    ''' An empty string means the prompt is built from the digitize mask.
    ''' </summary>
    Dim m_SelectionPromptOverride As String = ""

#End Region

#Region "Constructor"
    Public Sub New()


        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Matches the arrow panel to ShowSelectionArrow. The backing field starts False until the
        ' property is set.
        PanelSelectionArrow.Visible = ShowSelectionArrow
        ButtonDigitize.Image = Utilities.EmbeddedIconBitmap("ESPRIT.Controls.SelectionArrow.ico")
    End Sub
#End Region

#Region "Document"
    ''' <summary>
    ''' Binds the control to a document: the digitize mask when one is given, the control's own
    ''' selection set (see SelectionSet) and the events of the set, the document and its graphics
    ''' collection. A second call first lets go of the document bound before.
    ''' </summary>
    Public Sub InitializeControl(ByVal Document As Esprit.Document, Optional ByVal DigitizeMask() As EspritConstants.espDigitizeType = Nothing)
        ' Unhooks the previous document and deletes its selection set before the fields are
        ' overwritten.
        ReleaseDocument()
        m_Document = Document
        If Not DigitizeMask Is Nothing Then Me.DigitizeMask = DigitizeMask
        ' Reading SelectionSet here, after m_Document is set, is what creates the set in the new
        ' document. Its handlers must go on that instance.
        Dim ss As Esprit.SelectionSet = Me.SelectionSet
        AddHandler ss.OnAdd, AddressOf ss_OnAdd
        AddHandler ss.OnRemove, AddressOf ss_OnRemove
        AddHandler ss.OnAbort, AddressOf ss_OnAbort
        AddHandler m_Document.OnActiveSelectionSetChanged, AddressOf OnActiveSelectionSetChanged
        m_GOC = m_Document.GraphicsCollection
        AddHandler m_GOC.OnDelete, AddressOf GraphicsCollection_OnDelete
    End Sub

    ''' <summary>
    ''' Stops listening to the document and removes the control's selection set from it.
    ''' </summary>
    Private Sub ReleaseDocument()
        ' Nothing was bound, so there is no handler or set to release. This makes the method
        ' harmless on a first InitializeControl call and in Dispose.
        If m_Document Is Nothing Then Exit Sub
        ' The handlers come off first, while m_SelectionSet and m_GOC still point to the objects
        ' they were added to.
        RemoveHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        RemoveHandler m_SelectionSet.OnRemove, AddressOf ss_OnRemove
        RemoveHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        RemoveHandler m_Document.OnActiveSelectionSetChanged, AddressOf OnActiveSelectionSetChanged
        RemoveHandler m_GOC.OnDelete, AddressOf GraphicsCollection_OnDelete
        DeleteSelectionSet()
        m_SelectionSet = Nothing
        m_Document = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Managed cleanup runs only when disposing is true. Then the control leaves the
            ' document and removes its set before the designer components are freed.
            ReleaseDocument()
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Properties"
    Public ReadOnly Property VAObjLookup() As Hashtable
        Get
            ' The table is created on first use, so every lookup helper can assume it exists.
            If m_VAOBJLookup Is Nothing Then
                m_VAOBJLookup = New Hashtable
            End If
            Return m_VAOBJLookup
        End Get
    End Property


    Public Property ItemSelectionColor() As Color
        Get
            Return m_ItemSelectionColor
        End Get
        Set(ByVal value As Color)
            m_ItemSelectionColor = value

            If m_Document Is Nothing Then Exit Property
            If SelectionSet Is Nothing Then Exit Property

            ' The set's items are 1-based. For example, a Count of 3 visits items 1, 2 and 3, and
            ' a Count of 0 runs no iteration.
            Dim count As Integer = 1
            For i As Integer = count To SelectionSet.Count
                Dim obj As Object = SelectionSet.Item(i)
                Dim VA As Esprit.VisualAttribute
                VA = Nothing
                VA = FindVisualAtttribute(obj)
                If Not VA Is Nothing Then
                    ' ToWin32 packs the color as R + G*256 + B*65536. For example, Color.Green
                    ' (0,128,0) becomes 32768.
                    VA.Color = Drawing.ColorTranslator.ToWin32(m_ItemSelectionColor)
                End If
            Next
            m_Document.InvalidateWindows()
        End Set
    End Property

    Public Property ClearVisualAttributesOnDocSSChange() As Boolean
        Get
            Return m_ClearVisualAttributesOnDocSSChange
        End Get
        Set(ByVal value As Boolean)
            m_ClearVisualAttributesOnDocSSChange = value
        End Set
    End Property

#Region "Event Handlers"
    Private Sub GraphicsCollection_OnDelete(ByVal GA As Object) 'delete the object(s) from the selection set
        ' The document passes the deleted objects as an untyped array. Each deleted object that is
        ' in this control's set is removed from the set, so the list no longer shows deleted
        ' geometry.
        Dim ga1 As Esprit.GraphicsArray = GA
        Dim count As Integer = 1
        For i As Integer = count To ga1.Count
            Dim obj As Object = ga1.Item(i)
            If SelectionSet.Contains(obj) Then
                SelectionSet.Remove(obj)
            End If
        Next
    End Sub
#End Region


    <Category("Appearance")> _
    <Description("Show solid objects as tranparent")> _
    <DefaultValue(GetType(Boolean), "False")> _
    Public Property Transparent() As Boolean
        Get
            Return m_Transparent
        End Get
        Set(ByVal value As Boolean)
            m_Transparent = value
        End Set
    End Property

    <Category("Appearance")> _
    <Description("Ensure that the objects only belong to one selection set")> _
    <DefaultValue(GetType(Boolean), "True")> _
    Public Property EnsureObjectsExclusive() As Boolean
        Get
            Return m_EnsureObjectsExclusive
        End Get
        Set(ByVal value As Boolean)
            m_EnsureObjectsExclusive = value
        End Set
    End Property
    <Category("Appearance")> _
    <Description("The selection mode for the objects")> _
    <DefaultValue(GetType(SelectionMode), "MultiExtended")> _
    Public Property SelectionMode() As SelectionMode
        Get
            ' The getter always reports MultiExtended, whatever value is assigned.
            Return System.Windows.Forms.SelectionMode.MultiExtended
        End Get
        Set(ByVal value As SelectionMode)

        End Set
    End Property
    <Browsable(False)> _
    Public ReadOnly Property SelectedObjects() As Object()
        Get
            ' Returns the Tag objects of the selected nodes in the tree's selection order. The
            ' result is empty when nothing is selected.
            Dim oList As New List(Of Object)
            For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.SelectedNodes
                oList.Add(node.Tag)
            Next
            Return oList.ToArray
        End Get
    End Property

    <Browsable(False)> _
Public ReadOnly Property Objects() As Object()
        Get
            ' Reads only the root nodes, which is where ss_OnAdd puts every node.
            Dim oList As New List(Of Object)
            For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.Nodes
                oList.Add(node.Tag)
            Next
            Return oList.ToArray
        End Get
    End Property

    <Browsable(False)> _
 Public ReadOnly Property SelectionSet() As Esprit.SelectionSet
        Get
            ' The set is created lazily. While no document is bound, each read makes a new name
            ' and still returns Nothing. Once a document is bound, the set is created once and
            ' m_SSName keeps its name.
            If m_SelectionSet Is Nothing Then
                m_SSName = Guid.NewGuid.ToString
                If Not m_Document Is Nothing Then
                    m_SelectionSet = m_Document.SelectionSets.Add(m_SSName)
                End If
            End If
            Return m_SelectionSet
        End Get
    End Property
    Public Property DigitizeMask() As EspritConstants.espDigitizeType()
        Get
            Return m_DigitizeMask
        End Get
        Set(ByVal value As EspritConstants.espDigitizeType())
            m_DigitizeMask = value
        End Set
    End Property
    <Category("Appearance")> _
    <Description("Change the selection control backcolor when in active selection mode.")> _
        <DefaultValue(GetType(Boolean), "True")> _
    Public Property ShowActiveSelectionColor() As Boolean
        Get
            Return m_ShowActiveSelectionColor
        End Get
        Set(ByVal value As Boolean)
            m_ShowActiveSelectionColor = value
        End Set
    End Property

    <Category("Appearance")> _
    <Description("The selection control backcolor when in active selection mode.")> _
    Public Property ActiveSelectionColor() As Color
        Get
            ' An unset color is replaced by the default peach (255,220,185) on first read, through
            ' the setter, so later reads return the stored value.
            If m_ActiveSelectionColor.Equals(Color.Empty) Then
                Me.ActiveSelectionColor = Color.FromArgb(255, 220, 185)
            End If
            Return m_ActiveSelectionColor
        End Get
        Set(ByVal value As Color)
            m_ActiveSelectionColor = value
        End Set
    End Property

    <Category("Appearance")> _
 <Description("Show selection arrow to begin selection.")> _
<DefaultValue(GetType(Boolean), "True")> _
    Public Property ShowSelectionArrow() As Boolean
        Get
            Return m_ShowSelectionArrow
        End Get
        Set(ByVal value As Boolean)
            m_ShowSelectionArrow = value

            ' Invalidate(True) also repaints the child controls, so the panel's change shows at
            ' once.
            PanelSelectionArrow.Visible = m_ShowSelectionArrow
            Invalidate(True)
        End Set
    End Property


    Public Property NewProperty() As Boolean
        Get
            Return m_ClearOnLostFocus
        End Get
        Set(ByVal value As Boolean)
            m_ClearOnLostFocus = value
        End Set
    End Property


#End Region

#Region "Methods"
    Public Sub DeleteSelected()
        ' Only the selection set is changed here. The tree nodes and the attributes follow through
        ' ss_OnRemove when the set raises OnRemove.
        Dim fObj As New List(Of Object)
        For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.SelectedNodes
            fObj.Add(node.Tag)
        Next
        SelectionSet.Remove(fObj.ToArray)

    End Sub

    Public Sub SelectAll()

        ' Selecting nodes raises the tree's AfterSelect, which recolors the chosen objects.
        For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.Nodes
            node.Selected = True
        Next

    End Sub

    Public Sub InvertSelection()
        For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.Nodes
            node.Selected = Not node.Selected
        Next
    End Sub

    Public Sub ResetObjectColor()
        ' When active-selection coloring is on, every member goes back to the plain
        ' ItemSelectionColor so that AfterSelect can darken just the selected ones. The windows
        ' are redrawn whenever a document is bound.
        If ShowActiveSelectionColor Then
            Dim count As Integer = 1
            For i As Integer = count To SelectionSet.Count
                Dim obj As Object = SelectionSet.Item(i)
                Dim VA As Esprit.VisualAttribute
                VA = Nothing
                VA = FindVisualAtttribute(obj)
                If Not VA Is Nothing Then
                    VA.Color = Drawing.ColorTranslator.ToWin32(ItemSelectionColor)
                End If
            Next
        End If

        If Not m_Document Is Nothing Then m_Document.InvalidateWindows()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click

        DeleteSelected()
    End Sub

    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening
        ' The owner may add its own items to the menu (sender) before it shows.
        RaiseEvent BeforeContextMenuOpen(sender, e)
    End Sub

    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        SelectAll()
    End Sub

    Private Sub InverSelectionToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InverSelectionToolStripMenuItem.Click
        InvertSelection()
    End Sub

    Private Sub ButtonDigitize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDigitize.Click
        BeginSelection()
    End Sub

    Public Sub EndSelection()
        ' Clearing the tree selection and restoring the back color happen even when no document is
        ' bound, so the control always leaves its active look.
        UltraTree1.SelectedNodes.Clear()
        UltraTree1.Appearance.BackColor = m_backcolor
        If Not m_Document Is Nothing Then
            If Not m_Document.ActiveSelectionSet Is Nothing Then
                ' The set is compared by name. The selection is deactivated only if this control's
                ' set is still the document's active one.
                If m_Document.ActiveSelectionSet.Name.Equals(m_SelectionSet.Name) Then
                    ' If the document raises OnActiveSelectionSetChanged for this, the
                    ' EndSelection it calls finds no active set and skips this block, so the call
                    ' does not repeat without end.
                    m_Document.ActiveSelectionSet = Nothing

                    If ClearVisualAttributesOnDocSSChange Then
                        ' This runs only when the owner asked for it. Each listed object loses its
                        ' attribute in both the document and VAObjLookup, so a later
                        ' SetVisualAttributes starts fresh.
                        For Each obj In Objects
                            Dim VA As Esprit.VisualAttribute = Nothing
                            VA = FindVisualAtttribute(obj)
                            If Not VA Is Nothing Then
                                m_Document.VisualAttributes.Remove(VA)
                                RemoveVisualAtttribute(obj)
                            End If
                        Next
                    End If
                    m_Document.InvalidateWindows()
                End If

            End If
        End If
        UltraTree1.Appearance.BackColor = m_backcolor

        m_InSelection = False
        RaiseEvent AfterEndSelection(Me, Nothing)
    End Sub

    Private Function FindVisualAtttribute(ByRef obj As Object) As Esprit.VisualAttribute
        ' The lookup uses the Hashtable's key equality on the object itself. An object that was
        ' never added gives Nothing.
        If VAObjLookup.ContainsKey(obj) Then
            Return VAObjLookup(obj)
        End If
        Return Nothing
    End Function

    Private Sub RemoveVisualAtttribute(ByRef obj As Object)
        If VAObjLookup.ContainsKey(obj) Then
            VAObjLookup.Remove(obj)
        End If
    End Sub
    Private Sub AddVisualAttribute(ByRef obj As Object, ByRef VA As Esprit.VisualAttribute)
        ' Hashtable.Add throws on a key that already exists, so callers remove an object's earlier
        ' entry before adding a new one.
        VAObjLookup.Add(obj, VA)
    End Sub

    Public Sub BeginSelection()

        ' Needs InitializeControl first: m_SelectionSet is used directly below and exists only
        ' once a document is bound.
        If m_Document Is Nothing Then Exit Sub

        ' The flag is set before anything can move focus, so the GotFocus handler won't start a
        ' second selection.
        m_InSelection = True
        RaiseEvent OnSelectionBegin(Me, Nothing)


        ' The attributes are rebuilt so every listed object is drawn in the selection color while
        ' the user digitizes.
        SetVisualAttributes()
        UltraTree1.SelectedNodes.Clear()
        If ShowActiveSelectionColor Then
            UltraTree1.Appearance.BackColor = Me.ActiveSelectionColor
        End If

        m_SelectionSet.DigitizeMask = Me.DigitizeMask
        ' A non-empty override wins. Otherwise the prompt is derived from the same mask that was
        ' just copied to the set.
        If SelectionPromptOverride <> "" Then
            m_SelectionSet.DigitizePrompt = SelectionPromptOverride
        Else
            m_SelectionSet.DigitizePrompt = Utilities.GetDigitizePrompt(Me.DigitizeMask)
        End If

        ' The set becomes active last, after its mask and prompt are ready. Other sets' selections
        ' then end through their own OnActiveSelectionSetChanged.
        m_Document.ActiveSelectionSet = Me.m_SelectionSet


    End Sub

    Public Property SelectionPromptOverride() As String
        Get
            Return m_SelectionPromptOverride
        End Get
        Set(ByVal value As String)
            m_SelectionPromptOverride = value
        End Set
    End Property

    Private Sub SetVisualAttributes()
        If m_Document Is Nothing Then Exit Sub

        ' These two passes remove every attribute this control added, along with its lookup entry,
        ' so the pass below can add one fresh attribute per object without a duplicate key.
        For Each obj In SelectedObjects
            Dim VA As Esprit.VisualAttribute = Nothing
            VA = FindVisualAtttribute(obj)
            If Not VA Is Nothing Then
                m_Document.VisualAttributes.Remove(VA)
                RemoveVisualAtttribute(obj)
            End If
        Next

        For Each obj In Objects
            Dim VA As Esprit.VisualAttribute = Nothing
            VA = FindVisualAtttribute(obj)
            If Not VA Is Nothing Then
                m_Document.VisualAttributes.Remove(VA)
                RemoveVisualAtttribute(obj)
            End If
        Next

        For Each obj In Objects
            ' Each object gets a thick line in ItemSelectionColor. A solid vertex gets line weight
            ' 5 instead. Solid faces and solid or solid-group graphic objects follow the
            ' Transparent property.
            Dim VA As Esprit.VisualAttribute = New Esprit.VisualAttribute
            VA.Color = Drawing.ColorTranslator.ToWin32(ItemSelectionColor)
            VA.Object = obj
            VA.LineWeight = EspritConstants.espLineWeight.espThickLine
            Dim CV As EspritSolids.SolidVertex = Nothing
            CV = TryCast(VA.Object, EspritSolids.SolidVertex)
            If Not CV Is Nothing Then
                VA.LineWeight = 5
            End If

            Dim sF As EspritSolids.SolidFace = Nothing
            sF = TryCast(VA.Object, EspritSolids.SolidFace)
            If Not sF Is Nothing Then
                VA.Transparent = Me.Transparent
            End If


            Dim go As Esprit.GraphicObject = Nothing
            go = TryCast(VA.Object, Esprit.GraphicObject)
            If Not go Is Nothing Then
                If go.GraphicObjectType = EspritConstants.espGraphicObjectType.espSolid Or go.GraphicObjectType = EspritConstants.espGraphicObjectType.espSolidGroup Then
                    VA.Transparent = Me.Transparent
                End If
            End If

            ' The attribute is added to the document and to VAObjLookup together, so the two
            ' always agree.
            m_Document.VisualAttributes.Add(VA)
            AddVisualAttribute(obj, VA)
        Next

        m_Document.InvalidateWindows()

    End Sub

    Private Sub DeleteSelectionSet()
        If m_Document Is Nothing Then Exit Sub

        ' The loop runs from the last index down, so removing by index cannot shift an item that
        ' has not been checked yet. It stops at the first set whose name matches.
        For i As Integer = m_Document.SelectionSets.Count To 1 Step -1
            Dim ss As Esprit.SelectionSet = m_Document.SelectionSets.Item(i)
            If ss.Name = m_SSName Then
                m_Document.SelectionSets.Remove(i)
                Exit Sub
            End If
        Next

    End Sub


    Private Function FindNode(ByVal espObj As Object) As Infragistics.Win.UltraWinTree.UltraTreeNode

        For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.Nodes
            ' This is a linear search of the root nodes that returns the first node whose Tag
            ' equals the object, or Nothing.
            If node.Tag.Equals(espObj) Then
                Return node
            End If
        Next
        Return Nothing
    End Function


    Private Sub ss_OnAbort()

        ' Raised before the redraw, so the owner can react while the document is still in its
        ' aborted state.
        RaiseEvent OnAbortSelection(Me, Nothing)
        m_Document.InvalidateWindows()
    End Sub

    Private Sub ss_OnAdd(ByRef Objects As System.Array, ByVal DigitizedInfo As Object)
        ' Painting is held off while the batch of nodes is added and released before the redraw
        ' below.
        IxriRia.WinApi.SuspendPainting(Me.UltraTree1.Handle)
        Dim newNodes As New List(Of Infragistics.Win.UltraWinTree.UltraTreeNode)
        For Each obj In Objects
            Dim nodeName As String = Utilities.GetESPRITObjectName(obj)
            ' Objects without a name are still listed, under "unknown".
            If nodeName = "" Then nodeName = "unknown"
            Dim pNode As New Infragistics.Win.UltraWinTree.UltraTreeNode
            pNode.Text = nodeName
            pNode.Tag = obj
            newNodes.Add(pNode)
        Next
        If newNodes.Count > 0 Then
            Me.UltraTree1.Nodes.AddRange(newNodes.ToArray)
            ' Only the first of the new nodes is selected. An empty batch adds and selects
            ' nothing.
            newNodes.Item(0).Selected = True
        End If

        If EnsureObjectsExclusive Then
            'ensure objects are exclusive
            For i As Integer = 1 To m_Document.SelectionSets.Count
                Dim ss As Esprit.SelectionSet = m_Document.SelectionSets.Item(i)
                If Not ss.Name = SelectionSet.Name Then
                    ss.Remove(Objects)
                End If
            Next
        End If
        'update selcontrol
        UltraTree1_AfterSelect(Me.UltraTree1, Nothing)

        IxriRia.WinApi.ResumePainting(Me.UltraTree1.Handle)
        m_Document.InvalidateWindows()


        ' The attributes are rebuilt after the tree holds the new nodes, because
        ' SetVisualAttributes reads Objects from the tree.
        SetVisualAttributes()
        RaiseEvent AfterSSObjectsChanged(Me, Nothing)
        UltraTree1.Refresh()
    End Sub

    Private Sub ss_OnRemove(ByRef Objects As System.Array)
        ' The node and the attribute are removed for each object. An object that is not listed is
        ' skipped on both counts.
        For Each obj In Objects
            Dim fNode As Infragistics.Win.UltraWinTree.UltraTreeNode = Nothing
            fNode = FindNode(obj)
            If Not fNode Is Nothing Then
                fNode.Remove()
            End If

            Dim VA As Esprit.VisualAttribute = Nothing
            ' The attribute is looked up in VAObjLookup, so only the attribute this control
            ' added for the object is removed.
            VA = FindVisualAtttribute(obj)
            If Not VA Is Nothing Then
                m_Document.VisualAttributes.Remove(VA)
                RemoveVisualAtttribute(obj)
            End If
        Next

        m_Document.InvalidateWindows()
        ' The remaining objects get their attributes rebuilt from the tree, which no longer holds
        ' the removed nodes.
        SetVisualAttributes()
        RaiseEvent AfterSSObjectsChanged(Me, Nothing)
        UltraTree1.Refresh()
    End Sub


    Private Sub OnActiveSelectionSetChanged()
        ' The selection ends when the document has no active set or another set, compared by name.
        ' For example, activating another control's set ends this one's selection.
        If m_Document.ActiveSelectionSet Is Nothing Then
            EndSelection()
        Else
            If Not m_SelectionSet.Name = m_Document.ActiveSelectionSet.Name Then
                EndSelection()
            End If
        End If
    End Sub

    Private Sub UltraTree1_AfterActivate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.NodeEventArgs) Handles UltraTree1.AfterActivate
        ' Activating a node reruns the selection coloring, with no sender or arguments.
        UltraTree1_AfterSelect(Nothing, Nothing)
    End Sub

    Private Sub UltraTree1_AfterCellActivate(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraTree1.AfterCellActivate

    End Sub

    Private Sub UltraTree1_AfterSelect(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinTree.SelectEventArgs) Handles UltraTree1.AfterSelect
        ' Nothing happens without a bound document: no event is raised and no recoloring is done.
        If m_Document Is Nothing Then Exit Sub

        RaiseEvent AfterSelectedObjectsChanged(Me, Nothing)
        If ShowActiveSelectionColor Then
            ResetObjectColor()
            For Each node As Infragistics.Win.UltraWinTree.UltraTreeNode In UltraTree1.SelectedNodes
                Dim obj As Object = node.Tag
                Dim VA As Esprit.VisualAttribute = FindVisualAtttribute(obj)
                If Not VA Is Nothing Then
                    ' All members were first reset to the plain color. Only the selected ones are
                    ' drawn in the darker shade, so the user can tell them apart in the document.
                    Dim c As Color = ControlPaint.Dark(Me.ItemSelectionColor)
                    VA.Color = Drawing.ColorTranslator.ToWin32(c)
                End If
            Next
            m_Document.InvalidateWindows()
        End If

    End Sub

    Private Sub UltraTree1_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles UltraTree1.GotFocus
        ' Focus on the tree starts digitizing unless a selection is already running.
        If m_InSelection Then Exit Sub
        BeginSelection()
    End Sub

    Private Sub UltraTree1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles UltraTree1.KeyDown
        ' The tree and the control itself share the same keys: Delete removes the selected objects
        ' from the set, and Ctrl+A selects every node.
        Select Case e.KeyCode
            Case Keys.Delete
                DeleteSelected()
            Case Keys.A
                If e.Control Then
                    SelectAll()
                End If

        End Select
    End Sub

    Private Sub MultiItemDigitizeControl_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MyBase.KeyDown
        Select Case e.KeyCode
            Case Keys.A
                If e.Control Then
                    SelectAll()
                End If
            Case Keys.Delete
                DeleteSelected()
            Case Else

        End Select
    End Sub

#End Region

End Class
