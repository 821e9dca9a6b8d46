' Provides a WinForms editor for an Esprit free-form feature, with three digitize lists for part,
' check and stock surfaces. Each list sits in an expandable box with a color swatch and a splitter
' below it. InitializeControl builds the lists and fills them from the feature's existing
' elements, or for a new feature from the document's current group, then starts selection in the
' part list. A cache keyed by solid body tag or by graphic object records whether each surface
' normal is reversed; it is seeded from stored element flags or a custom property, toggled from
' the reverse-normal menu, and read back when EndEdit rebuilds the feature. EndEdit and CancelEdit
' both clear the document's visual attributes and then dispose the tab through the add-in.
#Region "Imports statements"

Imports Esprit

#End Region

Public Class FreeFormEditor

#Region "Class level variables"
    Private m_InEditMode As Boolean = False
    ''' <summary>
    ''' Assigned from the add-in's application at the end of InitializeControl.
    ''' </summary>
    Private m_App As Esprit.Application
    ''' <summary>
    ''' Declared WithEvents so the expand, selection, color-click and context-menu handlers below
    ''' are wired when CreateEditControls assigns these fields.
    ''' </summary>
    Private WithEvents m_StockExpBox As Controls.ExpandableGroupBox
    Private WithEvents m_PartExpBox As Controls.ExpandableGroupBox
    Private WithEvents m_CheckExpBox As Controls.ExpandableGroupBox
    Private WithEvents m_StockDigitizeCtrl As Controls.MultiItemDigitizeControl
    Private WithEvents m_PartDigitizeCtrl As Controls.MultiItemDigitizeControl
    Private WithEvents m_CheckDigitizeCtrl As Controls.MultiItemDigitizeControl
    ''' <summary>
    ''' These are the digitize controls' own SelectionSet objects, captured in CreateEditControls,
    ''' so adding objects to them fills the visible lists and EndEdit reads the lists back from
    ''' them.
    ''' </summary>
    Private m_CheckSelectionSet As Esprit.SelectionSet
    Private m_PartSelectionSet As Esprit.SelectionSet
    Private m_StockSelectionSet As Esprit.SelectionSet
    ''' <summary>
    ''' Clicking a swatch opens a color picker that recolors that list and its configuration entry.
    ''' </summary>
    Private WithEvents m_StockColorPanel As System.Windows.Forms.Panel
    Private WithEvents m_PartColorPanel As System.Windows.Forms.Panel
    Private WithEvents m_CheckColorPanel As System.Windows.Forms.Panel
    ''' <summary>
    ''' Each splitter is enabled only while the box above it is expanded, as set by the
    ''' AfterExpandedStateChanged handlers.
    ''' </summary>
    Private m_PartSplitter As System.Windows.Forms.Splitter
    Private m_StockSplitter As System.Windows.Forms.Splitter
    Private m_CheckSplitter As System.Windows.Forms.Splitter
    ''' <summary>
    ''' Created the first time SetDigitizeMenu runs, through its ByRef parameter, so later menu
    ''' openings reuse the same item instead of adding another.
    ''' </summary>
    Private m_CheckReverseNormalMenuItem As System.Windows.Forms.ToolStripItem
    Private m_PartReverseNormalMenuItem As System.Windows.Forms.ToolStripItem
    Private m_StockReverseNormalMenuItem As System.Windows.Forms.ToolStripItem
    ''' <summary>
    ''' Custom property read as the fallback reversed flag when an object or body is not yet cached;
    ''' EndEdit removes it from each committed object after reading the flag.
    ''' </summary>
    Private Const PROPNAME As String = "FFFIsSurfaceNormalReversed"
    ''' <summary>
    ''' Faces of one solid body share a single entry, so reversing one face's normal applies to
    ''' every face of that body.
    ''' </summary>
    Private BodyToNormalList As New List(Of BodyToNormalItem)
    ''' <summary>
    ''' Holds flags for reversible objects with no owning body (body tag 0), matched by SameGO
    ''' rather than by reference.
    ''' </summary>
    Private GOToNormalList As New List(Of GOToNormalItem)
    Private Class BodyToNormalItem
        Public BodyTag As Integer
        Public bReversed As Boolean
    End Class
    Private Class GOToNormalItem
        Public GO As GraphicObject
        Public bReversed As Boolean
    End Class
    ''' <summary>
    ''' Stays Nothing until InitializeControl receives an existing feature or EndEdit creates a new
    ''' one; EditFeature being Nothing is how EndEdit tells create from edit.
    ''' </summary>
    Private m_Feature As Esprit.FreeFormFeature
#End Region

#Region "Public properties"
    ''' <summary>
    ''' Gets the Feature being edited or created.
    ''' </summary>
    Public ReadOnly Property EditFeature() As Esprit.FreeFormFeature
        Get
            Return Me.m_Feature
        End Get
    End Property
#End Region

#Region "Constructor"
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub
#End Region

