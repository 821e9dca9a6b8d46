' Two combo-box editors for a single technology parameter are defined here, and this one lets the
' user pick a tool. InitializeControl fills ComboBoxTools with the document tools for the
' parameter's ClCode, with m_Initialize raised so the selection events it causes are ignored.
' SetParameters then chooses what to show by the handler's TechEditType. A real user pick flows
' through ComboBoxTools_SelectedIndexChanged, which writes the tool id between the handler's
' Before/AfterUserModifyParameter calls. It then drops the marker entry and copies the tool's
' TurretId into a paired ClCode.
Namespace TechControls
<Global.System.ComponentModel.ToolboxItem(True)> _
<Global.System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.ComboBox))> _
Friend Class TechParameterToolControl
    Inherits BaseTechParameterControl

    ''' <summary>
    ''' While True, ComboBoxTools_SelectedIndexChanged returns at once, so selections made by code
    ''' never reach the parameter or the handler.
    ''' </summary>
    Private m_Initialize As Boolean

    Public Sub New()
        MyBase.New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
    End Sub

    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            ' The child combo gets the same menu, so a right-click on the combo opens the
            ' parameter's context menu.
            Me.ComboBoxTools.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        m_Initialize = True

        '------ Base Initialization ------
        MyBase.InitializeControl(TH, gui)

        ' The tool list comes from the handler for this parameter's ClCode and is handed to the
        ' combo, which owns the items from here on.
        Me.ComboBoxTools.InitializeControl(TH, Me.Parameter1, TH.GetDocumentTools(Me.Parameter1.ClCode))

        m_Initialize = False
    End Sub

    Public Overrides Sub SetTabStops(ByRef TabControls As List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.ComboBoxTools)
    End Sub

    Public Overrides Sub SetParameters()

        ' In Display and Parameter modes the combo holds exactly one item built from the parameter
        ' itself, and no tool list is shown.
        Select Case Me.TechHandler.TechEditType
            Case EspritConstants.espTechEditType.espTEDisplay
                Me.ComboBoxTools.Items.Clear()
                ' Display mode shows the parameter's Expression as the item's ToolId, not its
                ' evaluated value.
                Dim pti As New ParameterToolItem(Nothing) With {.ToolId = CType(Me.ActiveParameter, ValvaFen.IParameter).Expression}
                Me.ComboBoxTools.Items.Add(pti)
                Me.ComboBoxTools.SelectedIndex = 0
            Case EspritConstants.espTechEditType.espTEParameter
                Me.ComboBoxTools.Items.Clear()
                Dim pti As New ParameterToolItem(Nothing) With {.ToolId = CStr(CType(Me.ActiveParameter, ValvaFen.IParameter).Value)}
                Me.ComboBoxTools.Items.Add(pti)
                Me.ComboBoxTools.SelectedIndex = 0

            Case Else
                ' In normal editing the colours come from the parameter's Win32 colour values, and
                ' the selection is matched by tool id against the value stored in EditTechnology
                ' under the ClCode's string key.
                Me.ComboBoxTools.BackColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Background)
                Me.ComboBoxTools.ForeColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Foreground)

                Dim sToolId As String = Me.TechHandler.EditTechnology.Item(CStr(Me.ActiveParameter.ClCode)).Value
                Me.ComboBoxTools.SetValueByToolId(sToolId)
        End Select

        MyBase.SetParameters()
    End Sub

    Public Overrides Function GetPrintText() As String
        Return Me.Caption & " = " & Me.ComboBoxTools.Text
    End Function

    Private Sub ComboBoxTools_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ComboBoxTools.SelectedIndexChanged
        If m_Initialize Then Return
        If Me.Parameter1 Is Nothing Then Return
        Dim pti As ParameterToolItem = CType(Me.ComboBoxTools.SelectedItem, ParameterToolItem)
        ' The comparison is case-sensitive, since ignoreCase is False, so re-selecting the current
        ' tool causes no modification round trip.
        If String.Compare(CStr(Me.Parameter1.Value), pti.ToolId, False) = 0 Then
            Exit Sub
        End If

        ' The write is bracketed by Before/AfterUserModifyParameter so the handler sees it as a
        ' user edit of this ClCode.
        Me.TechHandler.BeforeUserModifyParameter(Me.Parameter1.ClCode)
        Me.Parameter1.Value = pti.ToolId
        Me.TechHandler.AfterUserModifyParameter(Me.Parameter1.ClCode)
        ' Once a real tool is chosen, the marker entry is removed from the list.
        RemoveNoToolSymbol()
        'always sync 498 with 792 and 711 with 779
        Select Case Me.ActiveParameter.ClCode
            ' For example, with ClCode 498 and a technology that holds 792, item "792" receives
            ' pti.TurretId; without 792 nothing else changes.
            Case 498
                If Me.TechHandler.EditTechnology.HasClCode(792) Then
                    Me.TechHandler.EditTechnology.Item("792").Value = pti.TurretId
                End If
            Case 711
                If Me.TechHandler.EditTechnology.HasClCode(779) Then
                    Me.TechHandler.EditTechnology.Item("779").Value = pti.TurretId
                End If
        End Select
    End Sub

    Private Sub RemoveNoToolSymbol()
        ' The loop runs backwards and returns after the first match, so only one marker entry is
        ' removed and removal never shifts an index still to be checked.
        For i As Integer = Me.ComboBoxTools.Items.Count - 1 To 0 Step -1
            Dim pti As ParameterToolItem = CType(Me.ComboBoxTools.Items(i), ParameterToolItem)
            If pti.ToolId = "--??????--" Then
                ' Mono's combo moves its selection down by one as the entry goes, so that it stays
                ' on the picked tool, and reports that move: no pick of the user's.
                m_Initialize = True
                Me.ComboBoxTools.Items.RemoveAt(i)
                m_Initialize = False
                Return
            End If
        Next
    End Sub

    Public Overrides Sub MenuCopy()
        System.Windows.Forms.Clipboard.Clear()
        Dim item As BRIVORIO.Controls.OwnerDrawComboItem = CType(Me.ComboBoxTools.SelectedItem, BRIVORIO.Controls.OwnerDrawComboItem)
        Dim s As String = item.Name
        System.Windows.Forms.Clipboard.SetText(s)
    End Sub

    Public Overrides Sub SetControlLockedStatus()
        If Me.Parameter1 Is Nothing Then Return
        Dim IsLocked As Boolean
        ' A set bit of value 4 in Flag forces the locked state regardless of Locked.
        If (Me.Parameter1.Flag And 4) <> 0 Then
            IsLocked = True
        Else
            IsLocked = Me.Parameter1.Locked
        End If
        If IsLocked Then
            Me.ComboBoxTools.Enabled = False
            ' A locked combo is disabled and painted in the system Control colour, and its
            ' ForeColor is left as it was.
            Me.ComboBoxTools.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Else
            Me.ComboBoxTools.Enabled = True
            Me.ComboBoxTools.BackColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Background)
            Me.ComboBoxTools.ForeColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Foreground)
        End If

        MyBase.SetControlLockedStatus()
    End Sub

    Public Overrides ReadOnly Property ControlHeight() As Integer
        Get
            ' The reported height is the combo's, not the whole control's.
            Return Me.ComboBoxTools.Height
        End Get
    End Property

    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)

        Dim ParameterLocked As Boolean = False
        If Not Me.ActiveParameter Is Nothing Then
            ParameterLocked = CType(Me.ActiveParameter, ValvaFen.IParameter).Locked
        End If

        'Activate/Deactivate menus
        tp.ToolStripMenuItemCopy.Enabled = True
        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = False
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = False
        ' Display mode also turns off set-expression-to-value and both saves, while Parameter mode
        ' turns off only the two saves.
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTEDisplay Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If Me.TechHandler.TechEditType = EspritConstants.espTechEditType.espTEParameter Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

    Private Sub SetIndexToParamValue()
        For i As Integer = 0 To Me.ComboBoxTools.Items.Count - 1
            Dim Item As BRIVORIO.Controls.OwnerDrawComboItem = CType(Me.ComboBoxTools.Items(i), BRIVORIO.Controls.OwnerDrawComboItem)
            If LCase(Item.Name).Equals(LCase(CStr(Me.Parameter1.Value))) Then
                Me.ComboBoxTools.SelectedIndex = i
                Return
            End If
        Next
    End Sub

    Public Overrides Sub OnDigitizeButtonPressed()
        If Me.TechHandler.espDocument IsNot Nothing Then
            ' The document's active selection set is cleared before the tool database is loaded.
            CType(Me.TechHandler.espDocument, Esprit.IDualDocument).ActiveSelectionSet = Nothing
        End If
        ' The button stays disabled while LoadDataBaseTools runs, so it can't be pressed again
        ' during the load.
        Me.ButtonGetData.Enabled = False
        TechHandler.LoadDataBaseTools(Me.ActiveParameter.ClCode)
        Me.ButtonGetData.Enabled = True
        ' The selection is re-read after the load from the value stored under the active
        ' parameter's ClCode.
        Me.ComboBoxTools.SetValueByToolId(Me.TechHandler.EditTechnology.Item(CStr(Me.ActiveParameter.ClCode)).Value)
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' The combo fills the panel rectangle after the base layout has run.
        Me.ComboBoxTools.Bounds = Me.PanelRect
    End Sub
End Class
End Namespace
