' Binds one technology parameter (Parameter1) to a validated text box and keeps the two in step.
' InitializeControl picks text or numeric style and trailing digits from the exact GUI item type,
' and turns validation off in step mode. SetParameters then pushes the parameter's expression or
' value and its colours into the box. OnValidateValue writes edits back, either as an expression
' through the handler or as a plain value bracketed by the handler's before/after modify calls.
' Context menu commands and their enabled states act on the box's selection and the clipboard, and
' TechHandler.TechEditType decides the mode throughout.
Imports ESPRIT
Imports ValvaFen
Imports EspritConstants

Namespace TechControls
  <System.ComponentModel.ToolboxItemAttribute(True), System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
  Partial Friend Class TechParameterText
    Inherits BaseTechParameterControl

#Region "Member Variables"
    ''' <summary>
    ''' Starts True and becomes False once InitializeComponent has run in the constructor.
    ''' </summary>
    Private m_Initialize As Boolean = True 'Means: the routine is executed first time
#End Region


#Region "Constructor"

    Public Sub New()
      InitializeComponent()

      'Add any initialization after the InitializeComponent() call.
      m_Initialize = False
    End Sub

#End Region

#Region "Public Overridables's"

    ''' <summary>
    ''' Only the inner box is added, so tab navigation lands on the editable control rather than on
    ''' this container.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
      'Whenever you put an editing control use left the TAB stop
      TabControls.Add(CustomTextBox1)
    End Sub

    ''' <summary>
    ''' For example, caption "Feed" with box text "0.2" prints "Feed = 0.2".
    ''' </summary>
    Public Overrides Function GetPrintText() As String
      Return Caption & " = " & CustomTextBox1.Text
    End Function

#End Region


    ''' <summary>
    ''' InitializeControl sets this to 0 for integer items and copies the GUI item's value for real
    ''' items.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> Property TrailingDigits() As Integer
      Get
        Return CustomTextBox1.TrailingDigits
      End Get
      Set(ByVal Value As Integer)
        CustomTextBox1.TrailingDigits = Value
      End Set
    End Property

    ''' <summary>
    ''' Values mirror ValidatedTextBox.Style so the property below passes them straight through.
    ''' </summary>
    Enum Style
      Text = BRIVORIO.Controls.ValidatedTextBox.Style.Text
      Numeric = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
    End Enum

    ''' <summary>
    ''' Setting the style re-runs SetParameters, which outside step mode may reset the style again
    ''' from the parameter's code type.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> Property TextStyle() As Style
      Get
        Return CustomTextBox1.TextStyle
      End Get
      Set(ByVal Value As Style)
        CustomTextBox1.TextStyle = Value
        SetParameters()
      End Set
    End Property

    ''' <summary>
    ''' In step mode the box shows the expression. Otherwise string parameters get Text style and
    ''' show Value as a string, and every other code type gets Numeric style. Text is written only
    ''' when it differs from what is already shown.
    ''' </summary>
    Public Overrides Sub SetParameters()
      If Parameter1 IsNot Nothing Then

        If Me.TechHandler.TechEditType = espTechEditType.espTechEditTypeStep Then
          If CustomTextBox1.Text <> Parameter1.Expression Then CustomTextBox1.Text = Parameter1.Expression
        Else
          Select Case Parameter1.TechnologyCodeType
            Case espTechnologyCodeType.espCLTString
              CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Text
              If CustomTextBox1.Text <> CStr(Parameter1.Value) Then CustomTextBox1.Text = CStr(Parameter1.Value)
            Case Else
              CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
              ' The comparison is done as Double, but the text is written from Value converted
              ' through Decimal.
              If CustomTextBox1.NumericValue <> CDbl(Parameter1.Value) Then CustomTextBox1.Text = CStr(CType(Parameter1.Value, Decimal))
          End Select
        End If

        ' Background and Foreground hold Win32 colour values and are translated into .NET colours.
        CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
        CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
      End If

      ' The base is called even when no parameter is bound.
      MyBase.SetParameters()
    End Sub

    ''' <summary>
    ''' Double-click opens property editing only in step or expression mode; other modes ignore it.
    ''' </summary>
    Private Sub CustomTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.DoubleClick
      Select Case Me.TechHandler.TechEditType
        Case espTechEditType.espTechEditTypeStep, espTechEditType.espTechEditTypeExpression
          MenuEditProperties()
      End Select
    End Sub

    ''' <summary>
    ''' Focusing the box clears the document's active selection set, and is skipped when no document
    ''' is attached.
    ''' </summary>
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.GotFocus
      If Me.TechHandler.espDocument Is Nothing Then Exit Sub

      CType(Me.TechHandler.espDocument, Document).ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox1.KeyDown

    End Sub

    ''' <summary>
    ''' Clicking gives the box focus, which runs the GotFocus handler above.
    ''' </summary>
    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox1.MouseDown
      CustomTextBox1.Focus()
    End Sub

    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.OnValidateValue
      If Parameter1 Is Nothing Then Exit Sub
      Dim bTextIsDifferent As Boolean

      If Me.TechHandler.TechEditType = espTechEditType.espTechEditTypeStep Then
        ' In Step mode the user wants to change the parameter to a expression
        If Parameter1.Expression <> CustomTextBox1.Text Then
          ' Since we do not change the value for this, just the expression we have to call the OnExpression method
          Try
            ' If the assignment throws, the error is swallowed and OnExpression still receives
            ' whatever Value now holds.
            Parameter1.Value = CustomTextBox1.Text
          Catch ex As Exception

          End Try

          ' The handler gets the old value, the old expression and the new text as the expression.
          Me.TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, CustomTextBox1.Text)
        End If
      Else
        ' Standard expression handling like in the Text-Calcutor
        If CustomTextBox1.Text.Length >= 1 AndAlso Mid(CustomTextBox1.Text, 1, 1) = "=" Then
          Dim Exp As String
          Exp = Mid(CustomTextBox1.Text, 2)
          Me.TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, Exp)
          CustomTextBox1.Text = CStr(Parameter1.Value)
          Exit Sub
        Else

          ' Numeric style compares the box's NumericValue with Value as Double rather than
          ' comparing text, while Text style compares strings directly.
          Select Case TextStyle

            Case Style.Numeric
              If CustomTextBox1.NumericValue <> CDbl(Parameter1.Value) Then
                bTextIsDifferent = True
              End If

            Case Style.Text
              If CStr(Parameter1.Value) <> CustomTextBox1.Text Then
                bTextIsDifferent = True
              End If

          End Select

          ' The before and after handler calls bracket the write, and run only when the value
          ' actually differs.
          If bTextIsDifferent = True Then
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            Parameter1.Value = CustomTextBox1.Text
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
          End If
        End If
      End If
    End Sub

    ''' <summary>
    ''' The menu is also set on the inner box, so right-clicking the box shows the same menu as the
    ''' container.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
      Get
        Return MyBase.ContextMenuStrip
      End Get
      Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
        MyBase.ContextMenuStrip = value
        CustomTextBox1.ContextMenuStrip = value
      End Set
    End Property

    ''' <summary>
    ''' MenuOpening enables Copy only when text is selected, and SetText needs that because it
    ''' rejects an empty string.
    ''' </summary>
    Public Overrides Sub MenuCopy()
      System.Windows.Forms.Clipboard.Clear()
      System.Windows.Forms.Clipboard.SetText(CustomTextBox1.SelectedText)
    End Sub

    Public Overrides Sub MenuDelete()
      CustomTextBox1.SelectedText = ""
    End Sub

    Public Overrides Sub MenuSelectAll()
      CustomTextBox1.SelectAll()
    End Sub

    Public Overrides Sub MenuCut()
      CustomTextBox1.Cut()
    End Sub

    Public Overrides Sub MenuPaste()
      CustomTextBox1.Paste()
    End Sub

    ''' <summary>
    ''' Bit 4 of Flag locks the box whatever Locked says. A locked box becomes read-only with the
    ''' system control colour, and unlocking restores the parameter's own colours.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()
      If Parameter1 IsNot Nothing Then
        Dim bIsLocked As Boolean
        If (Parameter1.Flag And 4) <> 0 Then
          bIsLocked = True
        Else
          bIsLocked = Parameter1.Locked
        End If

        If bIsLocked Then
          CustomTextBox1.ReadOnly = True
          CustomTextBox1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Else
          CustomTextBox1.ReadOnly = False
          CustomTextBox1.BackColor = ColorTranslator.FromWin32(Parameter1.Background)
          CustomTextBox1.ForeColor = ColorTranslator.FromWin32(Parameter1.Foreground)
        End If
      End If

      MyBase.SetControlLockedStatus()
    End Sub

    ''' <summary>
    ''' The base sets the menu states first. Edit items are adjusted only when the active parameter
    ''' is unlocked, and are left as the base set them when it is locked.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)

      MyBase.MenuOpening(tp)

      Dim bIsLocked As Boolean
      bIsLocked = False
      If ActiveParameter IsNot Nothing Then
        bIsLocked = ActiveParameter.Locked
      End If

      If bIsLocked = False Then

        ' Copy, Cut and Delete need a selection, and Paste needs text on the clipboard.
        tp.ToolStripMenuItemCopy.Enabled = CustomTextBox1.SelectedText <> ""
        tp.ToolStripMenuItemCut.Enabled = CustomTextBox1.SelectedText <> ""
        tp.ToolStripMenuItemSelectAll.Enabled = CustomTextBox1.CanSelect
        tp.ToolStripMenuItemPaste.Enabled = Clipboard.GetText <> ""
        tp.ToolStripMenuItemDelete.Enabled = CustomTextBox1.SelectedText <> ""
      End If

      ' Step mode disables set-expression-to-value and both save items, while expression mode
      ' disables only the two save items.
      If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditTypeStep Then
        tp.ToolStripMenuItemSetExpToValue.Enabled = False
        tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
        tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
      End If

      If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditTypeExpression Then
        tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
        tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
      End If

      Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)

    End Sub

    Private Sub CustomTextBox1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.TextChanged

    End Sub

