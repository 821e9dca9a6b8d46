' Edits one tech parameter whose value is the integer Id of an item in an owner-drawn combo box.
' SetParameters pushes the parameter into the combo by selecting the item with the matching Id and
' applying the parameter's colours. A user's pick flows back through SelectedIndexChanged, which
' writes the new Id between TechHandler.BeforeUserModifyParameter and AfterUserModifyParameter.
' SetControlLockedStatus disables the combo when the parameter is locked. MenuOpening narrows the
' shared context menu to what a fixed list supports, and OnLayout stretches the combo over
' PanelRect.
Imports ValvaFen
Imports EspritConstants
Namespace TechControls
<System.Drawing.ToolboxBitmap(GetType(TextBox))> _
<System.ComponentModel.ToolboxItem(True)> _
Friend Class TechParameterHeads
    Inherits BaseTechParameterControl


#Region "private members"
    Public Enum Style
        Text
        Numeric
    End Enum
    ''' <summary>
    ''' When True, SelectedIndexChanged ignores selection changes, so the parameter is not written
    ''' back.
    ''' </summary>
    Private m_ininitialize As Boolean
#End Region

#Region "Constructor"
    Public Sub New()

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.

    End Sub

#End Region

    Public Overrides Sub SetTabStops(ByRef TabControls As List(Of System.Windows.Forms.Control))
        TabControls.Add(OwnerDrawCombo1)
    End Sub
    Public Overrides Function GetPrintText() As String
        Return Caption & " = " & OwnerDrawCombo1.Text
    End Function

    ''' <summary>
    ''' Moves the selection to the item whose Id equals the parameter value. For example, a value of
    ''' 3 selects the item with Id 3.
    ''' </summary>
    Public Overrides Sub SetParameters()

        ' With no parameter bound, the selection and colours stay as they are, but the base update
        ' still runs.
        If (Not Parameter1 Is Nothing) Then
            Dim item As Controls.OwnerDrawComboItem = Nothing
            If (Not OwnerDrawCombo1.SelectedItem Is Nothing) Then
                item = CType(OwnerDrawCombo1.SelectedItem, BRIVORIO.Controls.OwnerDrawComboItem)
            End If

            ' The search runs only when the current selection is missing or stale. For example,
            ' with value 3 and Id 5 selected, the loop finds the item with Id 3. If no item has
            ' that Id, the selection is left unchanged.
            If (item Is Nothing OrElse item.Id <> CInt(Parameter1.Value)) Then
                For i As Integer = 0 To OwnerDrawCombo1.Items.Count - 1
                    Dim anItem As BRIVORIO.Controls.OwnerDrawComboItem = CType(OwnerDrawCombo1.Items(i), BRIVORIO.Controls.OwnerDrawComboItem)
                    If (anItem.Id.Equals(CInt(Parameter1.Value))) Then
                        ' Setting SelectedIndex raises SelectedIndexChanged. Because the new
                        ' item's Id already equals the value, that handler then writes nothing.
                        OwnerDrawCombo1.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If

            ' Background and Foreground hold Win32 colour integers, so they are converted rather
            ' than cast.
            OwnerDrawCombo1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            OwnerDrawCombo1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If


        MyBase.SetParameters()
    End Sub

    ''' <summary>
    ''' Focusing the editor clears the document's active selection set. It does nothing when no
    ''' document is open.
    ''' </summary>
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)

        If (TechHandler.espDocument Is Nothing) Then
            Return
        End If
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        OwnerDrawCombo1.Focus()
    End Sub

    Private Sub OwnerDrawCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OwnerDrawCombo1.SelectedIndexChanged
        If (m_ininitialize) Then
            Return
        End If
        Dim item As Controls.OwnerDrawComboItem = CType(OwnerDrawCombo1.SelectedItem, BRIVORIO.Controls.OwnerDrawComboItem)
        ' The value is written only on a real change, and the Before/After calls bracket the
        ' change for TechHandler.
        If (CInt(Parameter1.Value) <> item.Id) Then
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            Parameter1.Value = item.Id
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
        End If
    End Sub

    ''' <summary>
    ''' Copies the whole displayed item text, since a combo item has no partial selection.
    ''' </summary>
    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        Clipboard.SetText(OwnerDrawCombo1.Text)

    End Sub

    Public Overrides Sub SetControlLockedStatus()

        If (Parameter1 Is Nothing) Then
            Return
        End If

        ' The parameter counts as locked if the Flag bit with value 4 is set or Locked is True.
        Dim locked As Boolean = ((Parameter1.Flag And 4) <> 0)
        If (Not locked) Then
            locked = Parameter1.Locked
        End If

        If (locked) Then
            Me.OwnerDrawCombo1.Enabled = False
            ' A locked combo gets the system Control colour, and its ForeColor is left as last
            ' set.
            Me.OwnerDrawCombo1.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)

        Else
            Me.OwnerDrawCombo1.Enabled = True
            Me.OwnerDrawCombo1.BackColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Background)
            Me.OwnerDrawCombo1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Parameter1.Foreground)
        End If

    End Sub
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)

        Dim bReadOnly As Boolean = False
        If (Not ActiveParameter Is Nothing) Then
            bReadOnly = ActiveParameter.Locked
        End If
        ' When the active parameter is editable, only Copy stays available, and only when an item
        ' text is shown. Cut, paste, select-all and delete do not apply to a fixed list.
        If (bReadOnly = False) Then
            tp.ToolStripMenuItemCopy.Enabled = (OwnerDrawCombo1.Text <> "")
            tp.ToolStripMenuItemCut.Enabled = False
            tp.ToolStripMenuItemSelectAll.Enabled = False
            tp.ToolStripMenuItemPaste.Enabled = False
            tp.ToolStripMenuItemDelete.Enabled = False
        End If
        If (TechHandler.TechEditType = espTechEditType.espTechEdit_OnlyKBReadOnly) Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        If (TechHandler.TechEditType = espTechEditType.espTechEdit_OnlyParameterReadOnly) Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        ' Runs last, after all the Enabled flags above are settled.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        ' Set after the base layout, so the combo always fills the current PanelRect.
        Me.OwnerDrawCombo1.Bounds = Me.PanelRect

    End Sub
End Class
End Namespace
