' Edits one tech parameter as multi-line text. SetParameters shows the parameter's Expression in
' OnlyKBReadOnly mode and its Value as a string otherwise. Edits are committed by
' TextBox1_Validated, which runs on Validated, on LostFocus and on disposal. In OnlyKBReadOnly
' mode it passes the text to TechHandler.OnExpression as a new expression; otherwise text
' beginning with "=" becomes an expression and any other text replaces the value.
' InitializeControl reads height, line limit and scroll-bar setting from the GUI description, then
' passes on to the base class.
Imports System.ComponentModel.Design
Imports System.ComponentModel
Imports ValvaFen
Imports EspritConstants
Namespace TechControls
<System.Drawing.ToolboxBitmap(GetType(TextBox))> _
Friend Class TechParameterMultiLineText
    Inherits BaseTechParameterControl

#Region "Constructor"

    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu

    End Sub
#End Region
#Region "Properties"
    Public Property MaxLines() As Integer
        Get
            Return MultiLineTextBox1.MaxLines
        End Get
        Set(ByVal value As Integer)
            MultiLineTextBox1.MaxLines = value
        End Set
    End Property
    ''' <summary>
    ''' The getter reads the text box's actual ScrollBars, so Vertical or Both gives True. The
    ''' setter chooses only Vertical or None, so setting False also removes any horizontal bar.
    ''' </summary>
    Public Property vScrollBar() As Boolean
        Get
            If (MultiLineTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical) Then
                Return True
            End If
            If (MultiLineTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Both) Then
                Return True
            End If
            Return False
        End Get
        Set(ByVal value As Boolean)
            m_vScrollBar = value
            If (m_vScrollBar) Then
                MultiLineTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
            Else
                MultiLineTextBox1.ScrollBars = System.Windows.Forms.ScrollBars.None
            End If
        End Set
    End Property

#End Region
#Region "Members"
    Private m_vScrollBar As Boolean = False
    ''' <summary>
    ''' Height reported through ControlHeight. It stays 100 until InitializeControl replaces it with
    ''' the GUI description's height.
    ''' </summary>
    Private m_ControlHeight As Integer = 100
