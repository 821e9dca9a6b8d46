' Builds a knitted surface in the ESPRIT document from faces, vertices and border points that the
' user digitizes in this panel, then passes them to the document's FeatureRecognition object.
' InitializeControl has to run first: it binds each digitize control to the document, captures
' their selection sets into the m_ fields, and pre-fills faces and vertices from the current
' group. It also shows the panels that fit the chosen CreationType and loads saved values from
' AddInApp.Settings. EndEdit checks the input for that type, calls the matching Create method,
' reports any faults through KSCreated and, on success, saves settings, clears visual attributes
' and closes through AddInApp.Dispose. The OnSelectionBegin handlers end selection in the other
' digitize controls, so only one of them is collecting picks at a time.
Imports Esprit
Imports BRIVORIO.Controls
Imports EspritConstants
Imports EspritSolids
Imports System.Text
Imports EspritComBase

Public Class KnittedSurfaceEditor

    Public Sub New()
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call

    End Sub

#Region "Member Variables"

    Private m_InEditMode As Boolean = False
    ''' <summary>
    ''' Assigned from AddInApp.espApplication near the end of InitializeControl; the rest of the
    ''' class uses AddInApp.espApplication directly.
    ''' </summary>
    Private m_App As Esprit.Application
    ''' <summary>
    ''' These selection-set fields point to the SelectionSet objects held by the digitize controls.
    ''' InitializeControl captures them after binding the controls, and EndEdit reads them back into
    ''' lists.
    ''' </summary>
    Private WithEvents m_VerticesSelectionSet As Esprit.SelectionSet
    Private WithEvents m_Vertices2SelectionSet As Esprit.SelectionSet
    Private m_FacesSelectionSet As Esprit.SelectionSet
    Private m_Faces2SelectionSet As Esprit.SelectionSet
    ''' <summary>
    ''' Border points are passed to every Create call in EndEdit, even when the border-points group
    ''' box is hidden.
    ''' </summary>
    Private m_BorderPointsSelectionSet As Esprit.SelectionSet
    ''' <summary>
    ''' Set once in InitializeControl. It chooses the panel layout there, the input check and Create
    ''' method in EndEdit, and the help topic in ShowHelp.
    ''' </summary>
    Private m_KCCreationType As CreationType
    Private m_TechType As espTechnologyType = CType(0, espTechnologyType)

#End Region

#Region "enums"

    ''' <summary>
    ''' Each value selects one FeatureRecognition creation method in EndEdit and one layout branch
    ''' in InitializeControl.
    ''' </summary>
    Public Enum CreationType
        KS_4Borders = 0
        KS_3Borders = 1
        KS_ClosedSurface = 2
        KS_RadialSurface = 3
        KS_MidSurface = 4
    End Enum

#End Region

#Region "Shared Methods"

    ''' <summary>
    ''' Sets up every control for the given creation type. Call it before EndEdit, because EndEdit
    ''' reads the selection-set fields that are assigned here.
    ''' </summary>
    Friend Sub InitializeControl(ByVal KSCreationtype As CreationType)
        ' EndEdit reads this box's NumericValue as the maximum angle, which only the
        ' closed-surface and 4-border calls pass on.
        ValidatedTextBoxMaxTangencyDeviation.Text = "5.00000"
        Me.ExpandableGroupBox1.AutoSize = True
        ' The item order matters: EndEdit treats any index other than 0 as "smooth on", so index 0
        ' must stay No.
        ComboBoxSmoothSurface.Items.Clear()
        ComboBoxSmoothSurface.Items.Add(My.Resources.Resources.No)
        ComboBoxSmoothSurface.Items.Add(My.Resources.Resources.Yes)
        ComboBoxSmoothSurface.SelectedIndex = 0
        Me.m_KCCreationType = KSCreationtype
        ' Clears the document's active selection set before the digitize controls are bound to the
        ' document.
        AddInApp.espApplication.Document.ActiveSelectionSet = Nothing

        Me.ExpandableGroupBoxStartVertix.Caption = My.Resources.Resources.StartVertex
        Me.ExpandableGroupBoxFaces.Caption = My.Resources.Resources.Faces
        Me.ExpandableGroupBox1.Caption = My.Resources.Resources.Settings
        Me.ExpandableGroupBoxVertices.Caption = My.Resources.Resources.Vertices
        ' Each control is bound to the document here, before its SelectionSet is captured into the
        ' m_ fields further down.
        Me.MultiItemDigitizeControlsurface2.InitializeControl(AddInApp.espApplication.Document)
        Me.MultiItemDigitizeControlVertices2.InitializeControl(AddInApp.espApplication.Document)
        Me.MultiItemDigitizeControlFaces.InitializeControl(AddInApp.espApplication.Document)
        Me.MultiItemDigitizeControlVertices.InitializeControl(AddInApp.espApplication.Document)
        Me.MultiItemDigitizeBorderPoints.InitializeControl(AddInApp.espApplication.Document)
        Me.MultiItemDigitizeControlsurface2.ShowActiveSelectionColor = True
        Me.MultiItemDigitizeControlVertices2.ShowActiveSelectionColor = True
        Me.MultiItemDigitizeControlFaces.ShowActiveSelectionColor = True
        Me.MultiItemDigitizeControlVertices.ShowActiveSelectionColor = True
        Me.MultiItemDigitizeBorderPoints.ShowActiveSelectionColor = True

        ' The highlight colour comes from the configured group-item colour, a Win32 colour integer
        ' converted by the matching ColorFromWin32 overload.
        Me.MultiItemDigitizeControlsurface2.ItemSelectionColor = ColorFromWin32(AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color)
        Me.MultiItemDigitizeControlVertices2.ItemSelectionColor = ColorFromWin32(AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color)
        Me.MultiItemDigitizeControlFaces.ItemSelectionColor = ColorFromWin32(AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color)
        Me.MultiItemDigitizeControlVertices.ItemSelectionColor = ColorFromWin32(AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color)
        Me.MultiItemDigitizeBorderPoints.ItemSelectionColor = ColorFromWin32(AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color)
        MultiItemDigitizeControlsurface2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        MultiItemDigitizeControlVertices2.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        MultiItemDigitizeBorderPoints.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        MultiItemDigitizeControlVertices.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        MultiItemDigitizeControlFaces.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        ' LoadSettings touches only group boxes and text boxes, so it can run before the combo
        ' boxes below are filled.
        LoadSettings()
        ' These references are taken after InitializeControl has been called on each control, so
        ' they point at the sets that the controls will fill.
        m_Faces2SelectionSet = MultiItemDigitizeControlsurface2.SelectionSet
        m_Vertices2SelectionSet = MultiItemDigitizeControlVertices2.SelectionSet
        m_FacesSelectionSet = MultiItemDigitizeControlFaces.SelectionSet
        m_VerticesSelectionSet = MultiItemDigitizeControlVertices.SelectionSet
        m_BorderPointsSelectionSet = MultiItemDigitizeBorderPoints.SelectionSet
        Me.m_App = AddInApp.espApplication
        'Lists
        Dim oVertices As New List(Of SolidVertex)
        Dim oFace As SolidFace
        Dim iIndex As Integer
        Dim oTempObject As Object
        Dim oTempVertex As SolidVertex
        ' The document group is 1-based. Each object is tested as both a face and a vertex. Faces
        ' go straight into the faces selection set, so faces picked before the panel opened start
        ' out selected.
        For iIndex = 1 To AddInApp.espApplication.Document.Group.Count
            oTempObject = AddInApp.espApplication.Document.Group(iIndex)
            oFace = TryCast(oTempObject, SolidFace)
            If oFace IsNot Nothing Then
                MultiItemDigitizeControlFaces.SelectionSet.Add(oFace, Nothing)
            End If
            oTempVertex = TryCast(oTempObject, SolidVertex)
            If oTempVertex IsNot Nothing Then
                oVertices.Add(oTempVertex)
            End If
        Next
        ' Edge synchronization defaults to Yes (index 1). Setting SelectedIndex raises
        ' SelectedIndexChanged, and that handler enables Panel5.
        ComboBoxEdgeSynchronization.Items.Add(My.Resources.Resources.No)
        ComboBoxEdgeSynchronization.Items.Add(My.Resources.Resources.Yes)
        ComboBoxEdgeSynchronization.SelectedIndex = 1
        ' EndEdit assigns this combo's index directly to espStartEndContinuity, so the item order
        ' has to follow that enum's values.
        ComboBoxStartEndContinuity.Items.Add(My.Resources.Resources.StartEndContinuity_Default)
        ComboBoxStartEndContinuity.Items.Add(My.Resources.Resources.StartEndContinuity_Tangency)
        ComboBoxStartEndContinuity.Items.Add(My.Resources.Resources.StartEndContinuity_Curvature)
        ComboBoxStartEndContinuity.SelectedIndex = 0
        ' EndEdit assigns this index directly to espBorderConnection. Index 0 (None) also keeps
        ' the border-points group box hidden through the SelectedIndexChanged handler.
        ComboBoxBorderConnection.Items.Add(My.Resources.Resources.None)
        ComboBoxBorderConnection.Items.Add(My.Resources.Resources.Smooth)
        ComboBoxBorderConnection.Items.Add(My.Resources.Resources.Direct)
        ComboBoxBorderConnection.SelectedIndex = 0
        ' Setting index 0 here raises ComboBoxCornerConnection_SelectedIndexChanged, which hides
        ' the second vertices box until the user picks Yes.
        ComboBoxCornerConnection.Items.Add(My.Resources.Resources.No)
        ComboBoxCornerConnection.Items.Add(My.Resources.Resources.Yes)
        ComboBoxCornerConnection.SelectedIndex = 0
        ' Hidden at start; only choosing a border connection other than None shows it again.
        Me.ExpandableGroupBoxBorderPointsToConnect.Visible = False
        Me.ExpandableGroupBoxBorderPointsToConnect.Text = My.Resources.Resources.BorderPointsToConnect

        Select Case KSCreationtype
            ' The mid surface uses both face boxes and both vertex boxes, relabelled as side 1,
            ' side 2 and corner connections, and shows the grid-division and surface-position
            ' inputs that only this type reads in EndEdit.
            Case CreationType.KS_MidSurface
                Panel1.Visible = False
                Panel2.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False
                Panel5.Visible = False
                Panelborderconnection.Visible = True
                PanelGridDivisions.Visible = True
                PanelSurfaceposition.Visible = True
                Panelcornerconnection.Visible = True
                ExpandableGroupBoxStartVertix.Visible = False
                ExpandableGroupBoxFaces.Text = My.Resources.Resources.Side1Faces
                ExpandableGroupBoxFaces2.Text = My.Resources.Resources.Side2Faces
                ExpandableGroupBoxVertices.Text = My.Resources.Resources.Surface1Vertices
                ExpandableGroupBoxVertices2.Text = My.Resources.Resources.CornerConnections
                ' Only this creation type replaces the faces control's digitize mask here, using
                ' the three type codes listed in the array.
                MultiItemDigitizeControlFaces.DigitizeMask = New EspritConstants.espDigitizeType() {CType(3006, EspritConstants.espDigitizeType), CType(2002, EspritConstants.espDigitizeType), CType(19, EspritConstants.espDigitizeType)}
            ' Three-border surface: the second face and vertex boxes are hidden, and the vertex
            ' control is pre-filled with up to the first three group vertices.
            Case CreationType.KS_3Borders
                ExpandableGroupBoxFaces2.Visible = False
                ExpandableGroupBoxVertices2.Visible = False
                PanelGridDivisions.Visible = False
                PanelSurfaceposition.Visible = False
                Panel3.Visible = False
                Panel4.Visible = False
                Panel5.Visible = False
                Panelcornerconnection.Visible = False
                Me.ExpandableGroupBoxVertices.Text = My.Resources.Resources.Select3Vertice
                Me.MultiItemDigitizeControlVertices.SelectionPromptOverride = My.Resources.Resources.Select3Vertice
                ExpandableGroupBoxVertices.Visible = True
                Splittervertices.Visible = True
                ExpandableGroupBoxStartVertix.Visible = False
                ' With five group vertices, indices 0 to 2 are added; with one, only index 0 is
                ' added, because oVertices.Count > icount stops the loop from reading past the end
                ' of the list.
                For icount As Integer = 0 To 2
                    If oVertices.Count > 0 AndAlso oVertices.Count > icount Then
                        MultiItemDigitizeControlVertices.SelectionSet.Add(oVertices(icount), Nothing)
                    End If
                Next
            ' Four-border surface: Panel4 and Panel5 are shown, and Panel5's Enabled state follows
            ' the edge-synchronization combo.
            Case CreationType.KS_4Borders
                ExpandableGroupBoxFaces2.Visible = False
                ExpandableGroupBoxVertices2.Visible = False
                Panel3.Visible = False
                Panel4.Visible = True
                Panel5.Visible = True
                PanelGridDivisions.Visible = False
                PanelSurfaceposition.Visible = False
                Panelcornerconnection.Visible = True
                ExpandableGroupBoxVertices.Text = My.Resources.Resources.Select4Vertice
                ' The text is set although the box is hidden above; it becomes visible only when
                ' corner connection is switched to Yes.
                ExpandableGroupBoxVertices2.Text = My.Resources.Resources.CornerConnections
                MultiItemDigitizeControlVertices.SelectionPromptOverride = My.Resources.Resources.Select4Vertice
                ExpandableGroupBoxVertices.Visible = True
                Splittervertices.Visible = True
                ExpandableGroupBoxStartVertix.Visible = False
                For icount As Integer = 0 To 3
                    If oVertices.Count > 0 AndAlso oVertices.Count > icount Then
                        MultiItemDigitizeControlVertices.SelectionSet.Add(oVertices(icount), Nothing)
                    End If
                Next
            ' Closed surface: Panel3 to Panel5 are shown, and the vertex control is pre-filled
            ' with at most two group vertices.
            Case CreationType.KS_ClosedSurface
                ExpandableGroupBoxFaces2.Visible = False
                ExpandableGroupBoxVertices2.Visible = False
                Panel3.Visible = True
                Panel4.Visible = True
                Panel5.Visible = True
                PanelGridDivisions.Visible = False
                PanelSurfaceposition.Visible = False
                Panelcornerconnection.Visible = False
                ExpandableGroupBoxVertices.Text = My.Resources.Resources.Select2Vertice
                MultiItemDigitizeControlVertices.SelectionPromptOverride = My.Resources.Resources.Select2Vertice
                ExpandableGroupBoxVertices.Visible = True
                Splittervertices.Visible = True
                ExpandableGroupBoxStartVertix.Visible = False
                For icount As Integer = 0 To 1
                    If oVertices.Count > 0 AndAlso oVertices.Count > icount Then
                        MultiItemDigitizeControlVertices.SelectionSet.Add(oVertices(icount), Nothing)
                    End If
                Next
            ' Radial surface: the vertex list box is hidden, and the start vertex comes from the
            ' single-item control instead.
            Case CreationType.KS_RadialSurface
                Panel3.Visible = False
                Panel4.Visible = False
                Panel5.Visible = False
                PanelGridDivisions.Visible = False
                PanelSurfaceposition.Visible = False
                Panelcornerconnection.Visible = False
                ExpandableGroupBoxFaces2.Visible = False
                ExpandableGroupBoxVertices.Visible = False
                Splittervertices.Visible = False
                ' The single-item control is bound to the document only in this branch, even
                ' though EndEdit reads its SelectedObject for every type.
                Me.SingleItemDigitizeControl1.InitializeControl(AddInApp.espApplication.Document)
                SingleItemDigitizeControl1.ItemSelectionColor = ColorFromWin32(AddInApp.espApplication.Configuration.ConfigurationGroupItems.Color)
                Me.SingleItemDigitizeControl1.ShowActiveSelectionColor = True
                Me.SingleItemDigitizeControl1.SelectionPromptOverride = My.Resources.Resources.SelectVertex
                ExpandableGroupBoxStartVertix.Visible = True
                ' The first vertex found in the group becomes the start vertex; with no vertices
                ' the control starts empty.
                If oVertices.Count > 0 Then
                    Me.SingleItemDigitizeControl1.SelectionSet.Add(oVertices(0), Nothing)
                End If
        End Select

        ' Starting selection on the faces control raises its OnSelectionBegin. That ends selection
        ' on the other controls, so faces are the active pick target when the panel opens.
        MultiItemDigitizeControlFaces.BeginSelection()
    End Sub

    ''' <summary>
    ''' Returns a two-slot mask (upper bound 1) that accepts solid faces and implied faces.
    ''' </summary>
    Private Function GetFaceDigitizeMask() As EspritConstants.espDigitizeType()
        Dim iMask(1) As EspritConstants.espDigitizeType
        iMask(0) = espDigitizeType.espDigitizeSolidFace
        iMask(1) = espDigitizeType.espDigitizeImpliedFace
        Return iMask
    End Function

    ''' <summary>
    ''' Returns a two-slot mask that accepts solid vertices and implied faces.
    ''' </summary>
    Private Function GetVerticesDigitizeMask() As EspritConstants.espDigitizeType()
        Dim iMask(1) As EspritConstants.espDigitizeType
        iMask(0) = espDigitizeType.espDigitizeSolidVertex
        iMask(1) = espDigitizeType.espDigitizeImpliedFace
        Return iMask
    End Function

    'Updates the control from the Settings class
    Private Sub LoadSettings()
        ' Restores group box sizes, the tolerance, grid divisions and surface position from the
        ' shared Settings object.
        Dim oSettings As Settings = AddInApp.Settings
        If ExpandableGroupBoxVertices IsNot Nothing Then
            Me.ExpandableGroupBoxVertices.Height = oSettings.VerticesHeight
            Me.ExpandableGroupBoxVertices.Expanded = oSettings.VerticesExpanded
        End If

        If Me.ExpandableGroupBoxFaces IsNot Nothing Then
            Me.ExpandableGroupBoxFaces.Height = oSettings.FacesHeight
            Me.ExpandableGroupBoxFaces.Expanded = oSettings.FacesExpanded
        End If

        ' The tolerance shown depends on the document's unit system. For any other unit the text
        ' box keeps its designer value.
        Select Case AddInApp.espApplication.Document.SystemUnit
            Case espUnitType.espUnitInch
                Me.ValidatedTextBoxTolerance.Text = AddInApp.Settings.ToleranceInch
            Case espUnitType.espUnitMetric
                Me.ValidatedTextBoxTolerance.Text = AddInApp.Settings.ToleranceMetric
        End Select

        ' Both values are loaded for every creation type. SaveSettings writes them back only while
        ' their text boxes are visible.
        ValidatedTextBoxgriddivisions.Text = oSettings.GridDivisions
        ValidatedTextBoxsurfaceposition.Text = oSettings.SurfacePositions
        oSettings = Nothing
    End Sub

    'Updates the Settings class from the control 
    Private Sub SaveSettings()
        ' Heights are stored only while a box is expanded. A collapsed height therefore never
        ' replaces the expanded height restored on the next load.
        Dim oSet As Settings = AddInApp.Settings
        If ExpandableGroupBoxVertices IsNot Nothing Then
            oSet.VerticesExpanded = ExpandableGroupBoxVertices.Expanded
            If ExpandableGroupBoxVertices.Expanded Then
                oSet.VerticesHeight = ExpandableGroupBoxVertices.Height
            End If
        End If

        If Me.ExpandableGroupBoxFaces IsNot Nothing Then
            oSet.FacesExpanded = ExpandableGroupBoxFaces.Expanded
            If ExpandableGroupBoxFaces.Expanded Then
                oSet.FacesHeight = ExpandableGroupBoxFaces.Height
            End If
        End If

        ' Tolerance falls back to the stored value when the text does not parse, so a bad entry
        ' rewrites the old value instead of replacing it.
        Select Case AddInApp.espApplication.Document.SystemUnit
            Case espUnitType.espUnitInch
                oSet.ToleranceInch = Tolerance
            Case espUnitType.espUnitMetric
                oSet.ToleranceMetric = Tolerance
        End Select
        ' CInt and CDbl throw on text such as "abc". The Try lets Save still run, but if the
        ' grid-division conversion fails, the surface position is not written.
        Try
            If Me.ValidatedTextBoxgriddivisions.Visible Then
                oSet.GridDivisions = CInt(ValidatedTextBoxgriddivisions.Text)
            End If
            If Me.ValidatedTextBoxsurfaceposition.Visible Then
                oSet.SurfacePositions = CDbl(ValidatedTextBoxsurfaceposition.Text)
            End If

        Catch ex As Exception
            'do nothing if that fails
        End Try
        ' Persists everything gathered above. It runs only from EndEdit, after a surface was
        ' created successfully.
        oSet.Save()
        oSet = Nothing
    End Sub

#End Region

#Region "Button Click Events"

    ''' <summary>
    ''' Closes the panel through AddInApp.Dispose without removing visual attributes; CancelEdit
    ''' does that cleanup before closing.
    ''' </summary>
    Private Sub ButtonCancel_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        DisposeTab()
    End Sub

    Private Sub ButtonOK_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        EndEdit()
    End Sub

    ''' <summary>
    ''' Checks the input, creates the surface and closes the panel only on success. Every early exit
    ''' leaves the panel open with its selections intact and settings unsaved.
    ''' </summary>
    Friend Sub EndEdit()
        ' Clears the document's active selection set before any of the input is read.
        AddInApp.espApplication.Document.ActiveSelectionSet = Nothing
        Dim bIsNotCanceled As Boolean = False
        Dim strTolerance As String = ValidatedTextBoxTolerance.Text
        Dim oFaces As List(Of Object)
        Dim oVertices As List(Of Object)
        Dim oVertices2 As List(Of Object)
        Dim oBorderPoints As List(Of Object)
        ' At least one face is required for every creation type, and this is checked before any
        ' list is built.
        If Me.MultiItemDigitizeControlFaces.Objects.Length = 0 Then
            Utilities.ShowInformation(My.Resources.Resources.MinimumFaces)
            Return
        End If
        Dim oFtr As FeatureRecognition = AddInApp.espApplication.Document.FeatureRecognition
        ' Copies each captured selection set into a list. A set that is Nothing gives an empty
        ' list, which becomes an empty array in the Create call.
        oFaces = GetObjectListFromSelectionSet(m_FacesSelectionSet)
        oVertices = GetObjectListFromSelectionSet(m_VerticesSelectionSet)
        oBorderPoints = GetObjectListFromSelectionSet(m_BorderPointsSelectionSet)
        ' Read for every type but used only in the radial branch; this is the only place the
        ' single-item control's pick is read.
        Dim oStartVertex As Object = SingleItemDigitizeControl1.SelectedObject
        Dim oResult As GraphicObject
        Select Case m_KCCreationType
            Case CreationType.KS_4Borders
                ' Four-border accepts four or more vertices (six pass), while three-border and
                ' closed surface need exactly 3 and 2. The mid surface has no count check here.
                If oVertices.Count < 4 Then
                    Utilities.ShowInformation(My.Resources.Resources.IncorrectInput4Corners)
                    Exit Sub
                End If
            Case CreationType.KS_3Borders
                If oVertices.Count <> 3 Then
                    Utilities.ShowInformation(My.Resources.Resources.IncorrectInputPleaseSelect3Vertices)
                    Exit Sub
                End If

            Case CreationType.KS_ClosedSurface
                If oVertices.Count <> 2 Then
                    Utilities.ShowInformation(My.Resources.Resources.IncorrectInputPleaseSelect2Vertices)
                    Exit Sub
                End If
            ' For a radial surface only the start vertex is checked; the vertex list is not passed
            ' to the radial call.
            Case CreationType.KS_RadialSurface
                If oStartVertex Is Nothing Then
                    Utilities.ShowInformation(My.Resources.Resources.IncorrectInputPleaseSelectStartVertex)
                    Exit Sub
                End If

        End Select

        ' Passed to each Create call and then examined by KSCreated. If it is still Nothing after
        ' the call, the creation counts as a success.
        Dim oFaults As EspritComBase.ComFaults = Nothing
        Dim bSmoothSurface As Boolean
        Dim bEdgeSynchronization As Boolean
        Dim eStartEndContinuity As EspritConstants.espStartEndContinuity
        Dim bMaxAngle As Double
        Dim eBorderConnection As EspritConstants.espBorderConnection
        ' Each Yes/No combo maps index 0 to False and any other index to True. The two enum combos
        ' have their index assigned straight to the enum type.
        bSmoothSurface = (Me.ComboBoxSmoothSurface.SelectedIndex <> 0)
        eStartEndContinuity = Me.ComboBoxStartEndContinuity.SelectedIndex
        bEdgeSynchronization = (Me.ComboBoxEdgeSynchronization.SelectedIndex <> 0)
        bMaxAngle = Me.ValidatedTextBoxMaxTangencyDeviation.NumericValue
        eBorderConnection = Me.ComboBoxBorderConnection.SelectedIndex
        Select Case m_KCCreationType
            ' Each branch wraps its call in Try. An exception shows the error text and returns,
            ' leaving the panel open exactly like a fault-reported failure.
            Case CreationType.KS_ClosedSurface
                Try
                    oResult = oFtr.CreateKnittedSurfaceClosedSurface(oFaces.ToArray(), oVertices.ToArray(), oBorderPoints.ToArray(), Tolerance, bSmoothSurface, eStartEndContinuity, bEdgeSynchronization, bMaxAngle, eBorderConnection, oFaults)
                    If KSCreated(oResult, oFaults) = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                    Utilities.ShowError(My.Resources.Resources.ErrorCreatingKnittedSurface & vbCrLf & vbCrLf & ex.Message)
                    Return
                End Try
            Case CreationType.KS_3Borders
                Try
                    ' The three-border call takes no edge-synchronization or maximum-angle
                    ' arguments, so those settings have no effect for this type.
                    oResult = oFtr.CreateKnittedSurface3Borders(oFaces.ToArray(), oVertices.ToArray(), oBorderPoints.ToArray(), Tolerance, bSmoothSurface, eBorderConnection, oFaults)
                    If KSCreated(oResult, oFaults) = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                    Utilities.ShowError(My.Resources.Resources.ErrorCreatingKnittedSurface & vbCrLf & vbCrLf & ex.Message)
                    Return
                End Try

            Case CreationType.KS_4Borders
                Try
                    ' The corner-connection vertices are read whether or not their box is
                    ' currently visible. Vertices picked before the box was hidden are still
                    ' passed.
                    oVertices2 = GetObjectListFromSelectionSet(m_Vertices2SelectionSet)
                    oResult = oFtr.CreateKnittedSurface4Borders(oFaces.ToArray(), oVertices.ToArray(), oVertices2.ToArray(), oBorderPoints.ToArray(), Tolerance, bSmoothSurface, bEdgeSynchronization, bMaxAngle, eBorderConnection, oFaults)
                    If KSCreated(oResult, oFaults) = False Then
                        Exit Sub
                    End If

                Catch ex As Exception
                    Utilities.ShowError(My.Resources.Resources.ErrorCreatingKnittedSurface & vbCrLf & vbCrLf & ex.Message)
                    Return
                End Try

            Case CreationType.KS_RadialSurface
                ' All three UV values are passed as zero.
                Dim dUvp0, dUvp1, dUvp2 As Double
                dUvp0 = 0
                dUvp1 = 0
                dUvp2 = 0
                Try
                    oResult = oFtr.CreateKnittedSurfaceRadialSurface(oFaces.ToArray(), oBorderPoints.ToArray(), oStartVertex, dUvp0, dUvp1, dUvp2, Tolerance, bSmoothSurface, eBorderConnection, oFaults)
                    If KSCreated(oResult, oFaults) = False Then
                        Exit Sub
                    End If
                Catch ex As Exception
                    Utilities.ShowError(My.Resources.Resources.ErrorCreatingKnittedSurface & vbCrLf & vbCrLf & ex.Message)
                    Return
                End Try
            Case CreationType.KS_MidSurface
                Try
                    Dim oFaces2 As List(Of Object) = GetObjectListFromSelectionSet(m_Faces2SelectionSet)
                    Dim oVertices2nd As List(Of Object) = GetObjectListFromSelectionSet(m_Vertices2SelectionSet)
                    ' NumericValue is rounded by CInt: 7.6 becomes 8, and 2.5 becomes 2 because
                    ' CInt rounds halves to the nearest even number.
                    Dim iGridDivisions As Integer = CInt(ValidatedTextBoxgriddivisions.NumericValue)
                    Dim dPosition As Double = ValidatedTextBoxsurfaceposition.NumericValue

                    oResult = oFtr.CreateKnittedMidSurface(oFaces.ToArray(), oVertices.ToArray(), oFaces2.ToArray(), oVertices2nd.ToArray(), oBorderPoints.ToArray(), eBorderConnection, iGridDivisions, dPosition, oFaults)
                    If KSCreated(oResult, oFaults) = False Then
                        Exit Sub
                    End If

                Catch ex As Exception
                    ' The mid surface uses its own error message, unlike the other branches.
                    Utilities.ShowError(My.Resources.Resources.errorcreatingmidsurface & vbCrLf & vbCrLf & ex.Message)
                    Return
                End Try
        End Select
        ' Reached only when the matching branch neither threw nor reported an error fault.
        ' Settings are saved before the panel is torn down.
        SaveSettings()
        ' Removes every visual attribute and redraws, then switches ESPRIT back to the select
        ' command before the panel is disposed.
        AddInApp.espApplication.Document.VisualAttributes.RemoveAll()
        AddInApp.espApplication.Document.InvalidateWindows()
        AddInApp.espApplication.RunCommand(EspritConstants.espCommands.espCommandSelect)
        DisposeTab()
    End Sub

    ''' <summary>
    ''' Returns True when Faults is Nothing or holds no error-severity items. Errors and warnings
    ''' are gathered into one message box; any error gives the Error icon and a False result, while
    ''' warnings only give the Exclamation icon and True.
    ''' </summary>
    Private Function KSCreated(ByRef go As Esprit.GraphicObject, ByRef Faults As EspritComBase.ComFaults) As Boolean

        If Faults Is Nothing Then
            Return True
        End If

        Dim bHasErr As Boolean = False
        Dim messsage As New StringBuilder()
        Dim icon As MessageBoxIcon = MessageBoxIcon.None

        If Faults.Count > 0 Then
            Dim comFault As EspritComBase.ComFault
            ' ComFaults is read with 1-based indices from 1 to Count.
            For iIndex As Integer = 1 To Faults.Count
                comFault = Faults.Item(iIndex)
                ' Faults of any other severity add no text, and they do not change the result.
                Select Case comFault.Severity
                    Case EspritComBase.espFaultSeverity.espFaultSeverityError
                        messsage.AppendLine(My.Resources.Resources.ERROR_MSG & " - " & comFault.Description)
                        messsage.AppendLine()
                        bHasErr = True
                    Case EspritComBase.espFaultSeverity.espFaultSeverityWarning
                        messsage.AppendLine(My.Resources.Resources.WARNING_MSG & " - " & comFault.Description)
                        messsage.AppendLine()
                End Select
            Next
            If bHasErr = True Then
                ' error occured
                icon = MessageBoxIcon.Error
            Else
                ' warning only
                icon = MessageBoxIcon.Exclamation
            End If
            System.Windows.Forms.MessageBox.Show(messsage.ToString(), My.Resources.Resources.AppName, MessageBoxButtons.OK, icon)

        End If

        Return Not bHasErr

    End Function

    ''' <summary>
    ''' Reads the tolerance text box. If NumericValue throws, it returns the stored tolerance for
    ''' the document's unit, or 0 when the unit is neither inch nor metric.
    ''' </summary>
    Public ReadOnly Property Tolerance() As Double
        Get
            Dim d As Double
            Try
                d = ValidatedTextBoxTolerance.NumericValue
            Catch ex As Exception
                Select Case AddInApp.espApplication.Document.SystemUnit
                    Case espUnitType.espUnitInch
                        d = AddInApp.Settings.ToleranceInch
                    Case espUnitType.espUnitMetric
                        d = AddInApp.Settings.ToleranceMetric
                End Select
            End Try
            Return d
        End Get
    End Property

    ''' <summary>
    ''' Enumerates the set into a List so callers can pass ToArray() to the FeatureRecognition
    ''' methods. A Nothing set gives an empty list rather than an exception.
    ''' </summary>
    Private Function GetObjectListFromSelectionSet(ByVal ss As Esprit.SelectionSet) As List(Of Object)
        Dim oList As New List(Of Object)
        Dim itm As System.Object
        If ss Is Nothing = False Then
            For Each itm In ss
                oList.Add(itm)
            Next
        End If
        Return oList
    End Function

