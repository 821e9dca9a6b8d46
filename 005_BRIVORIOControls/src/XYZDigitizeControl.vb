' A Windows Forms control for entering a point as X, Y and optional Z boxes, or for picking that
' point in an Esprit document with a digitize button. InitializeControl binds it to a document and
' a selection set of its own, and it must be called before BeginSelection or EndSelection do
' anything. BeginSelection makes that set active. When the document adds a pick, ss_OnAdd reads
' the newest item and raises AfterPointValueChanged if it is a point or a solid vertex. Then it
' ends the selection, as an abort or a cleared active set also does. OnLayout lays the boxes and a
' square button out in one row.
Option Explicit On
Option Strict On
Imports EspritConstants

<Serializable(), System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox)), System.ComponentModel.ToolboxItem(True)> _
Partial Public Class XYZDigitizeControl
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Holds a fresh GUID string per binding; DeleteSelectionSet matches this name to find and
    ''' remove the set.
    ''' </summary>
    Private m_SSName As String  'used by SelectionSet to allow easy retrival
    Private m_InSelection As Boolean
    Private m_Document As Esprit.Document
    Private m_SelectionSet As Esprit.SelectionSet

#Region "Constructor"
    ''' <summary>
    ''' Initializes XYZDigitizeControl.
    ''' </summary>
    ''' <remarks>Use other methods on this object to assign behavior and events.</remarks>
    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' The icon is an embedded manifest resource looked up by its full name; if the name does
        ' not match, the stream is Nothing and building the icon fails at construction.
        Me.ButtonDigitize.Image = New System.Drawing.Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.Controls.SelectionArrow.ico")).ToBitmap
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#End Region


