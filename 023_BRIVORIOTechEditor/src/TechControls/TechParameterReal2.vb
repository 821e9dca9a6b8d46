' Hosts two numeric text boxes that edit a pair of real-valued parameters, Parameter1 and
' Parameter2, side by side in one row. SetParameters copies each parameter's value or expression
' and colors into its box, and SetControlLockedStatus makes a box read-only when its parameter is
' locked. The OnValidateValue handlers write edits back through TechHandler, either as an
' expression or as a value wrapped in the before/after modify calls. Context-menu actions and
' ActiveParameter follow whichever box has focus, which is why MouseDown focuses the clicked box.
' TechHandler.TechEditType decides at every step whether boxes hold expressions or numbers.
Imports BRIVORIO.Controls

Namespace TechControls
<System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
<System.ComponentModel.ToolboxItem(True)> _
Friend Class TechParameterReal2

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Private Member Variables"
    Private m_TrailingDigits As String

#End Region

#Region "Enum Definitions"
    Public Enum Style
        Text
        Numeric
    End Enum
#End Region

#Region "Overrides"
    ''' <summary>
    ''' Box 1 is added before box 2, so tabbing moves through the row left to right.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.CustomTextBox1)
        TabControls.Add(Me.CustomTextBox2)
    End Sub
    ''' <summary>
    ''' For example, caption "Depth" with boxes "1.5" and "2" gives "Depth = 1.5  2", with two
    ''' spaces between the values.
    ''' </summary>
    Public Overrides Function GetPrintText() As String
        Return Me.Caption & " = " & Me.CustomTextBox1.Text & "  " & Me.CustomTextBox2.Text
    End Function
    Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            ' When neither box has focus, such as while the context menu is open, the result falls
            ' back to Parameter1.
            If Me.CustomTextBox1.Focused Then Return Me.Parameter1
            If Me.CustomTextBox2.Focused Then Return Me.Parameter2
            Return Me.Parameter1
        End Get
    End Property
#End Region
#Region "Properties"

    <System.ComponentModel.Category("CustomProperties")> _
    Public Property TrailingDigits() As Integer
        Get
            ' The getter reads only box 1, which the setter keeps equal to box 2.
            Return Me.CustomTextBox1.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            Me.CustomTextBox1.TrailingDigits = Value
            Me.CustomTextBox2.TrailingDigits = Value
        End Set
    End Property

    Public Overrides Sub SetParameters()
        If (Not Parameter1 Is Nothing) Then
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espExpressions Then
                ' Text is assigned only when it differs, so a refresh leaves unchanged text and
                ' its caret alone.
                If Not Me.CustomTextBox1.Text = Me.Parameter1.Expression Then Me.CustomTextBox1.Text = Me.Parameter1.Expression
            Else
                ' Comparing numerically keeps formatted text such as "1.50" when the stored value
                ' is 1.5, instead of rewriting it.
                If Not Me.CustomTextBox1.NumericValue = CDbl(Me.Parameter1.Value) Then Me.CustomTextBox1.Text = Me.Parameter1.Value
            End If
            ' Background and Foreground hold Win32 color values, which ColorTranslator.FromWin32
            ' turns into Color values.
            Me.CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter1.Background))
            Me.CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter1.Foreground))
        End If
        If (Not Parameter2 Is Nothing) Then
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espExpressions Then
                If Not Me.CustomTextBox2.Text = Me.Parameter2.Expression Then Me.CustomTextBox2.Text = Me.Parameter2.Expression
            Else
                If Not Me.CustomTextBox2.NumericValue = CDbl(Me.Parameter2.Value) Then Me.CustomTextBox2.Text = Me.Parameter2.Value
            End If
            Me.CustomTextBox2.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter2.Background))
            Me.CustomTextBox2.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter2.Foreground))
        End If
        ' The base refresh runs after both boxes hold their new text and colors.
        MyBase.SetParameters()
    End Sub
#End Region