#Region "Overrides"
    ''' <summary>
    ''' The row height reported to the page is the text box's height.
    ''' </summary>
    Public Overrides ReadOnly Property ControlHeight() As Integer
      Get
        Return CustomTextBox1.Height
      End Get
    End Property


    ''' <summary>
    ''' The box takes the panel's width and its own height, aligned left and centred vertically in
    ''' PanelRect. For example, a 20-high box in a 30-high panel starting at y 0 lands at y 5.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)

      MyBase.OnLayout(e)

      Dim TechText As System.Drawing.Rectangle
      Dim newsize As System.Drawing.Size
      newsize = PanelRect.Size
      newsize.Height = CustomTextBox1.Height
      TechText = New System.Drawing.Rectangle(PanelRect.Location, newsize)

      Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Left, TechText, PanelRect)
      Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, TechText, PanelRect)

      CustomTextBox1.Bounds = TechText
    End Sub


    ''' <summary>
    ''' Step mode ignores validation because the box holds an expression there rather than a checked
    ''' value. The base is initialised last, after the style is chosen.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
      If TH.TechEditType = EspritConstants.espTechEditType.espTechEditTypeStep Then
        Me.CustomTextBox1.IgnoreValidation = True
      Else
        Me.CustomTextBox1.IgnoreValidation = False
      End If

      ' Exact type equality is used, so subclasses of these GUI types do not match, and other GUI
      ' types leave the style unchanged.
      If gui.GetType.Equals(GetType(TechPageGUI.TechParameterText)) = True Then
        TextStyle = Style.Text
      ElseIf gui.GetType.Equals(GetType(TechPageGUI.TechParameterInteger)) = True Then
        TextStyle = Style.Numeric
        TrailingDigits = 0
      ElseIf gui.GetType.Equals(GetType(TechPageGUI.TechParameterReal)) = True Then
        Dim tgui As TechPageGUI.TechParameterReal = CType(gui, TechPageGUI.TechParameterReal)
        TextStyle = Style.Numeric
        TrailingDigits = tgui.TrailingDigits
      End If

      MyBase.InitializeControl(TH, gui)
    End Sub
#End Region


  End Class
End Namespace