#Region "Document"
    ''' <summary>
    ''' Binds the control to a document: a selection set of its own (named by a new GUID) and the
    ''' events of the set and the document. A second call first lets go of the document bound before.
    ''' </summary>
    Public Sub InitializeControl(ByVal Document As Esprit.Document)
        ' Unhooks and deletes the previous document's set first, so rebinding leaves no stale
        ' handlers calling into this control.
        ReleaseDocument()
        m_Document = Document
        m_SSName = Guid.NewGuid.ToString
        m_SelectionSet = m_Document.SelectionSets.Add(m_SSName)
        AddHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        AddHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        AddHandler m_Document.OnActiveSelectionSetChanged, AddressOf m_Document_OnActiveSelectionSetChanged
    End Sub

    ''' <summary>
    ''' Stops listening to the document and removes the control's selection set from it.
    ''' </summary>
    Private Sub ReleaseDocument()
        ' Makes release a no-op when never bound or already released, so Dispose after a rebind or
        ' release is harmless.
        If m_Document Is Nothing Then Exit Sub
        RemoveHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        RemoveHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        RemoveHandler m_Document.OnActiveSelectionSetChanged, AddressOf m_Document_OnActiveSelectionSetChanged
        ' Must run before m_Document is cleared, since the search walks the document's
        ' SelectionSets.
        DeleteSelectionSet()
        m_Document = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' Unhooking here stops the document from keeping delegates to a disposed control.
            ReleaseDocument()
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub
#End Region

#Region "Property"
    <System.ComponentModel.Browsable(True), System.ComponentModel.DefaultValue(GetType(Boolean), "True"), _
     System.ComponentModel.Description("Z text box enabled"), _
     System.ComponentModel.Category("Appearance")> _
    Public Property ZEnabled() As Boolean
        Get
            ' ZEnabled is stored only as the Z box's visibility; OnLayout reads it to choose two
            ' or three columns.
            Return Me.ValidatedTextBoxZ.Visible
        End Get
        Set(ByVal value As Boolean)
            Me.ValidatedTextBoxZ.Visible = value
        End Set
    End Property

    <System.ComponentModel.Browsable(False)> _
    Private ReadOnly Property SelectionSet() As Esprit.SelectionSet
        Get
            Return m_SelectionSet
        End Get
    End Property
#End Region

    Delegate Sub OnAbortSelectionEventHandler(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnAbortSelection As OnAbortSelectionEventHandler

    Delegate Sub OnSelectionBeginEventHandler(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnSelectionBegin As OnSelectionBeginEventHandler

    Delegate Sub OnSelectionEndEventHandler(ByVal Sender As Object, ByVal e As EventArgs)
    Public Event OnSelectionEnd As OnSelectionEndEventHandler

    Delegate Sub AfterPointValueChangedEventHandler(ByVal Sender As Object, ByRef e As PointChangedEventArgs)
    Public Event AfterPointValueChanged As AfterPointValueChangedEventHandler

#Region "API"
    ''' <summary>
    ''' Aborts digitize
    ''' </summary>
    Public Sub EndSelection()
        ' Before InitializeControl there is no set, so ending does nothing and raises no event.
        If m_Document Is Nothing Then Exit Sub

        ' Emptying the set means the next pick's newest item is that pick alone; OnSelectionEnd
        ' follows on every end path: add, abort or active-set cleared.
        SelectionSet.Clear()
        RaiseEvent OnSelectionEnd(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Begins a digitize selection on the document
    ''' </summary>
    Public Sub BeginSelection()
        If m_Document Is Nothing Then Exit Sub


        Dim mask() As EspritConstants.espDigitizeType = {espDigitizeType.espDigitizeAll, espDigitizeType.espDigitizePoints, espDigitizeType.espDigitizeSurfaces, espDigitizeType.espDigitizeSolids}
        SelectionSet.DigitizeMask = mask
        SelectionSet.DigitizePrompt = Utilities.GetDigitizePrompt(mask)
        ' Activating the set starts the digitize; later picks arrive through ss_OnAdd.
        m_Document.ActiveSelectionSet = SelectionSet

        RaiseEvent OnSelectionBegin(Me, Nothing)

    End Sub

    Private Sub DeleteSelectionSet()
        If m_Document Is Nothing Then Exit Sub

        Dim SS As Esprit.SelectionSet
        ' The collection is 1-based; the loop stops at the first name match, which the GUID name
        ' makes unique.
        For idx As Integer = m_Document.SelectionSets.Count To 1 Step -1
            SS = m_Document.SelectionSets.Item(idx)
            If SS.Name = m_SSName Then
                m_Document.SelectionSets.Remove(idx)
                Exit Sub
            End If
        Next
    End Sub
#End Region

#Region "Processing"
    Private Sub ss_OnAbort()
        ' Listeners get OnAbortSelection first, then OnSelectionEnd from EndSelection.
        RaiseEvent OnAbortSelection(Me, Nothing)
        EndSelection()
    End Sub

    Private Sub ss_OnAdd(ByRef Objects As System.Array, ByVal DigitizedInfo As Object)

        Dim obj As Object = Nothing
        ' Takes only the item at index Count, the newest, then leaves; an empty set leaves obj
        ' Nothing and falls through to the plain end.
        For idx As Integer = m_SelectionSet.Count To 1 Step -1
            obj = m_SelectionSet.Item(idx)
            Exit For
        Next

        Dim pt As Esprit.Point = TryCast(obj, Esprit.Point)
        If pt IsNot Nothing Then
            Dim e As New PointChangedEventArgs(pt.X, pt.Y, pt.Z)
            RaiseEvent AfterPointValueChanged(Me, e)
            EndSelection()

            Exit Sub
        End If
        ' A solid vertex carries its coordinates in Geometry rather than on itself.
        Dim sv As EspritSolids.SolidVertex = TryCast(obj, EspritSolids.SolidVertex)
        If sv IsNot Nothing Then

            Dim e As New PointChangedEventArgs(sv.Geometry.X, sv.Geometry.Y, sv.Geometry.Z)
            RaiseEvent AfterPointValueChanged(Me, e)
            EndSelection()

            Exit Sub
        End If

        ' Anything that is neither a point nor a vertex ends the pick without a value event.
        EndSelection()

    End Sub
#End Region

#Region "document Events"
    Private Sub m_Document_OnActiveSelectionSetChanged()
        If m_Document Is Nothing Then Exit Sub


        ' The handler fires on any change of active set; only a cleared one ends this control's
        ' selection.
        If m_Document.ActiveSelectionSet Is Nothing Then
            EndSelection()
        End If
    End Sub
#End Region

#Region "Events"
    Private Sub ButtonDigitize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDigitize.Click
        BeginSelection()
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        Dim VbTextBoxHeight As Integer = DisplayRectangle.Height
        Dim r As Rectangle = Me.DisplayRectangle
        ' The button is a square whose side equals the display height.
        Dim digitizeButtonRect As Rectangle = New Rectangle(0, 0, VbTextBoxHeight, VbTextBoxHeight)
        If Me.ButtonDigitize.Visible Then
            ' The button's width plus a 2-pixel gap comes off the boxes' row. For a width of 200
            ' and a height of 20, r.Width becomes 178 and the button sits at x=180.
            r.Width -= (digitizeButtonRect.Width + 2)
        End If
        digitizeButtonRect.Location = New System.Drawing.Point(r.Right + 2, r.Top)

        Dim numBoxes As Integer = 3
        Dim gap As Integer = 2

        If Me.ZEnabled = False Then
            numBoxes = 2
        End If

        Dim newSize As Size = r.Size
        newSize.Width -= ((numBoxes - 1) * gap)
        ' The gaps come off first, then the rest is split and rounded. For 179 wide with three
        ' boxes: (179-4)/3=58.33, which rounds to 58.
        newSize.Width = CInt(newSize.Width / numBoxes)
        Dim rectx As New Rectangle(r.Location, newSize)
        Dim recty As New Rectangle(r.Location, newSize)
        Dim rectz As New Rectangle(r.Location, newSize)

        If Me.ZEnabled = False Then
            recty.Location = New System.Drawing.Point(r.Right - recty.Width, r.Top)
            ' A hidden Z box gets empty bounds so it takes no space.
            rectz = Rectangle.Empty
        Else
            rectz.Location = New System.Drawing.Point(r.Right - rectz.Width, r.Top)
            ' Y fills the space between X and Z, so it absorbs rounding. In the 179 example, X
            ' spans 0-58, Z spans 121-179 and Y spans 60-119, making Y 59 wide.
            recty = Rectangle.FromLTRB(rectx.Right + gap, rectx.Top, rectz.Left - gap, rectx.Bottom)
        End If

        ValidatedTextBoxX.Bounds = rectx
        ValidatedTextBoxY.Bounds = recty
        ValidatedTextBoxZ.Bounds = rectz
        ButtonDigitize.Bounds = digitizeButtonRect
    End Sub

#End Region

End Class

''' <summary>
''' Carries the picked coordinates to AfterPointValueChanged handlers; each value can be changed
''' after construction.
''' </summary>
Public Class PointChangedEventArgs
    Inherits EventArgs
    ''' <summary>
    ''' The ByRef arguments are only read and copied into the fields.
    ''' </summary>
    Sub New(ByRef X As Double, ByRef Y As Double, ByRef Z As Double)
        m_X = X
        m_Y = Y
        m_Z = Z
    End Sub


    Private m_X As Double
    Private m_Y As Double
    Private m_Z As Double
    Public Property X() As Double
        Get
            Return m_X
        End Get
        Set(ByVal value As Double)
            m_X = value
        End Set
    End Property
    Public Property Y() As Double
        Get
            Return m_Y
        End Get
        Set(ByVal value As Double)
            m_Y = value
        End Set
    End Property
    Public Property Z() As Double
        Get
            Return m_Z
        End Get
        Set(ByVal value As Double)
            m_Z = value
        End Set
    End Property
End Class
