' A Windows Forms control that pairs a text box with a digitize button so the user can pick one
' object from an ESPRIT document. InitializeControl gives the control a private selection set.
' BeginSelection makes that set the document's active one, using the digitize mask and prompt.
' When objects arrive, ss_OnAdd keeps only the last one as SelectedObject, highlights it with a
' visual attribute and then empties the set, so each pick starts fresh. An aborted pick, or the
' document dropping its active set, ends in EndSelection, which restores the normal look. Focus
' changes on the text box draw and clear the highlight.
Imports Esprit
Imports EspritConstants
Imports EspritSolids
Imports System
Imports System.ComponentModel


<Serializable()> _
<ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
<ToolboxItem(True)> _
Public Class SingleItemDigitizeControl
    Inherits System.Windows.Forms.UserControl

#Region "Events"

    ''' <summary>
    ''' OnAbortSelection fires before EndSelection runs. OnSelectionBegin fires only when a document
    ''' is bound. AfterSelectedObjectChanged fires after a non-null pick and after a removal clears
    ''' the pick. AfterSetVisualAttribute fires once the highlight is drawn.
    ''' </summary>
    Public Event OnAbortSelection(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event OnSelectionBegin(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event AfterSelectedObjectChanged(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs)
    Public Event AfterSetVisualAttribute(ByVal Sender As Object, ByVal e As System.EventArgs)

#End Region

#Region "Protected Member Variables"

    ''' <summary>
    ''' GUID text that names the private selection set; DeleteSelectionSet matches the set by this
    ''' name.
    ''' </summary>
    Private m_SSName As String
    Private m_Document As Document
    Private m_InSelection As Boolean
    ''' <summary>
    ''' Kept so the same collection the OnDelete handler was attached to can be detached in
    ''' ReleaseDocument.
    ''' </summary>
    Private m_GOC As GraphicsCollection

    Private m_BackColor As Color
    Private m_OriginalBackColor As Color
    ''' <summary>
    ''' The default style shows the picked object's name in a read-only box, and it is the only
    ''' style that PlotElement and PlotDigitizePoint draw for.
    ''' </summary>
    Private m_SelectionStyle As eSelectionStyle = eSelectionStyle.GraphicObjectString
    Private m_SelectionSet As SelectionSet
    Private m_EnsureObjectsExclusive As Boolean
    Private m_DigitizeInfo As DigitizeInformation
    Private m_SelectedObject As Object

    Private m_PlotDigitizeInfoPoint As Boolean = False
    Private m_DigitizePointColor As Color = Color.Green
    ''' <summary>
    ''' Marker for the digitized point, held apart from the object's own highlight so it can be
    ''' removed on its own.
    ''' </summary>
    Private m_VAPt As VisualAttribute

    Private m_DigitizeMask() As EspritConstants.espDigitizeType

    Private m_ItemSelectionColor As Color = Color.Green
    Private m_ShowActiveSelectionColor As Boolean

    ''' <summary>
    ''' Stays Color.Empty until the ActiveSelectionColor getter fills in its default.
    ''' </summary>
    Private m_ActiveSelectionColor As Color
    Private m_ClearVisualAttributesOnDocSSChange As Boolean = False

    Private m_SelectionPromptOverride As String = ""

    ''' <summary>
    ''' True only while ss_OnAdd empties the set, so ss_OnRemove ignores those removals.
    ''' </summary>
    Private m_InSSAdd As Boolean = False

#End Region

#Region "Constructors"

    Public Sub New()

        InitializeComponent()
        ' Reads the icon from the embedded resource by its full manifest name, so renaming the
        ' resource or its namespace breaks construction.
        ButtonDigitize.Image = (New Icon(System.Reflection.Assembly.GetExecutingAssembly.GetManifestResourceStream("ESPRIT.Controls.SelectionArrow.ico"))).ToBitmap

    End Sub

#End Region

#Region "Document"

    ''' <summary>
    ''' Binds the control to a document: a selection set of its own (named by a new GUID), the
    ''' digitize mask when one is given, and the events of the set, the document and its graphics
    ''' collection. A second call first lets go of the document bound before.
    ''' </summary>
    Public Sub InitializeControl(ByVal Document As Document, Optional ByVal DigitizeMask() As espDigitizeType = Nothing)
        ReleaseDocument()
        m_Document = Document
        If Not DigitizeMask Is Nothing Then Me.DigitizeMask = DigitizeMask
        m_SSName = Guid.NewGuid.ToString
        m_SelectionSet = m_Document.SelectionSets.Add(m_SSName)
        AddHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        AddHandler m_SelectionSet.OnRemove, AddressOf ss_OnRemove
        AddHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        AddHandler m_Document.OnActiveSelectionSetChanged, AddressOf m_Document_OnActiveSelectionSetChanged
        m_GOC = m_Document.GraphicsCollection
        AddHandler m_GOC.OnDelete, AddressOf GraphicsCollection_OnDelete
    End Sub

    ''' <summary>
    ''' Stops listening to the document and removes the control's selection set from it.
    ''' </summary>
    Private Sub ReleaseDocument()
        If m_Document Is Nothing Then Exit Sub
        RemoveHandler m_SelectionSet.OnAdd, AddressOf ss_OnAdd
        RemoveHandler m_SelectionSet.OnRemove, AddressOf ss_OnRemove
        RemoveHandler m_SelectionSet.OnAbort, AddressOf ss_OnAbort
        RemoveHandler m_Document.OnActiveSelectionSetChanged, AddressOf m_Document_OnActiveSelectionSetChanged
        RemoveHandler m_GOC.OnDelete, AddressOf GraphicsCollection_OnDelete
        DeleteSelectionSet()
        m_Document = Nothing
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ReleaseDocument()
            If components IsNot Nothing Then components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

#End Region

#Region "Properties"

    ''' <summary>
    ''' Setting the style at once reconfigures the text box through SetSelectionStyle.
    ''' </summary>
    Public Property SelectionStyle() As eSelectionStyle
        Get
            Return m_SelectionStyle
        End Get
        Set(ByVal value As eSelectionStyle)
            m_SelectionStyle = value
            SetSelectionStyle()
        End Set
    End Property

    Private Sub SetSelectionStyle()

        Select Case SelectionStyle
            ' Object-name styles make the box read-only and blank it. Real makes it numeric and
            ' editable with 6 trailing digits. Any other style matches no case, so the box keeps
            ' whatever settings it already had.
            Case eSelectionStyle.GraphicObjectString, eSelectionStyle.SS_BEGIN, eSelectionStyle.Outlined, eSelectionStyle.SingleEntitySelectionNotHighlighted
                ValidatedTextBox1.TextStyle = ValidatedTextBox.Style.Text
                Me.ValidatedTextBox1.ReadOnly = True
                Me.ValidatedTextBox1.Text = ""
            Case eSelectionStyle.Real
                ValidatedTextBox1.TextStyle = ValidatedTextBox.Style.Numeric
                ValidatedTextBox1.TrailingDigits = 6
                Me.ValidatedTextBox1.ReadOnly = False
        End Select

    End Sub

    ''' <summary>
    ''' The graphics collection reports deleted objects in a 1-based GraphicsArray. Any of them
    ''' still held in the control's set are taken out, so the set never refers to deleted geometry.
    ''' </summary>
    Private Sub GraphicsCollection_OnDelete(ByVal GA As Object)

        Dim ga1 As GraphicsArray
        ga1 = GA
        Dim Item As Object
        Dim i As Integer
        For i = 1 To ga1.Count
            Item = ga1(i)
            If SelectionSet.Contains(Item) Then
                SelectionSet.Remove(Item)
            End If
        Next


    End Sub

    ''' <summary>
    ''' Shadows the inherited Text so reading or writing it goes straight to the inner text box, and
    ''' repaints the child controls.
    ''' </summary>
    <Browsable(True)> _
    Public Shadows Property Text() As String
        Get
            Return ValidatedTextBox1.Text
        End Get
        Set(ByVal value As String)
            ValidatedTextBox1.Text = value
            Me.Invalidate(True)
        End Set
    End Property


    <Category("Appearance")> _
    <Description("The digitize control border style")> _
    <DefaultValue(GetType(BorderStyle), "FixedSingle")> _
    Public Property DigitizeBorderStyle() As BorderStyle
        Get
            Return ValidatedTextBox1.BorderStyle
        End Get
        Set(ByVal value As BorderStyle)
            ValidatedTextBox1.BorderStyle = value
            Me.Invalidate(True)
        End Set
    End Property

    ''' <summary>
    ''' The private set created in InitializeControl; it is Nothing until that call.
    ''' </summary>
    <Browsable(False)> _
    ReadOnly Property SelectionSet() As SelectionSet
        Get
            Return m_SelectionSet
        End Get

    End Property

    <Description("Ensure that the objects only belong to one selection set")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(Boolean), "True")> _
    Public Property EnsureObjectsExclusive() As Boolean
        Get
            Return m_EnsureObjectsExclusive
        End Get
        Set(ByVal value As Boolean)
            m_EnsureObjectsExclusive = value
        End Set
    End Property

    Property DigitizeInfo() As DigitizeInformation
        Get
            Return m_DigitizeInfo
        End Get
        Set(ByVal value As DigitizeInformation)
            m_DigitizeInfo = value
        End Set
    End Property

    ''' <summary>
    ''' Setting Nothing only clears the field: the text, highlight and event are left alone, which
    ''' is why ss_OnRemove blanks the text and raises the event itself.
    ''' </summary>
    <System.ComponentModel.Browsable(False)> _
    Property SelectedObject() As Object
        Get
            Return m_SelectedObject
        End Get
        Set(ByVal value As Object)
            'deselect all other items in the active selectionset
            m_SelectedObject = value
            Dim txt As String = ""
            Dim i As Image = Nothing
            If Not m_SelectedObject Is Nothing Then

                txt = Utilities.GetESPRITObjectName(m_SelectedObject)


                ' Walks every selection set in the document except this control's own (compared by
                ' name) and takes the object out of each one that holds it.
                If EnsureObjectsExclusive Then
                    Dim j As Integer
                    Dim oSelectionSet As SelectionSet
                    For j = 1 To m_Document.SelectionSets.Count
                        oSelectionSet = m_Document.SelectionSets(j)
                        If oSelectionSet.Name <> Me.SelectionSet.Name AndAlso oSelectionSet.Contains(m_SelectedObject) Then
                            oSelectionSet.Remove(m_SelectedObject)
                        End If
                    Next


                End If

                'do I really need this?

                If Not m_Document Is Nothing Then
                    m_Document.InvalidateWindows()
                    ValidatedTextBox1.Text = txt
                    ' Me.Text writes the same inner box again and also repaints the whole control.
                    Me.Text = txt
                    RaiseEvent AfterSelectedObjectChanged(Me, Nothing)
                End If

                ' Runs after the event, so handlers see the new object before its highlight is
                ' drawn.
                Me.PlotElement()
            End If
        End Set
    End Property

    ''' <summary>
    ''' Draws the pick in the default style only. ClearPlot runs first, so the previous highlight
    ''' never stays behind next to the new one.
    ''' </summary>
    Private Sub PlotElement()
        'plot the element

        If Me.SelectionStyle = eSelectionStyle.GraphicObjectString Then
            If m_SelectedObject Is Nothing Then Exit Sub

            Me.ClearPlot()

            Dim va As New VisualAttribute
            va.Object = m_SelectedObject
            va.Color = ColorTranslator.ToWin32(Me.ItemSelectionColor)
            va.LineWeight = 5
            m_Document.VisualAttributes.Add(va)
            PlotDigitizePoint()
            m_Document.InvalidateWindows()
        End If

    End Sub

    Property PlotDigitizeInfoPoint() As Boolean
        Get
            Return m_PlotDigitizeInfoPoint
        End Get
        Set(ByVal value As Boolean)
            m_PlotDigitizeInfoPoint = value
        End Set
    End Property


    Property DigitizePointColor() As Color
        Get
            Return m_DigitizePointColor
        End Get
        Set(ByVal value As Color)
            m_DigitizePointColor = value
        End Set
    End Property


    ''' <summary>
    ''' Only when PlotDigitizeInfoPoint is on. The earlier point marker is removed first, and any
    ''' error from that removal is ignored.
    ''' </summary>
    Private Sub PlotDigitizePoint()
        If PlotDigitizeInfoPoint = False Then Exit Sub
        Try
            m_Document.VisualAttributes.Remove(m_VAPt)
        Catch ex As Exception
        End Try

        If Me.SelectionStyle = eSelectionStyle.GraphicObjectString Then


            If m_SelectedObject Is Nothing Then Exit Sub

            Dim solid As SolidEntity = TryCast(m_SelectedObject, SolidEntity)
            If Not solid Is Nothing Then
                ' Only a picked solid vertex gets a point marker, drawn at the DigitizedPoint of
                ' the current DigitizeInfo; this is why ss_OnAdd stores DigitizeInfo before it
                ' sets SelectedObject.
                Select Case solid.Type
                    Case SolidEntityType.espSolidVertex
                        Dim var As DigitizeInformation = Me.DigitizeInfo
                        If var Is Nothing Then Exit Sub
                        If Not var.DigitizedPoint Is Nothing Then
                            m_VAPt = New VisualAttribute
                            m_VAPt.Object = var.DigitizedPoint
                            m_VAPt.LineWeight = 5
                            m_VAPt.Color = ColorTranslator.ToWin32(DigitizePointColor)
                            m_Document.VisualAttributes.Add(m_VAPt)
                        End If
                End Select
            End If

        End If

    End Sub

    ''' <summary>
    ''' Setting Nothing stores Nothing and stops. Any other mask gets espDigPromptOnObject appended
    ''' when it lacks it. For example, a one-entry mask is grown to length 2 and its new index 1 is
    ''' set to espDigPromptOnObject. A mask that already has it is stored unchanged.
    ''' </summary>
    Property DigitizeMask() As EspritConstants.espDigitizeType()
        Get
            Return m_DigitizeMask
        End Get
        Set(ByVal value() As EspritConstants.espDigitizeType)
            Try
                m_DigitizeMask = value
                If m_DigitizeMask Is Nothing Then Exit Property
                Dim PromptOnObject As Boolean = True
                Dim dgm As espDigitizeType
                For Each dgm In m_DigitizeMask
                    If dgm = espDigitizeType.espDigPromptOnObject Then
                        PromptOnObject = False
                    End If
                Next
                If PromptOnObject = True Then
                    ReDim Preserve m_DigitizeMask(m_DigitizeMask.Length)
                    m_DigitizeMask(m_DigitizeMask.Length - 1) = espDigitizeType.espDigPromptOnObject
                End If

            Catch ex As Exception

            End Try


        End Set
    End Property



    Public Property ItemSelectionColor() As Color
        Get
            Return m_ItemSelectionColor
        End Get
        Set(ByVal value As Color)
            m_ItemSelectionColor = value
        End Set
    End Property


    <Description("Change the selection control backcolor when in active selection mode.")> _
    <Category("Appearance")> _
    <DefaultValue(GetType(Boolean), "True")> _
    Public Property ShowActiveSelectionColor() As Boolean
        Get
            Return m_ShowActiveSelectionColor
        End Get
        Set(ByVal value As Boolean)
            m_ShowActiveSelectionColor = value
        End Set
    End Property

    <Description("The selection control backcolor when in active selection mode.")> _
    <Category("Appearance")> _
    Public Property ActiveSelectionColor() As Color
        Get
            ' Reads as RGB 255,220,185 until another color is set; setting Color.Empty brings that
            ' default back on the next read.
            If m_ActiveSelectionColor.Equals(Color.Empty) Then
                m_ActiveSelectionColor = Color.FromArgb(255, 220, 185)
            End If
            Return m_ActiveSelectionColor
        End Get
        Set(ByVal value As Color)
            m_ActiveSelectionColor = value
        End Set
    End Property

