' Edits three real-valued parameters side by side in one row, each bound to its own numeric text
' box. SetParameters copies each parameter into its box: the expression text in express edit mode,
' the value otherwise, plus colors. The OnValidateValue handlers send user edits back either
' through TechHandler.OnExpression or as a value write wrapped in BeforeUserModifyParameter and
' AfterUserModifyParameter. ActiveParameter and the edit-menu commands act on whichever box has
' focus. InitializeControl sets the validation mode, numeric style and trailing digits before the
' base initialization runs, and OnLayout splits the panel into three equal boxes.
Imports BRIVORIO.TechPageGUI

Namespace TechControls
<System.ComponentModel.ToolboxItem(True), System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
Friend Class TechParameterReal3

    Inherits BaseTechParameterControl

    Private m_TrailingDigits As String
    ''' <summary>
    ''' Gap between neighbouring boxes. OnLayout subtracts it twice, once for each of the two gaps
    ''' between three boxes.
    ''' </summary>
    Const HorizontalSpacing As Integer = 2

    Public Sub New()
        MyBase.New()
        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Adds the boxes left to right, so tabbing moves through them in that order. The list is the
    ''' caller's own, so it grows by three entries.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(CustomTextBox1)
        TabControls.Add(CustomTextBox2)
        TabControls.Add(CustomTextBox3)
    End Sub
    ''' <summary>
    ''' Uses the raw box texts, so express mode prints expressions. For example, caption "Offset"
    ''' with texts 1, 2 and 3 gives "Offset = 1  2  3", with two spaces between the values.
    ''' </summary>
    Public Overrides Function GetPrintText() As String
        Return Caption + " = " + CustomTextBox1.Text + "  " + CustomTextBox2.Text + "  " + CustomTextBox3.Text
    End Function

    ''' <summary>
    ''' Returns the parameter of the focused box. When no box has focus it falls back to Parameter1,
    ''' which can itself be Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            If CustomTextBox1.Focused Then
                Return Parameter1
            End If
            If CustomTextBox2.Focused Then
                Return Parameter2
            End If
            If CustomTextBox3.Focused Then
                Return Parameter3
            End If
            Return Parameter1
        End Get
    End Property

