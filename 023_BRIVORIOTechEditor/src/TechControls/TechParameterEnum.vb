' Edits one enumerated technology parameter through an owner combo box, optionally with a square
' side picture showing the current item's image. InitializeControl fills the combo from the
' handler's document and technology while m_initialize is raised, and SetParameters later pushes
' the parameter's value and colors into it. A user selection that changes the value is written to
' Parameter1 between the handler's Before and After modify calls, raises OnValueChanged and
' refreshes the picture. The provider's OnSetEnumeration event rebuilds the list with restricted
' allowed values, moving the value to the first allowed one when it is excluded.
Imports System.Drawing.Drawing2D
Imports BRIVORIO.TechPageGUI
Imports BRIVORIO.Brasalio
Imports BRIVORIO.KBMDAL

Namespace TechControls
<System.ComponentModel.ToolboxItem(True), ToolboxBitmap(GetType(System.Windows.Forms.ComboBox))> _
Friend Class TechParameterEnum
    Inherits BaseTechParameterControl
    ''' <summary>
    ''' Declared WithEvents so the provider's OnSetEnumeration reaches this control; it is assigned
    ''' from the handler in InitializeControl.
    ''' </summary>
    Private WithEvents m_UtechnoProvider As Provider
    ''' <summary>
    ''' Raised only after a user selection actually changes Parameter1.Value, before
    ''' AfterUserModifyParameter runs, and carries the selected item.
    ''' </summary>
    Friend Event OnValueChanged(ByVal Sender As Object, ByVal e As ParameterEnumItemEventArgs)

    Public Overrides Property ContextMenuStrip() As ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As ContextMenuStrip)
            ' The menu is also given to the inner combo so right-clicking the combo shows the same
            ' menu as the control.
            MyBase.ContextMenuStrip = value
            ParameterEnumComboBox1.ContextMenuStrip = value
        End Set
    End Property

    ''' <summary>
    ''' m_initialize is raised before the base initialization and the combo fill, so
    ''' SelectedValueChanged fired during setup returns early without writing the parameter. It is
    ''' cleared before SetSidePicture shows the image of the item the combo ended on.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As GuiItem)
        Dim parGUI As BRIVORIO.TechPageGUI.TechParameterEnum = DirectCast(gui, BRIVORIO.TechPageGUI.TechParameterEnum)

        ShowIcons = True
        ShowPicture = parGUI.ShowPicture
        m_initialize = True
        m_UtechnoProvider = TH.UTechnoProvider

        MyBase.InitializeControl(TH, gui)
        ' Kept in a field because OnSetEnumeration reinitializes the combo with the same column
        ' count.
        m_ImageColumns = parGUI.ImageColumns

        ' Nothing is passed in the allowed-values slot that OnSetEnumeration later fills with the
        ' provider's list.
        ParameterEnumComboBox1.InitializeControl(TH.espDocument, Parameter1, TH.EditTechnology, Nothing, m_ImageColumns)
        m_initialize = False
        SetSidePicture()
    End Sub

    Public Property ShowPicture() As Boolean
        Get
            Return m_ShowPicture
        End Get
        Set(ByVal Val As Boolean)
            m_ShowPicture = Val
            PictureBox1.Visible = Val
        End Set
    End Property

    ''' <summary>
    ''' With the picture shown the height is fixed at 66, and OnLayout also uses this value as the
    ''' side of the square picture box.
    ''' </summary>
    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            Dim height As Integer = ParameterEnumComboBox1.Height
            If ShowPicture = True Then
                height = 66
            End If
            Return height
        End Get
    End Property

    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of Control))
        TabControls.Add(ParameterEnumComboBox1)
    End Sub

    ''' <summary>
    ''' A combo value of -1 is treated as no selection and always replaced. Otherwise SetValue runs
    ''' only when the values differ; for example, combo 3 with parameter 3 makes no call, but
    ''' parameter 5 calls SetValue(5).
    ''' </summary>
    Public Overrides Sub SetParameters()
        If Parameter1 IsNot Nothing Then
            Dim Value As Integer

            Value = ParameterEnumComboBox1.GetValue
            If Value <> -1 Then
                If Value <> CInt(Parameter1.Value) Then
                    ParameterEnumComboBox1.SetValue(CInt(Parameter1.Value))
                End If
            Else
                ParameterEnumComboBox1.SetValue(CInt(Parameter1.Value))
            End If

            ' The parameter stores its colors as Win32 color values, so they are converted with
            ' FromWin32.
            ParameterEnumComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            ParameterEnumComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If
        MyBase.SetParameters()

        SetSidePicture()
    End Sub

    Public Overrides Function GetPrintText() As String
        Return Caption & " = " & ParameterEnumComboBox1.Text
    End Function

    ''' <summary>
    ''' Shows Val in the combo and reapplies the parameter's colors, but unlike SetParameters it
    ''' skips the base update and the side picture refresh.
    ''' </summary>
    Friend Sub SetValue(ByVal Val As Integer)
        If Parameter1 IsNot Nothing Then
            ParameterEnumComboBox1.SetValue(Val)

            ParameterEnumComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            ParameterEnumComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If
    End Sub
    ''' <summary>
    ''' SetParameters treats -1 from the combo as meaning no current value.
    ''' </summary>
    Friend Function GetValue() As Integer
        Return ParameterEnumComboBox1.GetValue
    End Function

    Friend Function GetText() As String
        Return ParameterEnumComboBox1.Text
    End Function

    <System.ComponentModel.Category("CustomProperties")> _
    Public Property ShowIcons() As Boolean
        Get
            Return ParameterEnumComboBox1.ShowIcons
        End Get
        Set(ByVal value As Boolean)
            ParameterEnumComboBox1.ShowIcons = value
        End Set
    End Property

    Private Sub ParameterEnumComboBox1_AfterInitialize(ByVal Sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.AfterInitialize
        SetSidePicture()
    End Sub

    Private Sub ParameterEnumComboBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.GotFocus
    End Sub

    Private Sub ParameterEnumComboBox1_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.LostFocus
    End Sub

    Dim m_initialize As Boolean
    Dim m_ImageColumns As Integer
    ''' <summary>
    ''' Comparing with the current parameter value means a programmatic SetValue to the value
    ''' already held causes no write and no modify notifications. Focus returns to the combo in
    ''' every case.
    ''' </summary>
    Private Sub ParameterEnumComboBox1_SelectedValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.SelectedValueChanged
        If m_initialize Then
            Exit Sub
        End If

        If ParameterEnumComboBox1.SelectedItem IsNot Nothing Then
            If CInt(Parameter1.Value) <> CType(ParameterEnumComboBox1.SelectedItem, ParameterEnumItem).Value Then
                TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
                Parameter1.Value = CType(ParameterEnumComboBox1.SelectedItem, ParameterEnumItem).Value
                RaiseEvent OnValueChanged(Me, New ParameterEnumItemEventArgs(CType(ParameterEnumComboBox1.SelectedItem, ParameterEnumItem)))
                TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
                SetSidePicture()

            End If
        End If

        ParameterEnumComboBox1.Focus()
    End Sub

    ''' <summary>
    ''' When the combo has no current item the previous image is left in place rather than cleared.
    ''' </summary>
    Public Sub SetSidePicture()
        Dim item As ParameterEnumItem = Nothing
        item = ParameterEnumComboBox1.GetCurrentParameterEnumItem
        If item IsNot Nothing Then
            Me.PictureBox1.Image = item.Image
        End If
    End Sub

    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        Clipboard.SetText(ParameterEnumComboBox1.Text)
    End Sub

    ''' <summary>
    ''' A set 4 bit in Flag locks the combo whatever Locked says. A locked combo gets the system
    ''' Control back color and keeps its fore color.
    ''' </summary>
    Public Overrides Sub SetControlLockedStatus()
        Dim isLocked As Boolean

        If Parameter1 IsNot Nothing Then
            If (Parameter1.Flag And 4) <> 0 Then
                isLocked = True
            Else
                isLocked = Parameter1.Locked
            End If

            If isLocked Then
                ParameterEnumComboBox1.Enabled = False
                ParameterEnumComboBox1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Else
                ParameterEnumComboBox1.Enabled = True
                ParameterEnumComboBox1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
                ParameterEnumComboBox1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
            End If
        End If
        Invalidate()
    End Sub

    ''' <summary>
    ''' Copy is decided here only when the parameter is not locked, and only if the combo shows
    ''' text; otherwise it keeps the state the base gave it. Cut, Select All, Paste and Delete are
    ''' always disabled.
    ''' </summary>
    Public Overloads Overrides Sub MenuOpening(ByVal tp As TechPage)

        MyBase.MenuOpening(tp)

        Dim isLocked As Boolean = False
        If Parameter1 IsNot Nothing Then
            isLocked = Parameter1.Locked
        End If

        If isLocked = False Then
            tp.ToolStripMenuItemCopy.Enabled = Not ParameterEnumComboBox1.Text = ""
        End If

        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = False
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = False


        ' Edit type 2 disables expression setting and both save items; edit type 1 below disables
        ' only the two save items.
        If TechHandler.TechEditType = CType(2, EspritConstants.espTechEditType) Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False

        End If

        If TechHandler.TechEditType = CType(1, EspritConstants.espTechEditType) Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)

    End Sub

    Private Sub TechParameterEnum_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles MyBase.MouseDown

    End Sub

    Private Sub ParameterEnumComboBox1_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles ParameterEnumComboBox1.Validated
    End Sub

    ''' <summary>
    ''' Only the event for this control's own CLCode is handled. With allowed values {2, 5} and a
    ''' current value of 3, the value becomes 2 before the combo is rebuilt.
    ''' </summary>
    Private Sub m_UtechnoProvider_OnSetEnumeration(ByVal Sender As Object, ByVal e As SetEnumerationEventArgs) Handles m_UtechnoProvider.OnSetEnumeration
        If e.CLCode.Equals(Parameter1.ClCode) Then

            If IsAllowedValue(e.AllowedValues, CInt(Parameter1.Value)) = False Then
                Parameter1.Value = e.AllowedValues(0)
            End If
            ParameterEnumComboBox1.InitializeControl(TechHandler.espDocument, Parameter1, TechHandler.EditTechnology, e.AllowedValues, m_ImageColumns)
        End If
    End Sub

    ''' <summary>
    ''' A Nothing list means no restriction, so every value is allowed.
    ''' </summary>
    Private Function IsAllowedValue(ByVal AllowedValues() As Integer, ByVal Val As Integer) As Boolean
        If AllowedValues Is Nothing Then
            Return True
        End If
        For Each item As Integer In AllowedValues
            If item.Equals(Val) = True Then
                Return True
            End If
        Next
        Return False
    End Function

    Private m_ShowPicture As Boolean = False
    ''' <summary>
    ''' Without a picture the combo fills PanelRect. With it, the combo width is the display width
    ''' minus the picture side and a 3 pixel gap, less another button width plus 3 when
    ''' ButtonGetData is visible. For example, width 300 with a 21 pixel combo gives 231, or 207
    ''' with the button, which is then placed 3 pixels right of the combo.
    ''' </summary>
    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        If ShowPicture = False Then
            ParameterEnumComboBox1.Bounds = PanelRect
        Else


            Dim rect As Rectangle = Me.DisplayRectangle
            Dim ButtonSize As New Size(ParameterEnumComboBox1.Height, ParameterEnumComboBox1.Height)
            Dim pictureBoxSize As New Size(ControlHeight, ControlHeight)
            Dim drawRect As New Size(rect.Width - pictureBoxSize.Width - 3, ParameterEnumComboBox1.Height)
            If ButtonGetData.Visible Then
                drawRect.Width = drawRect.Width - (ButtonSize.Width + 3)
            End If

            Dim rcText As New Rectangle(rect.Location, drawRect)
            Dim rcButton As New Rectangle(rect.Location, ButtonSize)
            Dim rcFramePicture As New Rectangle(rect.Location, pictureBoxSize)


            ' The text rectangle is pinned to the left and top, and the picture to the right edge,
            ' centered vertically.
            Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Left, rcText, rect)
            Infragistics.Win.DrawUtility.AdjustHAlign(Infragistics.Win.HAlign.Right, rcFramePicture, rect)

            rcButton.Location = New Point(rcText.Right + 3, rect.Top)

            Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Top, rcText, rect)
            Infragistics.Win.DrawUtility.AdjustVAlign(Infragistics.Win.VAlign.Middle, rcFramePicture, rect)

            ParameterEnumComboBox1.Bounds = rcText
            ButtonGetData.Bounds = rcButton
            PictureBox1.Bounds = rcFramePicture

        End If
    End Sub

    ''' <summary>
    ''' A non-numeric expression leaves the -1000 sentinel and is accepted. A numeric one not
    ''' matching a combo item, such as 7 against items 0 to 3, has its expression cleared and
    ''' returns False. Numbers at or below -1000 are also accepted.
    ''' </summary>
    Public Overrides Function ProcessExpressionFromPropertiesDialog(ByVal CLCode As Integer, ByVal NewExpr As String) As Boolean
        Dim newValInt As Integer = -1000

        Try
            newValInt = CInt(NewExpr)
        Catch ex As Exception
        End Try
        If newValInt > -1000 AndAlso IsComboValue(newValInt) = False Then
            'Delete expression
            TechHandler.EditTechnology(CStr(CLCode)).Expression = ""
            Return False
        End If
        Return True
    End Function

    ''' <summary>
    ''' For technology code type 67, values are compared by absolute value, so -2 matches an item
    ''' with value 2.
    ''' </summary>
    Private Function IsComboValue(ByVal val As Integer) As Boolean
        Dim item As ParameterEnumItem
        For i As Integer = 0 To ParameterEnumComboBox1.Items.Count - 1 Step 1
            item = CType(ParameterEnumComboBox1.Items(i), ParameterEnumItem)
            If Parameter1.TechnologyCodeType = CType(67, EspritConstants.espTechnologyCodeType) Then
                If (Math.Abs(val).Equals(Math.Abs(item.Value))) Then
                    Return True
                End If
            Else
                If val.Equals(item.Value) Then
                    Return True
                End If
            End If
        Next
        Return False
    End Function



    ''' <summary>
    ''' The caption is drawn in the left CaptionWidth strip, vertically centered on the combo's
    ''' height, on one line with an ellipsis when trimmed, and in the disabled color when
    ''' CaptionLocked is true.
    ''' </summary>
    Protected Overrides Sub OnPaint(ByVal e As System.Windows.Forms.PaintEventArgs)
        If Not String.IsNullOrEmpty(Caption) AndAlso HideCaption = False Then


            Dim drawRect As New System.Drawing.Rectangle(0, 0, CaptionWidth, ParameterEnumComboBox1.Height)

            Using strFormat As New System.Drawing.StringFormat
            With strFormat
                .Alignment = StringAlignment.Near
                .LineAlignment = StringAlignment.Center
                .Trimming = StringTrimming.EllipsisCharacter
                .HotkeyPrefix = System.Drawing.Text.HotkeyPrefix.None
                .FormatFlags = StringFormatFlags.NoWrap
            End With


            If CaptionLocked() = True Then
                Infragistics.Win.DrawUtility.DrawString(e.Graphics, Caption, Font, DisabledTextColor, drawRect, strFormat, CType(4, Infragistics.Win.GdiDrawStringFlags))
            Else
                Infragistics.Win.DrawUtility.DrawString(e.Graphics, Caption, Font, ForeColor, drawRect, strFormat, CType(4, Infragistics.Win.GdiDrawStringFlags))
            End If
            End Using
        End If
    End Sub
End Class
End Namespace