#End Region

#Region "Expandable Group Box Events"

    ''' <summary>
    ''' The splitter is usable only while its group box is expanded, so a collapsed box cannot be
    ''' resized.
    ''' </summary>
    Private Sub m_VerticesExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ExpandableGroupBoxVertices.AfterExpandedStateChanged
        Dim oBox As ExpandableGroupBox = CType(Sender, ExpandableGroupBox)
        Me.Splittervertices.Enabled = oBox.Expanded
    End Sub

    Private Sub m_FacesExpBox_AfterExpandedStateChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ExpandableGroupBoxFaces.AfterExpandedStateChanged
        Dim oBox As ExpandableGroupBox = CType(Sender, ExpandableGroupBox)
        Me.SplitterFaces.Enabled = oBox.Expanded
    End Sub

#End Region

#Region "XYZ Digitize Control Events"

    ''' <summary>
    ''' Ends selection on all five digitize controls that are present, so none of them keeps
    ''' collecting picks.
    ''' </summary>
    Private Sub XyzDigitizeControl1_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs)
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            MultiItemDigitizeControlVertices.EndSelection()
        End If
        If SingleItemDigitizeControl1 IsNot Nothing Then
            SingleItemDigitizeControl1.EndSelection()
        End If
        If MultiItemDigitizeControlFaces IsNot Nothing Then
            MultiItemDigitizeControlFaces.EndSelection()
        End If
        If MultiItemDigitizeControlsurface2 IsNot Nothing Then
            MultiItemDigitizeControlsurface2.EndSelection()
        End If
        If MultiItemDigitizeControlVertices2 IsNot Nothing Then
            MultiItemDigitizeControlVertices2.EndSelection()
        End If
    End Sub

    ''' <summary>
    ''' When the side-2 faces control starts picking, the normals shown for the vertex selection are
    ''' switched off, and the vertex, start-vertex and corner-vertex controls stop picking.
    ''' </summary>
    Private Sub MultiItemDigitizeControlsurface2_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControlsurface2.OnSelectionBegin
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            ClearNormals(MultiItemDigitizeControlVertices.SelectionSet)
        End If
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            MultiItemDigitizeControlVertices.EndSelection()
        End If
        If SingleItemDigitizeControl1 IsNot Nothing Then
            SingleItemDigitizeControl1.EndSelection()
        End If
        If MultiItemDigitizeControlVertices2 IsNot Nothing Then
            MultiItemDigitizeControlVertices2.EndSelection()
        End If
    End Sub

    ''' <summary>
    ''' When corner-vertex picking starts, the vertex selection's normals are cleared, and the
    ''' vertex, start-vertex and side-2 face controls stop picking.
    ''' </summary>
    Private Sub MultiItemDigitizeControlVertices2_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControlVertices2.OnSelectionBegin
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            ClearNormals(MultiItemDigitizeControlVertices.SelectionSet)
        End If
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            MultiItemDigitizeControlVertices.EndSelection()
        End If
        If SingleItemDigitizeControl1 IsNot Nothing Then
            SingleItemDigitizeControl1.EndSelection()
        End If
        If MultiItemDigitizeControlsurface2 IsNot Nothing Then
            MultiItemDigitizeControlsurface2.EndSelection()
        End If
    End Sub

    ''' <summary>
    ''' When the faces control starts picking, normals for the selected vertices are switched off,
    ''' and the other four controls end their selection.
    ''' </summary>
    Private Sub m_FacesDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControlFaces.OnSelectionBegin
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            ClearNormals(MultiItemDigitizeControlVertices.SelectionSet)
        End If
        If MultiItemDigitizeControlVertices IsNot Nothing Then
            MultiItemDigitizeControlVertices.EndSelection()
        End If
        If SingleItemDigitizeControl1 IsNot Nothing Then
            SingleItemDigitizeControl1.EndSelection()
        End If
        If MultiItemDigitizeControlsurface2 IsNot Nothing Then
            MultiItemDigitizeControlsurface2.EndSelection()
        End If
        If MultiItemDigitizeControlVertices2 IsNot Nothing Then
            MultiItemDigitizeControlVertices2.EndSelection()
        End If
    End Sub

    ''' <summary>
    ''' When the vertices control starts picking, normals for the selected faces are switched off,
    ''' and the other four controls end their selection.
    ''' </summary>
    Private Sub m_VerticesDigitizeCtrl_OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControlVertices.OnSelectionBegin
        If MultiItemDigitizeControlFaces IsNot Nothing Then
            ClearNormals(MultiItemDigitizeControlFaces.SelectionSet)
        End If
        If MultiItemDigitizeControlFaces IsNot Nothing Then
            MultiItemDigitizeControlFaces.EndSelection()
        End If
        If SingleItemDigitizeControl1 IsNot Nothing Then
            SingleItemDigitizeControl1.EndSelection()
        End If
        If MultiItemDigitizeControlsurface2 IsNot Nothing Then
            MultiItemDigitizeControlsurface2.EndSelection()
        End If
        If MultiItemDigitizeControlVertices2 IsNot Nothing Then
            MultiItemDigitizeControlVertices2.EndSelection()
        End If
    End Sub

    ''' <summary>
    ''' Aborting a selection in any of these four controls needs no cleanup here.
    ''' </summary>
    Private Sub DigitizeCtrl_OnAbortSelection(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControlVertices2.OnAbortSelection, MultiItemDigitizeControlsurface2.OnAbortSelection, MultiItemDigitizeControlVertices.OnAbortSelection, MultiItemDigitizeControlFaces.OnAbortSelection
        'nothing
    End Sub

    ''' <summary>
    ''' Two overloads let the caller pass either a signed or an unsigned Win32 colour. The UInt32
    ''' overload narrows with CInt, which throws OverflowException above Int32.MaxValue, for example
    ''' for &amp;HFFFFFFFF.
    ''' </summary>
    Private Function ColorFromWin32(ByVal Win32Color As Integer) As System.Drawing.Color
        Return System.Drawing.ColorTranslator.FromWin32(Win32Color)
    End Function

    Private Function ColorFromWin32(ByVal Win32Color As UInt32) As System.Drawing.Color
        Return System.Drawing.ColorTranslator.FromWin32(CInt(Win32Color))
    End Function

    ''' <summary>
    ''' Opens a solid-colour-only picker with custom colours disabled, starting at OpenColor. It
    ''' returns the chosen colour on OK and Color.Empty otherwise.
    ''' </summary>
    Private Function GetColor(ByVal OpenColor As System.Drawing.Color) As System.Drawing.Color
        Dim dlg As New System.Windows.Forms.ColorDialog
        Dim res As System.Windows.Forms.DialogResult

        dlg.AllowFullOpen = False
        dlg.Color = OpenColor
        dlg.SolidColorOnly = True

        res = dlg.ShowDialog(Me)
        If res = Windows.Forms.DialogResult.OK Then
            dlg.Dispose()
            Return dlg.Color
        End If

        dlg.Dispose()
        Return System.Drawing.Color.Empty
    End Function

    Private Sub m_FacesDigitizeCtrl_AfterSelectedObjectsChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles MultiItemDigitizeControlFaces.AfterSelectedObjectsChanged
    End Sub

    ''' <summary>
    ''' Sets W.Enabled to False on every visual attribute in the document, using 1-based indices,
    ''' then redraws once.
    ''' </summary>
    Private Sub ClearNormals()
        ' remove all normals
        For iIndex As Integer = 1 To AddInApp.espApplication.Document.VisualAttributes.Count
            Dim oAtt As VisualAttribute = AddInApp.espApplication.Document.VisualAttributes.Item(iIndex)
            If oAtt Is Nothing = False Then
                oAtt.W.Enabled = False

            End If
        Next
        AddInApp.espApplication.Document.InvalidateWindows()
    End Sub

    ''' <summary>
    ''' Only the objects in SS that have a visual attribute are changed; objects without one are
    ''' skipped. The windows are redrawn once after the loop.
    ''' </summary>
    Private Sub ClearNormals(ByVal SS As SelectionSet)
        ' remove the normals of the selected objects
        For iIndex As Integer = 1 To SS.Count
            Dim oObject As Object = SS.Item(iIndex)
            Dim oAtt As VisualAttribute = AddInApp.espApplication.Document.VisualAttributes.Find(oObject)
            If oAtt Is Nothing = False Then
                oAtt.W.Enabled = False
            End If
        Next
        AddInApp.espApplication.Document.InvalidateWindows()
    End Sub