#End Region

#Region "Methods"
    ''' <summary>
    ''' Recolors the pick's existing highlight to ItemSelectionColor without adding one, and
    ''' repaints even when no highlight was found.
    ''' </summary>
    Sub ResetObjectColor()
        If SelectedObject Is Nothing Then
            Exit Sub
        End If

        Dim va As VisualAttribute = m_Document.VisualAttributes.Find(SelectedObject)
        If Not va Is Nothing Then
            va.Color = ColorTranslator.ToWin32(Me.ItemSelectionColor)
        End If

        m_Document.InvalidateWindows()


    End Sub

    Private Sub ButtonDigitize_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDigitize.Click
        BeginSelection()
    End Sub

    Private Sub SingleItemDisplayControl1_Enter(ByVal sender As Object, ByVal e As System.EventArgs)
        Me.BeginSelection()
    End Sub


    ''' <summary>
    ''' Returns the control to its idle look: the back color is restored only in the default style,
    ''' and the pick's highlight is removed only when ClearVisualAttributesOnDocSSChange is set.
    ''' </summary>
    Sub EndSelection()
        ResetObjectColor()
        If SelectionStyle = eSelectionStyle.GraphicObjectString Then
            ValidatedTextBox1.BackColor = m_OriginalBackColor
        End If
        If Not m_Document Is Nothing Then
            If Not SelectedObject Is Nothing Then


                If ClearVisualAttributesOnDocSSChange Then

                    Dim va As VisualAttribute = m_Document.VisualAttributes.Find(SelectedObject)
                    If Not va Is Nothing Then
                        m_Document.VisualAttributes.Remove(va)
                        m_Document.InvalidateWindows()
                    Else
                        Debug.Assert(False)
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Removes both the pick's highlight and the digitized-point marker; failures from removing the
    ''' marker are ignored.
    ''' </summary>
    Private Sub ClearVisualAttributes()
        If Not SelectedObject Is Nothing Then

            Dim va As VisualAttribute = Nothing
            va = m_Document.VisualAttributes.Find(SelectedObject)
            If Not va Is Nothing Then
                m_Document.VisualAttributes.Remove(va)
            Else
                Debug.Assert(False)
            End If
        End If

        If Not m_VAPt Is Nothing Then

            Try
                m_Document.VisualAttributes.Remove(m_VAPt)
            Catch ex As Exception
            End Try
        End If
    End Sub

    Property ClearVisualAttributesOnDocSSChange() As Boolean
        Get
            Return m_ClearVisualAttributesOnDocSSChange
        End Get
        Set(ByVal value As Boolean)
            m_ClearVisualAttributesOnDocSSChange = value
        End Set
    End Property

    ''' <summary>
    ''' Does nothing until a document is bound. Mask and prompt are put on the set before it is
    ''' activated, so the document starts picking with them in place.
    ''' </summary>
    Sub BeginSelection()
        If m_Document Is Nothing Then Exit Sub
        RaiseEvent OnSelectionBegin(Me, Nothing)

        If Me.ShowActiveSelectionColor Then ResetObjectColor()

        ' Focusing the box can raise its GotFocus, which redraws the current pick's highlight
        ' through SetVisualAttributes.
        ValidatedTextBox1.Focus()
        If SelectionStyle = eSelectionStyle.GraphicObjectString Then
            ValidatedTextBox1.BackColor = ActiveSelectionColor
        End If

        m_SelectionSet.DigitizeMask = DigitizeMask


        ' A non-empty override always wins; otherwise the prompt is built from the mask.
        If SelectionPromptOverride <> "" Then
            m_SelectionSet.DigitizePrompt = SelectionPromptOverride
        Else
            m_SelectionSet.DigitizePrompt = Utilities.GetDigitizePrompt(DigitizeMask)
        End If

        ' Errors from activating the set end the selection, which restores the control's normal
        ' look.
        Try
            m_Document.ActiveSelectionSet = m_SelectionSet
        Catch ex As Exception
            EndSelection()
        End Try

    End Sub

    Property SelectionPromptOverride() As String
        Get
            Return m_SelectionPromptOverride
        End Get
        Set(ByVal value As String)
            m_SelectionPromptOverride = value
        End Set
    End Property

    ''' <summary>
    ''' Rebuilds the pick's highlight from scratch: any existing attribute for the object is removed
    ''' first, so at most one stays per object. A solid vertex is drawn at weight 5 so a single
    ''' point stays visible; anything else is drawn at weight 2. The Real style stops after the back
    ''' color change.
    ''' </summary>
    Private Sub SetVisualAttributes()
        'set the color for the selected item
        If SelectionStyle = eSelectionStyle.GraphicObjectString Then
            ValidatedTextBox1.BackColor = ActiveSelectionColor
        End If


        If SelectionStyle = eSelectionStyle.Real Then Exit Sub

        If Me.SelectedObject Is Nothing Then Exit Sub

        Dim va As VisualAttribute = m_Document.VisualAttributes.Find(SelectedObject)
        If Not va Is Nothing Then m_Document.VisualAttributes.Remove(va)

        va = New VisualAttribute
        va.Color = ColorTranslator.ToWin32(Me.ItemSelectionColor)
        va.Object = Me.SelectedObject
        Dim sv As SolidVertex = TryCast(va.Object, SolidVertex)
        If Not sv Is Nothing Then
            va.LineWeight = 5
        Else
            va.LineWeight = 2
        End If
        m_Document.VisualAttributes.Add(va)


        PlotDigitizePoint()

        RaiseEvent AfterSetVisualAttribute(Me, Nothing)

        m_Document.InvalidateWindows()
    End Sub
    ''' <summary>
    ''' Searches from the last set down and removes the first one whose name matches m_SSName, by
    ''' index. If none matches, nothing happens.
    ''' </summary>
    Private Sub DeleteSelectionSet()
        Dim i As Integer

        For i = m_Document.SelectionSets.Count To 1 Step -1
            Dim ss As SelectionSet
            ss = m_Document.SelectionSets(i)
            If ss.Name = m_SSName Then
                m_Document.SelectionSets.Remove(i)
                Exit Sub
            End If
        Next

    End Sub

    ''' <summary>
    ''' The event is raised before EndSelection, so handlers still see the control in its selecting
    ''' look.
    ''' </summary>
    Private Sub ss_OnAbort()
        RaiseEvent OnAbortSelection(Me, Nothing)
        EndSelection()
    End Sub

    ''' <summary>
    ''' Finds the highlight by the current m_SelectedObject, so it must run before the pick changes
    ''' or the old highlight can no longer be found.
    ''' </summary>
    Private Sub ClearPlot()
        If m_SelectedObject Is Nothing Then Exit Sub
        Dim va As Object = CType(m_Document.VisualAttributes, VisualAttributes).Find(m_SelectedObject)
        If Not va Is Nothing Then
            m_Document.VisualAttributes.Remove(va)
        End If

        If Not m_VAPt Is Nothing Then
            Try
                m_Document.VisualAttributes.Remove(m_VAPt)
            Catch ex As Exception
            End Try
        End If

    End Sub

    Private Sub ss_OnAdd(ByRef Objects As System.Array, ByVal DigitizedInfo As Object)

        ' Clears the old pick's drawing while m_SelectedObject still points at it.
        Me.ClearPlot()

        Dim i As Integer
        ' Walks backwards so the last object added becomes the pick and the rest are removed. With
        ' 3 objects, index 3 is picked and 2 and 1 are removed. An empty set picks nothing, but
        ' the highlight step below still runs.
        For i = SelectionSet.Count To 1 Step -1
            Dim eObj As Object
            eObj = SelectionSet(i)
            Debug.Assert(Not eObj Is Nothing, "Null ESPRIT object")
            If i = SelectionSet.Count Then
                ' DigitizeInfo is set before SelectedObject because the setter's PlotElement reads
                ' it for the point marker.
                Me.DigitizeInfo = CType(DigitizedInfo, DigitizeInformation)
                SelectedObject = eObj
            Else
                SelectionSet.Remove(eObj)
            End If
        Next
        SetVisualAttributes()
        ' The set is emptied after each pick so the next pick fires OnAdd again. The flag keeps
        ' ss_OnRemove from treating this emptying as the user removing the pick.
        Me.m_InSSAdd = True
        m_SelectionSet.RemoveAll()
        Me.m_InSSAdd = False
    End Sub


    ''' <summary>
    ''' When the removed objects include the current pick, the highlight is removed, the text
    ''' blanked and the pick cleared, and AfterSelectedObjectChanged is raised here. The method
    ''' returns at that first match, so in that case no repaint is requested.
    ''' </summary>
    Private Sub ss_OnRemove(ByRef Objects As System.Array)
        If Me.m_InSSAdd Then Exit Sub

        ClearPlot()
        Dim eObj As Object
        For Each eObj In Objects
            If eObj.Equals(SelectedObject) Then
                'clear the visual attribute
                Dim va As VisualAttribute = Nothing
                va = m_Document.VisualAttributes.Find(eObj)
                If Not va Is Nothing Then
                    m_Document.VisualAttributes.Remove(va)
                End If
                ValidatedTextBox1.Text = ""
                SelectedObject = Nothing
                RaiseEvent AfterSelectedObjectChanged(Me, New System.EventArgs)
                Exit Sub
            Else
                Debug.Assert(False)
            End If
        Next
        m_Document.InvalidateWindows()
    End Sub

    ''' <summary>
    ''' Only the document having no active set ends the selection; switching to another set does
    ''' nothing here.
    ''' </summary>
    Private Sub m_Document_OnActiveSelectionSetChanged()
        If m_Document.ActiveSelectionSet Is Nothing Then
            EndSelection()
        End If
    End Sub
    Private Sub TextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        PlotElement()
    End Sub

    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' The highlight is shown while the box has focus and removed by ClearPlot when it loses focus.
    ''' </summary>
    Private Sub ValidatedTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ValidatedTextBox1.GotFocus
        SetVisualAttributes()
    End Sub

    Private Sub ValidatedTextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ValidatedTextBox1.LostFocus
        Me.ClearPlot()
    End Sub

    ''' <summary>
    ''' Passes on the inner box's own sender, not this control.
    ''' </summary>
    Private Sub ValidatedTextBox1_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ValidatedTextBox1.OnValidateValue
        RaiseEvent OnValidateValue(Sender, e)
    End Sub

    ''' <summary>
    ''' Fills the display rectangle with the text box and puts a square button of the inner height
    ''' to its right. For example, a 200 by 20 area with a visible 20-wide button gives a 178-wide
    ''' box and a 20 by 20 button at x 180. A hidden button leaves the box at full width.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        'auto arrange the controls.
        'button shld be same width and height.

        Dim InnerHeight As Integer = Me.DisplayRectangle.Height
        Dim txtr As Rectangle = Me.DisplayRectangle
        Dim btnr As New Rectangle(0, 0, InnerHeight, InnerHeight)
        If ButtonDigitize.Visible Then
            txtr.Width -= ButtonDigitize.Width + 2
        End If
        btnr.Location = New Drawing.Point(txtr.Right + 2, txtr.Top)
        ValidatedTextBox1.Bounds = txtr
        ButtonDigitize.Bounds = btnr
    End Sub


#End Region

    ''' <summary>
    ''' Real takes a typed number; the other styles pick a document object. SS_BEGIN, Outlined and
    ''' SingleEntitySelectionNotHighlighted show the picked object's name; Digitize, SelectObject,
    ''' Style1 and Style2 keep the number box, which the caller fills from the picked object.
    ''' </summary>
    Enum eSelectionStyle
        Real
        GraphicObjectString
        SS_BEGIN
        Outlined
        SingleEntitySelectionNotHighlighted
        Digitize
        SelectObject
        Style1
        Style2
    End Enum

End Class
