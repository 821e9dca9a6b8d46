' A tech-editor control that edits one point as up to three parameters (Parameter1 to Parameter3),
' using an embedded digitize control that holds X, Y and Z text boxes. SetParameters copies each
' parameter's value, or its expression in expression mode, into its box. Each box's
' OnValidateValue handler sends the edited text back, either through TechHandler.OnExpression or
' as a plain value set between BeforeUserModifyParameter and AfterUserModifyParameter. Picking a
' point starts with OnDigitizeButtonPressed, and the coordinates arrive in AfterPointValueChanged,
' which maps them onto the parameters according to CalculationStyle. InitializeControl must run
' first, because it attaches m_xBox, m_yBox and m_zBox to the inner boxes so that their Handles
' clauses fire.
Imports System.Windows.Forms
Imports BRIVORIO.Controls
Namespace TechControls
Friend Class TechParameterXYZSelect
    Inherits BaseTechParameterControl
#Region "Enumerations"

    ''' <summary>
    ''' Chooses how AfterPointValueChanged maps a picked point onto the parameters. GlobalXYZ stores
    ''' X, Y and Z in Parameter1, Parameter2 and Parameter3. FeatureWorkPlane first passes the point
    ''' and the feature's plane to GetXYZInPlaneCoordinatesSytem. GlobalYZX stores Y, Z and X in
    ''' that order.
    ''' </summary>
    Enum ValueCalculationStyle As Integer
        GlobalXYZ = 1
        FeatureWorkPlane = 2
        GlobalYZX = 3
    End Enum
    Enum Style
        Text = 0
        Numeric = 1
    End Enum

#End Region  'Enumerations
#Region "Member Variables"

    ''' <summary>
    ''' Stays GlobalXYZ until InitializeControl copies the GUI item's style; AfterPointValueChanged
    ''' reads it through CalculationStyle on every picked point.
    ''' </summary>
    Private m_CalculationStyle As ValueCalculationStyle = ValueCalculationStyle.GlobalXYZ
    Private m_TrailingDigits As String

#End Region
    Sub New()

        ' This call is required by the designer.
        InitializeComponent()
        ' Add any initialization after the InitializeComponent() call.

    End Sub
#Region "Properties"

    Public Property CalculationStyle() As ValueCalculationStyle
        Get
            Return m_CalculationStyle
        End Get
        Set(ByVal Value As ValueCalculationStyle)
            m_CalculationStyle = Value
        End Set
    End Property
    ''' <summary>
    ''' Has no field of its own and reads and writes the inner control's flag directly.
    ''' InitializeControl sets this twice, and the GUI item's EnableZ wins over the parameter count.
    ''' </summary>
    Public Property ZEnabled() As Boolean
        Get
            ZEnabled = Me.XyzDigitizeControl1.ZEnabled
        End Get
        Set(ByVal Value As Boolean)
            XyzDigitizeControl1.ZEnabled = Value
        End Set
    End Property

