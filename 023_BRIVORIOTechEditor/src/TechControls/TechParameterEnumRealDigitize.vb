' A technology-page control that edits two linked parameters side by side: an enumeration combo
' box bound to Parameter1 and a digitize field with a numeric text box bound to Parameter2.
' InitializeControl configures both children from the GUI item while m_initialize holds back combo
' change handling, and SetParameters pushes parameter values and colours back into them. User
' edits come back through the combo's SelectedValueChanged, the digitize control's OnValidateValue
' and AfterSelectedObjectChanged, each wrapped in BeforeUserModifyParameter and
' AfterUserModifyParameter. The provider's OnSetEnumeration can narrow the combo's allowed values
' at run time, and shared geometry edit mode treats the text as an expression instead of a value.
Imports System.ComponentModel
Imports System.Reflection
Imports BRIVORIO.Controls
Imports BRIVORIO.Brasalio
Imports BRIVORIO.TechPageGUI
Namespace TechControls
''' <summary>
''' Hosts its two child controls inside the base control's PanelRect; the toolbox attribute reuses
''' the TextBox icon.
''' </summary>
<ToolboxBitmap(GetType(TextBox)), _
ToolboxItem(True)> _
Friend Class TechParameterEnumRealDigitize
    Inherits BaseTechParameterControl

    ''' <summary>
    ''' Declared WithEvents so m_UtechnoProvider_OnSetEnumeration receives enumeration restrictions;
    ''' it is taken from TH.UTechnoProvider in InitializeControl.
    ''' </summary>
    Private WithEvents m_UtechnoProvider As Utechno.Provider

    ''' <summary>
    ''' Raised only from ParameterEnumComboBox1_SelectedValueChanged, after Parameter1 is written
    ''' and before AfterUserModifyParameter, carrying the newly selected item.
    ''' </summary>
    Friend Event OnValueChanged(ByVal Sender As Object, ByVal e As ParameterEnumItemEventArgs)
    'Holds the initialization status
    Private m_initialize As Boolean
    'Columns used for images in the combobox
    Private m_ImageColumns As Integer
    ''' <summary>
    ''' WithEvents alias of the digitize control's inner text box, so its DoubleClick and MouseDown
    ''' handlers attach; it is assigned in InitializeControl and also added to the tab stops.
    ''' </summary>
    Private WithEvents m_VTextBox As Controls.ValidatedTextBox
    Private m_TrailingDigits As String
    ''' <summary>
    ''' Pixels taken off the panel width before it is split in half in OnLayout, leaving a gap
    ''' between the combo and the digitize control.
    ''' </summary>
    Private Const HorizontalSpacing As Integer = 2

    ''' <summary>
    ''' Passed to DigitizeUtils.GetDigitizeParameterValue when an object is digitized; it stays 0
    ''' until InitializeControl copies it from the GUI item.
    ''' </summary>
    Private m_ParametricDirectionCLCode As Integer = 0
    ''' <summary>
    ''' Default calculation type, replaced in InitializeControl only when the GUI item lists
    ''' digitize types.
    ''' </summary>
    Private m_CalculationStyle As DigitizeUtils.CalculationType = DigitizeUtils.CalculationType.TurningStockDiameter


    Public Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub

    Enum Style
        Text
        Numeric
    End Enum

    ''' <summary>
    ''' Handle expression change from properties dialog
    ''' Must return false if the CL code form properties is not allowed
    ''' </summary>
    ''' <param name="CLCode"></param>
    ''' <param name="NewExpr"></param>
    ''' <returns></returns>
    ''' <remarks></remarks>
    Public Overrides Function ProcessExpressionFromPropertiesDialog(ByVal CLCode As Integer, ByVal NewExpr As String) As Boolean
        'In case of enumeration the value must correspond to an enumeration item
        Dim val As Integer = -1000
        ' -1000 is a sentinel: if NewExpr cannot convert to Integer the exception is swallowed,
        ' val stays -1000 and the function returns True without checking the combo. For example
        ' "abc" is accepted, and so is "-1500" because it is not above -1000.
        Try
            val = CType(NewExpr, Integer)
        Catch ex As Exception
        End Try

        'Check if the value type is correct
        If val > -1000 Then
            ' A number with no matching combo item is rejected, e.g. "7" when the items hold 1, 2
            ' and 3.
            If Not IsComboValue(val) Then
                ' The technology item is looked up by the CL code as a string (123 becomes "123"),
                ' and its expression is cleared before the dialog is refused.
                TechHandler.EditTechnology.Item(CStr(CLCode)).Expression = ""
                Return False
            End If

        End If
        Return True
    End Function
    ''' <summary>
    ''' Linear scan of the combo's current items, so it reflects any restriction applied by
    ''' m_UtechnoProvider_OnSetEnumeration.
    ''' </summary>
    Private Function IsComboValue(ByVal val As Integer) As Boolean
        Dim itm As ParameterEnumItem
        For i As Integer = 0 To ParameterEnumComboBox1.Items.Count - 1
            itm = ParameterEnumComboBox1.Items.Item(i)
            ' For drill point angle parameters the sign is ignored, so -5 matches an item of 5 and
            ' 5 matches an item of -5.
            If Me.Parameter1.TechnologyCodeType = EspritConstants.espTechnologyCodeType.espTechCodeIsDrillPointAngle Then
                'Need to work regardless of + or - sign
                If Math.Abs(val).Equals(Math.Abs(itm.Value)) Then Return True
            Else
                If val.Equals(itm.Value) Then Return True
            End If
        Next i
        Return False
    End Function
    ''' <summary>
    ''' m_initialize is True for the whole method so that combo population does not run
    ''' SelectedValueChanged and write Parameter1; the base InitializeControl runs before the combo
    ''' setup that reads Parameter1, and again at the end after all child settings are made.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        m_initialize = True
        ' Implicit narrowing from GuiItem: gui must be a TechPageGUI.TechParameterEnumRealDigitize
        ' at run time or this assignment throws InvalidCastException.
        Dim tcg As TechPageGUI.TechParameterEnumRealDigitize = gui
        ShowIcons = True

        SingleItemDigitizeControl1.ValidatedTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        m_initialize = True
        m_UtechnoProvider = TH.UTechnoProvider
        MyBase.InitializeControl(TH, gui)
        Me.m_ImageColumns = tcg.ImageColumns

        ' Nothing as the allowed-values argument populates the combo with no restriction;
        ' OnSetEnumeration later repeats this call with a list.
        ParameterEnumComboBox1.InitializeControl(DirectCast(TH.espDocument, Esprit.Document), Parameter1, TH.EditTechnology, Nothing, m_ImageColumns)
        'Set the value allowed for validation
        If TH.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
            SingleItemDigitizeControl1.ValidatedTextBox1.IgnoreValidation = True
        Else
            SingleItemDigitizeControl1.ValidatedTextBox1.IgnoreValidation = False
        End If

        TrailingDigits = tcg.TrailingDigits
        If TH.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
            SingleItemDigitizeControl1.ValidatedTextBox1.IgnoreValidation = True
        Else
            SingleItemDigitizeControl1.ValidatedTextBox1.IgnoreValidation = False
        End If
        ' Captured after the digitize control's text box is configured so the WithEvents handlers
        ' below attach to that instance.
        m_VTextBox = SingleItemDigitizeControl1.ValidatedTextBox1
        'Populate digitize types

        SingleItemDigitizeControl1.SelectionStyle = BRIVORIO.Controls.SingleItemDigitizeControl.eSelectionStyle.SelectObject
        TrailingDigits = tcg.TrailingDigits
        ParametricDirectionCLCode = tcg.ParametricDirectionCLCode
        ' The GUI type list is copied into an array for the digitize control; with an empty list
        ' the digitize control is not initialized and an error naming the GUI item is shown.
        If tcg.DigitizeTypes.Count > 0 Then
            Dim DigitizeTypes(tcg.DigitizeTypes.Count - 1) As EspritConstants.espDigitizeType
            For i As Integer = 0 To tcg.DigitizeTypes.Count - 1
                DigitizeTypes(i) = tcg.DigitizeTypes(i)
            Next
            CalulationStyle = tcg.CalulationStyle
            EnablePropertiesLocked = True
            ' Without an open document the digitize control is not initialized and its button
            ' stays visible but disabled.
            If TH.espDocument IsNot Nothing Then
                SingleItemDigitizeControl1.InitializeControl(DirectCast(TH.espDocument, Esprit.Document), DigitizeTypes)
            End If
            SingleItemDigitizeControl1.ButtonDigitize.Enabled = Not (TH.espDocument Is Nothing)
            SingleItemDigitizeControl1.ButtonDigitize.Visible = True
        Else
            Utilities.ShowError("Missing digitize types in gui file for " & gui.Name)
        End If
        ' make sure if the control overrides we pick up the changes.
        MyBase.InitializeControl(TH, gui)
        m_initialize = False
    End Sub

    ''' <summary>
    ''' No storage of its own; it reads and writes the combo's ShowIcons.
    ''' </summary>
    <Category("CustomProperties")> _
    Public Property ShowIcons() As Boolean
        Get
            Return ParameterEnumComboBox1.ShowIcons
        End Get
        Set(ByVal value As Boolean)
            ParameterEnumComboBox1.ShowIcons = value
        End Set
    End Property

    ''' <summary>
    ''' Order sets tab order: combo first, then the value text box.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.ParameterEnumComboBox1)
        TabControls.Add(m_VTextBox)
    End Sub
    ''' <summary>
    ''' E.g. Caption "Depth", combo text "Mode A" and digitize text "1.5" give "Depth = Mode A
    ''' 1.5".
    ''' </summary>
    Public Overrides Function GetPrintText() As String
        Return Me.Caption & " = " & Me.ParameterEnumComboBox1.Text & "  " & SingleItemDigitizeControl1.Text
    End Function


    ''' <summary>
    ''' Chooses by focus: combo gives Parameter1, the inner text box gives Parameter2, and with
    ''' neither focused Parameter1 is the default; MenuOpening reads Locked from it.
    ''' </summary>
    Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            If ParameterEnumComboBox1.Focused Then
                Return Parameter1
            ElseIf Me.SingleItemDigitizeControl1.ValidatedTextBox1.Focused Then
                Return Parameter2
            End If
            Return Parameter1
        End Get
    End Property
    ''' <summary>
    ''' Stored on the inner text box, not on this control.
    ''' </summary>
    <Category("CustomProperties")> _
