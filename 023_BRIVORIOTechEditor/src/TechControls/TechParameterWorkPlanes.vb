' The work-plane parameter editor lists the document's work planes in OwnerDrawCombo1 and keeps
' the chosen plane's name in Parameter1. InitializeControl builds the list and selects the plane
' whose name matches the parameter case-insensitively, falling back to the first plane. Those
' initial writes happen with m_ininitialize set, so they skip the handler's user-modify
' notifications. Afterwards, SetParameters pulls the parameter value into the combo, and
' OwnerDrawCombo1_SelectedIndexChanged pushes user choices back between
' Before/AfterUserModifyParameter.
Namespace TechControls
<Global.System.Drawing.ToolboxBitmap(GetType(System.Windows.Forms.TextBox)), Global.System.ComponentModel.ToolboxItem(True)> _
Friend Class TechParameterWorkPlanes
    Inherits BaseTechParameterControl

    Enum Style
        Text
        Numeric
    End Enum

    ''' <summary>
    ''' Guards OwnerDrawCombo1_SelectedIndexChanged while InitializeControl fills and selects the
    ''' list.
    ''' </summary>
    Private m_ininitialize As Boolean

    Public Sub New()
        MyBase.New()
        ' Dieser Aufruf ist für den Windows Form-Designer erforderlich.
        InitializeComponent()
    End Sub

    Public Overrides Sub SetTabStops(ByRef TabControls As List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.OwnerDrawCombo1)
    End Sub


    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            MyBase.ContextMenuStrip = value
            Me.OwnerDrawCombo1.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        MyBase.InitializeControl(TH, gui)
        m_ininitialize = True
        ' Tracks the combo position of the last added item, because only work planes are added and
        ' the plane loop index can't be used.
        Dim index As Integer = -1
        'Load. Workplanes
        If TH.espDocument IsNot Nothing Then
            ' The document's Planes collection is read from index 1 up to Count.
            For i As Integer = 1 To CType(Me.TechHandler.espDocument, Esprit.IDualDocument).Planes.Count
                Dim pl As Esprit.Plane = CType(Me.TechHandler.espDocument, Esprit.IDualDocument).Planes.Item(i)
                If pl.IsWork Then
                    Dim oi As New BRIVORIO.Controls.OwnerDrawComboItem(pl.Name, Nothing, 0, Nothing)
                    Dim s As String
                    Me.OwnerDrawCombo1.Items.Add(oi)
                    index = index + 1
                    If Me.Parameter1 Is Nothing Then Continue For
                    s = LCase(pl.Name)
                    ' For example, with planes XYZ (work), Top (not work) and Side (work) and a
                    ' parameter value "side", the combo gets [XYZ, Side], index reaches 1 at Side,
                    ' the match selects it, and the parameter is rewritten as "Side" in the
                    ' plane's own casing.
                    If s.Equals(LCase(CStr(Me.Parameter1.Value))) Then
                        Me.OwnerDrawCombo1.SelectedIndex = index
                        Me.Parameter1.Value = pl.Name
                    End If
                End If
            Next
        End If

        ' If no name matched, or there is no parameter, the first work plane is selected; with a
        ' parameter, its text is written back so the parameter names a listed plane. With no work
        ' planes, nothing is selected or written.
        If Me.OwnerDrawCombo1.SelectedIndex = -1 AndAlso Me.OwnerDrawCombo1.Items.Count > 0 Then
            Me.OwnerDrawCombo1.SelectedIndex = 0
            If Me.Parameter1 IsNot Nothing Then Me.Parameter1.Value = Me.OwnerDrawCombo1.Text
        End If
        m_ininitialize = False
    End Sub

    Public Overrides Function GetPrintText() As String
        Return Me.Caption & " = " & Me.OwnerDrawCombo1.Text
    End Function

    Public Overrides Sub SetParameters()
        If Not Me.Parameter1 Is Nothing Then

            ' Reselection happens only when the shown text differs from the value, using the same
            ' case-insensitive match; if no item matches, the current selection stays.
            If Me.OwnerDrawCombo1.Text <> CStr(Me.Parameter1.Value) Then
                For index As Integer = 0 To Me.OwnerDrawCombo1.Items.Count - 1
                    Dim item As BRIVORIO.Controls.OwnerDrawComboItem = CType(Me.OwnerDrawCombo1.Items(index), BRIVORIO.Controls.OwnerDrawComboItem)
                    If LCase(item.Name).Equals(LCase(CStr(Me.Parameter1.Value))) Then
                        Me.OwnerDrawCombo1.SelectedIndex = index
                        Exit For
                    End If
                Next
            End If

            Me.OwnerDrawCombo1.BackColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Background)
            Me.OwnerDrawCombo1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Foreground)
        End If

        MyBase.SetParameters()
    End Sub

    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        If Me.TechHandler.espDocument Is Nothing Then Return
        CType(Me.TechHandler.espDocument, Esprit.IDualDocument).ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        Me.OwnerDrawCombo1.Focus()
    End Sub

    Private Sub OwnerDrawCombo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OwnerDrawCombo1.SelectedIndexChanged
        If m_ininitialize Then Return

        ' A write and its handler notifications happen only when the combo text differs from the
        ' stored value.
        If CStr(Me.Parameter1.Value) <> Me.OwnerDrawCombo1.Text Then
            Me.TechHandler.BeforeUserModifyParameter((Me.Parameter1.ClCode))
            Me.Parameter1.Value = Me.OwnerDrawCombo1.Text
            Me.TechHandler.AfterUserModifyParameter(Me.Parameter1.ClCode)
        End If
    End Sub


    Public Overrides Sub MenuCopy()
        System.Windows.Forms.Clipboard.Clear()
        System.Windows.Forms.Clipboard.SetText(Me.OwnerDrawCombo1.Text)
    End Sub

    Public Overrides Sub SetControlLockedStatus()
        ' A set bit of value 4 in Flag forces the locked state; a locked combo is disabled and
        ' greyed, and its ForeColor is kept.
        If Me.Parameter1 Is Nothing Then Return
        Dim IsLocked As Boolean
        If (Me.Parameter1.Flag And 4) <> 0 Then
            IsLocked = True
        Else
            IsLocked = Me.Parameter1.Locked
        End If
        If IsLocked Then
            Me.OwnerDrawCombo1.Enabled = False
            Me.OwnerDrawCombo1.BackColor = System.Drawing.Color.FromKnownColor(KnownColor.Control)
        Else
            Me.OwnerDrawCombo1.Enabled = True
            Me.OwnerDrawCombo1.BackColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Background)
            Me.OwnerDrawCombo1.ForeColor = System.Drawing.ColorTranslator.FromWin32(Me.Parameter1.Foreground)
        End If
    End Sub

    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)

        'Get the Locked status
        Dim ParameterLocked As Boolean = False
        If Not Me.ActiveParameter Is Nothing Then
            ParameterLocked = CType(Me.ActiveParameter, ValvaFen.IParameter).Locked
        End If

        ' For an unlocked parameter, Copy needs non-empty text and the other edit items are turned
        ' off; for a locked one they stay as the base left them.
        If ParameterLocked = False Then
            tp.ToolStripMenuItemCopy.Enabled = (Me.OwnerDrawCombo1.Text <> "")
            tp.ToolStripMenuItemCut.Enabled = False
            tp.ToolStripMenuItemSelectAll.Enabled = False
            tp.ToolStripMenuItemPaste.Enabled = False
            tp.ToolStripMenuItemDelete.Enabled = False
        End If

        'Activate/Deactivate menus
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

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' The combo is sized to PanelRect after the base layout has run.
        Me.OwnerDrawCombo1.Bounds = Me.PanelRect
    End Sub

End Class
End Namespace