#Region "Public methods"
    ''' <summary>
    ''' Initializes the free form editor for the specified feature.
    ''' </summary>
    ''' <param name="Feature">The feature to be edited.</param>
    ''' <remarks>
    ''' If Feature is nothing, the editor is initialized for a new feature.
    ''' </remarks>
    Friend Sub InitializeControl(ByVal Feature As Esprit.FreeFormFeature)
        Me.ExpandableGroupBox1.Caption = My.Resources.Name
        ' A new feature gets a generated default name; an existing one keeps its own name and
        ' becomes m_Feature.
        If Feature Is Nothing Then
            Me.TextBoxName.Text = Utilities.GetFeatureName()
        Else
            Me.m_Feature = Feature
            Me.TextBoxName.Text = Me.m_Feature.Name
        End If

        ' Clears the document's active selection set before the digitize controls are created.
        Commands.AddInApp.espApplication.Document.ActiveSelectionSet = Nothing

        ' Must run before the lists are filled below, because it is what assigns
        ' m_PartSelectionSet, m_CheckSelectionSet and m_StockSelectionSet; adding before this
        ' would act on Nothing.
        CreateEditControls()

        ' coll gathers part objects, lst1 check objects and lst2 stock objects, each added to its
        ' list in a single call below.
        Dim coll As New List(Of Object)
        Dim lst1 As New List(Of Object)
        Dim lst2 As New List(Of Object)
        If Not m_Feature Is Nothing Then
            'if we are editing: get all the guys from the feature
            For i As Integer = 1 To m_Feature.Count
                Dim se As EspritFeatures.ComFreeFormFeatureElement = Nothing
                ' Feature items are 1-based; each element goes to the list matching its type, and
                ' types other than part, check and stock are skipped.
                Select Case m_Feature.Item(i).Type
                    Case EspritConstants.espFreeFormElementType.espFreeFormPartSurface
                        coll.Add(m_Feature.Item(i).Object)
                        ' Part, check and stock elements all seed the reverse-normal cache from
                        ' the stored element flag.
                        SetReverseNormalValue(m_Feature.Item(i).Object, m_Feature.Item(i).IsSurfaceNormalReversed)
                    Case EspritConstants.espFreeFormElementType.espFreeFormStockSurface
                        lst2.Add(m_Feature.Item(i).Object)
                        SetReverseNormalValue(m_Feature.Item(i).Object, m_Feature.Item(i).IsSurfaceNormalReversed)
                    Case EspritConstants.espFreeFormElementType.espFreeFormCheckSurface
                        lst1.Add(m_Feature.Item(i).Object)
                        SetReverseNormalValue(m_Feature.Item(i).Object, m_Feature.Item(i).IsSurfaceNormalReversed)
                End Select
                If Not se Is Nothing Then
                    m_PartSelectionSet.Add(se.Object)
                    Dim graOb As Esprit.GraphicObject = TryCast(se.Object, Esprit.GraphicObject)
                    If Not (graOb Is Nothing) Then
                        If graOb.GraphicObjectType = EspritConstants.espGraphicObjectType.espNurbsSurface Then
                            SetReverseNormalValue(se.Object, se.IsSurfaceNormalReversed)
                        End If
                    End If
                End If
            Next
        Else
            ' New feature: the part list is pre-filled from the document group, keeping NURBS
            ' surfaces, bodies, polyhedral geometry and solid faces and ignoring anything else.
            ' The check and stock lists start empty.
            For i As Integer = 1 To Commands.AddInApp.espApplication.Document.Group.Count
                Dim GraOb As GraphicObject = Nothing
                GraOb = TryCast(Commands.AddInApp.espApplication.Document.Group.Item(i), GraphicObject)
                If Not GraOb Is Nothing Then
                    Select Case GraOb.GraphicObjectType
                        Case EspritConstants.espGraphicObjectType.espNurbsSurface,
                            EspritConstants.espGraphicObjectType.espBody,
                            EspritConstants.espGraphicObjectType.espPolyhedralGeometry

                            coll.Add(GraOb)
                    End Select
                Else
                    ' Group items that are not GraphicObjects may be solid entities; of these,
                    ' only faces are taken.
                    Dim solid As EspritSolids.SolidEntity = TryCast(Commands.AddInApp.espApplication.Document.Group.Item(i), EspritSolids.SolidEntity)
                    If Not solid Is Nothing Then
                        Select Case solid.Type
                            Case EspritSolids.SolidEntityType.espSolidFace

                                coll.Add(Commands.AddInApp.espApplication.Document.Group.Item(i))

                        End Select
                    End If
                End If
            Next
        End If
        ' Each list receives its whole array at once; if the add throws, an error is shown and
        ' that list stays empty while the editor remains open.
        If coll.Count > 0 Then
            Try
                m_PartSelectionSet.Add(coll.ToArray)
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorPassingArrayToPartSelectionSet & vbCrLf & vbCrLf & ex.Message)
            End Try
        End If
        If lst1.Count > 0 Then
            Try
                m_CheckSelectionSet.Add(lst1.ToArray)
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorPassingArrayToCheckSelectionSet & vbCrLf & vbCrLf & ex.Message)
            End Try
        End If
        If lst2.Count > 0 Then
            Try
                m_StockSelectionSet.Add(lst2.ToArray)
            Catch ex As Exception
                Utilities.ShowError(My.Resources.ErrorPassingArrayToStockSelectionSet & vbCrLf & vbCrLf & ex.Message)
            End Try
        End If
        m_App = Commands.AddInApp.espApplication
        ' Puts the part list into selection mode, so picks made in the graphics window go to the
        ' part list first.
        m_PartDigitizeCtrl.BeginSelection()


    End Sub
#End Region

#Region "Normal manipulation functions"
    ''' <summary>
    ''' Decides whether a normal can be reversed. Nothing gives False. A solid face is reversible
    ''' unless its body is a sheet body. A Solid is reversible only when it is not closed. Any other
    ''' object, such as a NURBS surface, gives True.
    ''' </summary>
    Private Function ObjectIsReversable(ByVal Obj As Object) As Boolean
        If Obj Is Nothing Then Return False

        Dim f As EspritSolids.SolidFace = TryCast(Obj, EspritSolids.SolidFace)
        If Not (f Is Nothing) Then
            Return f.SolidBody.BodyType <> EspritSolids.espSolidBodyType.espSheet
        End If

        Dim s As Esprit.Solid = TryCast(Obj, Esprit.Solid)
        If Not (s Is Nothing) Then
            Return Not (s.IsClosed)
        End If
        Return True
    End Function

    ''' <summary>
    ''' Returns the Tag of the body owning a solid face or Solid, or 0 when the object has neither.
    ''' Callers treat 0 as "no body" and fall back to the per-object cache.
    ''' </summary>
    Private Function BodyTagOfObject(ByVal Obj As Object) As Integer
        Dim sb As EspritSolids.SolidBody = Nothing
        Dim f As EspritSolids.SolidFace = TryCast(Obj, EspritSolids.SolidFace)
        If Not (f Is Nothing) Then
            sb = TryCast(f.SolidBody, EspritSolids.SolidBody)
        Else
            Dim s As Esprit.Solid = TryCast(Obj, Esprit.Solid)
            If Not (s Is Nothing) Then
                sb = TryCast(s.SolidBody, EspritSolids.SolidBody)
            End If
        End If
        If Not (sb Is Nothing) Then
            Return sb.Tag
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Cache first. On a miss, it scans the document's solids for the body with this tag, reads the
    ''' custom property from that Solid, caches the result and returns it. A tag found in no solid
    ''' returns False without caching. Example: for two faces of body 7, the first lookup scans and
    ''' caches, and the second is answered from the cache.
    ''' </summary>
    Private Function GetReverseNormalOfBody(ByVal bt As Integer) As Boolean
        For Each bni As BodyToNormalItem In BodyToNormalList
            If bni.BodyTag = bt Then Return bni.bReversed
        Next

        Dim s As Esprit.Solid
        Dim sb As EspritSolids.SolidBody
        For Each s In Commands.AddInApp.espApplication.Document.Solids
            sb = TryCast(s.SolidBody, EspritSolids.SolidBody)
            If Not (sb Is Nothing) Then
                If sb.Tag = bt Then
                    Dim bni As New BodyToNormalItem
                    bni.BodyTag = bt
                    bni.bReversed = Me.GetReverseNormalCustomProperty(s)
                    BodyToNormalList.Add(bni)
                    Return bni.bReversed
                End If
            End If
        Next

        Return False

    End Function

    ''' <summary>
    ''' Two graphic objects count as the same when both type and Key match; both comparisons are
    ''' always evaluated.
    ''' </summary>
    Private Function SameGO(ByVal GO1 As Esprit.GraphicObject, ByVal GO2 As Esprit.GraphicObject) As Boolean
        Return GO1.GraphicObjectType = GO2.GraphicObjectType And GO1.Key = GO2.Key
    End Function

    ''' <summary>
    ''' Non-reversible objects always read False. Body-owned objects use the body cache; others use
    ''' the object cache, which reads the custom property only on the first miss and caches it, so
    ''' later calls ignore the property.
    ''' </summary>
    Private Function GetReverseNormalValue(ByVal Obj As Object) As Boolean
        If ObjectIsReversable(Obj) Then
            Dim bt As Integer = BodyTagOfObject(Obj)
            If bt <> 0 Then
                Return GetReverseNormalOfBody(bt)
            End If
            Dim go As GraphicObject = TryCast(Obj, GraphicObject)
            For Each gni As GOToNormalItem In GOToNormalList
                If Me.SameGO(gni.GO, go) Then Return gni.bReversed
            Next
            Dim g As New GOToNormalItem
            g.GO = go
            g.bReversed = Me.GetReverseNormalCustomProperty(Obj)
            GOToNormalList.Add(g)
            Return g.bReversed
        Else
            Return False
        End If
    End Function

    ''' <summary>
    ''' Updates the body's entry if one exists, otherwise adds one, so each tag has at most one
    ''' entry.
    ''' </summary>
    Private Sub SetReverseNormalValueOfBody(ByVal bt As Integer, ByVal bReversed As Boolean)
        For Each bni As BodyToNormalItem In Me.BodyToNormalList
            If (bni.BodyTag = bt) Then
                bni.bReversed = bReversed
                Exit Sub
            End If
        Next
        Dim bnin As New BodyToNormalItem
        bnin.bReversed = bReversed
        bnin.BodyTag = bt
        BodyToNormalList.Add(bnin)
    End Sub

    ''' <summary>
    ''' Mirrors GetReverseNormalValue: the flag is stored per body when a body tag exists, otherwise
    ''' per graphic object. Calls for non-reversible objects are ignored.
    ''' </summary>
    Private Sub SetReverseNormalValue(ByVal Obj As Object, ByVal bReversed As Boolean)
        If ObjectIsReversable(Obj) Then
            Dim bt As Integer
            bt = BodyTagOfObject(Obj)
            If bt <> 0 Then
                SetReverseNormalValueOfBody(bt, bReversed)
            Else
                Dim go As GraphicObject = TryCast(Obj, GraphicObject)
                For Each gni As GOToNormalItem In GOToNormalList
                    If Me.SameGO(gni.GO, go) Then
                        gni.bReversed = bReversed
                        Exit Sub
                    End If
                Next
                Dim g As New GOToNormalItem
                g.GO = go
                g.bReversed = bReversed
                GOToNormalList.Add(g)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Scans the object's custom properties (1-based) for PROPNAME and returns the first match's
    ''' value converted to Boolean. Objects that are not GraphicObjects, or have no such property,
    ''' give False.
    ''' </summary>
    Private ReadOnly Property GetReverseNormalCustomProperty(ByVal Obj As Object) As Boolean
        Get
            Dim GO As Esprit.GraphicObject = TryCast(Obj, Esprit.GraphicObject)
            If Not (GO Is Nothing) Then
                Dim custProps As EspritProperties.CustomProperties = CType(GO.CustomProperties, EspritProperties.CustomProperties)
                If Not (custProps Is Nothing) Then
                    Dim cp As EspritProperties.CustomProperty
                    For i As Integer = 1 To custProps.Count
                        cp = custProps.Item(i)
                        If cp.Name = PROPNAME Then Return cp.Value
                    Next
                End If
            End If
            Return False
        End Get
    End Property

    ''' <summary>
    ''' Looks for custom properties on the GraphicObject first, then on the SolidEntity.
    ''' </summary>
    Private Sub RemoveReverseNormalCustomProperty(ByVal Obj As Object)
        Dim custProps As EspritProperties.CustomProperties
        Dim GO As Esprit.GraphicObject = TryCast(Obj, Esprit.GraphicObject)
        custProps = Nothing
        If Not (GO Is Nothing) Then
            custProps = CType(GO.CustomProperties, EspritProperties.CustomProperties)
        End If
        If custProps Is Nothing Then
            Dim se As EspritSolids.SolidEntity = TryCast(Obj, EspritSolids.SolidEntity)
            If Not se Is Nothing Then
                custProps = CType(se.CustomProperties, EspritProperties.CustomProperties)
            End If
        End If
        If Not (custProps Is Nothing) Then
            Dim cp As EspritProperties.CustomProperty
            ' Walks backwards so Remove(i) cannot shift indices not yet visited; only the last
            ' matching property is removed before exiting.
            For i As Integer = custProps.Count To 1 Step -1
                cp = custProps.Item(i)
                If cp.Name = PROPNAME Then
                    custProps.Remove(i)
                    Exit For
                End If
            Next
        End If

    End Sub
#End Region

#Region "Private methods"
    ''' <summary>
    ''' Builds the part, check and stock boxes in that order; the order sets their stacking in
    ''' PanelDigitizeControls. All three share ContextMenuStrip1, and each starts with the color
    ''' configured for that surface kind.
    ''' </summary>
    Private Sub CreateEditControls()
        'PartSurfaces
        Dim c As Color = ColorFromWin32(Commands.AddInApp.espApplication.Configuration.ConfigurationPartSurfaces.Color)
        m_PartExpBox = New Controls.ExpandableGroupBox
        m_PartDigitizeCtrl = New Controls.MultiItemDigitizeControl
        m_PartColorPanel = New Panel
        m_PartColorPanel.BackColor = c
        m_PartDigitizeCtrl.ItemSelectionColor = c
        m_PartDigitizeCtrl.ContextMenuStrip = ContextMenuStrip1
        m_PartSplitter = New Splitter
        SetUpBox(My.Resources.Part, m_PartExpBox, m_PartDigitizeCtrl, m_PartColorPanel, m_PartSplitter)
        ' Must be read after SetUpBox, which calls the control's InitializeControl with the
        ' document.
        m_PartSelectionSet = m_PartDigitizeCtrl.SelectionSet

        'CheckSurfaces
        c = ColorFromWin32(Commands.AddInApp.espApplication.Configuration.ConfigurationCheckSurfaces.Color)
        m_CheckExpBox = New Controls.ExpandableGroupBox
        m_CheckDigitizeCtrl = New Controls.MultiItemDigitizeControl
        m_CheckColorPanel = New Panel
        m_CheckColorPanel.BackColor = c
        m_CheckDigitizeCtrl.ItemSelectionColor = c
        m_CheckDigitizeCtrl.ContextMenuStrip = ContextMenuStrip1

        m_CheckSplitter = New Splitter
        SetUpBox(My.Resources.Check, m_CheckExpBox, m_CheckDigitizeCtrl, m_CheckColorPanel, m_CheckSplitter)
        m_CheckSelectionSet = m_CheckDigitizeCtrl.SelectionSet

        'StockSurfaces
        c = ColorFromWin32(Commands.AddInApp.espApplication.Configuration.ConfigurationStockSurfaces.Color)
        m_StockExpBox = New Controls.ExpandableGroupBox
        m_StockDigitizeCtrl = New Controls.MultiItemDigitizeControl
        m_StockColorPanel = New Panel
        m_StockColorPanel.BackColor = c
        m_StockDigitizeCtrl.ItemSelectionColor = c
        ' Only the stock list is made transparent.
        m_StockDigitizeCtrl.Transparent = True
        m_StockDigitizeCtrl.ContextMenuStrip = ContextMenuStrip1

        m_StockSplitter = New Splitter
        SetUpBox(My.Resources.Stock, m_StockExpBox, m_StockDigitizeCtrl, m_StockColorPanel, m_StockSplitter)
        m_StockSelectionSet = m_StockDigitizeCtrl.SelectionSet

        ' Runs after all three boxes exist, so the saved heights and expanded states replace
        ' SetUpBox's default height of 150.
        LoadSettings()

    End Sub

    ''' <summary>
    ''' Lays out one list: a top-docked expandable box, a 15-pixel left strip holding the color
    ''' swatch, the digitize control filling the rest, and a 4-pixel top-docked splitter below.
    ''' BringToFront after each add keeps the new controls in the docking order.
    ''' </summary>
    Private Sub SetUpBox(ByVal Caption As String, ByVal Exp As Controls.ExpandableGroupBox, ByRef DigiBox As Controls.MultiItemDigitizeControl, ByVal ClrPanel As Panel, ByVal spl As Splitter)
        With Exp
            .Dock = DockStyle.Top
            .Height = 150
            .BorderStyle = BorderStyle.FixedSingle
            .Curvature = 4
            .Caption = Caption
        End With
        PanelDigitizeControls.Controls.Add(Exp)
        Exp.BringToFront()
        Dim pnl As New Panel
        With pnl
            .Dock = DockStyle.Left
            .Width = 15
            .Padding = New Padding(3, 3, 3, 3)
        End With
        Exp.ControlsPanel.Controls.Add(pnl)
        With ClrPanel
            .Dock = DockStyle.Fill
            .Text = ""
            .BorderStyle = BorderStyle.FixedSingle
        End With

        pnl.Controls.Add(ClrPanel)
        With DigiBox
            .Dock = DockStyle.Fill
            .ShowSelectionArrow = False
            .ShowActiveSelectionColor = True
            .EnsureObjectsExclusive = True
            .SelectionMode = SelectionMode.MultiExtended
            ' Binds the control to the active document with the pick types from GetDigitizeMask.
            .InitializeControl(Commands.AddInApp.espApplication.Document, GetDigitizeMask())
        End With
        Exp.ControlsPanel.Controls.Add(DigiBox)
        DigiBox.BringToFront()
        Exp.ControlsPanel.Padding = New Padding(3, 3, 3, 3)
        With spl
            .Height = 4
            .Dock = DockStyle.Top
        End With
        PanelDigitizeControls.Controls.Add(spl)
        spl.BringToFront()
    End Sub

    ''' <summary>
    ''' Lists the pick types each list accepts: geometry, solid faces, solid bodies, window
    ''' selection and solid edges.
    ''' </summary>
    Private Function GetDigitizeMask() As EspritConstants.espDigitizeType()
        Dim DigTypes As EspritConstants.espDigitizeType() = New EspritConstants.espDigitizeType() _
{EspritConstants.espDigitizeType.espGeometry, _
EspritConstants.espDigitizeType.espSolidFace, _
EspritConstants.espDigitizeType.espSolidBody, _
EspritConstants.espDigitizeType.espWindow, _
EspritConstants.espDigitizeType.espSolidEdge}
        Return DigTypes
    End Function

    ''' <summary>
    ''' Restores each box's height and expanded state from the add-in settings, skipping any box not
    ''' yet created.
    ''' </summary>
    Private Sub LoadSettings()
        Dim s As Settings = Commands.AddInApp.Settings

        If Not m_CheckExpBox Is Nothing Then
            m_CheckExpBox.Height = s.CheckHeight
            m_CheckExpBox.Expanded = s.CheckExpanded
        End If

        If Not m_PartExpBox Is Nothing Then
            m_PartExpBox.Height = s.PartHeight
            m_PartExpBox.Expanded = s.PartExpanded
        End If

        If Not m_StockExpBox Is Nothing Then
            m_StockExpBox.Height = s.StockHeight
            m_StockExpBox.Expanded = s.StockExpanded
        End If
        s = Nothing
    End Sub

    ''' <summary>
    ''' A height is stored only while its box is expanded, so a collapsed box does not overwrite the
    ''' saved open height. The settings are saved at the end.
    ''' </summary>
    Private Sub SaveSettings()
        Dim s As Settings = Commands.AddInApp.Settings

        If Not m_StockExpBox Is Nothing Then
            If m_StockExpBox.Expanded Then s.StockHeight = m_StockExpBox.Height
            s.StockExpanded = m_StockExpBox.Expanded
        End If

        If Not m_CheckExpBox Is Nothing Then
            s.CheckExpanded = m_CheckExpBox.Expanded
            If m_CheckExpBox.Expanded Then s.CheckHeight = m_CheckExpBox.Height
        End If

        If Not m_PartExpBox Is Nothing Then
            s.PartExpanded = m_PartExpBox.Expanded
            If m_PartExpBox.Expanded Then s.PartHeight = m_PartExpBox.Height
        End If
        s.Save()
        s = Nothing
    End Sub

    ''' <summary>
    ''' Leaves the feature untouched. It clears the selection, removes all visual attributes
    ''' (including normal arrows), redraws, notifies the command layer of the cancel, and disposes
    ''' the tab.
    ''' </summary>
    Friend Sub CancelEdit()
        Commands.AddInApp.espApplication.Document.ActiveSelectionSet = Nothing
        Commands.AddInApp.espApplication.Document.VisualAttributes.RemoveAll()
        Commands.AddInApp.espApplication.Document.InvalidateWindows()

        Commands.AddInApp.CurrentCommands.AfterFeatureCreationCancelled()
        DisposeTab()
    End Sub
    ''' <summary>
    ''' Commits the lists to the feature. At least one part object is required. A new feature is
    ''' created first, then every element is rebuilt from the three lists.
    ''' </summary>
    Friend Sub EndEdit()
        Dim newlyCreated As Boolean = False
        Dim N As String = Me.TextBoxName.Text

        ' With no part objects, an information message is shown and the editor stays open without
        ' changing anything.
        If Me.m_PartDigitizeCtrl.Objects.Length = 0 Then
            Utilities.ShowInformation(My.Resources.MinimumPart)
            Exit Sub
        End If

        If EditFeature Is Nothing Then
            newlyCreated = True
            Try
                ' Feature creation runs in its own undo transaction. On failure the transaction is
                ' closed with False, an error is shown and EndEdit stops.
                Commands.AddInApp.espApplication.Document.OpenUndoTransaction()
                m_Feature = Commands.AddInApp.espApplication.Document.FreeFormFeatures.Add
                ' A new feature takes the document's active layer and active plane.
                m_Feature.Layer = Commands.AddInApp.espApplication.Document.ActiveLayer
                m_Feature.Plane = Commands.AddInApp.espApplication.Document.ActivePlane
                Commands.AddInApp.espApplication.Document.CloseUndoTransaction(True)
            Catch ex As Exception
                Commands.AddInApp.espApplication.Document.CloseUndoTransaction(False)
                Utilities.ShowError("Error Creating Free Form Feature" & vbCrLf & vbCrLf & ex.Message)
                Exit Sub
            End Try
        End If

        Commands.AddInApp.espApplication.Document.ActiveSelectionSet = Nothing

        EditFeature.Name = N
        ' Removes all elements before re-adding from the lists, so anything removed from a list
        ' disappears from the feature.
        EditFeature.RemoveAll()

        Dim ffe As EspritFeatures.ComFreeFormFeatureElement
        Dim ffe1 As EspritFeatures.ComFreeFormFeatureElement
        Dim ffe2 As EspritFeatures.ComFreeFormFeatureElement
        Dim obj As Object
        Dim obj1 As Object
        Dim obj2 As Object
        If m_PartSelectionSet IsNot Nothing Then
            For Each obj In m_PartSelectionSet
                ffe = EditFeature.Add(obj, _
                    EspritConstants.espFreeFormElementType.espFreeFormPartSurface)
                ' The flag is read before the custom property is removed. On a cache miss
                ' GetReverseNormalValue reads that property, so the reverse order would lose it.
                ffe.IsSurfaceNormalReversed = Me.GetReverseNormalValue(obj)
                RemoveReverseNormalCustomProperty(obj)
            Next
        End If

        If Not (m_CheckSelectionSet Is Nothing) Then
            For Each obj1 In m_CheckSelectionSet
                ffe1 = EditFeature.Add(obj1, _
                    EspritConstants.espFreeFormElementType.espFreeFormCheckSurface)
                ffe1.IsSurfaceNormalReversed = Me.GetReverseNormalValue(obj1)
                RemoveReverseNormalCustomProperty(obj1)
            Next
        End If

        If Not m_StockSelectionSet Is Nothing Then
            For Each obj2 In m_StockSelectionSet
                ffe2 = EditFeature.Add(obj2, _
                    EspritConstants.espFreeFormElementType.espFreeFormStockSurface)
                ffe2.IsSurfaceNormalReversed = Me.GetReverseNormalValue(obj2)
                RemoveReverseNormalCustomProperty(obj2)
            Next
        End If

        ' Ensure the visual attributes object is empty - free form feature edit leaves normals marked in reverse.
        Commands.AddInApp.espApplication.Document.VisualAttributes.RemoveAll()
        ' Redraws after the attributes are removed so no reversed normal arrows remain on screen.
        Commands.AddInApp.espApplication.Document.InvalidateWindows()

        ' Tells the command layer whether a feature was created or edited, then disposes the tab.
        If newlyCreated Then
            Commands.AddInApp.CurrentCommands.AfterNewFeatureCreated(m_Feature)
        Else
            Commands.AddInApp.CurrentCommands.AfterFeatureEdited(m_Feature)

        End If
        DisposeTab()

    End Sub
