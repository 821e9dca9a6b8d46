' Edits one real-valued technology parameter through an embedded SingleItemDigitizeControl, where
' the value can be typed or computed from an object picked in the Esprit document.
' InitializeControl reads the GUI definition (trailing digits, digitize types, calculation style,
' direction CL code) and sets up the inner control, so it must run before the other members are
' used. SetParameters copies Parameter1 into the text box. OnValidateValue and
' AfterSelectedObjectChanged write edits back, wrapping each change in
' BeforeUserModifyParameter/AfterUserModifyParameter on TechHandler. Throughout,
' TechHandler.TechEditType decides the mode: editing a technology item shows and edits the
' expression, and other modes show and edit the numeric value.
Option Strict Off
Option Explicit On

Imports EspritConstants
Imports ValvaFen
Imports BRIVORIO.Controls
Imports Esprit

Namespace TechControls
<System.Serializable()> <ToolboxBitmap(GetType(TextBox))> _
Friend Class ParameterRealDigitize
    Inherits BaseTechParameterControl


    ''' <summary>
    ''' Passed to DigitizeUtils.GetDigitizeParameterValue as the parametric direction when a picked
    ''' object is turned into a value; stays 0 unless InitializeControl copies a value from the GUI
    ''' item.
    ''' </summary>
    Private m_ParametricDirectionCLCode As Integer = 0

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    Public Property ParametricDirectionCLCode() As Integer
        Get
            ParametricDirectionCLCode = m_ParametricDirectionCLCode
        End Get
        Set(ByVal Value As Integer)
            m_ParametricDirectionCLCode = Value
        End Set
    End Property

    Private m_TrailingDigits As Integer
    ''' <summary>
    ''' The getter reads from the text box rather than m_TrailingDigits, so the text box setting is
    ''' what callers see; the field only records the last value assigned.
    ''' </summary>
    Public Property TrailingDigits() As Integer
        Get
            Return SingleItemDigitizeControl1.ValidatedTextBox1.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            m_TrailingDigits = Value
            SingleItemDigitizeControl1.ValidatedTextBox1.TrailingDigits = Value
        End Set
    End Property

    ''' <summary>
    ''' Handed to DigitizeUtils when a selection is converted to a number; TurningStockDiameter is
    ''' used unless the GUI item supplies another type.
    ''' </summary>
    Private m_CalculationStyle As DigitizeUtils.CalculationType = DigitizeUtils.CalculationType.TurningStockDiameter
    Public Property CalulationStyle() As DigitizeUtils.CalculationType
        Get
            CalulationStyle = m_CalculationStyle
        End Get
        Set(ByVal Value As DigitizeUtils.CalculationType)
            m_CalculationStyle = Value
        End Set
    End Property

#Region "Overriden functions for From item"

    ''' <summary>
    ''' Only the inner text box is added as a tab stop, so keyboard navigation does not land on the
    ''' digitize button.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.SingleItemDigitizeControl1.ValidatedTextBox1)
    End Sub

    Public Overrides Sub OnDigitizeButtonPressed()
        SingleItemDigitizeControl1.BeginSelection()
    End Sub

    ''' <summary>
    ''' Setting the menu also puts it on the inner text box, so right-clicking the text shows the
    ''' same menu as the control.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            SingleItemDigitizeControl1.ValidatedTextBox1.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As BRIVORIO.TechPageGUI.GuiItem)
        ' In technology-item mode the box holds free-form expressions, so its own validation is
        ' switched off; in other modes typed numbers are validated.
        If TH.TechEditType = espTechEditType.espEditTechnologyItem Then
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.IgnoreValidation = True
        Else
            Me.SingleItemDigitizeControl1.ValidatedTextBox1.IgnoreValidation = False
        End If
        ' Assigning the WithEvents field hooks m_VTextBox_DoubleClick and m_VTextBox_KeyDown to
        ' the inner text box; those handlers do not fire before this line has run.
        m_VTextBox = SingleItemDigitizeControl1.ValidatedTextBox1

        SingleItemDigitizeControl1.SelectionStyle = SingleItemDigitizeControl.eSelectionStyle.Style1

        ' With Option Strict Off this is an implicit downcast, which fails at run time if gui is
        ' not a TechParameterRealDigitize.
        Dim PDIGR As BRIVORIO.TechPageGUI.TechParameterRealDigitize = gui

        Me.TrailingDigits = PDIGR.TrailingDigits
        Me.ParametricDirectionCLCode = PDIGR.ParametricDirectionCLCode
        If PDIGR.DigitizeTypes.Count > 0 Then
            'Create an array to store the Digitize Types 
            Dim DigitizeTypes(PDIGR.DigitizeTypes.Count - 1) As EspritConstants.espDigitizeType
            Dim I As Integer
            ' Copies the list into a zero-based array of equal length, so three digitize types
            ' fill indices 0 to 2.
            For I = 0 To PDIGR.DigitizeTypes.Count - 1
                DigitizeTypes(I) = PDIGR.DigitizeTypes(I)
            Next
            Me.CalulationStyle = PDIGR.CalulationStyle
            Me.EnablePropertiesLocked = True
            'Make the call to initialize the SingleItemDigitizeControl
            If Not TH.espDocument Is Nothing Then
                Me.SingleItemDigitizeControl1.InitializeControl(TH.espDocument, DigitizeTypes)
            End If


            Me.SingleItemDigitizeControl1.ButtonDigitize.Enabled = Not (TH.espDocument Is Nothing)
            Me.SingleItemDigitizeControl1.ButtonDigitize.Visible = True
        Else
            ' With no digitize types the inner control is never initialized and an error naming
            ' the GUI item is shown, yet base initialization below still runs.
            Utilities.ShowError("Missing digitize types in gui file for " & gui.Name)
        End If

        MyBase.InitializeControl(TH, gui)

    End Sub

    Public Overrides Function GetPrintText() As String
        Return Me.Caption & " = " & SingleItemDigitizeControl1.ValidatedTextBox1.Text
    End Function

    ''' <summary>
    ''' In technology-item mode the box shows Parameter1.Expression and is only reassigned when the
    ''' text differs. Otherwise it shows the value through CDec, and an empty value is shown as
    ''' "0.000000".
    ''' </summary>
    Public Overrides Sub SetParameters()
        If Not Parameter1 Is Nothing Then

            If TechHandler.TechEditType = espTechEditType.espEditTechnologyItem Then
                If SingleItemDigitizeControl1.ValidatedTextBox1.Text <> Parameter1.Expression Then
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = Parameter1.Expression
                End If
            Else
                If CStr(Parameter1.Value) <> "" Then
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = CDec(Parameter1.Value)
                Else
                    SingleItemDigitizeControl1.ValidatedTextBox1.Text = "0.000000"
                End If

            End If
            ' Background and Foreground are Win32 colour values, so they are converted through
            ' ColorTranslator.FromWin32.
            SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = ColorTranslator.FromWin32(Parameter1.Background)
            SingleItemDigitizeControl1.ValidatedTextBox1.ForeColor = ColorTranslator.FromWin32(Parameter1.Foreground)
        End If

        MyBase.SetParameters()
    End Sub

    Private m_espDigitizetype() As EspritConstants.espDigitizeType
    Public Property espDigitizetype() As EspritConstants.espDigitizeType()
        Get
            Return m_espDigitizetype
        End Get
        Set(ByVal Value() As EspritConstants.espDigitizeType)
            m_espDigitizetype = Value
        End Set
    End Property

    ''' <summary>
    ''' The clipboard is cleared first, so after copying it holds only the text box contents.
    ''' </summary>
    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        Clipboard.SetText(SingleItemDigitizeControl1.ValidatedTextBox1.Text)
    End Sub

    Public Overrides Sub SetControlLockedStatus()
        If Parameter1 Is Nothing Then Exit Sub

        Dim IsLocked As Boolean
        ' Bit 4 of Flag locks the box regardless of Parameter1.Locked.
        If (Parameter1.Flag And 4) <> 0 Then 'Constants can't be modified.
            IsLocked = True
        Else
            IsLocked = Parameter1.Locked
        End If

        ' A locked box becomes read-only with the system control colour as background, and its
        ' foreground colour is left unchanged; an unlocked box takes both colours from the
        ' parameter.
        If IsLocked Then
            SingleItemDigitizeControl1.ValidatedTextBox1.ReadOnly = True
            SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = Color.FromKnownColor(KnownColor.Control)
        Else
            SingleItemDigitizeControl1.ValidatedTextBox1.ReadOnly = False
            SingleItemDigitizeControl1.ValidatedTextBox1.BackColor = ColorTranslator.FromWin32(Parameter1.Background)
            SingleItemDigitizeControl1.ValidatedTextBox1.ForeColor = ColorTranslator.FromWin32(Parameter1.Foreground)
        End If
    End Sub


    ''' <summary>
    ''' After the base sets up the menu, Copy is enabled only when the box has text, and all editing
    ''' items are disabled. Save-as-step and save-as-default are also disabled in technology-item
    ''' and load-default modes.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)

        Dim Locked As Boolean = False
        If Not ActiveParameter Is Nothing Then Locked = ActiveParameter.Locked

        tp.ToolStripMenuItemCopy.Enabled = SingleItemDigitizeControl1.ValidatedTextBox1.Text <> ""
        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = False
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = False
        tp.ToolStripMenuItemSetExpToValue.Enabled = False
        If TechHandler.TechEditType = espTechEditType.espEditTechnologyItem Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = espTechEditType.espLoadDefault Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

#End Region

    ''' <summary>
    ''' When an object is picked, its value is computed from the selection, document, edit
    ''' technology, calculation style, digitize info and direction CL code. The value goes to the
    ''' parameter and the text box between the Before/After notifications, and the expression is
    ''' then cleared so the parameter holds a plain value.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_AfterSelectedObjectChanged(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.AfterSelectedObjectChanged
        Me.TechHandler.BeforeUserModifyParameter(Me.Parameter1.ClCode)
        Me.Parameter1.Value = DigitizeUtils.GetDigitizeParameterValue(Me.SingleItemDigitizeControl1.SelectedObject, Me.TechHandler.espDocument, Me.TechHandler.EditTechnology, Me.CalulationStyle, Me.SingleItemDigitizeControl1.DigitizeInfo, Me.ParametricDirectionCLCode)
        Me.SingleItemDigitizeControl1.ValidatedTextBox1.Text = Me.Parameter1.Value
        Me.TechHandler.AfterUserModifyParameter(Me.Parameter1.ClCode)
        Me.Parameter1.Expression = ""
    End Sub

    Private Sub SingleItemDigitizeControl1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.DoubleClick
        ' Double-clicking the digitize control opens properties only in technology-item mode,
        ' while double-clicking the text box also does so in load-default mode.
        If Me.TechHandler.TechEditType = espTechEditType.espEditTechnologyItem Then
            MenuEditProperties()
        End If
    End Sub

    Private Sub SingleItemDigitizeControl1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.GotFocus
    End Sub

    Private Sub SingleItemDigitizeControl1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.LostFocus
    End Sub

    ''' <summary>
    ''' In technology-item mode any text that differs from the stored expression is passed to
    ''' OnExpression as the new expression, together with the current value and old expression. In
    ''' other modes, text starting with "=" is an expression: "=a+1" is passed as "a+1". Text
    ''' without "=" is stored directly as Parameter1.Value.
    ''' </summary>
    Private Sub SingleItemDigitizeControl1_OnValidateValue(ByVal Sender As Object, ByVal e As System.EventArgs) Handles SingleItemDigitizeControl1.OnValidateValue
        If Me.Parameter1 Is Nothing Then Exit Sub

        If Me.TechHandler.TechEditType = espTechEditType.espEditTechnologyItem Then
            If Me.Parameter1.Expression <> SingleItemDigitizeControl1.ValidatedTextBox1.Text Then
                Me.TechHandler.OnExpression(Me.Parameter1.ClCode, False, Me.Parameter1.Value, Me.Parameter1.Expression, SingleItemDigitizeControl1.ValidatedTextBox1.Text)
            End If
        Else
            If SingleItemDigitizeControl1.ValidatedTextBox1.Text.Length >= 1 _
                AndAlso Mid(SingleItemDigitizeControl1.ValidatedTextBox1.Text, 1, 1) = "=" Then

                ' By data-type-casting the value of ValidatedTextBox1.Text
                ' we prevent the COM marshalling problem occurring within the communication of the
                ' OnExpression() method within ITS.
                Dim tempExpr As String
                tempExpr = Mid(SingleItemDigitizeControl1.ValidatedTextBox1.Text, 2)

                Me.TechHandler.OnExpression(Me.Parameter1.ClCode, False, Me.Parameter1.Value, Me.Parameter1.Expression, tempExpr)

                ' The box is refreshed from Parameter1.Value, so the assignment below stores that
                ' value and not the "=" text.
                SingleItemDigitizeControl1.ValidatedTextBox1.Text = Me.Parameter1.Value
            End If

            Me.TechHandler.BeforeUserModifyParameter(Me.Parameter1.ClCode)
            Me.Parameter1.Value = SingleItemDigitizeControl1.ValidatedTextBox1.Text

            Me.TechHandler.AfterUserModifyParameter(Me.Parameter1.ClCode)
        End If

    End Sub

#Region "Standard code - events public to user"

    ''' <summary>
    ''' Second reference to ValidatedTextBox1, declared WithEvents so that its events can be handled
    ''' here.
    ''' </summary>
    Private WithEvents m_VTextBox As ValidatedTextBox

    Private Sub m_VTextBox_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_VTextBox.DoubleClick
        Select Case Me.TechHandler.TechEditType
            Case espTechEditType.espEditTechnologyItem, espTechEditType.espLoadDefault
                MenuEditProperties()
        End Select
    End Sub

    Private Sub m_VTextBox_KeyDown(ByVal sender As Object, ByVal e As KeyEventArgs) Handles m_VTextBox.KeyDown
    End Sub

#End Region

    ''' <summary>
    ''' The height reported to the page follows the inner text box, not this control.
    ''' </summary>
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Return Me.SingleItemDigitizeControl1.ValidatedTextBox1.Height
        End Get
    End Property


    ''' <summary>
    ''' The base layout runs first, then the inner control is sized to fill PanelRect.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As LayoutEventArgs)
        MyBase.OnLayout(e)

        Me.SingleItemDigitizeControl1.Bounds = PanelRect
    End Sub

End Class
End Namespace