#End Region

    ''' <summary>
    ''' The OK path and every cancel path end here, handing teardown to AddInApp.Dispose.
    ''' </summary>
    Private Sub DisposeTab()
        AddInApp.Dispose()
    End Sub

    ''' <summary>
    ''' Mirrors EndEdit's cleanup without creating anything: it returns to the select command,
    ''' clears the active selection set, removes visual attributes, redraws and then closes.
    ''' </summary>
    Friend Sub CancelEdit()
        AddInApp.espApplication.RunCommand(EspritConstants.espCommands.espCommandSelect)
        AddInApp.espApplication.Document.ActiveSelectionSet = Nothing
        AddInApp.espApplication.Document.VisualAttributes.RemoveAll()
        AddInApp.espApplication.Document.InvalidateWindows()
        DisposeTab()

    End Sub

    ''' <summary>
    ''' Opens the help topic for the current creation type. The mid surface has no case of its own,
    ''' so it keeps the initial value, which is also the three-border topic.
    ''' </summary>
    Friend Sub ShowHelp()
        Dim oHelp As New EspritHelp("Esprit.chm")
        Dim strHelpTopic As String = 10602
        Select Case Me.m_KCCreationType
            Case CreationType.KS_3Borders
                strHelpTopic = 10602
            Case CreationType.KS_4Borders
                strHelpTopic = 10601
            Case CreationType.KS_ClosedSurface
                strHelpTopic = 10603
            Case CreationType.KS_RadialSurface
                strHelpTopic = 10604
        End Select
        oHelp.OpenHelpTopic(Me, strHelpTopic)
    End Sub

    ''' <summary>
    ''' Panel5 is enabled only while edge synchronization is Yes.
    ''' </summary>
    Private Sub ComboBoxEdgeSynchronization_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxEdgeSynchronization.SelectedIndexChanged
        If Me.ComboBoxEdgeSynchronization.SelectedIndex = 0 Then
            Me.Panel5.Enabled = False
        Else
            Me.Panel5.Enabled = True
        End If
    End Sub

    ''' <summary>
    ''' The border-points group box is shown for any border connection except None (index 0).
    ''' </summary>
    Private Sub ComboBoxBorderConnection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxBorderConnection.SelectedIndexChanged
        Me.ExpandableGroupBoxBorderPointsToConnect.Visible = (Me.ComboBoxBorderConnection.SelectedIndex <> 0)
    End Sub

    ''' <summary>
    ''' The corner-connection vertices box is shown only when corner connection is Yes.
    ''' </summary>
    Private Sub ComboBoxCornerConnection_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxCornerConnection.SelectedIndexChanged
        Me.ExpandableGroupBoxVertices2.Visible = (Me.ComboBoxCornerConnection.SelectedIndex <> 0)
    End Sub

End Class
