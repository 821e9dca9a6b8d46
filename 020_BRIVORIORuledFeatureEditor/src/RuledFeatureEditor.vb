' Provides a task panel that builds a ruled feature in the host CAD document, either from two
' wireframe chains with optional match lines or from solid faces with a lower edge. At start the
' mode is picked from the current group, and selecting it in the mode combo builds that mode's
' pick boxes and prefills them from the group; the saved box states are applied after that. OK
' checks the picks, asks the host's feature recognition to create the feature and names it. It
' then either lists the faults or cancels the host command and closes the tab. Running most other
' host commands, or closing the document, also closes the tab.
Imports BRIVORIO.Controls
Imports BRIVORIO.RuledFeatureEditor.IxriRia

Public Class RuledFeatureEditor
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' The two ways a ruled feature can be recognised. Their integer values are the combo item Ids
    ''' and are what Settings.RecognitionType stores.
    ''' </summary>
    Private Enum RecognitionType
        WireFrameGeometry
        SolidFaces
    End Enum
    Private m_InEditMode As Boolean = False
    ''' <summary>
    ''' Host application and document captured by InitializeControl; the command and close handlers
    ''' are attached to these objects, so DisposeTab must detach them from the same ones.
    ''' </summary>
    Private m_App As Esprit.Application
    Private m_Doc As Esprit.Document

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Fills the combos (which builds the pick boxes of the chosen mode and prefills them from the
    ''' group), restores the boxes' states, proposes a feature name and listens to the host: another
    ''' command or closing the document ends the edit.
    ''' </summary>
    Friend Sub InitializeControl()
        m_App = AddInApp.espApplication
        m_Doc = m_App.Document
        ' Starts with no active selection set, so the pick boxes begin collecting from an empty
        ' state.
        m_Doc.ActiveSelectionSet = Nothing
        SetComboBoxes()
        LoadSettings()
        ' Proposes a default name; EndEdit later applies whatever the text box holds to the
        ' created feature.
        TextBoxName.Text = Utilities.GetFeatureName()
        AddHandler m_App.BeforeCommandRun, AddressOf m_App_BeforeCommandRun
        AddHandler m_Doc.BeforeDocumentClose, AddressOf m_Doc_BeforeDocumentClose
    End Sub

    ''' <summary>
    ''' Stops listening to the host and ends the session, which saves the settings and removes
    ''' the tab.
    ''' </summary>
    Private Sub DisposeTab()
        ' The guard keeps a second call from detaching handlers again after m_App has been
        ' cleared, but the add-in is disposed on every call.
        If m_App IsNot Nothing Then
            RemoveHandler m_App.BeforeCommandRun, AddressOf m_App_BeforeCommandRun
            RemoveHandler m_Doc.BeforeDocumentClose, AddressOf m_Doc_BeforeDocumentClose
            m_App = Nothing
        End If
        Commands.AddInApp.Dispose()
    End Sub


    ''' <summary>
    ''' Only one mode's set of boxes exists at a time: wireframe uses upper chain, lower chain and
    ''' match lines, while solid faces uses lower edge and faces. They are WithEvents so their
    ''' Handles clauses attach as soon as CreateEditControls assigns new instances.
    ''' </summary>
    Private WithEvents m_MatchLinesExpBox As ExpandableGroupBox
    Private WithEvents m_UpperChainExpBox As ExpandableGroupBox
    Private WithEvents m_LowerChainExpBox As ExpandableGroupBox
    Private WithEvents m_FacesExpBox As ExpandableGroupBox
    Private WithEvents m_LowerEdgeExpBox As ExpandableGroupBox
    Private WithEvents m_MatchLinesDigitizeCtrl As MultiItemDigitizeControl
    Private WithEvents m_FacesDigitizeCtrl As MultiItemDigitizeControl
    Private WithEvents m_UpperChainDigitizeCtrl As SingleItemDigitizeControl
    Private WithEvents m_LowerChainDigitizeCtrl As SingleItemDigitizeControl
    Private WithEvents m_LowerEdgeDigitizeCtrl As SingleItemDigitizeControl
    Private WithEvents m_MatchLinesColorPanel As Panel
    Private WithEvents m_FacesColorPanel As Panel
    Private WithEvents m_UpperChainColorPanel As Panel
    Private WithEvents m_LowerChainColorPanel As Panel
    Private WithEvents m_LowerEdgeColorPanel As Panel
    ''' <summary>
    ''' The two multi-item boxes each get a splitter under them so their height can be dragged. The
    ''' single-item boxes have none.
    ''' </summary>
    Private m_MatchLinesSplitter As Splitter
    Private m_FacesSplitter As Splitter


    ''' <summary>
    ''' Fills both combos and selects the saved or detected entries. Selecting the recognition entry
    ''' fires ComboBoxRecFrom_SelectedIndexChanged, so the pick boxes are built here, before
    ''' LoadSettings runs.
    ''' </summary>
    Private Sub SetComboBoxes()
        ComboBoxCuttingSide.Items.Add(New ComboItem(My.Resources.Left, CInt(EspritConstants.espOffsetSide.espLeft)))
        ComboBoxCuttingSide.Items.Add(New ComboItem(My.Resources.Right, CInt(EspritConstants.espOffsetSide.espRight)))
        For Each ctlCombo As ComboItem In ComboBoxCuttingSide.Items
            If ctlCombo.Id = AddInApp.Settings.CuttingSide Then
                ComboBoxCuttingSide.SelectedItem = ctlCombo
            End If
        Next ctlCombo
        ' Falls back to the first entry when the saved side matches neither item. The CuttingSide
        ' and RecognitionStyle properties cast the selected item and rely on something being
        ' selected.
        If ComboBoxCuttingSide.SelectedIndex < 0 Then ComboBoxCuttingSide.SelectedIndex = 0

        ComboBoxRecFrom.Items.Add(New ComboItem(My.Resources.WireFrameGeometry, CInt(RecognitionType.WireFrameGeometry)))
        ComboBoxRecFrom.Items.Add(New ComboItem(My.Resources.SolidFaces, CInt(RecognitionType.SolidFaces)))

        ' The group decides the mode before the saved setting does, so a preselected face or curve
        ' opens the matching pick boxes.
        Dim recfrom As RecognitionType = GetRecMode()
        For Each ctlCombo As ComboItem In ComboBoxRecFrom.Items
            If ctlCombo.Id = recfrom Then
                ComboBoxRecFrom.SelectedItem = ctlCombo
            End If
        Next ctlCombo
        If ComboBoxRecFrom.SelectedIndex < 0 Then ComboBoxRecFrom.SelectedIndex = 0
    End Sub
    ''' <summary>
    ''' Returns SolidFaces if any group member is a face and otherwise WireFrameGeometry if any
    ''' member is an arc, line, curve or spline. Faces win over wireframe regardless of order: a
    ''' group holding a line and a face gives SolidFaces. With an empty group it falls back to the
    ''' saved setting.
    ''' </summary>
    Private Function GetRecMode() As RecognitionType
        ' The host group is indexed from 1 to Count, as in the other group loops here.
        For i = 1 To AddInApp.espApplication.Document.Group.Count
            Dim solid As EspritSolids.SolidEntity = TryCast(AddInApp.espApplication.Document.Group(i), EspritSolids.SolidEntity)
            If solid IsNot Nothing Then
                If solid.Type = EspritSolids.SolidEntityType.espFaceEntity Then
                    Return RecognitionType.SolidFaces
                End If
            End If
        Next
        ' A second pass is needed so a face found late in the group still outranks a line found
        ' early.
        For i = 1 To AddInApp.espApplication.Document.Group.Count
            Dim curobject As Esprit.GraphicObject = TryCast(AddInApp.espApplication.Document.Group(i), Esprit.GraphicObject)
            If curobject IsNot Nothing Then
                Select Case curobject.GraphicObjectType
                    Case EspritConstants.espGraphicObjectType.espArc, EspritConstants.espGraphicObjectType.espLine, EspritConstants.espGraphicObjectType.espCurve, EspritConstants.espGraphicObjectType.espSpline
                        Return RecognitionType.WireFrameGeometry
                End Select

            End If
        Next
        Return CType(AddInApp.Settings.RecognitionType, RecognitionType)

    End Function

    ''' <summary>
    ''' Rebuilds the pick boxes for the current mode. It runs on every mode change, so the old boxes
    ''' are disposed first. Painting is suspended so the removal and re-docking show as one redraw.
    ''' </summary>
    Private Sub CreateEditControls()
        WinApi.SuspendPainting(Me)
        Me.DisposeGUIObjects()

        Select Case RecognitionStyle
            Case RecognitionType.SolidFaces
                ' Each box has a colour swatch and a selection colour, both taken from the saved
                ' settings so picked items keep the same highlight between sessions.
                Dim lowerEdgecolor As Color = AddInApp.Settings.LowerEdgeColor
                Dim LowerEdgeMask() As EspritConstants.espDigitizeType = {CInt(EspritSolids.SolidEntityType.espFaceEdge)}
                m_LowerEdgeExpBox = New ExpandableGroupBox()
                m_LowerEdgeDigitizeCtrl = New SingleItemDigitizeControl()
                m_LowerEdgeDigitizeCtrl.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.Outlined
                m_LowerEdgeColorPanel = New Panel()
                m_LowerEdgeColorPanel.BackColor = lowerEdgecolor
                m_LowerEdgeDigitizeCtrl.ItemSelectionColor = lowerEdgecolor
                AddExpandableGroupBox(My.Resources.LowerEdge, m_LowerEdgeExpBox, Nothing)
                AddDigitizeControl(m_LowerEdgeExpBox, m_LowerEdgeDigitizeCtrl, m_LowerEdgeColorPanel, LowerEdgeMask)


                Dim facesColor As Color = AddInApp.Settings.FacesColor
                Dim FacesMask() As EspritConstants.espDigitizeType = {EspritSolids.SolidEntityType.espFaceEntity}
                m_FacesExpBox = New ExpandableGroupBox()
                m_FacesSplitter = New Splitter()
                m_FacesDigitizeCtrl = New MultiItemDigitizeControl()
                m_FacesColorPanel = New Panel()
                m_FacesColorPanel.BackColor = facesColor
                m_FacesDigitizeCtrl.ItemSelectionColor = facesColor
                AddExpandableGroupBox(My.Resources.Faces, m_FacesExpBox, m_FacesSplitter)
                AddDigitizeControl(m_FacesExpBox, m_FacesDigitizeCtrl, m_FacesColorPanel, FacesMask)

                ' Faces is added last and set to fill, so it takes the space left under the lower
                ' edge box.
                m_FacesExpBox.Dock = DockStyle.Fill
            Case RecognitionType.WireFrameGeometry
                Dim upperChaincolor As Color = AddInApp.Settings.UpperChainColor
                Dim upperChainDigitizeMask() As EspritConstants.espDigitizeType = {EspritConstants.espDigitizeType.espCurve}
                m_UpperChainExpBox = New ExpandableGroupBox()
                m_UpperChainDigitizeCtrl = New SingleItemDigitizeControl()
                m_UpperChainDigitizeCtrl.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.Outlined
                m_UpperChainColorPanel = New Panel()
                m_UpperChainColorPanel.BackColor = upperChaincolor
                m_UpperChainDigitizeCtrl.ItemSelectionColor = upperChaincolor
                AddExpandableGroupBox(My.Resources.UpperChain, m_UpperChainExpBox, Nothing)
                AddDigitizeControl(m_UpperChainExpBox, m_UpperChainDigitizeCtrl, m_UpperChainColorPanel, upperChainDigitizeMask)

                ' The variable is reused and now holds the lower chain colour, not the upper one.
                upperChaincolor = AddInApp.Settings.LowerChainColor
                m_LowerChainExpBox = New ExpandableGroupBox()
                m_LowerChainDigitizeCtrl = New SingleItemDigitizeControl()
                m_LowerChainDigitizeCtrl.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.Outlined
                m_LowerChainColorPanel = New Panel()
                m_LowerChainColorPanel.BackColor = upperChaincolor
                m_LowerChainDigitizeCtrl.ItemSelectionColor = upperChaincolor
                AddExpandableGroupBox(My.Resources.LowerChain, m_LowerChainExpBox, Nothing)
                ' The lower chain gets the same curve-only mask as the upper chain, so both boxes
                ' accept only curves.
                AddDigitizeControl(m_LowerChainExpBox, m_LowerChainDigitizeCtrl, m_LowerChainColorPanel, upperChainDigitizeMask)

                Dim matchLinescolor As Color = AddInApp.Settings.MatchLinesColor
                ' Match lines accept lines, splines, arcs and bores, but SetFromGroup prefills
                ' only lines, splines and arcs.
                Dim matchLinesDigitizeMask() As EspritConstants.espDigitizeType = {EspritConstants.espDigitizeType.espLine, EspritConstants.espDigitizeType.espSpline, EspritConstants.espDigitizeType.espArc, EspritConstants.espDigitizeType.espBore}
                m_MatchLinesExpBox = New ExpandableGroupBox()
                m_MatchLinesSplitter = New Splitter()
                m_MatchLinesDigitizeCtrl = New MultiItemDigitizeControl()
                m_MatchLinesColorPanel = New Panel()
                m_MatchLinesColorPanel.BackColor = matchLinescolor
                m_MatchLinesDigitizeCtrl.ItemSelectionColor = matchLinescolor
                AddExpandableGroupBox(My.Resources.MatchLines, m_MatchLinesExpBox, m_MatchLinesSplitter)
                AddDigitizeControl(m_MatchLinesExpBox, m_MatchLinesDigitizeCtrl, m_MatchLinesColorPanel, matchLinesDigitizeMask)
                m_MatchLinesExpBox.Dock = DockStyle.Fill
        End Select

        ' Prefills the new boxes from the group before painting resumes, so the user sees the
        ' selection already split into the boxes.
        SetFromGroup()
        WinApi.ResumePainting(Me)
    End Sub

    ''' <summary>
    ''' Distributes the document group into the current mode's pick boxes. In wireframe mode the
    ''' first curve becomes the upper chain and the second the lower chain, and any further curves
    ''' are ignored. Lines, splines and arcs go to match lines. In faces mode each face edge
    ''' overwrites the lower edge, so the last one wins, and all faces go to the faces box.
    ''' </summary>
    Private Sub SetFromGroup()
        Dim BeforeSelection As New List(Of Object)
        Select Case Me.RecognitionStyle

            Case RecognitionType.WireFrameGeometry
                ' loop through the group
                For i = 1 To AddInApp.espApplication.Document.Group.Count
                    Dim obj As Esprit.GraphicObject = Nothing
                    obj = TryCast(AddInApp.espApplication.Document.Group(i), Esprit.GraphicObject)
                    If obj IsNot Nothing Then
                        Select Case obj.GraphicObjectType
                            Case EspritConstants.espGraphicObjectType.espCurve
                                If m_UpperChainDigitizeCtrl.SelectedObject Is Nothing Then
                                    m_UpperChainDigitizeCtrl.SelectedObject = obj
                                ElseIf m_LowerChainDigitizeCtrl.SelectedObject Is Nothing Then
                                    m_LowerChainDigitizeCtrl.SelectedObject = obj
                                End If
                            Case EspritConstants.espGraphicObjectType.espLine, EspritConstants.espGraphicObjectType.espSpline, EspritConstants.espGraphicObjectType.espArc
                                ' Collected into a list and added in one call below, rather than
                                ' one item at a time.
                                BeforeSelection.Add(obj)
                        End Select
                    End If
                Next
                If m_MatchLinesDigitizeCtrl IsNot Nothing Then
                    ' An empty array is not passed on, so a group without such items leaves the
                    ' box untouched.
                    If BeforeSelection.Count > 0 Then
                        m_MatchLinesDigitizeCtrl.SelectionSet.Add(BeforeSelection.ToArray(), Nothing)
                    End If
                End If

            Case RecognitionType.SolidFaces
                For i = 1 To AddInApp.espApplication.Document.Group.Count
                    Dim solid As EspritSolids.SolidEntity = TryCast(AddInApp.espApplication.Document.Group(i), EspritSolids.SolidEntity)
                    If solid IsNot Nothing Then
                        Select Case solid.Type
                            Case EspritSolids.SolidEntityType.espFaceEdge
                                m_LowerEdgeDigitizeCtrl.SelectedObject = solid
                            Case EspritSolids.SolidEntityType.espFaceEntity
                                BeforeSelection.Add(solid)
                        End Select
                    End If
                Next
                If m_FacesDigitizeCtrl IsNot Nothing Then
                    If BeforeSelection.Count > 0 Then
                        m_FacesDigitizeCtrl.SelectionSet.Add(BeforeSelection.ToArray(), Nothing)
                    End If
                End If

        End Select

    End Sub

    ''' <summary>
    ''' Disposing a group box also disposes the digitize control and colour swatch nested in it. The
    ''' splitters sit directly on the panel, so they are disposed separately. Clearing the fields
    ''' makes the Nothing checks in LoadSettings and SaveSettings skip the boxes of the mode not
    ''' shown.
    ''' </summary>
    Private Sub DisposeGUIObjects()
        If Not m_MatchLinesExpBox Is Nothing Then
            m_MatchLinesExpBox.Dispose()
            m_MatchLinesExpBox = Nothing
        End If
        If Not m_UpperChainExpBox Is Nothing Then
            m_UpperChainExpBox.Dispose()
            m_UpperChainExpBox = Nothing
        End If
        If Not m_LowerChainExpBox Is Nothing Then
            m_LowerChainExpBox.Dispose()
            m_LowerChainExpBox = Nothing
        End If
        If Not m_FacesExpBox Is Nothing Then
            m_FacesExpBox.Dispose()
            m_FacesExpBox = Nothing
        End If
        If Not m_LowerEdgeExpBox Is Nothing Then
            m_LowerEdgeExpBox.Dispose()
            m_LowerEdgeExpBox = Nothing
        End If
        If Not m_MatchLinesSplitter Is Nothing Then
            m_MatchLinesSplitter.Dispose()
            m_MatchLinesSplitter = Nothing
        End If

        If Not m_FacesSplitter Is Nothing Then
            m_FacesSplitter.Dispose()
            m_FacesSplitter = Nothing
        End If
    End Sub

    ''' <summary>
    ''' Reads the mode from the combo rather than from a field, so it always matches what the user
    ''' last selected.
    ''' </summary>
    Private ReadOnly Property RecognitionStyle() As RecognitionType
        Get
            Dim ctlCombo As ComboItem = DirectCast(ComboBoxRecFrom.SelectedItem, ComboItem)
            Return CType(ctlCombo.Id, RecognitionType)
        End Get
    End Property

    ''' <summary>
    ''' The side passed to feature recognition, taken from the selected combo item's Id as an offset
    ''' side value.
    ''' </summary>
    Public ReadOnly Property CuttingSide() As EspritConstants.espOffsetSide
        Get
            Dim ctlCombo As ComboItem = DirectCast(ComboBoxCuttingSide.SelectedItem, ComboItem)
            Return CType(ctlCombo.Id, EspritConstants.espOffsetSide)
        End Get
    End Property


    ''' <summary>
    ''' Adds a caption box docked to the top of the digitize panel and, when a splitter is given, a
    ''' thin splitter right under it. Bringing each newly added control to the front stacks them
    ''' downward in the order they are added.
    ''' </summary>
    Private Sub AddExpandableGroupBox(ByVal Caption As String, ByVal Exp As ExpandableGroupBox, ByVal spl As Splitter)
        With Exp
            .Padding = New Padding(0, 3, 0, 3)
            .Dock = DockStyle.Top
            .BorderStyle = BorderStyle.FixedSingle
            .Curvature = 4
            .Caption = Caption
            ' Collapsing is turned off and the expand images are cleared, so the box acts as a
            ' fixed captioned frame.
            .DisableCollapsing = True
            .ExpandedImage = Nothing
            .CollapsedImage = Nothing
        End With
        Me.PanelDigitizeControls.Controls.Add(Exp)
        Exp.BringToFront()
        If spl IsNot Nothing Then
            With spl
                .Height = 4
                .Dock = DockStyle.Top
            End With
            Me.PanelDigitizeControls.Controls.Add(spl)
            spl.BringToFront()
        End If
    End Sub

    ''' <summary>
    ''' Builds the inside of a multi-item box: a 15-pixel colour swatch column docked left and the
    ''' digitize list filling the rest. The 150-pixel height is a default; at start LoadSettings
    ''' replaces it with the saved height.
    ''' </summary>
    Private Sub AddDigitizeControl(ByVal Exp As ExpandableGroupBox, ByRef DigiBox As MultiItemDigitizeControl, ByVal ClrPanel As Panel, ByVal SelectionMask() As EspritConstants.espDigitizeType)
        Exp.Height = 150
        Dim pan As New Panel
        With pan
            .Dock = DockStyle.Left
            .Width = 15
            .Padding = New Padding(3, 3, 3, 3)
        End With
        Exp.ControlsPanel.Controls.Add(pan)
        With ClrPanel
            .Dock = DockStyle.Fill
            .Text = ""
            .BorderStyle = BorderStyle.FixedSingle
        End With
        pan.Controls.Add(ClrPanel)
        ' add digitize contorl
        With DigiBox
            .Dock = DockStyle.Fill
            .ShowSelectionArrow = False
            .ShowActiveSelectionColor = True
            .EnsureObjectsExclusive = True
            ' Extended selection lets several list entries be chosen at once.
            .SelectionMode = SelectionMode.MultiExtended
            ' The control is bound to the document together with the mask, which limits the entity
            ' types it accepts.
            .InitializeControl(AddInApp.espApplication.Document, SelectionMask)
            .Padding = New Padding(3, 3, 3, 3)
            .BringToFront()
        End With
        Exp.ControlsPanel.Controls.Add(DigiBox)
        DigiBox.BringToFront()
        Exp.ControlsPanel.Padding = New Padding(3, 3, 3, 3)
    End Sub
    ''' <summary>
    ''' Same layout for a single-item box, with a height fitted to one line. For example, a font
    ''' height of 13 gives 25 + 13 + 16 = 54 pixels.
    ''' </summary>
    Private Sub AddDigitizeControl(ByVal Exp As ExpandableGroupBox, ByRef DigiBox As SingleItemDigitizeControl, ByVal ClrPanel As Panel, ByVal SelectionMask() As EspritConstants.espDigitizeType)
        Exp.Height = 25 + Exp.Font.Height + 16
        Dim pan As New Panel
        With pan
            .Dock = DockStyle.Left
            .Width = 15
            .Padding = New Padding(3, 3, 3, 3)
        End With
        Exp.ControlsPanel.Controls.Add(pan)
        With ClrPanel
            .Dock = DockStyle.Fill
            .Text = ""
            .BorderStyle = BorderStyle.FixedSingle
        End With
        pan.Controls.Add(ClrPanel)
        ' add digitize contorl
        With DigiBox
            .Dock = DockStyle.Fill
            .ShowActiveSelectionColor = True
            .EnsureObjectsExclusive = True
            .InitializeControl(AddInApp.espApplication.Document, SelectionMask)
            .DigitizeBorderStyle = BorderStyle.FixedSingle
            .BringToFront()
        End With
        Exp.ControlsPanel.Controls.Add(DigiBox)
        DigiBox.BringToFront()
        Exp.ControlsPanel.Padding = New Padding(3, 3, 3, 3)
    End Sub

    ''' <summary>
    ''' Applies saved expanded states and heights, but only to boxes that exist in the current mode.
    ''' It has to run after SetComboBoxes has built them.
    ''' </summary>
    Private Sub LoadSettings()
        Dim myset As Settings = AddInApp.Settings
        ' Load the Expandable Group Box settings
        If m_UpperChainExpBox IsNot Nothing Then m_UpperChainExpBox.Expanded = myset.UpperChainExpanded
        If m_LowerChainExpBox IsNot Nothing Then m_LowerChainExpBox.Expanded = myset.LowerChainExpanded
        If m_LowerEdgeExpBox IsNot Nothing Then m_LowerEdgeExpBox.Expanded = myset.LowerEdgeExpanded
        If m_MatchLinesExpBox IsNot Nothing Then
            m_MatchLinesExpBox.Expanded = myset.MatchLinesExpanded
            m_MatchLinesExpBox.Height = myset.MatchLinesHeight
        End If
        If m_FacesExpBox IsNot Nothing Then
            m_FacesExpBox.Expanded = myset.FacesExpanded
            m_FacesExpBox.Height = myset.FacesHeight
        End If
    End Sub

    ''' <summary>
    ''' Stores both combo Ids and the state of the boxes of the current mode, then persists
    ''' everything with Save. Values for boxes of the other mode are left as they were stored.
    ''' </summary>
    Private Sub SaveSettings()
        Dim ctlCombo As ComboItem = DirectCast(ComboBoxCuttingSide.SelectedItem, ComboItem)
        AddInApp.Settings.CuttingSide = ctlCombo.Id
        ctlCombo = DirectCast(ComboBoxRecFrom.SelectedItem, ComboItem)
        AddInApp.Settings.RecognitionType = ctlCombo.Id

        ' Save our expandable group box settings
        Dim myset As Settings = AddInApp.Settings
        If m_UpperChainExpBox IsNot Nothing Then myset.UpperChainExpanded = m_UpperChainExpBox.Expanded
        If m_LowerChainExpBox IsNot Nothing Then myset.LowerChainExpanded = m_LowerChainExpBox.Expanded
        If m_LowerEdgeExpBox IsNot Nothing Then myset.LowerEdgeExpanded = m_LowerEdgeExpBox.Expanded
        If m_MatchLinesExpBox IsNot Nothing Then
            myset.MatchLinesExpanded = m_MatchLinesExpBox.Expanded
            myset.MatchLinesHeight = m_MatchLinesExpBox.Height
        End If
        If m_FacesExpBox IsNot Nothing Then
            myset.FacesExpanded = m_FacesExpBox.Expanded
            myset.FacesHeight = m_FacesExpBox.Height
        End If
        myset.Save()
    End Sub

    ''' <summary>
    ''' Closes the tab without sending the host's cancel command, unlike CancelEdit.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        DisposeTab()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        EndEdit()
    End Sub

    Private m_Feature As Esprit.FreeFormFeature
    Public ReadOnly Property EditFeature() As Esprit.FreeFormFeature
        Get
            Return m_Feature
        End Get
    End Property

    ''' <summary>
    ''' Checks the picks, creates the feature and decides whether to close. Missing picks become
    ''' severe faults and skip the creation call. Faults reported by the host and unexpected
    ''' exceptions are merged into the same list. If any fault is severe, the list is shown and the
    ''' tab stays open so the picks can be corrected. Otherwise the host command is cancelled and
    ''' the tab is closed.
    ''' </summary>
    Public Sub EndEdit()
        Dim Faults As EspritComBase.ComFaults
        Dim Feature As EspritFeatures.ComFeature
        Dim RaiseError As Boolean
        Dim Fault As EspritComBase.ComFault
        Dim customFaults As List(Of CustomFault)
        ' The host faults collection is created up front so it can be passed to the recognition
        ' call and still be counted when no call was made.
        Faults = New EspritComBase.ComFaultsClass()
        Feature = Nothing
        customFaults = New List(Of CustomFault)
        Select Case Me.RecognitionStyle

            Case RecognitionType.WireFrameGeometry
                ' Both chains are required; match lines are optional and passed as whatever the
                ' box holds.
                If m_LowerChainDigitizeCtrl.SelectedObject Is Nothing Then customFaults.Add(New CustomFault(My.Resources.InvalidorMissing & " " & My.Resources.LowerChain, EspritComBase.espFaultSeverity.espFaultSevere))
                If m_UpperChainDigitizeCtrl.SelectedObject Is Nothing Then customFaults.Add(New CustomFault(My.Resources.InvalidorMissing & " " & My.Resources.UpperChain, EspritComBase.espFaultSeverity.espFaultSevere))
                If customFaults.Count <= 0 Then
                    Dim feat As Esprit.GraphicObject
                    Try
                        feat = AddInApp.espApplication.Document.FeatureRecognition.CreateRuledFeatureFromTwoChains(m_LowerChainDigitizeCtrl.SelectedObject, m_UpperChainDigitizeCtrl.SelectedObject, m_MatchLinesDigitizeCtrl.Objects, Me.CuttingSide, Faults)
                        If feat IsNot Nothing Then
                            Feature = feat.ComGraphicObject
                        End If
                    Catch ex As Exception
                        ' Any exception from the host call becomes one generic severe fault, so it
                        ' is reported in the fault dialog instead of leaving the method.
                        customFaults.Add(New CustomFault(My.Resources.UnknownError, EspritComBase.espFaultSeverity.espFaultSevere))
                    End Try
                End If
            Case RecognitionType.SolidFaces
                If m_LowerEdgeDigitizeCtrl.SelectedObject Is Nothing Then customFaults.Add(New CustomFault(My.Resources.InvalidorMissing & " " & My.Resources.LowerEdge, EspritComBase.espFaultSeverity.espFaultSevere))
                ' The faces box must hold at least one face when its object list is present.
                If Not m_FacesDigitizeCtrl.Objects Is Nothing Then
                    If m_FacesDigitizeCtrl.Objects.Length = 0 Then customFaults.Add(New CustomFault(My.Resources.InvalidorMissing & " " & My.Resources.Faces, EspritComBase.espFaultSeverity.espFaultSevere))
                End If
                If customFaults.Count <= 0 Then
                    Dim feat As Esprit.GraphicObject
                    Try
                        feat = AddInApp.espApplication.Document.FeatureRecognition.CreateRuledFeatureFromFaces(m_FacesDigitizeCtrl.Objects, m_LowerEdgeDigitizeCtrl.SelectedObject, Me.CuttingSide, Faults)
                        If feat IsNot Nothing Then
                            Feature = feat.ComGraphicObject
                        End If
                    Catch ex As Exception
                        customFaults.Add(New CustomFault(My.Resources.UnknownError, EspritComBase.espFaultSeverity.espFaultSevere))
                    End Try
                End If
        End Select
        If Feature IsNot Nothing Then
            ' The name is assigned only when it differs from the one the host gave the feature.
            If Feature.Name <> TextBoxName.Text Then Feature.Name = TextBoxName.Text
        End If

        If Faults.Count > 0 Then
            Dim ii As Integer
            ' Host faults are indexed from 1 and are wrapped so they appear with the validation
            ' faults in one list.
            For ii = 1 To Faults.Count
                Fault = Faults.Item(ii)
                customFaults.Add(New CustomFault(Fault))
            Next
        End If

        RaiseError = False
        For Each custFault As CustomFault In customFaults
            ' Only severe faults block closing; faults of lower severity are collected but do not
            ' stop the tab from closing.
            If custFault.Severity = EspritComBase.espFaultSeverity.espFaultSevere Then RaiseError = True
        Next custFault
        If RaiseError Then
            Dim frm As New frmFaults(customFaults)
            frm.ShowDialog(Me)
            frm.Dispose()
            Return
        Else
            ' Ends the host's running command before the tab is removed, as CancelEdit does.
            Commands.AddInApp.espApplication.RunCommand(EspritConstants.espCommands.espCmdCancel)
            DisposeTab()
        End If
    End Sub

#Region "CREATE EDIT CONTROLS"
    ''' <summary>
    ''' Keeps the splitter's enabled state in step with the box's expanded state.
    ''' </summary>
    Private Sub m_MatchLinesExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_MatchLinesExpBox.AfterExpandedStateChanged
        Dim box As ExpandableGroupBox = DirectCast(Sender, ExpandableGroupBox)
        m_MatchLinesSplitter.Enabled = box.Expanded
    End Sub

    Private Sub m_FacesExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_FacesExpBox.AfterExpandedStateChanged
        Dim box As ExpandableGroupBox = DirectCast(Sender, ExpandableGroupBox)
        m_FacesSplitter.Enabled = box.Expanded
    End Sub

    ''' <summary>
    ''' Starting a pick in one box ends picking in the other boxes of the wireframe mode, so only
    ''' one box collects picks at a time.
    ''' </summary>
    Private Sub m_UpperChainDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs) Handles m_UpperChainDigitizeCtrl.OnSelectionBegin
        m_LowerChainDigitizeCtrl.EndSelection()
        m_MatchLinesDigitizeCtrl.EndSelection()
    End Sub
    Private Sub m_LowerChainDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs) Handles m_LowerChainDigitizeCtrl.OnSelectionBegin
        m_UpperChainDigitizeCtrl.EndSelection()
        m_MatchLinesDigitizeCtrl.EndSelection()
    End Sub
    Private Sub m_MatchLinesChainDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs) Handles m_MatchLinesDigitizeCtrl.OnSelectionBegin
        m_UpperChainDigitizeCtrl.EndSelection()
        m_LowerChainDigitizeCtrl.EndSelection()
    End Sub

    ''' <summary>
    ''' The faces and lower edge boxes end each other's picking in the same way.
    ''' </summary>
    Private Sub m_FacesDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs) Handles m_FacesDigitizeCtrl.OnSelectionBegin
        m_LowerEdgeDigitizeCtrl.EndSelection()
    End Sub

    Private Sub m_LowerEdgeDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs) Handles m_LowerEdgeDigitizeCtrl.OnSelectionBegin
        m_FacesDigitizeCtrl.EndSelection()
    End Sub

    Private Sub DigitizeCtrl_OnAbortSelection(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles m_MatchLinesDigitizeCtrl.OnAbortSelection, m_FacesDigitizeCtrl.OnAbortSelection, m_LowerChainDigitizeCtrl.OnAbortSelection, m_UpperChainDigitizeCtrl.OnAbortSelection, m_LowerEdgeDigitizeCtrl.OnAbortSelection
    End Sub

    Private Function ColorFromWin32(ByVal Win32Color As Integer) As Color
        Return ColorTranslator.FromWin32(Win32Color)
    End Function

    Private Function ColorFromWin32(ByVal Win32Color As UInt32) As Color
        Return ColorTranslator.FromWin32(CInt(Win32Color))
    End Function

    ''' <summary>
    ''' Shows a colour dialog limited to solid colours without the custom colour panel. It returns
    ''' Color.Empty when the dialog is cancelled, and the click handlers treat that as no change.
    ''' </summary>
    Private Function GetColor(ByVal OpenColor As Color) As Color
        Dim dlg As New ColorDialog()
        With dlg
            .AllowFullOpen = False
            .Color = OpenColor
            .SolidColorOnly = True
        End With
        If dlg.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            dlg.Dispose()
            Return dlg.Color
        Else
            dlg.Dispose()
            Return System.Drawing.Color.Empty
        End If
    End Function
    ''' <summary>
    ''' A chosen colour is saved to the settings at once and applied to both the swatch and the
    ''' box's selection highlight; a cancelled dialog changes nothing.
    ''' </summary>
    Private Sub m_LowerEdgeColorPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_LowerEdgeColorPanel.Click
        Dim clr As Color = GetColor(Me.m_LowerEdgeColorPanel.BackColor)
        If Not clr.Equals(Color.Empty) Then
            AddInApp.Settings.LowerEdgeColor = clr
            m_LowerEdgeColorPanel.BackColor = clr
            m_LowerEdgeDigitizeCtrl.ItemSelectionColor = clr
        End If
    End Sub
    ''' <summary>
    ''' Same flow for the match lines swatch.
    ''' </summary>
    Private Sub m_matchLinesColorPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_MatchLinesColorPanel.Click
        Dim clr As Color = GetColor(Me.m_MatchLinesColorPanel.BackColor)
        If Not clr.Equals(Color.Empty) Then
            AddInApp.Settings.MatchLinesColor = clr
            m_MatchLinesColorPanel.BackColor = clr
            m_MatchLinesDigitizeCtrl.ItemSelectionColor = clr
        End If
    End Sub
    ''' <summary>
    ''' Same flow for the faces swatch.
    ''' </summary>
    Private Sub m_FacesColorPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_FacesColorPanel.Click
        Dim clr As Color = GetColor(Me.m_FacesColorPanel.BackColor)
        If Not clr.Equals(Color.Empty) Then
            AddInApp.Settings.FacesColor = clr
            m_FacesColorPanel.BackColor = clr
            m_FacesDigitizeCtrl.ItemSelectionColor = clr
        End If
    End Sub
    ''' <summary>
    ''' Same flow for the lower chain swatch.
    ''' </summary>
    Private Sub m_LowerChainColorPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_LowerChainColorPanel.Click
        Dim clr As Color = GetColor(Me.m_LowerChainColorPanel.BackColor)
        If Not clr.Equals(Color.Empty) Then
            AddInApp.Settings.LowerChainColor = clr
            m_LowerChainColorPanel.BackColor = clr
            m_LowerChainDigitizeCtrl.ItemSelectionColor = clr
        End If
    End Sub
    ''' <summary>
    ''' Same flow for the upper chain swatch.
    ''' </summary>
    Private Sub m_UpperChainColorPanel_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_UpperChainColorPanel.Click
        Dim clr As Color = GetColor(Me.m_UpperChainColorPanel.BackColor)
        If Not clr.Equals(Color.Empty) Then
            AddInApp.Settings.UpperChainColor = clr
            m_UpperChainColorPanel.BackColor = clr
            m_UpperChainDigitizeCtrl.ItemSelectionColor = clr
        End If
    End Sub
#End Region

    ''' <summary>
    ''' Fires both during SetComboBoxes and on each later mode change; each time the pick boxes are
    ''' rebuilt and refilled from the group.
    ''' </summary>
    Private Sub ComboBoxRecFrom_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxRecFrom.SelectedIndexChanged
        CreateEditControls()
    End Sub

    ''' <summary>
    ''' Cancels the host's current command and then closes the tab.
    ''' </summary>
    Public Sub CancelEdit()
        Commands.AddInApp.espApplication.RunCommand(EspritConstants.espCommands.espCmdCancel)
        DisposeTab()
    End Sub

    ''' <summary>
    ''' The listed commands leave the editor open. Any other command closes the tab before it runs.
    ''' bOverride is not touched, so the host still runs the command.
    ''' </summary>
    Private Sub m_App_BeforeCommandRun(ByVal nCmdId As Integer, ByVal nAuxId As Integer, ByRef bOverride As Boolean)
        Select Case nCmdId
            Case CInt(EspritConstants.espCommands.espCmdPolyline),
                CInt(EspritConstants.espCommands.espCmdContourOnly),
                CInt(EspritConstants.espCommands.espCmdImportStlFile),
                CInt(EspritConstants.espCommands.espCmdImportIgesFile),
                CInt(EspritConstants.espCommands.espCmdImportDXFFile),
                CInt(EspritConstants.espCommands.espCmdImportAcisSatFile),
                CInt(EspritConstants.espCommands.espCmdContourMove),
                CInt(EspritConstants.espCommands.espCmdSketchMode),
                CInt(EspritConstants.espCommands.espCmdOperationAdd),
                CInt(EspritConstants.espCommands.espCmdNCOptimization),
                CInt(EspritConstants.espCommands.espCmdDrawColorSelected),
                CInt(EspritConstants.espCommands.espCmdSelectLines)
            Case Else
                DisposeTab()
        End Select
    End Sub

    ''' <summary>
    ''' Closes the tab before the document goes away, which also detaches the handlers from it.
    ''' </summary>
    Private Sub m_Doc_BeforeDocumentClose()
        DisposeTab()
    End Sub
    ''' <summary>
    ''' Opens a fixed topic of the host's help file with this control as the owner.
    ''' </summary>
    Public Sub ShowHelp()
        Dim libHelp As New IxriRia.EspritHelp("Esprit.chm")
        libHelp.OpenHelpTopic(Me, "10577")
    End Sub


End Class