#Region "GotFocus"

    Private Sub CustomTextBox2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles CustomTextBox2.DoubleClick
        ' Other edit types ignore the double-click.
        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espParameters, EspritConstants.espTechEditType.espExpressions
                Me.MenuEditProperties()
        End Select
    End Sub

    'Purpose: ensure no element is selected
    Private Sub CustomTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox2.GotFocus
        ' With no open document there is no selection to clear.
        If (TechHandler.espDocument Is Nothing) Then Exit Sub
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox2_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox2.KeyDown
    End Sub

    Private Sub CustomTextBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox2.MouseDown
        ' Focusing on mouse down makes ActiveParameter and the focused-box menu handlers act on
        ' the box just clicked.
        Me.CustomTextBox2.Focus()
    End Sub

    Private Sub CustomTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.DoubleClick
        Select Case TechHandler.TechEditType
            ' Same rule as box 2: the properties editor opens only in parameter or expression
            ' editing.
            Case EspritConstants.espTechEditType.espParameters, EspritConstants.espTechEditType.espExpressions
                Me.MenuEditProperties()
        End Select
    End Sub

    'Purpose: ensure no element is selected
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles CustomTextBox1.GotFocus
        If (TechHandler.espDocument Is Nothing) Then Exit Sub
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles CustomTextBox1.KeyDown
    End Sub

