' Shows two technology parameters, Parameter1 and Parameter2, in two text boxes followed by a
' percent-sign label, and writes the user's edits back through TechHandler. SetParameters copies
' each parameter into its box, and the OnValidateValue handlers send box text back to the
' parameter. In Step edit mode the boxes carry expression text and validation is off. In the other
' modes they carry values, and text starting with "=" is passed on as an expression. Menu commands
' act on whichever box has focus, and OnLayout splits the panel width between the two boxes with
' the sign on the right.
Imports System.Xml.Serialization

Namespace TechControls
<System.ComponentModel.ToolboxItem(True)> _
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
Friend Class TechParameterPercent
    Inherits BaseTechParameterControl


    Enum Style
        Text
        Numeric
    End Enum

#Region "private members  "

    Private m_TrailingDigits As String
    ''' <summary>
    ''' Gap in pixels left between the two boxes. OnLayout subtracts it once from the panel width
    ''' before halving.
    ''' </summary>
    Const HorizontalSpacing As Integer = 3

#End Region

#Region " Windows Form Designer generated code "

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    ''' <summary>
    ''' Adds the boxes in this order, so tabbing goes from the first box to the second.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.CustomTextBox1)
        TabControls.Add(Me.CustomTextBox2)
    End Sub

    Public Overrides Function GetPrintText() As String
        ' Only the first box's text appears in the printed line, with a literal "%" appended.
        Return Caption & " = " & Me.CustomTextBox1.Text & "%"
    End Function
    ''' <summary>
    ''' Returns the parameter behind the focused box. When neither box has focus it falls back to
    ''' Parameter1, so MenuOpening's lock check then uses Parameter1.
    ''' </summary>
    Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            If CustomTextBox1.Focused Then
                Return Parameter1
            ElseIf CustomTextBox2.Focused Then
                Return Parameter2
            Else
                Return Parameter1
            End If
        End Get
    End Property

#Region "Format Properties"

    ''' <summary>
    ''' Reads back from the first box only. The setter applies the value to the first box and always
    ''' forces the second box to zero trailing digits; for example, setting 2 gives two decimals in
    ''' box one and none in box two.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> _
    Public Property TrailingDigits() As Integer
        Get
            Return CustomTextBox1.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            CustomTextBox1.TrailingDigits = Value
            CustomTextBox2.TrailingDigits = CShort(0)
        End Set
    End Property