#Region "Properties"
    ''' <summary>
    ''' The getter reads only the first box. This is enough because the setter always writes the
    ''' same value to all three.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> _
    Public Property TrailingDigits() As Integer
        Get
            Return CustomTextBox1.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            CustomTextBox1.TrailingDigits = Value
            CustomTextBox2.TrailingDigits = Value
            CustomTextBox3.TrailingDigits = Value
        End Set
    End Property

#End Region
    Public Enum Style
        Text
        Numeric
    End Enum

    ''' <summary>
    ''' Refreshes each box from its parameter and skips any parameter that is Nothing. Text is
    ''' assigned only when it differs, so a box whose content already matches is left as it is.
    ''' </summary>
    Public Overrides Sub SetParameters()

        If Parameter1 IsNot Nothing Then
            If (TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress) Then
                If CustomTextBox1.Text <> Parameter1.Expression Then
                    CustomTextBox1.Text = Parameter1.Expression
                End If
            Else
                ' The comparison is numeric, not textual. If the box holds "1.50" and the value is
                ' 1.5, they count as equal and the user's text is kept.
                If CustomTextBox1.NumericValue <> CType(Parameter1.Value, Double) Then
                    CustomTextBox1.Text = CType(Parameter1.Value, String)
                End If
            End If

            ' The parameter stores its colors as Win32 color integers, which FromWin32 turns into
            ' System.Drawing colors.
            CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter1.Background))
            CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter1.Foreground))
        End If

        If Parameter2 IsNot Nothing Then

            If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress Then
                If CustomTextBox2.Text <> Parameter2.Expression Then
                    CustomTextBox2.Text = Parameter2.Expression
                End If
            Else
                If CustomTextBox2.NumericValue <> CType(Parameter2.Value, Double) Then
                    CustomTextBox2.Text = CType(Parameter2.Value, String)
                End If
            End If

            CustomTextBox2.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter2.Background))
            CustomTextBox2.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter2.Foreground))
        End If

        If Parameter3 IsNot Nothing Then
            If (TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress) Then
                If CustomTextBox3.Text <> Parameter3.Expression Then
                    CustomTextBox3.Text = Parameter3.Expression
                End If
            Else
                If CustomTextBox3.NumericValue <> CType(Parameter3.Value, Double) Then
                    CustomTextBox3.Text = CType(Parameter3.Value, String)
                End If
            End If

            CustomTextBox3.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter3.Background))
            CustomTextBox3.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter3.Foreground))
        End If
        ' The base refresh runs only after all three boxes hold current content.
        MyBase.SetParameters()
    End Sub
    ''' <summary>
    ''' Double-click opens property editing only in the express and value edit modes. In any other
    ''' mode it does nothing.
    ''' </summary>
    Private Sub CustomTextBox3_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox3.DoubleClick
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditExpress, EspritConstants.espTechEditType.espTechEditValue
                MenuEditProperties()
        End Select

    End Sub
    ''' <summary>
    ''' Entering the box clears the document's active selection set. The check skips this when no
    ''' document is open.
    ''' </summary>
    Private Sub CustomTextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox3.GotFocus
        If TechHandler.espDocument Is Nothing Then Exit Sub
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox3_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox3.KeyDown
    End Sub
    ''' <summary>
    ''' Gives the box focus on a press of any mouse button. The Focused checks in ActiveParameter
    ''' and the Menu methods then pick this box after the click.
    ''' </summary>
    Private Sub CustomTextBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox3.MouseDown
        CustomTextBox3.Focus()
    End Sub

    Private Sub CustomTextBox2_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.DoubleClick
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditExpress, EspritConstants.espTechEditType.espTechEditValue
                MenuEditProperties()

        End Select
    End Sub

    Private Sub CustomTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.GotFocus
        If TechHandler.espDocument Is Nothing Then Exit Sub
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox2.KeyDown
    End Sub
    Private Sub CustomTextBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox2.MouseDown
        CustomTextBox2.Focus()
    End Sub

    Private Sub CustomTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.DoubleClick
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditExpress, EspritConstants.espTechEditType.espTechEditValue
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
    ''' In express mode, a text that differs from the stored expression goes to OnExpression
    ''' together with the old value and expression. In value mode, a leading "=" marks an
    ''' expression: "=a+1" passes "a+1". Any other text counts as a number.
    ''' </summary>
    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.OnValidateValue
        If Parameter1 Is Nothing Then Exit Sub
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress Then
            If Parameter1.Expression <> CustomTextBox1.Text Then
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, CustomTextBox1.Text)
                Exit Sub
            End If
        Else
            ' The Length test keeps Mid from running on an empty box. An empty box therefore takes
            ' the numeric path.
            If CustomTextBox1.Text.Length >= 1 AndAlso Mid(CustomTextBox1.Text, 1, 1) = "=" Then
                Dim value As String = Mid(CustomTextBox1.Text, 2)
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, value)
                ' Shows the parameter's value as it stands after OnExpression, so the typed
                ' expression does not stay in the box.
                CustomTextBox1.Text = CStr(Parameter1.Value)
                Exit Sub
            End If
            ' The write happens only on a numeric change, so typing "2.0" over 2 fires no
            ' notifications. The value is assigned as the box text, and the Before/After calls
            ' bracket the write.
            If CDbl(Parameter1.Value) <> CustomTextBox1.NumericValue Then
                TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                Parameter1.Value = CustomTextBox1.Text
                TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rules as the first box's validation. Here If/Else replaces the early Exit
    ''' Sub, so the outcome is the same.
    ''' </summary>
    Private Sub CustomTextBox3_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox3.OnValidateValue
        If Parameter3 Is Nothing Then Exit Sub
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress Then
            If Parameter3.Expression <> CustomTextBox3.Text Then
                TechHandler.OnExpression(Parameter3.ClCode, False, Parameter3.Value, Parameter3.Expression, CustomTextBox3.Text)

            End If
        Else
            If CustomTextBox3.Text.Length >= 1 AndAlso Mid(CustomTextBox3.Text, 1, 1) = "=" Then
                Dim value As String = Mid(CustomTextBox3.Text, 2)
                TechHandler.OnExpression(Parameter3.ClCode, False, Parameter3.Value, Parameter3.Expression, value)
                CustomTextBox3.Text = CStr(Parameter3.Value)
            Else
                If CDbl(Parameter3.Value) <> CustomTextBox3.NumericValue Then
                    TechHandler.BeforeUserModifyParameter(Parameter3.ClCode)
                    Parameter3.Value = CustomTextBox3.Text
                    TechHandler.AfterUserModifyParameter(Parameter3.ClCode)
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Follows the same rules as the first box's validation, written with If/Else instead of early
    ''' exits.
    ''' </summary>
    Private Sub CustomTextBox2_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.OnValidateValue
        If Parameter2 Is Nothing Then Exit Sub
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress Then
            If Parameter2.Expression <> CustomTextBox2.Text Then
                TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, CustomTextBox2.Text)

            End If
        Else
            If CustomTextBox2.Text.Length >= 1 AndAlso Mid(CustomTextBox2.Text, 1, 1) = "=" Then
                Dim value As String = Mid(CustomTextBox2.Text, 2)
                TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, value)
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

    ''' <summary>
    ''' Clears the clipboard before copying. With nothing selected the clipboard ends up empty
    ''' rather than keeping older contents.
    ''' </summary>
    Public Overrides Sub MenuCopy()
        Dim selected As String = FocusedSelectedText(CustomTextBox1, CustomTextBox2, CustomTextBox3)
        System.Windows.Forms.Clipboard.Clear()
        If selected <> "" Then System.Windows.Forms.Clipboard.SetText(selected)
    End Sub

    ''' <summary>
    ''' At most one control holds focus at a time, so at most one branch runs. With no box focused,
    ''' this and the following Menu methods do nothing.
    ''' </summary>
    Public Overrides Sub MenuDelete()
        If CustomTextBox1.Focused Then CustomTextBox1.SelectedText = ""
        If CustomTextBox2.Focused Then CustomTextBox2.SelectedText = ""
        If CustomTextBox3.Focused Then CustomTextBox3.SelectedText = ""
    End Sub

    Public Overrides Sub MenuSelectAll()
        If CustomTextBox1.Focused Then CustomTextBox1.SelectAll()
        If CustomTextBox2.Focused Then CustomTextBox2.SelectAll()
        If CustomTextBox3.Focused Then CustomTextBox3.SelectAll()
    End Sub

    Public Overrides Sub MenuCut()
        If CustomTextBox1.Focused Then CustomTextBox1.Cut()
        If CustomTextBox2.Focused Then CustomTextBox2.Cut()
        If CustomTextBox3.Focused Then CustomTextBox3.Cut()
    End Sub

    Public Overrides Sub MenuPaste()
        If CustomTextBox1.Focused Then CustomTextBox1.Paste()
        If CustomTextBox2.Focused Then CustomTextBox2.Paste()
        If CustomTextBox3.Focused Then CustomTextBox3.Paste()
    End Sub

    ''' <summary>
    ''' A parameter counts as locked when its lock flag bit is set, and otherwise follows its Locked
    ''' property. A locked box becomes read-only with the system Control background and keeps its
    ''' current foreground. An unlocked box gets back the parameter's own colors. The locked
    ''' variable is assigned again in each block, so nothing carries over between parameters.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()
        Dim locked As Boolean
        If Parameter1 IsNot Nothing Then
            ' This is a bitwise And. A nonzero result converts to True, so any other bits in Flag
            ' do not matter.
            If Parameter1.Flag And ValvaFen.espParFlag.espParLock Then
                locked = True
            Else
                locked = Parameter1.Locked
            End If

            If locked = True Then
                CustomTextBox1.ReadOnly = True
                CustomTextBox1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                CustomTextBox1.ReadOnly = False
                CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter1.Background))
                CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter1.Foreground))
            End If
        End If
        If Parameter2 IsNot Nothing Then
            If Parameter2.Flag And ValvaFen.espParFlag.espParLock Then
                locked = True
            Else
                locked = Parameter2.Locked
            End If

            If locked = True Then
                CustomTextBox2.ReadOnly = True
                CustomTextBox2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                CustomTextBox2.ReadOnly = False
                CustomTextBox2.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter2.Background))
                CustomTextBox2.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter2.Foreground))
            End If
        End If
        If Parameter3 IsNot Nothing Then
            If Parameter3.Flag And ValvaFen.espParFlag.espParLock Then
                locked = True
            Else
                locked = Parameter3.Locked
            End If

            If locked = True Then
                CustomTextBox3.ReadOnly = True
                CustomTextBox3.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                CustomTextBox3.ReadOnly = False
                CustomTextBox3.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter3.Background))
                CustomTextBox3.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter3.Foreground))
            End If
        End If
    End Sub

    ''' <summary>
    ''' Starts from the base setup. The edit items are updated only when the active parameter is
    ''' unlocked; otherwise they stay as the base left them. Copy, Cut and Delete need selected
    ''' text, and Paste needs text on the clipboard.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)
        'disable edit options if locked
        Dim bLocked As Boolean = False
        ' The check is needed because the fallback parameter, Parameter1, may be Nothing.
        If ActiveParameter IsNot Nothing Then
            bLocked = ActiveParameter.Locked
            If ActiveParameter.Flag And ValvaFen.espParFlag.espParLock Then bLocked = True
        End If
        If bLocked = False Then
            Dim strSelected As String = FocusedSelectedText(CustomTextBox1, CustomTextBox2, CustomTextBox3)
            tp.ToolStripMenuItemCopy.Enabled = Not (strSelected = "")
            tp.ToolStripMenuItemCut.Enabled = Not (strSelected = "")
            tp.ToolStripMenuItemSelectAll.Enabled = CustomTextBox1.CanSelect
            tp.ToolStripMenuItemPaste.Enabled = Not (System.Windows.Forms.Clipboard.GetText = "")
            tp.ToolStripMenuItemDelete.Enabled = Not (strSelected = "")
        End If
        ' Express mode turns off setting the expression to a value and both save items. Value
        ' mode, handled next, turns off only the two save items.
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpress Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditValue Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        ' Runs last, after every Enabled flag is set, over the whole item collection.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