#End Region

#Region "Event handlers"
    ''' <summary>
    ''' Disabling the splitter while collapsed keeps a collapsed box from being resized; the part
    ''' and stock handlers below do the same for their boxes.
    ''' </summary>
    Private Sub m_CheckExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_CheckExpBox.AfterExpandedStateChanged
        Dim mb As Controls.ExpandableGroupBox = DirectCast(Sender, Controls.ExpandableGroupBox)
        m_CheckSplitter.Enabled = mb.Expanded
    End Sub

    Private Sub m_PartExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_PartExpBox.AfterExpandedStateChanged
        Dim mb As Controls.ExpandableGroupBox = DirectCast(Sender, Controls.ExpandableGroupBox)
        m_PartSplitter.Enabled = mb.Expanded
    End Sub

    Private Sub m_StockExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_StockExpBox.AfterExpandedStateChanged
        Dim mb As Controls.ExpandableGroupBox = DirectCast(Sender, Controls.ExpandableGroupBox)
        m_StockSplitter.Enabled = mb.Expanded
    End Sub

    ''' <summary>
    ''' When one list starts selecting, normal arrows for objects in the other two lists are hidden;
    ''' the part and check handlers below follow the same pattern.
    ''' </summary>
    Private Sub m_StockDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_StockDigitizeCtrl.OnSelectionBegin
        If Not m_PartDigitizeCtrl Is Nothing Then ClearNormals(m_PartDigitizeCtrl.SelectionSet)
        If Not m_CheckDigitizeCtrl Is Nothing Then ClearNormals(m_CheckDigitizeCtrl.SelectionSet)


    End Sub
    Private Sub m_PartDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_PartDigitizeCtrl.OnSelectionBegin
        If Not m_StockDigitizeCtrl Is Nothing Then ClearNormals(m_StockDigitizeCtrl.SelectionSet)
        If Not m_CheckDigitizeCtrl Is Nothing Then ClearNormals(m_CheckDigitizeCtrl.SelectionSet)

    End Sub
    Private Sub m_CheckDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_CheckDigitizeCtrl.OnSelectionBegin
        If Not m_StockDigitizeCtrl Is Nothing Then ClearNormals(m_StockDigitizeCtrl.SelectionSet)
        If Not m_PartDigitizeCtrl Is Nothing Then ClearNormals(m_PartDigitizeCtrl.SelectionSet)

    End Sub

    Private Sub DigitizeCtrl_OnAbortSelection(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_StockDigitizeCtrl.OnAbortSelection, m_PartDigitizeCtrl.OnAbortSelection, m_CheckDigitizeCtrl.OnAbortSelection

    End Sub

    ''' <summary>
    ''' Two overloads let both signed and unsigned Win32 color values be converted; the UInteger one
    ''' passes through CInt first.
    ''' </summary>
    Private Function ColorFromWin32(ByVal Win32Color As Integer) As Color
        Return System.Drawing.ColorTranslator.FromWin32(Win32Color)
    End Function
    Private Function ColorFromWin32(ByVal Win32Color As UInteger) As Color
        Return System.Drawing.ColorTranslator.FromWin32(CInt(Win32Color))
    End Function
    ''' <summary>
    ''' Opens a basic color dialog, with custom colors disabled, preset to the current color. It
    ''' returns Color.Empty on cancel, which the swatch handlers treat as "no change".
    ''' </summary>
    Private Function GetColor(ByVal OpenColor As Color) As Color
        Dim d As New Windows.Forms.ColorDialog
        d.AllowFullOpen = False
        d.Color = OpenColor
        d.SolidColorOnly = True
        Dim id As DialogResult = d.ShowDialog(Me)
        If id = DialogResult.OK Then
            d.Dispose()
            Return d.Color
        End If
        d.Dispose()
        Return Color.Empty


    End Function
    ''' <summary>
    ''' After the part selection changes, all normal arrows are hidden, then each selected part
    ''' object with a visual attribute shows an arrow if reversible, pointed according to the cached
    ''' reversed flag, or has it disabled otherwise.
    ''' </summary>
    Private Sub m_PartDigitizeCtrl_AfterSelectedObjectsChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_PartDigitizeCtrl.AfterSelectedObjectsChanged
        ClearNormals()
        Dim obj As Object
        For Each obj In m_PartDigitizeCtrl.SelectedObjects
            Dim vis As VisualAttribute = Commands.AddInApp.espApplication.Document.VisualAttributes.Find(obj)
            If Not vis Is Nothing Then
                If ObjectIsReversable(obj) Then
                    vis.W.Enabled = ObjectIsReversable(obj)
                    vis.W.Reversed = GetReverseNormalValue(obj)
                    vis.W.Color = 255I
                Else
                    vis.W.Enabled = False
                End If
            End If
        Next
        Commands.AddInApp.espApplication.Document.InvalidateWindows()
    End Sub
    ''' <summary>
    ''' Disables the normal arrow (W) on every visual attribute in the document (1-based), then
    ''' redraws.
    ''' </summary>
    Private Sub ClearNormals()
        For i As Integer = 1 To Commands.AddInApp.espApplication.Document.VisualAttributes.Count
            Dim vis As VisualAttribute = Commands.AddInApp.espApplication.Document.VisualAttributes.Item(i)
            If Not vis Is Nothing Then
                vis.W.Enabled = False
            End If
        Next
        Commands.AddInApp.espApplication.Document.InvalidateWindows()
    End Sub
    ''' <summary>
    ''' Disables arrows only for objects in the given selection set, leaving other attributes alone.
    ''' </summary>
    Private Sub ClearNormals(ByVal SS As Esprit.SelectionSet)
        For i As Integer = 1 To SS.Count
            Dim obj As Object = SS.Item(i)
            Dim vis As VisualAttribute = Commands.AddInApp.espApplication.Document.VisualAttributes.Find(obj)
            If Not vis Is Nothing Then
                vis.W.Enabled = False
            End If
        Next
        Commands.AddInApp.espApplication.Document.InvalidateWindows()
    End Sub

    ''' <summary>
    ''' On a confirmed color, writes it to the stock surface configuration as a Win32 value and
    ''' updates the swatch and highlight color. The check and part handlers below do the same for
    ''' their lists.
    ''' </summary>
    Private Sub m_StockColorPanel_Click(ByVal sender As Object, e As System.EventArgs) Handles m_StockColorPanel.Click
        Dim d As Color = GetColor(m_StockColorPanel.BackColor)
        If Not (d.Equals(Color.Empty)) Then
            Commands.AddInApp.espApplication.Configuration.ConfigurationStockSurfaces.Color = CType(ColorTranslator.ToWin32(d), UInteger)
            m_StockColorPanel.BackColor = d
            m_StockDigitizeCtrl.ItemSelectionColor = d
        End If
    End Sub

    Private Sub m_CheckColorPanel_Click(ByVal sender As Object, e As System.EventArgs) Handles m_CheckColorPanel.Click
        Dim d As Color = GetColor(m_CheckColorPanel.BackColor)
        If Not (d.Equals(Color.Empty)) Then
            Commands.AddInApp.espApplication.Configuration.ConfigurationCheckSurfaces.Color = CType(ColorTranslator.ToWin32(d), UInteger)
            m_CheckColorPanel.BackColor = d
            m_CheckDigitizeCtrl.ItemSelectionColor = d
        End If
    End Sub

    Private Sub m_PartColorPanel_Click(ByVal sender As Object, e As System.EventArgs) Handles m_PartColorPanel.Click
        Dim d As Color = GetColor(m_PartColorPanel.BackColor)
        If Not (d.Equals(Color.Empty)) Then
            Commands.AddInApp.espApplication.Configuration.ConfigurationPartSurfaces.Color = CType(ColorTranslator.ToWin32(d), UInteger)
            m_PartColorPanel.BackColor = d
            m_PartDigitizeCtrl.ItemSelectionColor = d
        End If
    End Sub

    ''' <summary>
    ''' Sender is the context menu strip being opened; SetDigitizeMenu casts it back.
    ''' </summary>
    Private Sub m_PartDigitizeCtrl_BeforeContextMenuOpen(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_PartDigitizeCtrl.BeforeContextMenuOpen
        SetDigitizeMenu(Sender, m_PartDigitizeCtrl, m_PartReverseNormalMenuItem, "MnuReverseNormalPart")
    End Sub
    ''' <summary>
    ''' On the first call, adds a separator and a reverse-normal item wired to
    ''' ReverseNormalMenuItem_Click, storing it through the ByRef field. Each call enables the item
    ''' only if some selected object is a NURBS surface, a narrower test than the ObjectIsReversable
    ''' check ContextMenuStrip1_Opening uses.
    ''' </summary>
    Private Sub SetDigitizeMenu(ByVal Ctx As Object, ByVal Digi As Controls.MultiItemDigitizeControl, ByRef Mnuitem As ToolStripItem, ByVal MenuName As String)
        Dim cntxt As ContextMenuStrip = CType(Ctx, ContextMenuStrip)
        If Mnuitem Is Nothing Then
            cntxt.Items.Add("-")
            Mnuitem = cntxt.Items.Add(My.Resources.ReverseSurfaceNormal, Me.ImageList1.Images("ReverseNormal"), _
                    AddressOf Me.ReverseNormalMenuItem_Click)
            Mnuitem.Name = MenuName
        End If
        Mnuitem.Enabled = False
        Dim Obj As Object
        Dim ob As Esprit.GraphicObject
        For Each Obj In Digi.SelectedObjects
            ob = TryCast(Obj, Esprit.GraphicObject)
            If Not (ob Is Nothing) Then
                If ob.GraphicObjectType = EspritConstants.espGraphicObjectType.espNurbsSurface Then
                    Mnuitem.Enabled = True
                    Exit Sub
                End If
            End If
        Next
    End Sub

    ''' <summary>
    ''' Toggles the cached flag for one body. A tag with no cache entry is left unchanged.
    ''' </summary>
    Private Sub ReverseBody(ByVal BodyTag As Integer)
        For Each bni As BodyToNormalItem In BodyToNormalList
            If bni.BodyTag = BodyTag Then
                bni.bReversed = Not bni.bReversed
                Exit Sub
            End If
        Next
    End Sub
    ''' <summary>
    ''' Flips the normal of each reversible selected part object. The displayed arrow is flipped and
    ''' the document refreshed per object. Objects without a body toggle their own cache entry.
    ''' </summary>
    Private Sub ReverseNormalToolStripMenuItem_Click(ByVal sender As Object, e As System.EventArgs) Handles ReverseNormalToolStripMenuItem.Click
        Dim SrcMenu = CType(sender, System.Windows.Forms.ToolStripMenuItem)

        If Me.m_PartDigitizeCtrl.SelectedObjects.Length > 0 Then
            'one or more objects selected 

            Dim BodyTags As New List(Of Integer)
            Dim Obj As Object
            For Each Obj In m_PartDigitizeCtrl.SelectedObjects
                If Not Obj Is Nothing Then
                    If ObjectIsReversable(Obj) Then
                        Dim vis As VisualAttribute = Commands.AddInApp.espApplication.Document.VisualAttributes.Find(Obj)
                        If Not vis Is Nothing Then
                            vis.W.Reversed = Not vis.W.Reversed
                            Commands.AddInApp.espApplication.Document.Refresh()
                        End If
                        ' Body tags are collected without duplicates and toggled once after the
                        ' loop. Example: three selected faces of body 12 flip body 12 once, not
                        ' three times, which would leave it reversed.
                        Dim bodyTag As Integer = Me.BodyTagOfObject(Obj)
                        If bodyTag <> 0 Then
                            If Not BodyTags.Contains(bodyTag) Then
                                BodyTags.Add(bodyTag)
                            End If
                        Else
                            Dim rgt As Boolean = GetReverseNormalValue(Obj)
                            SetReverseNormalValue(Obj, Not rgt)
                        End If
                    End If
                End If
            Next
            For Each bt As Integer In BodyTags
                Me.ReverseBody(bt)
            Next
        End If

    End Sub
    ''' <summary>
    ''' The item SetDigitizeMenu adds to the part list's own menu reverses as the editor's menu item
    ''' does.
    ''' </summary>
    Private Sub ReverseNormalMenuItem_Click(ByVal sender As Object, e As System.EventArgs)
        ReverseNormalToolStripMenuItem_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Delegates tab teardown to the add-in's Dispose.
    ''' </summary>
    Private Sub DisposeTab()
        Commands.AddInApp.Dispose()
    End Sub
#End Region

#Region "ContextMenu Handler"
    ''' <summary>
    ''' Maps the form's active control to the list inside it. Focus outside the three boxes returns
    ''' Nothing, which the menu handlers treat as "no list".
    ''' </summary>
    Private Function getActiveDigitizeControl() As Controls.MultiItemDigitizeControl

        If Me.ActiveControl.Equals(m_PartExpBox) Then Return Me.m_PartDigitizeCtrl
        If Me.ActiveControl.Equals(m_StockExpBox) Then Return Me.m_StockDigitizeCtrl
        If Me.ActiveControl.Equals(m_CheckExpBox) Then Return Me.m_CheckDigitizeCtrl
        Return Nothing

    End Function

    ''' <summary>
    ''' Opens a topic from the Esprit.chm help file for this form.
    ''' </summary>
    Friend Sub ShowHelp()

        Dim eHelp As FreeFormFeatureEditor.IxriRia.EspritHelp
        eHelp = New FreeFormFeatureEditor.IxriRia.EspritHelp("Esprit.chm")
        eHelp.OpenHelpTopic(Me, "10576")
    End Sub


    ''' <summary>
    ''' True as soon as any non-null object is reversible; an empty array gives False.
    ''' </summary>
    Private Function SelectedObjectReversable(ByRef Objs() As Object) As Boolean
        Dim obj As Object
        For Each obj In Objs
            If Not obj Is Nothing AndAlso Me.ObjectIsReversable(obj) Then
                Return True
            End If
        Next
        Return False
    End Function

    ''' <summary>
    ''' Cancels the menu when no list is active. Reverse Normal is shown only for the part list with
    ''' a reversible selection, and Delete only when the active list has a selection.
    ''' </summary>
    Private Sub ContextMenuStrip1_Opening(ByVal sender As System.Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenuStrip1.Opening

        Dim MultiItemDigitizeControl As Controls.MultiItemDigitizeControl = getActiveDigitizeControl()
        If MultiItemDigitizeControl Is Nothing Then e.Cancel = True : Exit Sub

        If MultiItemDigitizeControl.Equals(m_PartDigitizeCtrl) Then
            Me.ReverseNormalToolStripMenuItem.Visible = SelectedObjectReversable(MultiItemDigitizeControl.SelectedObjects)
        Else
            Me.ReverseNormalToolStripMenuItem.Visible = False
        End If
        Me.DeleteToolStripMenuItem.Visible = MultiItemDigitizeControl.SelectedObjects.Length > 0

    End Sub
    ''' <summary>
    ''' Select All and Delete both act on whichever list is active, and do nothing when none is.
    ''' </summary>
    Private Sub SelectAllToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles SelectAllToolStripMenuItem.Click
        Dim MultiItemDigitizeControl As Controls.MultiItemDigitizeControl = getActiveDigitizeControl()
        If MultiItemDigitizeControl Is Nothing Then Exit Sub
        MultiItemDigitizeControl.SelectAll()
    End Sub

    Private Sub DeleteToolStripMenuItem_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles DeleteToolStripMenuItem.Click
        Dim MultiItemDigitizeControl As Controls.MultiItemDigitizeControl = getActiveDigitizeControl()
        If MultiItemDigitizeControl Is Nothing Then Exit Sub
        MultiItemDigitizeControl.DeleteSelected()
    End Sub

#End Region


End Class