#End Region


    ''' <summary>
    ''' Each box is rewritten only when its content differs from the parameter. In Step mode the
    ''' expression strings are compared; otherwise the numeric values are compared. Colours come
    ''' from the parameter's Win32 colour integers. The base call runs last, after both boxes are
    ''' filled.
    ''' </summary>
    Public Overrides Sub SetParameters()

        'Begin with par1
        If Not Parameter1 Is Nothing Then
            If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTET_Step Then
                If CustomTextBox1.Text <> Parameter1.Expression Then
                    CustomTextBox1.Text = Parameter1.Expression
                End If
            Else
                Select Case Parameter1.TechnologyCodeType
                    Case EspritConstants.espTechnologyCodeType.espTECTString
                        CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Text
                    Case Else
                        CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
                End Select
                ' Comparing numbers rather than text leaves a box showing "5.0" untouched when the
                ' value is 5, so the user's formatting is kept.
                If CustomTextBox1.NumericValue <> CDbl(Parameter1.Value) Then
                    CustomTextBox1.Text = CStr(Parameter1.Value)
                End If
            End If
            CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If


        ' For Parameter2 the null check sits inside each mode branch. Its colours are set only
        ' outside Step mode.
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTET_Step Then
            If Not Parameter2 Is Nothing AndAlso CustomTextBox2.Text <> Parameter2.Expression Then
                CustomTextBox2.Text = Parameter2.Expression
            End If
        Else
            If Not Parameter2 Is Nothing Then
                Select Case Parameter2.TechnologyCodeType
                    Case EspritConstants.espTechnologyCodeType.espTECTString
                        CustomTextBox2.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Text
                    Case Else
                        CustomTextBox2.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
                End Select
                If CustomTextBox2.NumericValue <> CDbl(Parameter2.Value) Then
                    CustomTextBox2.Text = CStr(Parameter2.Value)
                End If
                CustomTextBox2.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Background)
                CustomTextBox2.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Foreground)
            End If
        End If
        MyBase.SetParameters()


    End Sub

    ''' <summary>
    ''' Opens the property editor only in CreateModify or Step mode. A double-click in any other
    ''' mode does nothing.
    ''' </summary>
    Private Sub CustomTextBox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.DoubleClick
        Select Case Me.TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTET_CreateModify, EspritConstants.espTechEditType.espTET_Step
                Me.MenuEditProperties()
        End Select

    End Sub
    ''' <summary>
    ''' Clears the document's active selection set when the box gains focus. It returns early when
    ''' no document is attached.
    ''' </summary>
    Private Sub CustomTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.GotFocus
        If TechHandler.espDocument Is Nothing Then Exit Sub

        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox2.KeyDown
    End Sub

    ''' <summary>
    ''' Focuses the clicked box, because ActiveParameter and every menu handler decide which box to
    ''' act on through Focused.
    ''' </summary>
    Private Sub CustomTextBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox2.MouseDown
        CustomTextBox2.Focus()
    End Sub

    Private Sub CustomTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.DoubleClick
        Select Case Me.TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTET_CreateModify, EspritConstants.espTechEditType.espTET_Step
                MenuEditProperties()
        End Select
    End Sub

    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.GotFocus
        If TechHandler.espDocument Is Nothing Then Exit Sub

        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub


    Private Sub CustomTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox1.KeyDown

    End Sub
    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox1.MouseDown
        CustomTextBox1.Focus()
    End Sub


    ''' <summary>
    ''' In Step mode the raw box text goes to OnExpression as the new expression, but only if it
    ''' changed. In other modes a leading "=" marks an expression: "=A+2" passes "A+2". The box is
    ''' then reset to Parameter1.Value as it stands after OnExpression returns.
    ''' </summary>
    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.OnValidateValue
        If Parameter1 Is Nothing Then Return
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTET_Step Then
            If Parameter1.Expression <> CustomTextBox1.Text Then
                Me.TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, CustomTextBox1.Text)
            End If
        Else
            'Auf Expression überprüfen:
            If CustomTextBox1.Text.Length >= 1 AndAlso Mid(CustomTextBox1.Text, 1, 1) = "=" Then
                'We have an expression
                Dim str As String
                str = Mid(CustomTextBox1.Text, 2)
                Me.TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, str)
                CustomTextBox1.Text = CStr(Parameter1.Value)
            Else

                ' The change is bracketed by the Before and After notifications for the
                ' parameter's code. The box's text, not its parsed number, is what gets assigned.
                If CDbl(Parameter1.Value) <> CustomTextBox1.NumericValue Then
                    TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                    Parameter1.Value = CustomTextBox1.Text
                    TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Mirrors the first box's handler for Parameter2 and the second box, with the same Step,
    ''' expression and value branches.
    ''' </summary>
    Private Sub CustomTextBox2_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.OnValidateValue
        If Parameter2 Is Nothing Then Return
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTET_Step Then
            If Parameter2.Expression <> CustomTextBox2.Text Then
                Me.TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, CustomTextBox2.Text)
            End If
        Else
            'Auf Expression überprüfen:
            If CustomTextBox2.Text.Length >= 1 AndAlso Mid(CustomTextBox2.Text, 1, 1) = "=" Then
                'We have an expression
                Dim str As String
                str = Mid(CustomTextBox2.Text, 2)
                Me.TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, str)
                CustomTextBox2.Text = CStr(Parameter2.Value)
            Else

                If CDbl(Parameter2.Value) <> CustomTextBox2.NumericValue Then
                    TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
                    Parameter2.Value = CustomTextBox2.Text
                    TechHandler.AfterUserModifyParameter(Parameter2.ClCode)
                End If
            End If
        End If
    End Sub
#Region "Context Menu Events"
    Public Overrides Sub MenuCopy()
        ' The focused box's selection is copied. Clipboard.SetText rejects an empty string.
        Dim strText As String = FocusedSelectedText(CustomTextBox1, CustomTextBox2)
        If strText = "" Then Exit Sub
        ' The clipboard is cleared before the new text is set.
        Clipboard.Clear()
        Clipboard.SetText(strText)
    End Sub
    ''' <summary>
    ''' Replacing the selection with an empty string removes it. Only the focused box is touched, so
    ''' nothing happens if neither box has focus.
    ''' </summary>
    Public Overrides Sub MenuDelete()
        If CustomTextBox1.Focused Then
            CustomTextBox1.SelectedText = ""
        End If

        If CustomTextBox2.Focused Then
            CustomTextBox2.SelectedText = ""
        End If

    End Sub
    Public Overrides Sub MenuSelectAll()
        If CustomTextBox1.Focused Then
            CustomTextBox1.SelectAll()
        End If

        If CustomTextBox2.Focused Then
            CustomTextBox2.SelectAll()
        End If

    End Sub
    Public Overrides Sub MenuCut()
        If CustomTextBox1.Focused Then
            CustomTextBox1.Cut()
        End If

        If CustomTextBox2.Focused Then
            CustomTextBox2.Cut()
        End If

    End Sub
    Public Overrides Sub MenuPaste()
        If CustomTextBox1.Focused Then
            CustomTextBox1.Paste()
        End If

        If CustomTextBox2.Focused Then
            CustomTextBox2.Paste()
        End If

    End Sub
#End Region
    ''' <summary>
    ''' A parameter counts as locked when bit value 4 of Flag is set, whatever Locked says. For
    ''' example, Flag 5 gives 5 And 4 = 4, which is locked, while Flag 3 gives 0 and falls back to
    ''' Locked. Locked boxes become read-only with the system Control colour. Unlocked boxes get the
    ''' parameter's own colours back.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()

        If Not Parameter1 Is Nothing Then
            Dim Locked As Boolean
            If Parameter1.Flag And 4 Then
                Locked = True
            Else
                Locked = Parameter1.Locked
            End If

            If Locked Then
                CustomTextBox1.ReadOnly = True
                CustomTextBox1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                CustomTextBox1.ReadOnly = False
                CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
            End If
        End If

        If Not Parameter2 Is Nothing Then
            Dim Locked2 As Boolean
            If Parameter2.Flag And 4 Then
                Locked2 = True
            Else
                Locked2 = Parameter2.Locked
            End If
            If Locked2 Then
                CustomTextBox2.ReadOnly = True
                CustomTextBox2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                CustomTextBox2.ReadOnly = False
                CustomTextBox2.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Background)
                CustomTextBox2.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Foreground)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The base menu setup runs first. The edit items are recomputed only when the active parameter
    ''' is unlocked; otherwise they stay as the base left them.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)
        Dim Locked As Boolean = False
        If Not ActiveParameter Is Nothing Then
            Locked = ActiveParameter.Locked
        End If

        If Not Locked Then
            ' Copy, cut and delete follow the selection in the focused box.
            Dim strSelected As String = FocusedSelectedText(CustomTextBox1, CustomTextBox2)
            ' Copy, cut and delete are enabled only when the focused box has a non-empty
            ' selection. Paste is enabled only when the clipboard holds text.
            tp.ToolStripMenuItemCopy.Enabled = If(strSelected = "", False, True)
            tp.ToolStripMenuItemCut.Enabled = If(strSelected = "", False, True)
            ' Select All checks the first box's CanSelect, whichever box has focus.
            tp.ToolStripMenuItemSelectAll.Enabled = CustomTextBox1.CanSelect
            tp.ToolStripMenuItemPaste.Enabled = If(Clipboard.GetText = "", False, True)
            tp.ToolStripMenuItemDelete.Enabled = If(strSelected = "", False, True)
        End If

        ' Step mode disables setting the expression to its value and both save items. CreateModify
        ' disables only the two save items.
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTET_Step Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTET_CreateModify Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        ' Runs after every Enabled flag is settled.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub


    ''' <summary>
    ''' Passes the menu on to both boxes, so right-clicking either box shows the same menu as the
    ''' control itself.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            CustomTextBox1.ContextMenuStrip = value
            CustomTextBox2.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)
        ' Validation is switched off in Step mode, where the boxes hold expression text instead of
        ' values.
        If TH.TechEditType = EspritConstants.espTechEditType.espTET_Step Then
            CustomTextBox1.IgnoreValidation = True
            CustomTextBox2.IgnoreValidation = True
        Else
            CustomTextBox1.IgnoreValidation = False
            CustomTextBox2.IgnoreValidation = False
        End If
        ' The CType throws if gui is not a percent GUI item. The trailing digits are applied
        ' before the base initialisation runs.
        Dim CurrentPercent As BRIVORIO.TechPageGUI.TechParameterPercent = CType(gui, BRIVORIO.TechPageGUI.TechParameterPercent)
        Me.TrailingDigits = CurrentPercent.TrailingDigits
        MyBase.InitializeControl(TH, gui)
    End Sub
    ''' <summary>
    ''' Each box gets half of the panel width left after the spacing and the sign. For example, a
    ''' 103-pixel panel with a 10-pixel sign gives (103 - 3 - 10) / 2 = 45. r is the 93 pixels left
    ''' of the sign, so box one spans 0 to 45 and box two spans 48 to 93, leaving a 3-pixel gap.
    ''' CInt's rounding can shift that gap by a pixel.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        Dim TExpr1Rect, Expr2Rect, SignRect As Rectangle

        Dim s1 As Drawing.Size
        s1 = PanelRect.Size

        s1.Width -= HorizontalSpacing
        s1.Width -= LabelPercentSign.Width
        s1.Width = CInt(s1.Width / 2)

        TExpr1Rect = New Rectangle(PanelRect.Location, s1)
        Expr2Rect = New Rectangle(PanelRect.Location, s1)
        SignRect = New Rectangle(PanelRect.Location, LabelPercentSign.Size)
        Dim r As Rectangle = PanelRect
        r.Width -= LabelPercentSign.Width

        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Left, TExpr1Rect, r)
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, Expr2Rect, r)
        ' The sign is right-aligned against the full panel, so it sits just past r's right edge.
        ' All three rectangles are then centred vertically.
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, SignRect, PanelRect)

        Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, TExpr1Rect, PanelRect)
        Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, Expr2Rect, PanelRect)
        Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, SignRect, PanelRect)

        CustomTextBox1.Bounds = TExpr1Rect
        CustomTextBox2.Bounds = Expr2Rect
        LabelPercentSign.Bounds = SignRect
    End Sub


End Class
End Namespace