#End Region
#Region "Events"

    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles CustomTextBox1.MouseDown
        Me.CustomTextBox1.Focus()
    End Sub

    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles CustomTextBox1.OnValidateValue

        ' With no bound parameter, edits in this box are never written anywhere.
        If (Me.Parameter1 Is Nothing) Then Exit Sub

        If TechHandler.TechEditType = EspritConstants.espTechEditType.espExpressions Then
            ' OnExpression is called only when the text changed, passing the old value and
            ' expression with the new text.
            If Not (Me.Parameter1.Expression = Me.CustomTextBox1.Text) Then
                TechHandler.OnExpression(Me.Parameter1.ClCode, False, Me.Parameter1.Value, Me.Parameter1.Expression, Me.CustomTextBox1.Text)
            End If

        Else
            'if text begins with "=" then it is entered as expression
            If Me.CustomTextBox1.Text.Length >= 1 Then
                ' The length check lets empty text skip expression entry and go on to the numeric
                ' comparison.
                If Mid(Me.CustomTextBox1.Text, 1, 1) = "=" Then
                    Dim strExpr As String
                    ' Mid from position 2 drops the "=", so "=A+1" sends "A+1" as the new
                    ' expression.
                    strExpr = Mid(Me.CustomTextBox1.Text, 2)
                    TechHandler.OnExpression(Me.Parameter1.ClCode, False, Me.Parameter1.Value, Me.Parameter1.Expression, strExpr)
                    ' The box then shows the parameter's Value rather than the typed expression,
                    ' and the numeric path is skipped.
                    Me.CustomTextBox1.Text = Me.Parameter1.Value
                    Exit Sub
                End If
            End If

            ' Use numeric values for comparison purposes
            If (CDbl(Me.Parameter1.Value) <> Me.CustomTextBox1.NumericValue) Then
                ' The assignment is wrapped between BeforeUserModifyParameter and
                ' AfterUserModifyParameter, and happens only when the numbers differ, so retyping
                ' 2 as "2.0" records no change.
                TechHandler.BeforeUserModifyParameter(Me.Parameter1.ClCode)
                Me.Parameter1.Value = Me.CustomTextBox1.Text
                TechHandler.AfterUserModifyParameter(Me.Parameter1.ClCode)
            End If
        End If
    End Sub

    Private Sub CustomTextBox2_OnValidateValue(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles CustomTextBox2.OnValidateValue

        ' Mirrors the box 1 handler; here expression mode returns early instead of using an Else
        ' branch.
        If (Me.Parameter2 Is Nothing) Then Exit Sub

        If TechHandler.TechEditType = EspritConstants.espTechEditType.espExpressions Then
            If (Not (Me.Parameter2.Expression = Me.CustomTextBox2.Text)) Then
                TechHandler.OnExpression(Me.Parameter2.ClCode, False, Me.Parameter2.Value, Me.Parameter2.Expression, Me.CustomTextBox2.Text)
            End If
            Return
        End If

        'if text begins with "=" then it is entered as expression
        If Me.CustomTextBox2.Text.Length >= 1 Then
            If Mid(Me.CustomTextBox2.Text, 1, 1) = "=" Then
                Dim strExpr As String
                strExpr = Mid(Me.CustomTextBox2.Text, 2)
                ' "=" followed by text is sent to OnExpression without the "=", then the box is
                ' reset to the parameter's Value.
                TechHandler.OnExpression(Me.Parameter2.ClCode, False, Me.Parameter2.Value, Me.Parameter2.Expression, strExpr)
                Me.CustomTextBox2.Text = Me.Parameter2.Value
                Exit Sub
            End If
        End If

        ' Use numeric values for comparison purposes
        If (CDbl(Me.Parameter2.Value) <> Me.CustomTextBox2.NumericValue) Then
            ' As with box 1, the write is bracketed by the before/after calls and happens only on
            ' a numeric difference.
            TechHandler.BeforeUserModifyParameter(Me.Parameter2.ClCode)
            Me.Parameter2.Value = Me.CustomTextBox2.Text
            TechHandler.AfterUserModifyParameter(Me.Parameter2.ClCode)
        End If
    End Sub

#End Region
#Region "ContextMenuHandlers"

    Public Overrides Sub MenuCopy()
        ' An empty selection, or no focused box, leaves the clipboard untouched.
        Dim strText As String = FocusedSelectedText(CustomTextBox1, CustomTextBox2)
        If strText = "" Then Exit Sub
        Clipboard.Clear()
        Clipboard.SetText(strText)
    End Sub

    Public Overrides Sub MenuDelete()
        ' Delete, select all, cut and paste act only on the focused box; when neither has focus
        ' they do nothing.
        If CustomTextBox1.Focused Then CustomTextBox1.SelectedText = ""
        If CustomTextBox2.Focused Then CustomTextBox2.SelectedText = ""
    End Sub

    Public Overrides Sub MenuSelectAll()
        If CustomTextBox1.Focused Then CustomTextBox1.SelectAll()
        If CustomTextBox2.Focused Then CustomTextBox2.SelectAll()
    End Sub

    Public Overrides Sub MenuCut()
        If CustomTextBox1.Focused Then CustomTextBox1.Cut()
        If CustomTextBox2.Focused Then CustomTextBox2.Cut()
    End Sub

    Public Overrides Sub MenuPaste()
        If CustomTextBox1.Focused Then CustomTextBox1.Paste()
        If CustomTextBox2.Focused Then CustomTextBox2.Paste()
    End Sub

#End Region
#Region "ReadOnlyStatus"

    Public Overrides Sub SetControlLockedStatus()

        If Not (Me.Parameter1 Is Nothing) Then
            ' Either the Flag bit with value 4 or Locked makes the box read-only with the system
            ' Control background; ForeColor is left as it was.
            If ((Me.Parameter1.Flag And 4) <> 0) OrElse Me.Parameter1.Locked Then
                Me.CustomTextBox1.ReadOnly = True
                Me.CustomTextBox1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                Me.CustomTextBox1.ReadOnly = False
                ' Unlocking restores the parameter's own colors, the same ones SetParameters
                ' applies.
                Me.CustomTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter1.Background))
                Me.CustomTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter1.Foreground))
            End If
        End If

        If Not (Me.Parameter2 Is Nothing) Then
            If ((Me.Parameter2.Flag And 4) <> 0) OrElse Me.Parameter2.Locked Then
                Me.CustomTextBox2.ReadOnly = True
                Me.CustomTextBox2.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                Me.CustomTextBox2.ReadOnly = False
                Me.CustomTextBox2.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter2.Background))
                Me.CustomTextBox2.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Me.Parameter2.Foreground))
            End If
        End If
    End Sub