#End Region 'Properties
#Region "Methods"

    ''' <summary>
    ''' Appends to the caller's list rather than replacing it, so tabbing goes X, then Y, then Z.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.XyzDigitizeControl1.ValidatedTextBoxX)
        TabControls.Add(Me.XyzDigitizeControl1.ValidatedTextBoxY)
        TabControls.Add(Me.XyzDigitizeControl1.ValidatedTextBoxZ)
    End Sub

    ''' <summary>
    ''' Only starts the interactive pick. The coordinates come back later through
    ''' AfterPointValueChanged.
    ''' </summary>
    Public Overrides Sub OnDigitizeButtonPressed()

        Me.XyzDigitizeControl1.BeginSelection()

    End Sub

    ''' <summary>
    ''' Builds "Caption = X, Y" and adds Z only while the Z box is visible. For example, caption
    ''' Start with boxes 1, 2 and 3 gives "Start = 1, 2, 3", and gives "Start = 1, 2" when Z is
    ''' hidden.
    ''' </summary>
    Overrides Function GetPrintText() As String

        GetPrintText = Caption & " = " & Me.XyzDigitizeControl1.ValidatedTextBoxX.Text & ", " & _
                        Me.XyzDigitizeControl1.ValidatedTextBoxY.Text
        If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Visible = True Then
            GetPrintText = GetPrintText & ", " & Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text
        End If


    End Function

    ''' <summary>
    ''' Maps the focused box to its parameter. When no box has focus it falls back to Parameter1, so
    ''' context-menu logic acts on X by default and gets Nothing only when Parameter1 is Nothing.
    ''' </summary>
    Public Overrides ReadOnly Property ActiveParameter() As ValvaFen.Parameter
        Get
            If Me.XyzDigitizeControl1.ValidatedTextBoxX.Focused Then
                Return Me.Parameter1
            ElseIf Me.XyzDigitizeControl1.ValidatedTextBoxY.Focused Then
                Return Me.Parameter2
            ElseIf Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focused Then
                Return Me.Parameter3
            Else
                Return Me.Parameter1
            End If
        End Get
    End Property

    ''' <summary>
    ''' Has no backing field. The getter reads only the X box, and the setter writes all three boxes
    ''' so that they keep one precision.
    ''' </summary>
    <System.ComponentModel.Category("CustomProperties")> _
    Public Property TrailingDigits() As Integer
        Get
            Return Me.XyzDigitizeControl1.ValidatedTextBoxX.TrailingDigits
        End Get
        Set(ByVal Value As Integer)
            Me.XyzDigitizeControl1.ValidatedTextBoxX.TrailingDigits = Value
            Me.XyzDigitizeControl1.ValidatedTextBoxY.TrailingDigits = Value
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.TrailingDigits = Value
        End Set
    End Property
    ''' <summary>
    ''' Refreshes parameter to box, the opposite direction to the OnValidateValue handlers. A box's
    ''' text is rewritten only when it differs, which avoids needless Text changes. Colours are
    ''' reapplied on every call, and the base refresh runs last, after all three boxes are filled.
    ''' </summary>
    Overrides Sub SetParameters()

        If Parameter1 IsNot Nothing Then


            ' Expression mode compares strings, because an expression such as a formula need not
            ' be numeric.
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
                If Me.XyzDigitizeControl1.ValidatedTextBoxX.Text <> Parameter1.Expression Then
                    Me.XyzDigitizeControl1.ValidatedTextBoxX.Text = Parameter1.Expression
                End If
            Else
                ' The comparison is numeric, so a box showing 1.50 for a value of 1.5 is left
                ' untouched. CDbl throws if the stored value cannot be converted to a number.
                If Me.XyzDigitizeControl1.ValidatedTextBoxX.NumericValue <> CDbl(Parameter1.Value) Then
                    Me.XyzDigitizeControl1.ValidatedTextBoxX.Text = Parameter1.Value
                End If
            End If
            ' Background and Foreground are held as Win32 colour integers and are converted here
            ' for the WinForms box.
            Me.XyzDigitizeControl1.ValidatedTextBoxX.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            Me.XyzDigitizeControl1.ValidatedTextBoxX.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If

        ' Same refresh for the Y box from Parameter2, including the expression/value choice and
        ' the colours.
        If Parameter2 IsNot Nothing Then
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
                If Me.XyzDigitizeControl1.ValidatedTextBoxY.Text <> Parameter2.Expression Then
                    Me.XyzDigitizeControl1.ValidatedTextBoxY.Text = Parameter2.Expression
                End If
            Else
                If Me.XyzDigitizeControl1.ValidatedTextBoxY.NumericValue <> CDbl(Parameter2.Value) Then
                    Me.XyzDigitizeControl1.ValidatedTextBoxY.Text = Parameter2.Value
                End If
            End If
            Me.XyzDigitizeControl1.ValidatedTextBoxY.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Background)
            Me.XyzDigitizeControl1.ValidatedTextBoxY.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Foreground)
        End If
        ' Same refresh for the Z box from Parameter3.
        If Parameter3 IsNot Nothing Then
            If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
                If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text <> Parameter3.Expression Then
                    Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text = Parameter3.Expression
                End If
            Else
                If Me.XyzDigitizeControl1.ValidatedTextBoxZ.NumericValue <> CDbl(Parameter3.Value) Then
                    Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text = Parameter3.Value
                End If
            End If
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter3.Background)
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter3.Foreground)
        End If
        MyBase.SetParameters()
    End Sub

    ''' <summary>
    ''' A double-click opens the property editor only in expression or text edit mode; any other
    ''' mode ignores it. The Y and X handlers below do the same.
    ''' </summary>
    Private Sub m_zBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_zBox.DoubleClick

        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditExpression, EspritConstants.espTechEditType.espTechEditText
                Me.MenuEditProperties()
        End Select

    End Sub

    ''' <summary>
    ''' Focusing a box clears the document's active selection set, and does nothing when no document
    ''' is attached. The Y and X boxes do the same.
    ''' </summary>
    Private Sub CustomTextBox3_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_zBox.GotFocus
        If TechHandler.espDocument Is Nothing Then Return
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub m_zBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_zBox.KeyDown

    End Sub

    ''' <summary>
    ''' Focuses the Z box explicitly on mouse down, so that the Focused checks in ActiveParameter
    ''' and the menu commands find it.
    ''' </summary>
    Private Sub CustomTextBox3_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_zBox.MouseDown
        Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focus()
    End Sub


    Private Sub m_yBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_yBox.DoubleClick

        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditExpression, EspritConstants.espTechEditType.espTechEditText
                Me.MenuEditProperties()
        End Select

    End Sub

    Private Sub CustomTextBox2_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_yBox.GotFocus
        If TechHandler.espDocument Is Nothing Then Return
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub m_yBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_yBox.KeyDown

    End Sub

    Private Sub CustomTextBox2_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_yBox.MouseDown
        Me.XyzDigitizeControl1.ValidatedTextBoxY.Focus()
    End Sub


    Private Sub m_xBox_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles m_xBox.DoubleClick

        Select Case TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTechEditExpression, EspritConstants.espTechEditType.espTechEditText
                Me.MenuEditProperties()
        End Select

    End Sub

    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles m_xBox.GotFocus
        If TechHandler.espDocument Is Nothing Then Return
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub m_xBox_KeyDown(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_xBox.KeyDown

    End Sub

    Private Sub m_xBox_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
            Me.MenuEditProperties()
        End If
    End Sub

    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles m_xBox.MouseDown
        Me.XyzDigitizeControl1.ValidatedTextBoxX.Focus()
    End Sub

    ''' <summary>
    ''' Box to parameter for X, in three cases. Expression mode forwards changed text to
    ''' OnExpression. In other modes, text starting with "=" is treated as an expression, and
    ''' anything else is stored as a value.
    ''' </summary>
    Private Sub CustomTextBox1_OnValidateValue(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles m_xBox.OnValidateValue

        ' Without a bound parameter there is nothing to write back.
        If Parameter1 Is Nothing Then Return

        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
            If Parameter1.Expression <> Me.XyzDigitizeControl1.ValidatedTextBoxX.Text Then
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, Me.XyzDigitizeControl1.ValidatedTextBoxX.Text)
            End If
        Else
            ' Mid$ returns an empty string for empty text, so an empty box takes the plain-value
            ' path.
            If Mid$(Me.XyzDigitizeControl1.ValidatedTextBoxX.Text, 1, 1) = "=" Then
                ' For example, typing "=A+1" passes the parameter's old value and old expression
                ' together with the new text to the handler.
                TechHandler.OnExpression(Parameter1.ClCode, False, Parameter1.Value, Parameter1.Expression, Me.XyzDigitizeControl1.ValidatedTextBoxX.Text)
            Else
                ' Writes only on a real numeric change. A value of 2 with the box showing 2.0
                ' sends no Before/After notification.
                If CDbl(Parameter1.Value) <> Me.XyzDigitizeControl1.ValidatedTextBoxX.NumericValue Then
                    ' The Before and After calls use ClCode to identify the parameter and bracket
                    ' the assignment; keep them paired around any new write.
                    TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                    Parameter1.Value = Me.XyzDigitizeControl1.ValidatedTextBoxX.Text
                    TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Same write-back for the Y box into Parameter2.
    ''' </summary>
    Private Sub CustomTextBox2_OnValidateValue(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles m_yBox.OnValidateValue

        If Parameter2 Is Nothing Then Return
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
            If Parameter2.Expression <> Me.XyzDigitizeControl1.ValidatedTextBoxY.Text Then
                TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, Me.XyzDigitizeControl1.ValidatedTextBoxY.Text)
            End If
        Else
            If Mid$(Me.XyzDigitizeControl1.ValidatedTextBoxY.Text, 1, 1) = "=" Then
                TechHandler.OnExpression(Parameter2.ClCode, False, Parameter2.Value, Parameter2.Expression, Me.XyzDigitizeControl1.ValidatedTextBoxY.Text)
            Else
                If CDbl(Parameter2.Value) <> Me.XyzDigitizeControl1.ValidatedTextBoxY.NumericValue Then
                    TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
                    Parameter2.Value = Me.XyzDigitizeControl1.ValidatedTextBoxY.Text
                    TechHandler.AfterUserModifyParameter(Parameter2.ClCode)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same write-back for the Z box into Parameter3.
    ''' </summary>
    Private Sub CustomTextBox3_OnValidateValue(ByVal Sender As System.Object, ByVal e As System.EventArgs) Handles m_zBox.OnValidateValue


        If Parameter3 Is Nothing Then Return
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
            If Parameter3.Expression <> Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text Then
                TechHandler.OnExpression(Parameter3.ClCode, False, Parameter3.Value, Parameter3.Expression, Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text)
            End If
        Else
            If Mid$(Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text, 1, 1) = "=" Then
                TechHandler.OnExpression(Parameter3.ClCode, False, Parameter3.Value, Parameter3.Expression, Me.XyzDigitizeControl1.ValidatedTextBoxZ.Text)
            Else
                If CDbl(Parameter3.Value) <> Me.XyzDigitizeControl1.ValidatedTextBoxZ.NumericValue Then
                    TechHandler.BeforeUserModifyParameter(Parameter3.ClCode)
                    ' Unlike the X and Y handlers, this one stores the box's NumericValue rather
                    ' than its text.
                    Parameter3.Value = Me.XyzDigitizeControl1.ValidatedTextBoxZ.NumericValue
                    TechHandler.AfterUserModifyParameter(Parameter3.ClCode)
                End If
            End If
        End If
    End Sub



    ''' <summary>
    ''' Clears the clipboard first, so if no box has focus the clipboard ends up empty. Only one box
    ''' can have focus, so at most one SetText runs.
    ''' </summary>
    Overrides Sub MenuCopy()

        Clipboard.Clear()

        If Me.XyzDigitizeControl1.ValidatedTextBoxX.Focused Then
            Clipboard.SetText(Me.XyzDigitizeControl1.ValidatedTextBoxX.SelectedText)
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxY.Focused Then
            Clipboard.SetText(Me.XyzDigitizeControl1.ValidatedTextBoxY.SelectedText)
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focused Then
            Clipboard.SetText(Me.XyzDigitizeControl1.ValidatedTextBoxZ.SelectedText)
        End If

    End Sub
    ''' <summary>
    ''' Removes the selected text in the focused box only; the parameter is updated later, when that
    ''' box validates.
    ''' </summary>
    Overrides Sub MenuDelete()

        If Me.XyzDigitizeControl1.ValidatedTextBoxX.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxX.SelectedText = ""
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxY.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxY.SelectedText = ""
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.SelectedText = ""
        End If

    End Sub
    ''' <summary>
    ''' Selects all text in the focused box.
    ''' </summary>
    Overrides Sub MenuSelectAll()

        If Me.XyzDigitizeControl1.ValidatedTextBoxX.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxX.SelectAll()
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxY.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxY.SelectAll()
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.SelectAll()
        End If

    End Sub
    ''' <summary>
    ''' Cut and Paste use the text box's own clipboard handling on the focused box.
    ''' </summary>
    Overrides Sub MenuCut()

        If Me.XyzDigitizeControl1.ValidatedTextBoxX.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxX.Cut()
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxY.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxY.Cut()
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.Cut()
        End If

    End Sub
    Overrides Sub MenuPaste()

        If Me.XyzDigitizeControl1.ValidatedTextBoxX.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxX.Paste()
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxY.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxY.Paste()
        End If

        If Me.XyzDigitizeControl1.ValidatedTextBoxZ.Focused Then
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.Paste()
        End If

    End Sub
    ''' <summary>
    ''' For each bound parameter, the box is locked if the bit with value 4 is set in Flag or if
    ''' Locked is true. For example, Flag 5 gives 5 And 4 = 4, which is locked; Flag 3 gives 0, so
    ''' Locked decides. A locked box becomes read-only with the system control colour, and an
    ''' unlocked one gets back the parameter's colours.
    ''' </summary>
    Overrides Sub SetControlLockedStatus()

        If Parameter1 IsNot Nothing Then
            Dim IsLocked As Boolean = CBool((Parameter1.Flag And 4))
            If IsLocked = False Then
                IsLocked = Parameter1.Locked
            End If
            If IsLocked Then
                Me.XyzDigitizeControl1.ValidatedTextBoxX.ReadOnly = True
                Me.XyzDigitizeControl1.ValidatedTextBoxX.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
            Else
                Me.XyzDigitizeControl1.ValidatedTextBoxX.ReadOnly = False
                Me.XyzDigitizeControl1.ValidatedTextBoxX.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                Me.XyzDigitizeControl1.ValidatedTextBoxX.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
            End If
        End If

        If Parameter2 IsNot Nothing Then
            Dim IsLocked As Boolean = CBool((Parameter2.Flag And 4))
            If IsLocked = False Then
                IsLocked = Parameter2.Locked
            End If
            If IsLocked Then
                Me.XyzDigitizeControl1.ValidatedTextBoxY.ReadOnly = True
                Me.XyzDigitizeControl1.ValidatedTextBoxY.BackColor = Drawing.Color.FromKnownColor(Drawing.KnownColor.Control)
            Else
                Me.XyzDigitizeControl1.ValidatedTextBoxY.ReadOnly = False
                Me.XyzDigitizeControl1.ValidatedTextBoxY.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Background)
                Me.XyzDigitizeControl1.ValidatedTextBoxY.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter2.Foreground)
            End If
        End If

        If Parameter3 IsNot Nothing Then
            Dim IsLocked As Boolean = CBool((Parameter3.Flag And 4))
            If IsLocked = False Then
                IsLocked = Parameter3.Locked
            End If
            If IsLocked Then
                Me.XyzDigitizeControl1.ValidatedTextBoxZ.ReadOnly = True
                Me.XyzDigitizeControl1.ValidatedTextBoxZ.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                Me.XyzDigitizeControl1.ValidatedTextBoxZ.ReadOnly = False
                Me.XyzDigitizeControl1.ValidatedTextBoxZ.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter3.Background)
                Me.XyzDigitizeControl1.ValidatedTextBoxZ.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter3.Foreground)
            End If
        End If

    End Sub

    ''' <summary>
    ''' The base method runs first, and then items are disabled by edit mode. Expression mode
    ''' disables three items and text mode disables two, before SetMenuCollectionVisibleStatus
    ''' adjusts visibility.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)

        MyBase.MenuOpening(tp)
        Dim IsLocked As Boolean = False
        If Me.ActiveParameter IsNot Nothing Then
            IsLocked = Me.ActiveParameter.Locked
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False ' no need for that
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = EspritConstants.espTechEditType.espTechEditText Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Dim tsc As ToolStripItemCollection = tp.ContextMenuStrip1.Items
        SetMenuCollectionVisibleStatus(tsc)

    End Sub

    ''' <summary>
    ''' Runs after a point is picked. Each parameter is written only when its numeric value actually
    ''' differs, and each write is bracketed by Before/After calls.
    ''' </summary>
    Private Sub XyzDigitizeControl1_AfterPointValueChanged(ByVal Sender As Object, ByRef e As BRIVORIO.Controls.PointChangedEventArgs) Handles XyzDigitizeControl1.AfterPointValueChanged
        Select Case CalculationStyle
            Case ValueCalculationStyle.GlobalXYZ, ValueCalculationStyle.GlobalYZX
            Case ValueCalculationStyle.FeatureWorkPlane
                ' The plane comes from the feature that is being edited.
                Dim p1 As Esprit.Plane = GetFeaturePlane(TechHandler.EditTechnology.Feature)
                ' Any exception from the plane conversion is caught, and the parameter writes
                ' below still run.
                Try
                    GetXYZInPlaneCoordinatesSytem(e.X, e.Y, e.Z, p1)
                Catch ex As Exception

                End Try

        End Select
        ' Rotated mapping: a picked point (10, 20, 30) sets Parameter1 to 20, Parameter2 to 30 and
        ' Parameter3 to 10. Only this branch also marks each written parameter's Source as
        ' user-modified.
        If Me.CalculationStyle = ValueCalculationStyle.GlobalYZX Then
            If Parameter1 IsNot Nothing Then
                If CDbl(Parameter1.Value) <> e.Y Then
                    TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                    Parameter1.Source = EspritConstants.espTechItemSourceType.espUserModified
                    Parameter1.Value = e.Y
                    TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
                End If
            End If

            If Parameter2 IsNot Nothing Then
                If CDbl(Parameter2.Value) <> e.Z Then
                    TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
                    Parameter2.Source = EspritConstants.espTechItemSourceType.espUserModified
                    Parameter2.Value = e.Z
                    TechHandler.AfterUserModifyParameter(Parameter2.ClCode)
                End If
            End If

            If Parameter3 IsNot Nothing Then
                If CDbl(Parameter3.Value) <> e.X Then
                    TechHandler.BeforeUserModifyParameter(Parameter3.ClCode)
                    Parameter3.Source = EspritConstants.espTechItemSourceType.espUserModified
                    Parameter3.Value = e.X
                    TechHandler.AfterUserModifyParameter(Parameter3.ClCode)
                End If
            End If
        Else
            ' Direct mapping, used for GlobalXYZ and FeatureWorkPlane: a point (10, 20, 30) sets
            ' Parameter1 to 10, Parameter2 to 20 and Parameter3 to 30.
            If Parameter1 IsNot Nothing Then
                If CDbl(Parameter1.Value) <> e.X Then
                    TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                    Parameter1.Value = e.X
                    TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
                End If
            End If

            If Parameter2 IsNot Nothing Then
                If CDbl(Parameter2.Value) <> e.Y Then
                    TechHandler.BeforeUserModifyParameter(Parameter2.ClCode)
                    Parameter2.Value = e.Y
                    TechHandler.AfterUserModifyParameter(Parameter2.ClCode)
                End If
            End If

            If Parameter3 IsNot Nothing Then
                If CDbl(Parameter3.Value) <> e.Z Then
                    TechHandler.BeforeUserModifyParameter(Parameter3.ClCode)
                    Parameter3.Value = e.Z
                    TechHandler.AfterUserModifyParameter(Parameter3.ClCode)
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' After the base layout, the inner control fills PanelRect, so resizing this control also
    ''' resizes the three boxes.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        Me.XyzDigitizeControl1.Bounds = Me.PanelRect
    End Sub

    ''' <summary>
    ''' Setting the menu also passes it to the three boxes and to the inner control, so a
    ''' right-click anywhere opens the same menu. The getter reads only the base value.
    ''' </summary>
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal Value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = Value
            Me.XyzDigitizeControl1.ValidatedTextBoxX.ContextMenuStrip = Value
            Me.XyzDigitizeControl1.ValidatedTextBoxY.ContextMenuStrip = Value
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.ContextMenuStrip = Value
            Me.XyzDigitizeControl1.ContextMenuStrip = Value
        End Set
    End Property

    ''' <summary>
    ''' Must run before any editing. It sets validation mode, passes the document on, wires the
    ''' event fields, and applies the GUI item's settings, and only then calls the base
    ''' initialisation.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)

        ' Expression mode turns off box validation so that non-numeric formula text is accepted;
        ' other modes validate numbers.
        If TH.TechEditType = EspritConstants.espTechEditType.espTechEditExpression Then
            Me.XyzDigitizeControl1.ValidatedTextBoxX.IgnoreValidation = True
            Me.XyzDigitizeControl1.ValidatedTextBoxY.IgnoreValidation = True
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.IgnoreValidation = True
        Else
            Me.XyzDigitizeControl1.ValidatedTextBoxX.IgnoreValidation = False
            Me.XyzDigitizeControl1.ValidatedTextBoxY.IgnoreValidation = False
            Me.XyzDigitizeControl1.ValidatedTextBoxZ.IgnoreValidation = False
        End If
        Me.XyzDigitizeControl1.InitializeControl(TH.espDocument)

        Me.XyzDigitizeControl1.ZEnabled = (gui.Parameters.Count = 3)

        ' Assigning the inner boxes to these event fields is what attaches the Handles-based
        ' handlers above; before this, none of them fire.
        Me.m_xBox = Me.XyzDigitizeControl1.ValidatedTextBoxX
        Me.m_yBox = Me.XyzDigitizeControl1.ValidatedTextBoxY
        Me.m_zBox = Me.XyzDigitizeControl1.ValidatedTextBoxZ

        Me.XyzDigitizeControl1.ButtonDigitize.Visible = True


        ' CType throws if the GUI item is not an XYZ-select item.
        Dim gui1 As TechPageGUI.TechParameterXYZselect = CType(gui, TechPageGUI.TechParameterXYZselect)
        Me.CalculationStyle = gui1.CalculationStyle
        Me.TrailingDigits = gui1.TrailingDigits
        Me.ZEnabled = gui1.EnableZ
        ' The base initialisation runs after the local settings are in place.
        MyBase.InitializeControl(TH, gui)

    End Sub

#End Region 'Methods
End Class
End Namespace
