' A tech-page parameter control that lets the user pick one document object through an embedded
' single-item digitize control and stores the pick as encoded technology geometry in the parameter
' value. InitializeControl copies settings from the GUI description, sets up the digitize control
' with the allowed digitize types, and restores a saved pick by decoding Parameter1's value. Each
' selection change re-encodes the object into ActiveParameter, then writes the digitize info and a
' parametric percentage into other technology items by CL code. SetParameters goes the other way,
' decoding the stored value into the text box and re-encoding it. After the inner control sets a
' visual attribute, PlotVectors redraws the U/V/W axes for digitize-info objects.
Imports EspritConstants
Imports BRIVORIO.TechEditor.TechControls

Namespace TechControls
Partial Class TechGraphicObjectSingleSelect : Inherits BaseTechParameterControl
    ''' <summary>
    ''' True only around the inner control's InitializeControl call; the selection-changed handler
    ''' reads it so that a selection raised during that call does not mark the parameter source as
    ''' user.
    ''' </summary>
    Private m_initialize As Boolean
    Public Sub New()
        Me.InitializeComponent()
    End Sub
    ''' <summary>
    ''' Only the inner text box joins the tab order; the digitize button is left out.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.SingleItemDigitizeControl1.ValidatedTextBox1)
    End Sub
    ''' <summary>
    ''' The setter also hands the menu to the inner text box, so right-clicking there shows the same
    ''' menu as the control itself.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.ContextMenuStrip = value
        End Set
    End Property
    ''' <summary>
    ''' CL code of the technology item that receives the DigitizeInfo object on each selection
    ''' change; it is written only if the edited technology has that code.
    ''' </summary>
    Private m_DigitizeInfoCLCode As Integer = 0
    Public Property DigitizeInfoCLCode() As Integer
        Get
            Return m_DigitizeInfoCLCode
        End Get
        Set(ByVal value As Integer)
            m_DigitizeInfoCLCode = value
        End Set
    End Property
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)
        MyBase.InitializeControl(TH, gui)
        Dim mcGUI As BRIVORIO.TechPageGUI.TechParameterGraphicObjectSingleSelect = gui
        Me.SingleItemDigitizeControl1.ItemSelectionColor = mcGUI.ItemSelectionColor
        Me.DigitizeInfoCLCode = mcGUI.DigitizeInfoCLCode
        Me.SingleItemDigitizeControl1.DigitizePointColor = mcGUI.DigitizePointColor
        Me.SingleItemDigitizeControl1.PlotDigitizeInfoPoint = mcGUI.PlotDigitizeInfoPoint
        Me.ParametricDirectionCLCode = mcGUI.ParametricDirectionCLCode
        Me.ParametricPercentCLCode = mcGUI.ParametricPercentCLCode
        ' With no digitize types, nothing below runs: the inner control is not initialized, no
        ' saved selection is restored and only the error is shown.
        If mcGUI.DigitizeTypes.Count > 0 Then
            ' This local array has the same name as the field, so the field and the
            ' espDigitizetype property are left unchanged here.
            Dim m_espDigitizetype(mcGUI.DigitizeTypes.Count - 1) As espDigitizeType
            For i = 0 To mcGUI.DigitizeTypes.Count - 1
                m_espDigitizetype(i) = mcGUI.DigitizeTypes.Item(i)
            Next i
            Me.ShowU = mcGUI.ShowU
            Me.ShowV = mcGUI.ShowV
            Me.ShowW = mcGUI.ShowW
            Me.ClearVisualAttributesOnDocSSChange = mcGUI.ClearVisualAttributesOnDocSSChange
            Me.m_initialize = True
            Me.SingleItemDigitizeControl1.SelectionStyle = BRIVORIO.Controls.SingleItemDigitizeControl.eSelectionStyle.SingleEntitySelectionNotHighlighted
            Me.EnablePropertiesLocked = True
            ' The inner control is initialized only with a document; without one the button below
            ' is disabled, but it stays visible.
            If TechHandler.espDocument IsNot Nothing Then
                Me.SingleItemDigitizeControl1.InitializeControl(TechHandler.espDocument, m_espDigitizetype)
            End If
            Me.SingleItemDigitizeControl1.ButtonDigitize.Enabled = (TechHandler.espDocument IsNot Nothing)
            Me.SingleItemDigitizeControl1.ButtonDigitize.Visible = True
            ' The flag is cleared before the saved selection is restored below, so that restore
            ' goes through the handler as a normal selection change.
            Me.m_initialize = False
            If Parameter1 IsNot Nothing Then
                If CStr(Parameter1.Value) <> "" Then
                    If TechHandler.espDocument IsNot Nothing Then
                        Dim EspObjectID As Object = Nothing
                        Dim EspObjects() As Object
                        ' A decode failure or an empty result (GetValue(0) throws on an empty
                        ' array) is swallowed, leaving EspObjectID Nothing so no selection is
                        ' restored.
                        Try
                            EspObjects = TechHandler.espDocument.DecodeTechnologyGeometry(CStr(Parameter1.Value))
                            EspObjectID = EspObjects.GetValue(0)
                        Catch ex As Exception
                        End Try
                        If EspObjectID IsNot Nothing Then
                            Me.SingleItemDigitizeControl1.SelectedObject = EspObjectID
                            ' After restoring the pick, every visual attribute in the document is
                            ' removed, not just ones this control added.
                            TechHandler.espDocument.VisualAttributes.RemoveAll()
                        End If
                    End If
                End If
            End If
        Else
            Utilities.ShowError("Missing digitize types in gui file for " & gui.Name)
        End If
    End Sub
    Public Overrides Sub OnDigitizeButtonPressed()
        Me.SingleItemDigitizeControl1.BeginSelection()
    End Sub
    Public Property ClearVisualAttributesOnDocSSChange() As Boolean
        Get
            Return Me.SingleItemDigitizeControl1.ClearVisualAttributesOnDocSSChange
        End Get
        Set(ByVal value As Boolean)
            Me.SingleItemDigitizeControl1.ClearVisualAttributesOnDocSSChange = value
        End Set
    End Property

    ''' <summary>
    ''' Object that PlotVectors last used, kept so EraseVectors can remove its visual attribute on
    ''' the next plot.
    ''' </summary>
    Private m_VAObj As Object
    ''' <summary>
    ''' Vectors are drawn only for a digitize-info point or a digitize-info solid decoded from
    ''' Parameter1; any earlier plot is erased first.
    ''' </summary>
    Private Sub PlotVectors()
        If TechHandler.espDocument Is Nothing Then Exit Sub
        EraseVectors()
        m_VAObj = Nothing
        ' With all three axes off, the method stops right after erasing, so turning every axis off
        ' also clears the drawn vectors.
        If (Me.ShowU = False AndAlso Me.ShowV = False AndAlso Me.ShowW = False) Then Exit Sub
        Dim EspPoint As Esprit.GraphicObject = Nothing
        Dim EspSolid As EspritSolids.SolidEntity = Nothing
        Dim canplot As Boolean = False
        If CStr(Parameter1.Value) <> "" Then
            Dim EspObjectID As Object = Nothing
            Dim EspObjects() As Object
            ' Unlike InitializeControl, this decode is not wrapped in Try, so a decode exception
            ' propagates to the caller.
            EspObjects = TechHandler.espDocument.DecodeTechnologyGeometry(CStr(Parameter1.Value))
            If EspObjects.Length > 0 Then
                EspObjectID = EspObjects.GetValue(0)
            End If
            If EspObjectID Is Nothing Then Exit Sub
            ' m_VAObj is set before the type check, so it holds the object even when nothing ends
            ' up plotted.
            m_VAObj = EspObjectID
            EspPoint = TryCast(EspObjectID, Esprit.GraphicObject)
            EspSolid = TryCast(EspObjectID, EspritSolids.SolidEntity)
            If EspPoint IsNot Nothing Then
                Select Case EspPoint.GraphicObjectType
                    Case espGraphicObjectType.espGraphicObjectTypeDigitizeInfoPoint
                        canplot = True
                End Select
            Else
                Select Case EspSolid.Type
                    Case EspritSolids.SolidEntityType.espSolidDigitizeInfo
                        canplot = True
                End Select
            End If
        End If
        If canplot = False Then Exit Sub
        Dim ev As Esprit.VisualAttribute = Nothing
        ' The attribute is looked up by the inner control's selected object; if one exists it is
        ' removed and then reused, otherwise a new one is made, and either way it is added back
        ' with the current axis flags.
        ev = TechHandler.espDocument.VisualAttributes.Find(Me.SingleItemDigitizeControl1.SelectedObject)
        If ev IsNot Nothing Then
            TechHandler.espDocument.VisualAttributes.Remove(ev)
            TechHandler.espDocument.InvalidateWindows()
        Else
            ev = New Esprit.VisualAttribute
        End If
        ev.Object = m_VAObj
        ev.U.Enabled = Me.ShowU
        ev.V.Enabled = Me.ShowV
        ev.W.Enabled = Me.ShowW
        ' ToWin32 packs colors as 0x00BBGGRR, so Red gives 0x0000FF (255) and Green (0,128,0)
        ' gives 0x008000 (32768); W's color is not set here.
        ev.U.Color = CType(System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.Red), UInteger)
        ev.V.Color = CType(System.Drawing.ColorTranslator.ToWin32(System.Drawing.Color.Green), UInteger)
        TechHandler.espDocument.VisualAttributes.Add(ev)
        TechHandler.espDocument.InvalidateWindows()
    End Sub
    ''' <summary>
    ''' Clears m_VAObj after removing, so a second call does nothing until PlotVectors sets it
    ''' again.
    ''' </summary>
    Private Sub EraseVectors()
        If m_VAObj IsNot Nothing Then
            TechHandler.espDocument.VisualAttributes.Remove(m_VAObj)
            m_VAObj = Nothing
            TechHandler.espDocument.InvalidateWindows()
        End If
    End Sub
    Public Property ShowW() As Boolean
        Get
            Return m_ShowW
        End Get
        Set(ByVal value As Boolean)
            m_ShowW = value
        End Set
    End Property

    Public Property ShowU() As Boolean
        Get
            Return m_ShowU
        End Get
        Set(ByVal value As Boolean)
            m_ShowU = value
        End Set
    End Property

    Public Property ShowV() As Boolean
        Get
            Return m_ShowV
        End Get
        Set(ByVal value As Boolean)
            m_ShowV = value
        End Set
    End Property

    ''' <summary>
    ''' Backing fields default to False, so no vectors are drawn unless the GUI description turns an
    ''' axis on.
    ''' </summary>
    Private m_ShowW As Boolean
    Private m_ShowU As Boolean
    Private m_ShowV As Boolean

    Public Overrides Function GetPrintText() As String
        ' Prints the object name shown in the text box, not the encoded parameter value.
        Return Me.Caption & " = " & Me.SingleItemDigitizeControl1.ValidatedTextBox1.Text
    End Function
    ''' <summary>
    ''' Refreshes the text box from Parameter1, then re-encodes the decoded object (or an empty
    ''' list) and writes it to ActiveParameter only when the encoded string differs, clearing the
    ''' expression in that case.
    ''' </summary>
    Public Overrides Sub SetParameters()
        Dim digitizeList As New List(Of Object)
        If Parameter1 IsNot Nothing Then

            If CStr(Parameter1.Value) <> "" Then
                Dim EspObjects() As Object = {}
                ' Without a document EspObjects stays empty, so a non-empty value leaves the text
                ' box as it was.
                If TechHandler.espDocument IsNot Nothing Then EspObjects = TechHandler.espDocument.DecodeTechnologyGeometry(CStr(Parameter1.Value))
                If EspObjects.Length > 0 Then
                    If EspObjects(0) IsNot Nothing Then
                        Me.SingleItemDigitizeControl1.ValidatedTextBox1.Text = Utilities.GetESPRITObjectName(EspObjects(0))
                        digitizeList.Add(EspObjects(0))
                    End If
                End If
            Else
                Me.SingleItemDigitizeControl1.ValidatedTextBox1.Text = ""
            End If
            ' The parameter's colors are applied whether or not a value is present.
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If
        Dim newValue As String = ""
        ' Without a document nothing is encoded or written, so ActiveParameter keeps its value.
        If TechHandler.espDocument IsNot Nothing Then
            newValue = TechHandler.espDocument.EncodeTechnologyGeometry(digitizeList.ToArray)
            If newValue <> CStr(ActiveParameter.Value) Then
                ActiveParameter.Value = newValue
                ActiveParameter.Expression = ""
            End If
        End If
        MyBase.SetParameters()
    End Sub
    ''' <summary>
    ''' Exposes the field only; InitializeControl builds its own local array and does not fill this.
    ''' </summary>
    Public Property espDigitizetype() As EspritConstants.espDigitizeType()
        Get
            Return Me.m_espDigitizetype
        End Get
        Set(ByVal value As EspritConstants.espDigitizeType())
            Me.m_espDigitizetype = value
        End Set
    End Property
    Private m_espDigitizetype() As espDigitizeType
    Public Overrides Sub MenuCopy()
        ' Copies the displayed name. Clipboard.SetText throws on an empty string; MenuOpening
        ' keeps Copy disabled when the text is empty.
        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.SetText(Me.SingleItemDigitizeControl1.ValidatedTextBox1.Text)
    End Sub
    Public Overrides Sub SetControlLockedStatus()
        If Parameter1 Is Nothing Then Exit Sub
        Dim m_Locked As Boolean
        ' Bit value 4 in Flag forces the locked look whatever Locked says.
        If ((Parameter1.Flag And 4) <> 0) Then
            m_Locked = True
        Else
            m_Locked = Parameter1.Locked
        End If
        If m_Locked = True Then
            ' Locked only changes the background to the system Control color; the foreground keeps
            ' its last value.
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Else
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If
    End Sub
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)
        Dim lck As Boolean = False
        If ActiveParameter IsNot Nothing Then
            lck = ActiveParameter.Locked
        End If

        ' Copy is the only edit item left enabled, since the text box value comes from digitizing
        ' and cannot be typed, cut, pasted or deleted.
        tp.ToolStripMenuItemCopy.Enabled = (Me.SingleItemDigitizeControl1.ValidatedTextBox1.Text <> "")
        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = False
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = False
        tp.ToolStripMenuItemSetExpToValue.Enabled = False
        ' Component and sub-technology edits also turn off saving the item as a step or as a
        ' default.
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espComponentTechnology Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espSubTechnology Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)

    End Sub
    ''' <summary>
    ''' Writes the pick's surface percentage across the cutting direction into the percent item:
    ''' cutting along U stores the V percentage and vice versa, scaled from a fraction, so V = 0.25
    ''' gives 25. Any other direction leaves the percent item unchanged, and the method exits unless
    ''' both CL codes exist and digitize info is present.
    ''' </summary>
    Private Sub SetParametricPercent()
        If Not TechHandler.EditTechnology.HasClCode(ParametricDirectionCLCode) Then Exit Sub
        If Not TechHandler.EditTechnology.HasClCode(ParametricPercentCLCode) Then Exit Sub
        If Me.SingleItemDigitizeControl1.DigitizeInfo Is Nothing Then Exit Sub
        Dim direction As espParametricCuttingDirection = TechHandler.EditTechnology(CStr(ParametricDirectionCLCode)).Value
        Select Case direction
            Case espParametricCuttingDirection.espParametricCutU
                TechHandler.EditTechnology(CStr(ParametricPercentCLCode)).Value = Me.SingleItemDigitizeControl1.DigitizeInfo.DigitizedSurfacePercentV * 100
            Case espParametricCuttingDirection.espParametricCutV
                TechHandler.EditTechnology(CStr(ParametricPercentCLCode)).Value = Me.SingleItemDigitizeControl1.DigitizeInfo.DigitizedSurfacePercentU * 100
        End Select
    End Sub

    Private m_ParametricDirectionCLCode As Integer = 0
    Public Property ParametricDirectionCLCode() As Integer
        Get
            Return m_ParametricDirectionCLCode
        End Get
        Set(ByVal value As Integer)
            m_ParametricDirectionCLCode = value
        End Set
    End Property

    Private m_ParametricPercentCLCode As Integer = 0
    Public Property ParametricPercentCLCode() As Integer
        Get
            Return m_ParametricPercentCLCode
        End Get
        Set(ByVal value As Integer)
            m_ParametricPercentCLCode = value
        End Set
    End Property

    Private Sub SingleItemDigitizeControl1_AfterSelectedObjectChanged(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.AfterSelectedObjectChanged
        ' A cleared selection empties value and expression directly, without the Before/After
        ' user-modify notifications.
        If Me.SingleItemDigitizeControl1.SelectedObject Is Nothing Then
            ActiveParameter.Value = ""
            ActiveParameter.Expression = ""
            Exit Sub
        End If
        Dim newvalue As String
        Dim EspObjects() As Object = {Me.SingleItemDigitizeControl1.SelectedObject}
        newvalue = ""
        newvalue = TechHandler.espDocument.EncodeTechnologyGeometry(EspObjects)
        ' Notifications and the source change happen only when the encoded value actually changes;
        ' the source stays unchanged while m_initialize is set.
        If newvalue <> CStr(ActiveParameter.Value) Then
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            ActiveParameter.Value = newvalue
            If Not m_initialize Then
                Parameter1.Source = espTechItemSourceType.espTechSourceUser
            End If
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)

        End If
        ' Parameter1's expression is cleared on every non-empty selection, even when the value is
        ' unchanged.
        Parameter1.Expression = ""
        If TechHandler.EditTechnology.HasClCode(DigitizeInfoCLCode) Then
            TechHandler.EditTechnology(CStr(DigitizeInfoCLCode)).Value = Me.SingleItemDigitizeControl1.DigitizeInfo
        End If
        ' Runs after the digitize info is written, so the percentage comes from the same
        ' DigitizeInfo just stored.
        SetParametricPercent()
    End Sub

    Private Sub TechGraphicObjectSingleSelect_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed
        ' Only the reference is dropped; any visual attribute already added stays in the document.
        m_VAObj = Nothing
    End Sub

    Private Sub SingleItemDigitizeControl1_AfterSetVisualAttribute(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.AfterSetVisualAttribute
        ' Runs after the inner control sets its own attribute, so PlotVectors finds that attribute
        ' by the selected object and replaces it with the axis settings.
        PlotVectors()
    End Sub

    Private Sub SingleItemDigitizeControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.DoubleClick
        ' Double-click opens the properties only when editing component or sub-technology; other
        ' edit types ignore it.
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espComponentTechnology, EspritConstants.espTechEditType.espSubTechnology
                MenuEditProperties()
        End Select
    End Sub

    Private Sub SingleItemDigitizeControl1_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.Load

    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' The inner control is sized to PanelRect after the base layout pass runs.
        Me.SingleItemDigitizeControl1.Bounds = PanelRect
    End Sub
End Class
End Namespace