Public Property TrailingDigits() As Integer
        Get
            Return SingleItemDigitizeControl1.ValidatedTextBox1.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            SingleItemDigitizeControl1.ValidatedTextBox1.TrailingDigits = Value
        End Set
    End Property
    ''' <summary>
    ''' Pushes both parameters' values and colours into the children and ends with the base
    ''' SetParameters.
    ''' </summary>
    Public Overrides Sub SetParameters()
        If Not Parameter1 Is Nothing Then
            'Only set value if it is not changed from which the event will be rasied
            Dim cmbVal As Integer = ParameterEnumComboBox1.GetValue
            ' SetValue is skipped when the combo already shows Parameter1's value, so no needless
            ' change event fires; a combo value of -1 always forces SetValue. Example: combo 2 and
            ' parameter 2 do nothing, combo 2 and parameter 4 sets 4.
            If cmbVal <> -1 AndAlso cmbVal <> CType(Parameter1.Value, Integer) Then
                ParameterEnumComboBox1.SetValue(Parameter1.Value)
            ElseIf cmbVal = -1 Then
                ParameterEnumComboBox1.SetValue(Parameter1.Value)
            End If
            ParameterEnumComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            ParameterEnumComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If

        If Not Parameter2 Is Nothing Then
            ' Shared geometry edit shows the expression text; the other modes show the numeric
            ' value.
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
                If SingleItemDigitizeControl1.ValidatedTextBox1.Text <> Parameter2.Expression Then
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = Parameter2.Expression
                End If
            Else
                ' If Parameter1's value is an empty string or Parameter2's value is not numeric,
                ' the box falls back to "0.000000".
                If CStr(Parameter1.Value) <> "" AndAlso IsNumeric(Parameter2.Value) Then
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = CType(Parameter2.Value, Decimal)
                Else
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = "0.000000"
                End If
            End If
            SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Background)
            SingleItemDigitizeControl1.ValidatedTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Foreground)

        End If
        MyBase.SetParameters()
    End Sub

    ''' <summary>
    ''' Opens the properties dialog only in tech edit or shared geometry edit; other edit types do
    ''' nothing.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEdit, EspritConstants.espTechEditType.espSharedGeometryEdit
                MenuEditProperties()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Clears the document's active selection set when the digitize control gains focus; without a
    ''' document it returns at once.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        'Clear active selection
        If TechHandler.espDocument Is Nothing Then Exit Sub
        DirectCast(TechHandler.espDocument, Esprit.IDualDocument).ActiveSelectionSet = Nothing
    End Sub

    Private Sub SingleItemDigitizeControl1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub SingleItemDigitizeControl1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' A mouse press moves focus to the digitize control so ActiveParameter and the menu handlers
    ''' see it as focused.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        SingleItemDigitizeControl1.Focus()
    End Sub

    Private Sub ParameterEnumComboBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs)
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEdit, EspritConstants.espTechEditType.espSharedGeometryEdit
                MenuEditProperties()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Clears the document's active selection set when the combo gains focus, as for the digitize
    ''' control.
    ''' </summary>
    Private Sub ParameterEnumComboBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If TechHandler.espDocument Is Nothing Then Exit Sub
        DirectCast(TechHandler.espDocument, Esprit.IDualDocument).ActiveSelectionSet = Nothing
    End Sub

    Private Sub ParameterEnumComboBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs)
    End Sub

    Private Sub ParameterEnumComboBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs)
    End Sub

    Private Sub ParameterEnumComboBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        ParameterEnumComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Text starting with "=" is an expression: "=A+1" sends "A+1" to OnExpression, the box then
    ''' shows the resulting value, and the method stops there. A plain number is written only when
    ''' it differs from the current value, so an unchanged entry skips the Before/After modify
    ''' calls.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs)
        If Parameter2 Is Nothing Then Exit Sub
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
            If Parameter2.Expression <> SingleItemDigitizeControl1.Text Then
                TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, SingleItemDigitizeControl1.Text)
            End If
        Else
            'Handle all kind of values and expressions
            If SingleItemDigitizeControl1.Text.Length >= 1 Then
                If Mid(SingleItemDigitizeControl1.Text, 1, 1) = "=" Then
                    'Handle expressions
                    Dim NewExp As String = Mid(SingleItemDigitizeControl1.Text, 2)
                    TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, NewExp)
                    SingleItemDigitizeControl1.Text = Parameter2.Value
                    Exit Sub
                End If
            End If
            If CType(Parameter2.Value, Double) <> SingleItemDigitizeControl1.ValidatedTextBox1.NumericValue Then
                TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
                Parameter2.Value = SingleItemDigitizeControl1.Text
                TechHandler.AfterUserModifyParameter(Parameter2.ClCode)
            End If

        End If
    End Sub

    ''' <summary>
    ''' Copies only the combo's selected text, whichever child has focus.
    ''' </summary>
    Public Overrides Sub MenuCopy()
        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.SetText(ParameterEnumComboBox1.SelectedText)
    End Sub

    ''' <summary>
    ''' Acts on whichever child has focus; the combo's selected text or the text box's selection is
    ''' replaced with "".
    ''' </summary>
    Public Overrides Sub MenuDelete()
        If ParameterEnumComboBox1.Focused Then ParameterEnumComboBox1.SelectedText = ""
        If SingleItemDigitizeControl1.Focused Then SingleItemDigitizeControl1.ValidatedTextBox1.SelectedText = ""
    End Sub

    Public Overrides Sub MenuSelectAll()
        If ParameterEnumComboBox1.Focused Then ParameterEnumComboBox1.SelectAll()
        If SingleItemDigitizeControl1.Focused Then SingleItemDigitizeControl1.ValidatedTextBox1.SelectAll()
    End Sub

    ''' <summary>
    ''' Cut and Paste reach the text box only when the digitize control has focus; the combo is
    ''' never changed through them.
    ''' </summary>
    Public Overrides Sub MenuCut()
        If SingleItemDigitizeControl1.Focused Then SingleItemDigitizeControl1.ValidatedTextBox1.Cut()
    End Sub

    Public Overrides Sub MenuPaste()
        If SingleItemDigitizeControl1.Focused Then SingleItemDigitizeControl1.ValidatedTextBox1.Paste()
    End Sub
    ''' <summary>
    ''' A parameter counts as locked when its flag carries the espFlagLocked bit or its Locked
    ''' property is True. A locked combo is disabled, while a locked text box becomes read-only but
    ''' stays focusable; both get the system Control colour, and unlocking restores the parameter's
    ''' own colours.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()
        ' Examine the status of the locked code and disable the enum for editing 
        'if it should not be edited
        If Not Parameter1 Is Nothing Then
            Dim bLock As Boolean
            If Parameter1.Flag And EspritConstants.espFlagType.espFlagLocked Then
                bLock = True
            Else
                bLock = Parameter1.Locked
            End If
            If bLock Then
                ParameterEnumComboBox1.Enabled = False
                ParameterEnumComboBox1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                ParameterEnumComboBox1.Enabled = True
                ParameterEnumComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                ParameterEnumComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
            End If
        End If
        If Not Parameter2 Is Nothing Then
            Dim bLock As Boolean
            If Parameter2.Flag And EspritConstants.espFlagType.espFlagLocked Then
                bLock = True
            Else
                bLock = Parameter2.Locked
            End If
            If bLock Then
                SingleItemDigitizeControl1.ValidatedTextBox1.ReadOnly = True
                SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                SingleItemDigitizeControl1.ValidatedTextBox1.ReadOnly = False
                SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Background)
                SingleItemDigitizeControl1.ValidatedTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Foreground)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The base MenuOpening runs first and the choices below override it. Copy, Cut and Delete
    ''' follow the combo's selected text, Paste follows the clipboard, and nothing is changed here
    ''' when the active parameter is locked.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        '  Disable the context menu item depending on what is possible at the moment
        MyBase.MenuOpening(tp)
        Dim locked As Boolean = False
        If Not ActiveParameter Is Nothing Then
            locked = ActiveParameter.Locked
        End If
        If locked = False Then
            tp.ToolStripMenuItemCopy.Enabled = (ParameterEnumComboBox1.SelectedText <> "")
            tp.ToolStripMenuItemCut.Enabled = (ParameterEnumComboBox1.SelectedText <> "")
            tp.ToolStripMenuItemSelectAll.Enabled = ParameterEnumComboBox1.CanSelect
            tp.ToolStripMenuItemPaste.Enabled = (Clipboard.GetText <> "")
            tp.ToolStripMenuItemDelete.Enabled = (ParameterEnumComboBox1.SelectedText <> "")
        End If

        ' Shared geometry edit also disables setting the expression to its value; tech edit
        ' disables only the two save items.
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEdit Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        ' Runs after every Enabled flag is final so the utility works on the finished state.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub
    ''' <summary>
    ''' Row height follows the combo; the digitize control is laid out at the same height.
    ''' </summary>
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Return ParameterEnumComboBox1.Height
        End Get
    End Property
    ''' <summary>
    ''' Each child gets half of the panel width less HorizontalSpacing: a width of 202 gives 100
    ''' each, the combo aligned left and the digitize control right, leaving a 2 pixel gap. With
    ''' 203, CInt(100.5) rounds to 100 and the gap becomes 3.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' layout a label at the left as wide as it needs to be
        Dim size As Size = Me.PanelRect.Size
        size.Width -= HorizontalSpacing
        'Set the label and textbox width half
        size.Width = CInt(size.Width / 2)
        size.Height = ParameterEnumComboBox1.Height
        Dim rtgcombo As New Rectangle(Me.PanelRect.Location, size)
        Dim rtgSavBut As New Rectangle(Me.PanelRect.Location, size)
        ' adjust the horizontal alignment of the label's rectangle
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Left, rtgcombo, Me.PanelRect)
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, rtgSavBut, Me.PanelRect)

        ' position the controls
        ParameterEnumComboBox1.Bounds = rtgcombo
        SingleItemDigitizeControl1.Bounds = rtgSavBut

    End Sub

    ''' <summary>
    ''' Setting the menu also gives it to the combo and the inner text box, so a right-click on
    ''' either child opens the same menu.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            ParameterEnumComboBox1.ContextMenuStrip = value
            SingleItemDigitizeControl1.ValidatedTextBox1.ContextMenuStrip = value

        End Set
        Get
            Return MyBase.ContextMenuStrip
        End Get
    End Property

    Private Sub ParameterEnumComboBox1_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.GotFocus
    End Sub

    Private Sub ParameterEnumComboBox1_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.LostFocus

    End Sub

    ''' <summary>
    ''' A mouse press focuses the combo so ActiveParameter returns Parameter1 while the menu opens.
    ''' </summary>
    Private Sub ParameterEnumComboBox1_MouseDown1(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ParameterEnumComboBox1.MouseDown
        ParameterEnumComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' Ignored while m_initialize is set. Parameter1 is written only when the selected item's value
    ''' differs, in this order: BeforeUserModifyParameter, the new value, OnValueChanged,
    ''' AfterUserModifyParameter. Focus returns to the combo in every case.
    ''' </summary>
    Private Sub ParameterEnumComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.SelectedValueChanged
        If m_initialize Then Exit Sub
        If ParameterEnumComboBox1.SelectedItem IsNot Nothing AndAlso CType(Parameter1.Value, Integer) <> CType(ParameterEnumComboBox1.SelectedItem, ParameterEnumItem).Value Then
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            Parameter1.Value = CType(ParameterEnumComboBox1.SelectedItem, ParameterEnumItem).Value
            RaiseEvent OnValueChanged(Me, New ParameterEnumItemEventArgs(CType(ParameterEnumComboBox1.SelectedItem, ParameterEnumItem)))
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
        End If
        ParameterEnumComboBox1.Focus()
    End Sub
    ''' <summary>
    ''' Stored here and used only when a digitized object is converted into Parameter2's value.
    ''' </summary>
    Public Property ParametricDirectionCLCode() As Integer
        Get
            Return m_ParametricDirectionCLCode
        End Get
        Set(ByVal value As Integer)
            m_ParametricDirectionCLCode = value
        End Set
    End Property
    ''' <summary>
    ''' Passed to DigitizeUtils when a digitized object is converted into a value.
    ''' </summary>
    Public Property CalulationStyle() As DigitizeUtils.CalculationType
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal value As DigitizeUtils.CalculationType)
            m_CalculationStyle = value
        End Set
    End Property

    ''' <summary>
    ''' Opens properties in tech edit or shared geometry edit, as for the combo.
    ''' </summary>
    Private Sub m_VTextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_VTextBox.DoubleClick
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEdit, EspritConstants.espTechEditType.espSharedGeometryEdit
                MenuEditProperties()
            Case Else
        End Select
    End Sub

    ''' <summary>
    ''' Converts the newly selected document object into Parameter2's value using the calculation
    ''' style, digitize info and parametric direction CL code, then shows it in the box. The
    ''' expression is cleared after AfterUserModifyParameter so the parameter keeps a literal value.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_AfterSelectedObjectChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.AfterSelectedObjectChanged

        TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
        Parameter2.Value = DigitizeUtils.GetDigitizeParameterValue _
        (SingleItemDigitizeControl1.SelectedObject, CType(TechHandler.espDocument, Esprit.Document), TechHandler.EditTechnology, Me.CalulationStyle, SingleItemDigitizeControl1.DigitizeInfo, Me.ParametricDirectionCLCode)
        SingleItemDigitizeControl1.ValidatedTextBox1.Text = Parameter2.Value
        TechHandler.AfterUserModifyParameter(Parameter2.ClCode)
        Parameter2.Expression = ""
    End Sub

    ''' <summary>
    ''' This wired double-click handler opens properties only in shared geometry edit.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.DoubleClick
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
            MenuEditProperties()
        End If
    End Sub

    Private Sub SingleItemDigitizeControl1_GotFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.GotFocus

    End Sub

    Private Sub SingleItemDigitizeControl1_LostFocus1(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.LostFocus

    End Sub

    ''' <summary>
    ''' In shared geometry edit the text goes to OnExpression only when it differs from the stored
    ''' expression. In other modes an "=" entry is evaluated first and the box is refilled with the
    ''' result; processing then continues, and the box text is written to Parameter2 inside
    ''' Before/After modify calls even when the value is unchanged.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_OnValidateValue1(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.OnValidateValue
        If Parameter2 Is Nothing Then Exit Sub
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espSharedGeometryEdit Then
            If Parameter2.Expression <> SingleItemDigitizeControl1.ValidatedTextBox1.Text Then
                TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, SingleItemDigitizeControl1.ValidatedTextBox1.Text)
            End If
        Else
            'Handle all kind of values and expressions
            If SingleItemDigitizeControl1.ValidatedTextBox1.Text.Length >= 1 Then
                If Mid(SingleItemDigitizeControl1.ValidatedTextBox1.Text, 1, 1) = "=" Then
                    'Handle expressions
                    Dim NewExp As String = Mid(SingleItemDigitizeControl1.ValidatedTextBox1.Text, 2)
                    TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, NewExp)
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = Parameter2.Value
                End If
            End If
            TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
            Parameter2.Value = SingleItemDigitizeControl1.ValidatedTextBox1.Text
            TechHandler.AfterUserModifyParameter(Parameter2.ClCode)

        End If
    End Sub
    ''' <summary>
    ''' Reacts only to Parameter1's CL code. A current value outside the allowed list is replaced by
    ''' the first allowed value, e.g. allowed {1, 3} with value 2 becomes 1; the combo is then
    ''' repopulated with only the allowed values.
    ''' </summary>
    Private Sub m_UtechnoProvider_OnSetEnumeration(ByVal Sender As Object, ByVal e As Utechno.SetEnumerationEventArgs) Handles m_UtechnoProvider.OnSetEnumeration
        If e.CLCode.Equals(Parameter1.ClCode) Then
            'Set the alowed values
            If IsAllowedValue(e.AllowedValues, CType(Parameter1.Value, Integer)) = False Then
                Parameter1.Value = e.AllowedValues(0)
            End If
            'Repopulate the combo so that the allowed values can be restricted
            ParameterEnumComboBox1.InitializeControl(DirectCast(TechHandler.espDocument, Esprit.Document), Parameter1, TechHandler.EditTechnology, e.AllowedValues, Me.m_ImageColumns)

        End If
    End Sub
    ''' <summary>
    ''' Nothing means no restriction and always returns True; otherwise an exact match against the
    ''' list is required.
    ''' </summary>
    Private Function IsAllowedValue(ByVal AllowedValues() As Integer, ByVal Val As Integer) As Boolean
        If AllowedValues Is Nothing Then Return True
        Dim i As Integer
        For Each i In AllowedValues
            If i.Equals(Val) Then Return True
        Next
        Return False
    End Function

    ''' <summary>
    ''' A mouse press focuses the inner text box so ActiveParameter returns Parameter2.
    ''' </summary>
    Private Sub m_VTextBox_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_VTextBox.MouseDown
        m_VTextBox.Focus()
    End Sub

End Class
End Namespace