#End Region
#Region "ContextMenu"

    Overloads Overrides Sub MenuOpening(ByVal tp As TechPage)
        ' The base menu setup runs first, so the settings below override what it sets.
        MyBase.MenuOpening(tp)

        Dim bIsLocked As Boolean = False

        If (Not Me.ActiveParameter Is Nothing) Then
            ' Locked status comes from the focused box's parameter, or Parameter1 when neither is
            ' focused.
            bIsLocked = Me.ActiveParameter.Locked
        End If

        ' When that parameter is locked, the edit items keep whatever state the base call gave
        ' them.
        If Not bIsLocked Then
            Dim strSelected As String = FocusedSelectedText(Me.CustomTextBox1, Me.CustomTextBox2)
            tp.ToolStripMenuItemCopy.Enabled = Not (strSelected = "")
            tp.ToolStripMenuItemCut.Enabled = Not (strSelected = "")
            ' Select All depends only on box 1 being selectable, whichever box has focus.
            tp.ToolStripMenuItemSelectAll.Enabled = Me.CustomTextBox1.CanSelect
            ' Paste is enabled only when the clipboard holds text.
            tp.ToolStripMenuItemPaste.Enabled = Not (Clipboard.GetText = "")
            tp.ToolStripMenuItemDelete.Enabled = Not (strSelected = "")
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espExpressions Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            ' Saving as step or default is disabled in both expression and parameter editing;
            ' expression editing also disables setting the expression to its value.
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espParameters Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        ' Runs last, after every Enabled flag has been set.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub
#End Region

#Region "Control Layout"
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            ' The row height follows box 1, matching the height OnLayout gives both boxes.
            Return Me.CustomTextBox1.Height
        End Get
    End Property

    Private Const HorizontalSpacing As Integer = 2

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        ' For a panel 202 pixels wide, 2 is taken off and the rest halved, giving each box 100
        ' pixels and leaving a 2-pixel gap between them.
        Dim size As System.Drawing.Size = PanelRect.Size

        ' Adjust rect based on caption width and padding
        size.Width -= HorizontalSpacing

        ' Adjust width to allow for share of parent width
        size.Width = size.Width / 2.0

        ' Adjust control height to fit in the row
        size.Height = Me.CustomTextBox1.Height

        ' Align the first control to the left and the second to the right of the panel rect
        Dim r As New System.Drawing.Rectangle(PanelRect.Location, size)
        Dim r1 As New System.Drawing.Rectangle(PanelRect.Location, size)
        ' Both rectangles start at the panel origin; the alignment moves box 1 to the left edge
        ' and box 2 so it ends at the right edge.
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Left, r, PanelRect)
        Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, r1, PanelRect)

        Me.CustomTextBox1.Bounds = r
        Me.CustomTextBox2.Bounds = r1
    End Sub
#End Region
#Region "Initialization"
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)

        ' In expression editing the boxes show expression text, so their validation is switched
        ' off; otherwise both validate input.
        If TH.TechEditType = EspritConstants.espTechEditType.espExpressions Then
            Me.CustomTextBox1.IgnoreValidation = True
            Me.CustomTextBox2.IgnoreValidation = True
        Else
            Me.CustomTextBox1.IgnoreValidation = False
            Me.CustomTextBox2.IgnoreValidation = False
        End If

        Me.CustomTextBox1.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric
        Me.CustomTextBox2.TextStyle = BRIVORIO.Controls.ValidatedTextBox.Style.Numeric

        ' The GUI item is converted to the matching TechPageGUI type to read its digit count, so
        ' another GuiItem type fails here at run time.
        Dim Obj As BRIVORIO.TechPageGUI.TechParameterReal2 = gui
        ' The setter copies the digit count to both boxes before the base initialization runs.
        Me.TrailingDigits = Obj.TrailingDigits
        MyBase.InitializeControl(TH, gui)
    End Sub

#End Region
#Region "Public Properties"
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal Value As System.Windows.Forms.ContextMenuStrip)
            ' The menu is passed on to both boxes so right-clicking either one shows the same
            ' strip.
            MyBase.ContextMenuStrip = Value
            Me.CustomTextBox1.ContextMenuStrip = Value
            Me.CustomTextBox2.ContextMenuStrip = Value
        End Set
    End Property
#End Region


End Class
End Namespace
