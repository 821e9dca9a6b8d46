' Shows one numeric technology parameter in a text box and lets the user fill it by picking a
' point, turning that point into a distance measured against a plane chosen by CalculationStyle.
' InitializeControl must run first: it binds m_TextBox to the inner digitize control's text box,
' copies settings from the GUI description, and then calls the base. Data moves both ways.
' SetParameters copies the parameter into the box, a pick writes the computed distance into the
' box, and the validate event writes the box text back as a value or an expression.
' UserControlCollection is a typed list of parameter controls that can be searched by CL code.
Imports EspritConstants

Namespace TechControls
Partial Friend Class TechParameterZFromPlane

    Inherits BaseTechParameterControl

    ''' <summary>
    ''' Set in InitializeControl to the same text box the inner digitize control exposes. Because it
    ''' is declared WithEvents, that assignment is what connects the DoubleClick, GotFocus,
    ''' MouseDown and OnValidateValue handlers below.
    ''' </summary>
    Private WithEvents m_TextBox As BRIVORIO.Controls.ValidatedTextBox
    Private m_StartPointXClCode As Integer
    Private m_StartPointZClCode As Integer
    Private m_StartPointYClCode As Integer

    ''' <summary>
    ''' Builds a new point from the technology's three start point CL codes each time it is read. A
    ''' code the technology lacks gives 0, so codes present only for X=5 and Z=10 give the point (5,
    ''' 0, 10). It is used only by the FromStartPointAndTechnologyParameterPlane case.
    ''' </summary>
    Public ReadOnly Property StartPoint() As EspritGeometry.ComPoint
        Get
            Dim X As Double = 0.0
            Dim Y As Double = 0.0
            Dim Z As Double = 0.0
            If TechHandler.EditTechnology.HasClCode(StartPointXClCode) Then
                X = TechHandler.EditTechnology(CStr(StartPointXClCode)).Value
            End If
            If TechHandler.EditTechnology.HasClCode(StartPointYClCode) Then
                Y = TechHandler.EditTechnology(CStr(StartPointYClCode)).Value
            End If
            If TechHandler.EditTechnology.HasClCode(StartPointZClCode) Then
                Z = TechHandler.EditTechnology(CStr(StartPointZClCode)).Value
            End If
            StartPoint = New EspritGeometry.ComPoint
            StartPoint.SetXyz(X, Y, Z)
        End Get
    End Property

    Public Property StartPointXClCode() As Integer
        Get
            StartPointXClCode = m_StartPointXClCode
        End Get
        Set(ByVal value As Integer)
            m_StartPointXClCode = value
        End Set
    End Property

    Public Property StartPointZClCode() As Integer
        Get
            StartPointZClCode = m_StartPointZClCode
        End Get
        Set(ByVal value As Integer)
            m_StartPointZClCode = value
        End Set
    End Property

    Public Property StartPointYClCode() As Integer
        Get
            StartPointYClCode = m_StartPointYClCode
        End Get
        Set(ByVal value As Integer)
            m_StartPointYClCode = value
        End Set
    End Property

    ''' <summary>
    ''' Starts an interactive point pick. The result comes back through AfterSelectionChanged.
    ''' </summary>
    Public Overrides Sub OnDigitizeButtonPressed()
        Me.SingleValuePointDigitizeControl1.BeginSelection()
    End Sub

    ''' <summary>
    ''' Registers only the inner text box for tab order, so the digitize button is never a tab stop
    ''' of this row.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.SingleValuePointDigitizeControl1.ValidatedTextBox)
    End Sub

    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Set once from the GUI description in InitializeControl. It decides which plane
    ''' AfterSelectionChanged measures the picked point against.
    ''' </summary>
    Private m_CalculationStyle As PlaneCalculationStyle
    Public Enum PlaneCalculationStyle
        FromXYZ
        FromCurrentPlane
        FromTechnologyParameterPlane
        FromTechnologyFeaturePlane
        FromStartPointAndTechnologyParameterPlane
    End Enum

    Public Property CalculationStyle() As PlaneCalculationStyle
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal value As PlaneCalculationStyle)
            m_CalculationStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Uses the text as shown, which in parameter manager mode is the expression rather than a
    ''' value.
    ''' </summary>
    Public Overrides Function GetPrintText() As String
        Dim s As String
        s = Caption + " = " + SingleValuePointDigitizeControl1.ValidatedTextBox.Text
        Return s
    End Function

    ''' <summary>
    ''' Parameter1 is the only parameter this control edits. Locking and menu state depend on it.
    ''' </summary>
    Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            Return Parameter1
        End Get
    End Property

    Private m_TrailingDigits As String
    ''' <summary>
    ''' Reads and writes straight through to the inner text box, so no copy is kept here.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> _
    Public Property TrailingDigits() As Integer
        Get
            Return SingleValuePointDigitizeControl1.ValidatedTextBox.TrailingDigits
        End Get
        Set(ByVal value As Integer)
            SingleValuePointDigitizeControl1.ValidatedTextBox.TrailingDigits = value
        End Set
    End Property

    ''' <summary>
    ''' Parameter manager mode shows the expression as raw text. Technology mode shows the value and
    ''' the parameter's own colours. In both modes the box is rewritten only when its content
    ''' differs from the stored one, so an unchanged parameter leaves the user's text and caret
    ''' alone.
    ''' </summary>
    Public Overrides Sub SetParameters()
        If Not (Parameter1 Is Nothing) Then
            If TechHandler.TechEditType = espTechEditType.espTechEditTypeParameter Then
                ' for parameter manager, do not allow value display
                If (m_TextBox.Text <> Parameter1.Expression) Then
                    m_TextBox.Text = Parameter1.Expression
                End If
            Else

                ' Compares numerically, so text such as "5.0" against a value of 5 counts as equal
                ' and is not replaced.
                If SingleValuePointDigitizeControl1.ValidatedTextBox.NumericValue <> CDbl(Parameter1.Value) Then
                    SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(Parameter1.Value)
                End If
                SingleValuePointDigitizeControl1.ValidatedTextBox.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                SingleValuePointDigitizeControl1.ValidatedTextBox.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)

            End If
        End If
        MyBase.SetParameters()
    End Sub

    ''' <summary>
    ''' CL code of the technology parameter whose value is a plane name. The two parameter-plane
    ''' calculation styles look up that name in the document's Planes.
    ''' </summary>
    Public Property PlaneNameCLCode() As Integer
        Get
            PlaneNameCLCode = m_PlaneNameCLCode
        End Get
        Set(ByVal value As Integer)
            m_PlaneNameCLCode = value
        End Set
    End Property

    Dim m_PlaneNameCLCode As Integer

    ''' <summary>
    ''' In parameter manager and technology modes, a double click opens the properties editor. Other
    ''' edit types ignore it.
    ''' </summary>
    Private Sub m_TextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TextBox.DoubleClick
        Select Case TechHandler.TechEditType
            Case espTechEditType.espTechEditTypeParameter, espTechEditType.espTechEditTypeTechnology
                Me.MenuEditProperties()
        End Select
    End Sub

    ''' <summary>
    ''' Clears the document's active selection whenever the box gets focus, so a later digitize
    ''' starts without an earlier selection. It does nothing when no document is attached.
    ''' </summary>
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_TextBox.GotFocus
        If CType(TechHandler.espDocument, Esprit.Document) Is Nothing Then Exit Sub
        CType(TechHandler.espDocument, Esprit.Document).ActiveSelectionSet = Nothing
    End Sub

    ''' <summary>
    ''' m_TextBox and the inner ValidatedTextBox are the same object once initialized, so this just
    ''' makes sure a click gives the box focus.
    ''' </summary>
    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_TextBox.MouseDown
        SingleValuePointDigitizeControl1.ValidatedTextBox.Focus()
    End Sub

    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As System.Object, ByVal e As EventArgs) Handles m_TextBox.OnValidateValue

        '-----------------------------------------------------------------------------
        ' DescriptionL: Validate value from textbox and store to technology parameter
        '
        ' Specialities: Do not catch any errors, expection to be caught by the
        '               parameter pages validation wrapper
        ' Arguments:    -
        ' Returns:
        '
        '-----------------------------------------------------------------------------
        Dim strCurrentParameterName As String
        ' Set only when the text differs from the stored value, so validating unchanged text does
        ' not fire the modify notifications.
        Dim UserWantsToEdit As Boolean

        If Parameter1 Is Nothing Then Exit Sub

        ' Parameter manager mode always treats the text as an expression and hands it to
        ' OnExpression only when it changed.
        If TechHandler.TechEditType = espTechEditType.espTechEditTypeParameter Then
            ' The editor is for editing Parameters in parameter manager
            If (Parameter1.Expression <> Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text) Then
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text)
            End If
        Else
            ' The Editor is for editing Parameters in a technology (normal operation)
            If Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text.Length >= 1 Then
                ' Mid is 1-based. The length check above keeps an empty box from reaching it, and
                ' empty text then falls through to the value comparison.
                If Mid(Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text, 1, 1) = "=" Then
                    ' the User entered an expression 
                    strCurrentParameterName = Mid(Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text, 2)
                    ' For input "=Depth", the name "Depth" (without the "=") is passed as the new
                    ' expression, and the box is then reset to the parameter's resulting value.
                    TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, strCurrentParameterName)
                    Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(Parameter1.Value)
                    Exit Sub
                End If
            End If

            ' Compares text with text, so "5.0" against a stored 5 counts as an edit, unlike the
            ' numeric comparison in SetParameters.
            If CStr(Parameter1.Value) <> Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text Then
                UserWantsToEdit = True
            End If

            If UserWantsToEdit = True Then
                ' The Before/After calls bracket the assignment so the handler sees the change as
                ' one user edit of that CL code. The string is converted when it is assigned to
                ' Value.
                TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                Parameter1.Value = Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text
                TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The clipboard is cleared on every call. Text is placed on it only when the box has focus,
    ''' and an empty selection leaves nothing there.
    ''' </summary>
    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        If SingleValuePointDigitizeControl1.ValidatedTextBox.Focused Then
            Clipboard.SetText(SingleValuePointDigitizeControl1.ValidatedTextBox.SelectedText)
        End If
    End Sub

    Public Overrides Sub MenuDelete()
        If SingleValuePointDigitizeControl1.ValidatedTextBox.Focused Then
            SingleValuePointDigitizeControl1.ValidatedTextBox.SelectedText = ""
        End If
    End Sub

    Public Overrides Sub MenuSelectAll()
        If SingleValuePointDigitizeControl1.ValidatedTextBox.Focused Then
            SingleValuePointDigitizeControl1.ValidatedTextBox.SelectAll()
        End If
    End Sub

    Public Overrides Sub MenuCut()
        If SingleValuePointDigitizeControl1.ValidatedTextBox.Focused Then
            SingleValuePointDigitizeControl1.ValidatedTextBox.Cut()
        End If
    End Sub

    Public Overrides Sub MenuPaste()
        If SingleValuePointDigitizeControl1.ValidatedTextBox.Focused Then
            SingleValuePointDigitizeControl1.ValidatedTextBox.Paste()
        End If
    End Sub

    ''' <summary>
    ''' A parameter counts as locked if bit 4 of Flag is set or if its Locked property is true.
    ''' Locked shows read-only on the system control colour, and unlocked restores the parameter's
    ''' colours.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()

        If Not (Parameter1 Is Nothing) Then
            Dim IsLocked As Boolean
            If Parameter1.Flag And 4 Then
                ' Flag 4 is Parameter Locked
                IsLocked = True
            Else
                IsLocked = Parameter1.Locked
            End If
            If IsLocked Then
                SingleValuePointDigitizeControl1.ValidatedTextBox.ReadOnly = True
                SingleValuePointDigitizeControl1.ValidatedTextBox.BackColor = System.Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
            Else
                SingleValuePointDigitizeControl1.ValidatedTextBox.ReadOnly = False
                SingleValuePointDigitizeControl1.ValidatedTextBox.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                SingleValuePointDigitizeControl1.ValidatedTextBox.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The base sets up the menu first. The clipboard items are then enabled only when the
    ''' parameter is unlocked, so a locked parameter keeps whatever the base chose.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)

        MyBase.MenuOpening(tp)
        Dim lParamLocked As Boolean = False
        If Not (ActiveParameter Is Nothing) Then lParamLocked = ActiveParameter.Locked

        If Not lParamLocked Then
            tp.ToolStripMenuItemCopy.Enabled = SingleValuePointDigitizeControl1.ValidatedTextBox.SelectedText <> ""
            tp.ToolStripMenuItemCut.Enabled = SingleValuePointDigitizeControl1.ValidatedTextBox.SelectedText <> ""
            tp.ToolStripMenuItemSelectAll.Enabled = SingleValuePointDigitizeControl1.ValidatedTextBox.CanSelect
            ' Paste is enabled only when the clipboard holds non-empty text.
            tp.ToolStripMenuItemPaste.Enabled = Clipboard.GetText <> ""
            tp.ToolStripMenuItemDelete.Enabled = SingleValuePointDigitizeControl1.ValidatedTextBox.SelectedText <> ""
        End If

        If TechHandler.TechEditType = espTechEditType.espTechEditTypeParameter Then
            ' we may only bring the value to the displayfield or an expression to a parameter
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        ' Technology mode keeps "set expression to value" but, like parameter manager mode, blocks
        ' saving as step or default.
        If TechHandler.TechEditType = espTechEditType.espTechEditTypeTechnology Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        ' Runs last so visibility reflects the enabled states set above.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)

    End Sub


    ''' <summary>
    ''' Measures the picked point against a plane chosen by CalculationStyle and writes the result
    ''' into the box as text. The parameter itself changes only when that text is later validated. A
    ''' missing plane or feature shows an error and leaves the box unchanged.
    ''' </summary>
    Private Sub SingleValuePointDigitizeControl1_AfterSelectionChanged(ByVal Sender As System.Object, ByVal e As EventArgs) Handles SingleValuePointDigitizeControl1.AfterSelectionChanged
        Dim DeltaZ As Double
        Dim pl As Esprit.Plane = Nothing
        ' The distance is computed even when no point was picked, but the box is written only when
        ' p exists.
        Dim p As EspritGeometry.ComPoint = Me.SingleValuePointDigitizeControl1.SelectedPoint
        Dim PlaneName As String
        Select Case Me.CalculationStyle
            Case PlaneCalculationStyle.FromXYZ
                ' Uses the document plane named "XYZ", whichever plane is active.
                pl = CType(TechHandler.espDocument, Esprit.Document).Planes.Item("XYZ")
                If pl Is Nothing Then
                    Utilities.ShowError(My.Resources.CannotGetXYZPlaneFromDocument)
                    Exit Sub
                End If
                DeltaZ = Utilities.GetPointWDistanceFromPlane(CType(TechHandler.espDocument, Esprit.Document), p, pl)
                If Not (p Is Nothing) Then
                    Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(DeltaZ)
                End If

            Case PlaneCalculationStyle.FromCurrentPlane
                pl = CType(TechHandler.espDocument, Esprit.Document).ActivePlane
                If pl Is Nothing Then
                    Utilities.ShowError(My.Resources.CannotGetActivePlaneFromDocument)
                    Exit Sub
                End If
                DeltaZ = Utilities.GetPointWDistanceFromPlane(CType(TechHandler.espDocument, Esprit.Document), p, pl)
                If Not (p Is Nothing) Then
                    Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(DeltaZ)
                End If

            ' Checks for a missing feature separately from a missing plane, so each case shows its
            ' own message.
            Case PlaneCalculationStyle.FromTechnologyFeaturePlane
                If TechHandler.EditTechnology.Feature Is Nothing Then
                    Utilities.ShowError(My.Resources.TechnologyFeatureIsNothing)
                    Exit Sub
                End If
                pl = Utilities.GetFeaturePlane(TechHandler.EditTechnology.Feature)
                If pl Is Nothing Then
                    Utilities.ShowError(My.Resources.CannotGetPlaneFromFeature)
                    Exit Sub
                End If
                DeltaZ = Utilities.GetPointWDistanceFromPlane(CType(TechHandler.espDocument, Esprit.Document), p, pl)
                If Not (p Is Nothing) Then
                    Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(DeltaZ)
                End If

            Case PlaneCalculationStyle.FromTechnologyParameterPlane
                ' Any exception while reading the plane name or looking up the plane leaves pl
                ' Nothing, and the error branch below handles that.
                Try
                    If TechHandler.EditTechnology.HasClCode(PlaneNameCLCode) Then
                        PlaneName = TechHandler.EditTechnology(CStr(PlaneNameCLCode)).Value
                        pl = CType(TechHandler.espDocument, Esprit.Document).Planes.Item(PlaneName)
                    End If
                Catch ex As Exception
                End Try
                If Not (pl Is Nothing) Then
                    DeltaZ = Utilities.GetPointWDistanceFromPlane(CType(TechHandler.espDocument, Esprit.Document), p, pl)
                    If Not (p Is Nothing) Then
                        Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(DeltaZ)
                    End If
                Else
                    Utilities.ShowError(My.Resources.CannotGetActivePlaneFromDocument)
                    Exit Sub
                End If

            ' Looks up the plane the same way as the case above, but passes StartPoint as well as
            ' the picked point to the distance routine.
            Case PlaneCalculationStyle.FromStartPointAndTechnologyParameterPlane
                Try
                    If TechHandler.EditTechnology.HasClCode(PlaneNameCLCode) Then
                        PlaneName = TechHandler.EditTechnology(CStr(PlaneNameCLCode)).Value
                        pl = CType(TechHandler.espDocument, Esprit.Document).Planes.Item(PlaneName)
                    End If
                Catch ex As Exception
                End Try
                If pl Is Nothing Then
                    Utilities.ShowError(My.Resources.CannotGetActivePlaneFromDocument)
                    Exit Sub
                End If
                DeltaZ = Utilities.GetPointWDistanceFromStartPointAndPlane(CType(TechHandler.espDocument, Esprit.Document), p, Me.StartPoint, pl)
                If Not (p Is Nothing) Then
                    Me.SingleValuePointDigitizeControl1.ValidatedTextBox.Text = CStr(DeltaZ)
                End If

        End Select

    End Sub

    Private Sub SingleValuePointDigitizeControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleValuePointDigitizeControl1.DoubleClick
        If TechHandler.TechEditType = espTechEditType.espTechEditTypeParameter Then
            Me.MenuEditProperties()
        End If
    End Sub

    Private Sub SingleValuePointDigitizeControl1_Load(ByVal sender As System.Object, ByVal e As EventArgs) Handles SingleValuePointDigitizeControl1.Load
    End Sub

    ''' <summary>
    ''' After the base lays out the caption, the digitize control is stretched over the whole value
    ''' panel.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        SingleValuePointDigitizeControl1.Bounds = PanelRect
    End Sub

    ''' <summary>
    ''' Passes the menu down to the inner control and its text box, so a right click anywhere in the
    ''' row opens the same menu.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            Me.SingleValuePointDigitizeControl1.ValidatedTextBox.ContextMenuStrip = value
            Me.SingleValuePointDigitizeControl1.ContextMenuStrip = value
        End Set
    End Property

    ''' <summary>
    ''' The box must be bound and configured before the base runs, because the handlers and
    ''' SetParameters use m_TextBox. Parameter manager mode turns off numeric validation so an
    ''' expression can be typed.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        m_TextBox = SingleValuePointDigitizeControl1.ValidatedTextBox
        m_TextBox.IgnoreValidation = (TH.TechEditType = EspritConstants.espTechEditType.espTechEditTypeParameter)
        Dim tp1 As TechPageGUI.TechParameterZFromPlane = CType(gui, BRIVORIO.TechPageGUI.TechParameterZFromPlane)
        Me.TrailingDigits = tp1.TrailingDigits
        Me.StartPointXClCode = tp1.StartPointXClCode
        Me.StartPointYClCode = tp1.StartPointYClCode
        Me.StartPointZClCode = tp1.StartPointZClCode
        BringToFront()
        Me.CalculationStyle = tp1.CalculationStyle
        Me.PlaneNameCLCode = tp1.PlaneParameterCLCode

        ' Gives the digitize control the document to pick in, then makes its button visible so
        ' OnDigitizeButtonPressed has something to act on.
        Me.SingleValuePointDigitizeControl1.InitializeControl(CType(TH.espDocument, Esprit.Document))
        Me.SingleValuePointDigitizeControl1.ButtonDigitize.Visible = True

        MyBase.InitializeControl(TH, gui)
    End Sub

End Class


''' <summary>
''' Typed list of parameter controls. CollectionBase calls OnValidate on Add, Insert and Set, which
''' rejects any item that is not a BaseTechParameterControl.
''' </summary>
Friend Class UserControlCollection
    Inherits CollectionBase

    ''' <summary>
    ''' Sets every control's hidden status to False, whatever state each one had.
    ''' </summary>
    Friend Sub SetHiddenState()
        For Each c As BaseTechParameterControl In Me
            c.SetHiddenStatus(False)
        Next
    End Sub

    Default Public Property Item(ByVal index As Integer) As BaseTechParameterControl
        Get
            Return CType(Me.List(index), BaseTechParameterControl)
        End Get
        Set(ByVal value As BaseTechParameterControl)
            Me.List(index) = value
        End Set
    End Property

    Public Function Add(ByVal value As BaseTechParameterControl) As Integer
        Return Me.List.Add(value)
    End Function

    Public Function IndexOf(ByVal value As BaseTechParameterControl) As Integer
        Return Me.List.IndexOf(value)
    End Function

    Public Sub Insert(ByVal index As Integer, ByVal value As BaseTechParameterControl)
        Me.List.Insert(index, value)
    End Sub

    ''' <summary>
    ''' True when Find finds a control holding the code in any of its three parameter slots.
    ''' </summary>
    Public Function Contains(ByVal ClCode As Integer) As Boolean
        Return Not (Find(ClCode) Is Nothing)
    End Function

    ''' <summary>
    ''' Goes through the controls in list order, checking Parameter1, then Parameter2, then
    ''' Parameter3. It returns the first match, so if two controls share a CL code, the one earlier
    ''' in the list wins. It returns Nothing when no control matches.
    ''' </summary>
    Public Function Find(ByVal ClCode As Integer) As BaseTechParameterControl
        For Each c As BaseTechParameterControl In Me
            If (Not c.Parameter1 Is Nothing) AndAlso (c.Parameter1.ClCode = ClCode) Then Return c
            If (Not c.Parameter2 Is Nothing) AndAlso (c.Parameter2.ClCode = ClCode) Then Return c
            If (Not c.Parameter3 Is Nothing) AndAlso (c.Parameter3.ClCode = ClCode) Then Return c
        Next
        Return Nothing
    End Function


    ''' <summary>
    ''' The insert, remove and set hooks do nothing, so changes to the list have no side effects.
    ''' </summary>
    Protected Overrides Sub OnInsert(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnRemove(ByVal index As Integer, ByVal value As Object)
    End Sub

    Protected Overrides Sub OnSet(ByVal index As Integer, ByVal oldValue As Object, ByVal newValue As Object)
    End Sub


    ''' <summary>
    ''' value.GetType would throw on a null item before this check is reached.
    ''' </summary>
    Protected Overrides Sub OnValidate(ByVal value As Object)
        If Not GetType(BaseTechParameterControl).IsAssignableFrom(value.GetType) Then
            Throw New ArgumentException("value must be of type BaseUserControl.", "value")
        End If
    End Sub

End Class
End Namespace