#Region "Overloaded Properties"
    ''' <summary>
    ''' Setting the menu also passes it to all three boxes, so a right-click on any box shows the
    ''' same menu.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal Value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = Value
            CustomTextBox1.ContextMenuStrip = Value
            CustomTextBox2.ContextMenuStrip = Value
            CustomTextBox3.ContextMenuStrip = Value
        End Set
    End Property
    ''' <summary>
    ''' The row height follows the first box. OnLayout gives all three boxes that same height.
    ''' </summary>
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Return Me.CustomTextBox1.Height
        End Get
    End Property

#End Region

    ''' <summary>
    ''' Each box is one third of the panel width after the two gaps are removed. For example, width
    ''' 304 gives (304 - 4) / 3 = 100. The boxes are then aligned left, centered and right, at x =
    ''' 0, 102 and 204, which leaves 2-pixel gaps. All three are centered vertically. CInt rounds,
    ''' so other widths can make the gaps a pixel off.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        Dim ControlSize As System.Drawing.Size = Me.PanelRect.Size
        ControlSize.Width -= HorizontalSpacing * 2
        ControlSize.Width = CInt(ControlSize.Width / 3)
        ControlSize.Height = Me.CustomTextBox1.Height
        Dim TextBoxRect1 As System.Drawing.Rectangle = New System.Drawing.Rectangle(Me.PanelRect.Location, ControlSize)
        Dim TextBoxRect2 As System.Drawing.Rectangle = New System.Drawing.Rectangle(Me.PanelRect.Location, ControlSize)
        Dim TextBoxRect3 As System.Drawing.Rectangle = New System.Drawing.Rectangle(Me.PanelRect.Location, ControlSize)

        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Left, TextBoxRect1, Me.PanelRect)
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Center, TextBoxRect2, Me.PanelRect)
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, TextBoxRect3, Me.PanelRect)

        Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, _
            TextBoxRect1, Me.PanelRect)
        Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, _
            TextBoxRect2, Me.PanelRect)
        Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, _
            TextBoxRect3, Me.PanelRect)

        Me.CustomTextBox1.Bounds = TextBoxRect1
        Me.CustomTextBox2.Bounds = TextBoxRect2
        Me.CustomTextBox3.Bounds = TextBoxRect3
    End Sub

    ''' <summary>
    ''' In express mode the boxes hold expression text (see SetParameters), so validation is
    ''' skipped. In the other modes the boxes validate.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As GuiItem)
        If TH.TechEditType = EspritConstants.espTechEditType.espTechEditExpress Then
            CustomTextBox1.IgnoreValidation = True
            CustomTextBox2.IgnoreValidation = True
            CustomTextBox3.IgnoreValidation = True
        Else
            CustomTextBox1.IgnoreValidation = False
            CustomTextBox2.IgnoreValidation = False
            CustomTextBox3.IgnoreValidation = False
        End If

        CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        CustomTextBox2.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        CustomTextBox3.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        ' Casts gui to the TechPageGUI type of the same name. Any other GuiItem makes CType throw
        ' InvalidCastException. Its TrailingDigits reaches all three boxes through the property
        ' setter, and the base initialization runs last.
        Dim itg As BRIVORIO.TechPageGUI.TechParameterReal3 = CType(gui, BRIVORIO.TechPageGUI.TechParameterReal3)
        Me.TrailingDigits = itg.TrailingDigits
        MyBase.InitializeControl(TH, gui)
    End Sub


End Class
End Namespace