#End Region



    Public Overrides Sub SetTabStops(ByRef TabControls As List(Of System.Windows.Forms.Control))
        TabControls.Add(MultiLineTextBox1)
    End Sub
    Public Overrides Function GetPrintText() As String
        Return Caption & " = " & MultiLineTextBox1.Text
    End Function


    ''' <summary>
    ''' Text is assigned only when it differs, so an unchanged value keeps the user's caret and
    ''' selection.
    ''' </summary>
    Public Overrides Sub SetParameters()
        If (Not Parameter1 Is Nothing) Then
            If (TechHandler.TechEditType = espTechEditType.espTechEdit_OnlyKBReadOnly) Then
                If (Me.MultiLineTextBox1.Text <> Parameter1.Expression) Then
                    Me.MultiLineTextBox1.Text = Parameter1.Expression
                End If
            Else
                If (Me.MultiLineTextBox1.Text <> CStr(Parameter1.Value)) Then
                    Me.MultiLineTextBox1.Text = CStr(Parameter1.Value)
                End If
            End If
            Me.MultiLineTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            Me.MultiLineTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)

        End If

        MyBase.SetParameters()
    End Sub

    Friend Sub Paste()

    End Sub

    ''' <summary>
    ''' Double-clicking opens the properties editor, but only in the two read-only edit types.
    ''' </summary>
    Private Sub MultiLineTextBox1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiLineTextBox1.DoubleClick
        Select Case TechHandler.TechEditType
            Case espTechEditType.espTechEdit_OnlyParameterReadOnly, espTechEditType.espTechEdit_OnlyKBReadOnly
                Me.MenuEditProperties()
        End Select
    End Sub

    ''' <summary>
    ''' LostFocus reuses the Validated logic, so the commit can run twice. For a plain value the
    ''' second pass finds Value equal to the text and writes nothing.
    ''' </summary>
    Private Sub TextBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiLineTextBox1.LostFocus
        TextBox1_Validated(Me, Nothing)
    End Sub

    Private Sub TextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MultiLineTextBox1.MouseDown
        MultiLineTextBox1.Focus()
    End Sub


    ''' <summary>
    ''' Turns the box text into a parameter change; the edit type decides whether the text is
    ''' treated as an expression or as a value.
    ''' </summary>
    Private Sub TextBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiLineTextBox1.Validated

        If (Parameter1 Is Nothing) Then
            Return
        End If

        If (TechHandler.TechEditType = espTechEditType.espTechEdit_OnlyKBReadOnly) Then
            ' In OnlyKBReadOnly mode the box holds the expression itself. It is forwarded only
            ' when it differs from the stored Expression.
            If (Parameter1.Expression <> MultiLineTextBox1.Text) Then
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, MultiLineTextBox1.Text)
            End If
        Else
            ' A leading "=" marks an expression. For example, "=a+1" passes "a+1" to OnExpression,
            ' because Mid$ is 1-based. Plain text such as "5" is stored directly as the Value
            ' string.
            If (MultiLineTextBox1.Text.Length >= 1) AndAlso Mid$(MultiLineTextBox1.Text, 1, 1) = "=" Then
                Dim Expression As String = Mid$(MultiLineTextBox1.Text, 2)
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, Expression)
            Else
                If (Parameter1 Is Nothing) Then
                    Return
                End If
                ' A plain value is written only on a real change, bracketed by the Before/After
                ' notifications.
                If (CStr(Parameter1.Value) <> MultiLineTextBox1.Text) Then
                    TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                    Parameter1.Value = MultiLineTextBox1.Text
                    TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
                End If
            End If
        End If
    End Sub


    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        Clipboard.SetText(MultiLineTextBox1.SelectedText)

    End Sub
    ''' <summary>
    ''' Replacing the selection with an empty string removes the selected text and leaves the rest
    ''' in place.
    ''' </summary>
    Public Overrides Sub MenuDelete()

        MultiLineTextBox1.SelectedText = ""
    End Sub
    Public Overrides Sub MenuSelectAll()

        MultiLineTextBox1.SelectAll()
    End Sub
    Public Overrides Sub MenuCut()

        MultiLineTextBox1.Cut()
    End Sub


    Public Overrides Sub MenuPaste()
        Paste()
    End Sub
    ''' <summary>
    ''' The lock test is the same as the combo editor's, Flag bit 4 or Locked. Here it sets ReadOnly
    ''' instead of disabling the box, so text can still be selected and copied.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()

        If (Parameter1 Is Nothing) Then
            Return
        End If

        Dim locked As Boolean = ((Parameter1.Flag And 4) <> 0)
        If (Not locked) Then
            locked = Parameter1.Locked
        End If
        If (locked) Then
            Me.MultiLineTextBox1.ReadOnly = True
            Me.MultiLineTextBox1.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Else
            Me.MultiLineTextBox1.ReadOnly = False
            Me.MultiLineTextBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            Me.MultiLineTextBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)

        End If
    End Sub
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)

        Dim bReadOnly As Boolean = False
        If (Not ActiveParameter Is Nothing) Then
            bReadOnly = ActiveParameter.Locked
        End If
        ' When the active parameter is editable, Copy, Cut and Delete follow whether text is
        ' selected, and select-all follows CanSelect.
        If (bReadOnly = False) Then
            tp.ToolStripMenuItemCopy.Enabled = (MultiLineTextBox1.SelectedText <> "")
            tp.ToolStripMenuItemCut.Enabled = (MultiLineTextBox1.SelectedText <> "")
            tp.ToolStripMenuItemSelectAll.Enabled = MultiLineTextBox1.CanSelect
            tp.ToolStripMenuItemPaste.Enabled = (Clipboard.GetText() <> "")
            tp.ToolStripMenuItemDelete.Enabled = (MultiLineTextBox1.SelectedText <> "")
        End If
        tp.ToolStripMenuItemPaste.Enabled = False ' richtiges paste mit bildern ist nicht möglich
        If (TechHandler.TechEditType = espTechEditType.espTechEdit_OnlyKBReadOnly) Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        If (TechHandler.TechEditType = espTechEditType.espTechEdit_OnlyParameterReadOnly) Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

    ''' <summary>
    ''' On disposal any pending edit is committed, so text typed without leaving the box still
    ''' reaches the parameter.
    ''' </summary>
    Private Sub TechParameterMultiLineText_Disposed(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Disposed

        TextBox1_Validated(Me, Nothing)
    End Sub

    ''' <summary>
    ''' Focusing the box clears the document's active selection set. It does nothing when no
    ''' document is open.
    ''' </summary>
    Private Sub MultiLineTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiLineTextBox1.GotFocus
        If (TechHandler.espDocument Is Nothing) Then
            Return
        End If
        TechHandler.espDocument.ActiveSelectionSet = Nothing

    End Sub

    Private Sub MultiLineTextBox1_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles MultiLineTextBox1.KeyDown
    End Sub


    Private Sub MultiLineTextBox1_MouseCaptureChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles MultiLineTextBox1.MouseCaptureChanged
    End Sub

#Region "Overrides"

    ''' <summary>
    ''' The menu is forwarded to the inner text box, so right-clicking the text shows the same menu
    ''' as the rest of the control.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            MultiLineTextBox1.ContextMenuStrip = value

        End Set
    End Property

    ''' <summary>
    ''' gui must be a TechPageGUI.TechParameterMultiLineText, or the implicit conversion throws.
    ''' Height, line limit and scroll bar are applied before the base initialization runs.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        Dim gp As TechPageGUI.TechParameterMultiLineText = gui
        m_ControlHeight = gp.Height
        MaxLines = gp.MaxLines
        vScrollBar = gp.vScrollBar

        MyBase.InitializeControl(TH, gui)
    End Sub

    ''' <summary>
    ''' Returns the height taken from the GUI description, or 100 if InitializeControl has not run.
    ''' </summary>
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Return m_ControlHeight
        End Get

    End Property

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        ' Set after the base layout, so the text box always fills the current PanelRect.
        Me.MultiLineTextBox1.Bounds = Me.PanelRect
    End Sub

#End Region


End Class
End Namespace
