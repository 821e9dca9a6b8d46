' Shows a parameter whose choices arrive at run time as name/value pairs, in an owner-drawn combo
' box. InitializeControl subscribes to the provider's dynamic-enumeration event, and
' OnSetDynamicEnumeration rebuilds the list when the event's code matches this parameter. A user
' selection writes the item's tag back to the parameter between the handler's before/after
' notifications. SetParameters moves the selection to follow the parameter's value, and the
' subscription is removed when the control is disposed.
Imports ValvaFen
Imports EspritConstants
Imports BRIVORIO.Brasalio
Imports BRIVORIO.Controls
Imports System.Drawing
Imports DPTechnology.SecSystem
Imports System.Windows.Forms
Namespace TechControls
Friend Class TechParameterDynamicEnum
    Inherits BaseTechParameterControl
    ''' <summary>
    ''' While True, selection changes are not written back to the parameter.
    ''' </summary>
    Private m_ininitialize As Boolean

    Public Sub New()
        ' This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(OwnerDrawCombo1)
    End Sub
    ''' <summary>
    ''' The base call runs first because it supplies the TechHandler that the subscription line
    ''' dereferences.
    ''' </summary>
    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        MyBase.InitializeControl(TH, gui)
        AddHandler Me.TechHandler.UTechnoProvider.OnSetDynamicEnumeration, AddressOf Me.OnSetDynamicEnumeration
        SetHiddenStatus()
    End Sub

    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            ' Also given to the combo so that right-clicking the combo opens the same menu.
            MyBase.ContextMenuStrip = value
            OwnerDrawCombo1.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Function GetPrintText() As String
        GetPrintText = Caption & " = " & OwnerDrawCombo1.Text
    End Function

    Public Overrides Sub SetParameters()
        If Not (Parameter1 Is Nothing) Then
            Dim oitem As OwnerDrawComboItem = Nothing
            If Not (OwnerDrawCombo1.SelectedItem Is Nothing) Then
                oitem = OwnerDrawCombo1.SelectedItem
            End If

            ' With nothing selected, only lock and hidden status are refreshed; the base
            ' SetParameters call is skipped by the early exit.
            If oitem Is Nothing Then
                SetControlLockedStatus()
                SetHiddenStatus()
                Exit Sub
            End If

            ' The selected tag and the parameter value are compared as text, as the list's values
            ' are (a number or a file name). When they differ, the matching item is selected.
            If Not CStr(oitem.Tag).Equals(CStr(Parameter1.Value)) Then
                ' Linear search by tag; if no tag matches, the current selection stays. For
                ' example, value "3" with tags "1" and "3" selects index 1.
                For i As Integer = 0 To OwnerDrawCombo1.Items.Count - 1
                    Dim citem As OwnerDrawComboItem
                    citem = OwnerDrawCombo1.Items(i)
                    If CStr(citem.Tag).Equals(CStr(Parameter1.Value)) Then
                        ' This raises SelectedIndexChanged, but the tag now equals the value, so
                        ' no modification is reported.
                        OwnerDrawCombo1.SelectedIndex = i
                        Exit For
                    End If
                Next
            End If
            ' Parameter colors are Win32 color values, hence the translation.
            OwnerDrawCombo1.BackColor = ColorTranslator.FromWin32(CInt(Parameter1.Background))
            OwnerDrawCombo1.ForeColor = ColorTranslator.FromWin32(CInt(Parameter1.Foreground))
        End If
        MyBase.SetParameters()
        SetHiddenStatus()
    End Sub
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As EventArgs)
        If Me.TechHandler.espDocument Is Nothing Then Exit Sub
        Me.TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        OwnerDrawCombo1.Focus()
    End Sub

    Private Sub OwnerDrawCombo1_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles OwnerDrawCombo1.SelectedIndexChanged
        If m_ininitialize Then Exit Sub
        Dim value As OwnerDrawComboItem
        value = OwnerDrawCombo1.SelectedItem
        ' Writing only on a difference keeps programmatic selections of the matching item from
        ' reporting a user modification.
        If CStr(Parameter1.Value) <> CStr(value.Tag) Then
            Me.TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            Parameter1.Value = CStr(value.Tag)
            Me.TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
        End If
    End Sub

    Public Overrides Sub MenuCopy()
        Clipboard.Clear()
        Clipboard.SetText(OwnerDrawCombo1.Text)
    End Sub

    Public Overrides Sub SetControlLockedStatus()
        If Not (Parameter1 Is Nothing) Then
            Dim locked As Boolean
            ' The always-locked flag overrides the parameter's own Locked value.
            If (Parameter1.Flag And espParameterFlag.espParamFlagAlwaysLocked) <> 0 Then
                locked = True
            Else
                locked = Parameter1.Locked
            End If
            If locked Then
                OwnerDrawCombo1.Enabled = False
                ' A locked combo shows the system control color instead of the parameter's
                ' background.
                OwnerDrawCombo1.BackColor = Color.FromKnownColor(KnownColor.Control)
            Else
                OwnerDrawCombo1.Enabled = True
                OwnerDrawCombo1.BackColor = ColorTranslator.FromWin32(CInt(Parameter1.Background))
                OwnerDrawCombo1.ForeColor = ColorTranslator.FromWin32(CInt(Parameter1.Foreground))
            End If
        End If
    End Sub

    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)
        Dim locked As Boolean = False
        If Not (ActiveParameter Is Nothing) Then
            locked = ActiveParameter.Locked()
        Else
            locked = False
        End If
        If Not locked Then
            ' Copy is enabled only when the combo shows text; cut, select-all, paste and delete
            ' stay disabled for this control.
            tp.ToolStripMenuItemCopy.Enabled = OwnerDrawCombo1.Text <> ""
            tp.ToolStripMenuItemCut.Enabled = False
            tp.ToolStripMenuItemSelectAll.Enabled = False
            tp.ToolStripMenuItemPaste.Enabled = False
            tp.ToolStripMenuItemDelete.Enabled = False
        End If
        ' .NET edit type disables set-expression and both save items; the UTechno type below
        ' disables only the save items.
        If Me.TechHandler.TechEditType = espTechEditType.espTechEditTypeDotNet Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If Me.TechHandler.TechEditType = espTechEditType.espTechEditTypeUTechno Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)
    End Sub

    Private Sub OnSetDynamicEnumeration(ByVal Sender As Object, ByVal e As SetDynamicEnumerationEventArgs)
        ' Events for other parameters are ignored, so every such control can share one provider
        ' event.
        If e.CLCode <> Parameter1.ClCode Then Exit Sub
        OwnerDrawCombo1.Items.Clear()
        Dim i As Integer = 0
        Dim oValue As NameValuePair
        For Each oValue In e.Values
            ' Each item keeps its position as the index and the pair's value string as its tag,
            ' which SetParameters and the selection handler compare against the parameter.
            OwnerDrawCombo1.Items.Add(New OwnerDrawComboItem(oValue.Name, Nothing, i, oValue.Value))
            i = i + 1
            If Not Parameter1 Is Nothing Then
                ' If several values match, the last matching item ends up selected.
                If oValue.Value.Equals(CStr(Parameter1.Value)) Then
                    OwnerDrawCombo1.SelectedIndex = i - 1
                End If
            End If
        Next
        If Not (Me.TechHandler.espDocument Is Nothing) Then
            ' Falls back to the first item only when a document exists; that selection raises
            ' SelectedIndexChanged and can write the first value into the parameter. An empty list
            ' leaves nothing selected.
            If OwnerDrawCombo1.SelectedIndex = -1 AndAlso OwnerDrawCombo1.Items.Count > 0 Then OwnerDrawCombo1.SelectedIndex = 0
        End If
    End Sub


    Private Sub TechParameterDynamicEnum_Disposed(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Disposed
        ' Any exception while unsubscribing, such as a control whose handler was never
        ' initialized, is swallowed so disposal continues.
        Try
            RemoveHandler Me.TechHandler.UTechnoProvider.OnSetDynamicEnumeration, AddressOf Me.OnSetDynamicEnumeration
        Catch ex As Exception
        End Try
    End Sub

#Region " Layout "

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' The combo fills the panel area computed by the base control.
        OwnerDrawCombo1.Bounds = PanelRect
    End Sub

#End Region

End Class
End Namespace
