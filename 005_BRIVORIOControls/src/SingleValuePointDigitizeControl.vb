' Lets the user fill a text box by picking a point in the host document, or type the value
' directly; the button next to the box starts the pick. InitializeControl must run first: it
' creates a private selection set and wires its events and the document's event. A click on the
' button calls BeginSelection, which limits picks to points, feature ends, apexes and solid
' vertices and makes the set active. When an object is added, ss_OnAdd writes its Z into the text
' box, and EndSelection stores the point in SelectedPoint and deactivates the set.
Imports EspritConstants
Imports EspritGeometry
Imports System.ComponentModel
Imports System.Drawing.Design

<ToolboxItem(True), ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
<System.Serializable()> _
Public Class SingleValuePointDigitizeControl

#Region " member variables "
    ''' <summary>
    ''' Name given to the selection set; DeleteSelectionSet uses it to find that set again in the
    ''' document's collection.
    ''' </summary>
    Private m_SSName As String
    Private m_document As Esprit.Document
    Private m_InSelection As Boolean

#End Region

#Region " Events "
    ''' <summary>
    ''' OnAbortSelection is raised before EndSelection runs, so handlers see the selection set
    ''' before it is cleared.
    ''' </summary>
    Public Event OnAbortSelection(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnSelectionBegin(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event AfterSelectionChanged(ByVal Sender As Object, ByVal e As EventArgs)
#End Region

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        ButtonDigitize.Image = Utilities.EmbeddedIconBitmap("ESPRIT.Controls.SelectionArrow.ico")
    End Sub

#Region "inits all stuff for several infragistic comtrols like combos etc"

    Private m_inInit As Boolean

#End region

    Private m_SelectedPoint As EspritGeometry.ComPoint
    <System.ComponentModel.Browsable(False)> _
    Public Property SelectedPoint() As EspritGeometry.ComPoint
        Get
            Return m_SelectedPoint
        End Get
        Set(ByVal value As EspritGeometry.ComPoint)
            ' A point set from code replaces any pick still pending, so the selection set is
            ' emptied; before InitializeControl there is no set and nothing is cleared.
            m_SelectedPoint = value
            If Not SelectionSet Is Nothing Then
                SelectionSet.Clear()
            End If
        End Set
    End Property

#Region " selectionsets "

    ''' <summary>
    ''' Binds the control to a document: a selection set of its own (named by a new GUID) and the
    ''' events of the set and the document. A second call first lets go of the document bound before.
    ''' </summary>
    Public Sub InitializeControl(ByVal Document As Esprit.Document)
        ReleaseDocument()
        m_document = Document
        ' A fresh GUID keeps the name from clashing with the document's other selection sets,
        ' including those of other instances of this control.
        m_SSName = Guid.NewGuid.ToString
        m_SelectionSet = m_document.SelectionSets.Add(m_SSName)
        AddHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        AddHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        AddHandler m_document.OnActiveSelectionSetChanged, AddressOf m_Document_OnActiveSelectionSetChanged
    End Sub

    ''' <summary>
    ''' Stops listening to the document and removes the control's selection set from it.
    ''' </summary>
    Private Sub ReleaseDocument()
        If m_document Is Nothing Then Exit Sub
        RemoveHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        RemoveHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        RemoveHandler m_document.OnActiveSelectionSetChanged, AddressOf m_Document_OnActiveSelectionSetChanged
        ' Handlers are removed before the set is deleted, so no event reaches this control while
        ' it is being unbound.
        DeleteSelectionSet()
        m_document = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The document is released only on an explicit dispose, which removes the control's
            ' selection set from the document.
            ReleaseDocument()
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private m_SelectionSet As Esprit.SelectionSet
    <System.ComponentModel.Browsable(False)> _
    Private ReadOnly Property SelectionSet() As Esprit.SelectionSet
        Get
            Return m_SelectionSet
        End Get
    End Property

    ''' <summary>
    ''' Ends a pick: item 1 of the set, as a Point or a SolidVertex, is copied into a new ComPoint.
    ''' Afterwards the set is emptied, and the document's active set is reset if it is this one
    ''' (matched by name).
    ''' </summary>
    Sub EndSelection()

        If SelectionSet.Count > 0 Then
            Dim pt As Esprit.Point = Nothing
            Dim v As EspritSolids.SolidVertex = Nothing
            If SelectionSet.Count > 0 Then
                ' Each TryCast yields Nothing for other types, so at most one of pt and v is set;
                ' an apex or feature end that is neither leaves SelectedPoint unchanged.
                pt = TryCast(SelectionSet.Item(1), Esprit.Point)
                v = TryCast(SelectionSet.Item(1), EspritSolids.SolidVertex)
            End If
            If Not pt Is Nothing Then
                m_SelectedPoint = New ComPoint
                m_SelectedPoint.SetXYZ(pt.X, pt.Y, pt.Z)
            End If

            If Not v Is Nothing Then
                m_SelectedPoint = New ComPoint
                m_SelectedPoint.SetXYZ(v.Geometry.X, v.Geometry.Y, v.Geometry.Z)
            End If
        End If

        SelectionSet.Clear()


        If m_document Is Nothing Then Exit Sub
        If Not m_document Is Nothing Then
            If Not m_document.ActiveSelectionSet Is Nothing Then
                If m_document.ActiveSelectionSet.Name.Equals(m_SelectionSet.Name) Then
                    m_document.ActiveSelectionSet = Nothing
                End If
            End If
        End If

        m_SelectionSet.Clear()
    End Sub

    Sub BeginSelection()

        ' The same array sets the mask and builds the prompt, so the prompt always matches what
        ' can be picked.
        Dim digitizeTypes As EspritConstants.espDigitizeType() = { _
            espDigitizeType.espDigitizePoint, _
            espDigitizeType.espDigitizeFeatureEnd, _
            espDigitizeType.espDigitizeFeatureApex, _
            espDigitizeType.espDigitizeSolidVertex}

        SelectionSet.DigitizeMask() = digitizeTypes
        m_SelectionSet.DigitizePrompt = Utilities.GetDigitizePrompt(digitizeTypes)

        If Not m_document Is Nothing Then
            ' Activating the set routes the user's next pick to ss_OnAdd or ss_OnAbort.
            m_document.ActiveSelectionSet = m_SelectionSet
        End If


        RaiseEvent OnSelectionBegin(Me, Nothing)
    End Sub

    Private Sub DeleteSelectionSet()
        If m_document Is Nothing Then Exit Sub
        Dim i As Int32
        ' The loop runs from the end and stops at the first set whose name matches, so only one
        ' set is removed. Indices are 1-based.
        For i = (m_document.SelectionSets.Count) To 1 Step -1
            Dim ss As Esprit.SelectionSet
            ss = m_document.SelectionSets(i)
            If ss.Name = m_SSName Then
                m_document.SelectionSets.Remove((i))
                Exit Sub
            End If
        Next i
    End Sub

    Private Sub ss_OnAbort()
        RaiseEvent OnAbortSelection(Me, Nothing)

        EndSelection()
    End Sub

    Private Sub ss_OnAdd(ByRef Objects As System.Array, ByVal DigitizedInfo As Object)

        Dim o As Object = Nothing

        Dim i As Int32
        ' The loop exits on its first pass, so o is the item at index Count, the most recent one,
        ' or Nothing when the set is empty.
        For i = SelectionSet.Count To 1 Step -1
            o = SelectionSet.Item(i)
            Exit For
        Next i

        Dim pt As Esprit.Point
        pt = TryCast(o, Esprit.Point)
        If Not pt Is Nothing Then
            ' Only Z goes into the text box; the full point is kept by EndSelection, which reads
            ' item 1 rather than this item.
            Me.ValidatedTextBox.Text = pt.Z
            EndSelection()
            RaiseEvent AfterSelectionChanged(Me, Nothing)
            Exit Sub
        End If


        Dim v As EspritSolids.SolidVertex
        v = TryCast(o, EspritSolids.SolidVertex)
        If Not v Is Nothing Then
            Me.ValidatedTextBox.Text = v.Geometry.Z
            EndSelection()
            RaiseEvent AfterSelectionChanged(Me, Nothing)
            Exit Sub
        End If
    End Sub

    ''' <summary>
    ''' Reacts only when the document clears its active set; switching to another set is ignored.
    ''' </summary>
    Private Sub m_Document_OnActiveSelectionSetChanged()
        If m_document Is Nothing Then Exit Sub
        If m_document.ActiveSelectionSet Is Nothing Then
            EndSelection()
        End If
    End Sub

    Private Sub ButtonDigitize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDigitize.Click
        BeginSelection()
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        Dim rect As Rectangle = Me.DisplayRectangle
        ' The button is a square whose side is the display height.
        Dim rectButton As New Rectangle(0, 0, rect.Height, rect.Height)

        ' Example: with a display rectangle 100 wide and 20 high starting at 0, the button is
        ' 20x20, the text box becomes 78 wide and the button starts at x = 80, two pixels of gap.
        If ButtonDigitize.Visible Then rect.Width -= (rectButton.Width + 2)
        ' When the button is hidden, the text box keeps its full width and the button is placed
        ' just beyond the right edge.
        rectButton.Location = New Point(rect.Right + 2, rect.Top)
        ValidatedTextBox.Bounds = rect
        ButtonDigitize.Bounds = rectButton
    End Sub

#End Region

End Class
