' Shows one tech parameter as an owner-drawn combo whose items carry integer Ids, and keeps the
' parameter's value and the selected item in step. SetParameters pushes the stored value into the
' combo by finding the item with a matching Id and applies the parameter's colours. A user
' selection writes the chosen Id back to Parameter1, between TechHandler's before- and
' after-modify calls. SetControlLockedStatus and MenuOpening limit editing and context-menu
' actions according to the lock state and the edit type, and OnLayout keeps the combo filling the
' panel.
Imports Esprit
Imports Utechno.Base
Imports BRIVORIO.Controls

Namespace TechControls
<ToolboxBitmap(GetType(System.Windows.Forms.TextBox))> _
<System.ComponentModel.ToolboxItem(True)> _
Friend Class TechParameterSpindles
    Inherits BaseTechParameterControl

#Region "Member variables"

    Public Enum Style
        Text
        Numeric
    End Enum

#End Region

#Region "Constructor and initializing functions"

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' Only the combo is added, so tabbing reaches this parameter through the combo alone.
    ''' </summary>
    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(OwnerDrawCombo1)
    End Sub

#End Region

#Region "Public interface - Get, Set etc"
    Public Overrides Function GetPrintText() As String
        GetPrintText = CStr(Me.Caption & " = " & OwnerDrawCombo1.Text)
    End Function

    ''' <summary>
    ''' The Id search runs only when the combo text differs from the value's string form; the
    ''' colours are reapplied either way, and the base SetParameters runs even when Parameter1 is
    ''' Nothing.
    ''' </summary>
    Public Overrides Sub SetParameters()
        Dim lngIndex As Integer
        If Not Parameter1 Is Nothing Then
            If OwnerDrawCombo1.Text <> CStr(Parameter1.Value) Then
                For lngIndex = 0 To OwnerDrawCombo1.Items.Count - 1
                    Dim oItem As OwnerDrawComboItem = CType(OwnerDrawCombo1.Items(lngIndex), OwnerDrawComboItem)
                    ' The stored value is converted with CInt before the comparison, so a value
                    ' such as 3 selects the first item whose Id is 3.
                    If (oItem.Id.Equals(CInt(Parameter1.Value))) Then
                        ' The change handler sees an equal Id and records no edit.
                        OwnerDrawCombo1.SelectedIndex = lngIndex
                        Exit For
                    End If
                Next
            End If
            ' When no item has the stored Id the selection is left unchanged.
            OwnerDrawCombo1.BackColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter1.Background))
            OwnerDrawCombo1.ForeColor = System.Drawing.ColorTranslator.FromWin32(CInt(Parameter1.Foreground))
        End If
        MyBase.SetParameters()
    End Sub


#End Region
    Private Sub CustomTextBox1_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Focus clears the document's active selection set, and this is skipped when no document
        ' is open.
        If TechHandler.espDocument Is Nothing Then Exit Sub
        TechHandler.espDocument.ActiveSelectionSet = Nothing
    End Sub

    Private Sub CustomTextBox1_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs)
        OwnerDrawCombo1.Focus()
    End Sub
    Private m_ininitialize As Boolean
#Region " TextBox event and overrides "
    Private Sub OwnerDrawCombo1_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles OwnerDrawCombo1.SelectedIndexChanged
        If (m_ininitialize) Then Exit Sub
        Dim oItem As OwnerDrawComboItem = CType(OwnerDrawCombo1.SelectedItem, OwnerDrawComboItem)

        ' Reselecting an item whose Id already equals the value records no edit; otherwise the
        ' change is wrapped as Before, assign, After, in that order.
        If CInt(Parameter1.Value) <> oItem.Id Then
            TechHandler.BeforeUserModifyParameter(Parameter1.ClCode)
            Parameter1.Value = oItem.Id
            TechHandler.AfterUserModifyParameter(Parameter1.ClCode)
        End If
    End Sub
#End Region

    ''' <summary>
    ''' MenuOpening enables Copy only when the combo text is non-empty, which matters because
    ''' Clipboard.SetText rejects an empty string.
    ''' </summary>
    Public Overrides Sub MenuCopy()
        'clear the clipboard first
        Clipboard.Clear()
        'because we don`t have a select all fuction then the copy function
        'will copy everything from the text box to the clipboard
        Clipboard.SetText(OwnerDrawCombo1.Text)
    End Sub


    Public Overrides Sub SetControlLockedStatus()

        If Not Parameter1 Is Nothing Then
            Dim blnEnabled As Boolean
            ' A parameter with bit value 4 set in Flag is disabled even when Locked is False.
            If (Parameter1.Flag And 4) <> 0 Then
                blnEnabled = False
            Else
                blnEnabled = Not (Parameter1.Locked)
            End If
            If blnEnabled = False Then
                OwnerDrawCombo1.Enabled = False
                ' While disabled, only the background switches to the system Control colour; the
                ' foreground keeps its last value.
                OwnerDrawCombo1.BackColor = System.Drawing.Color.FromKnownColor(System.Drawing.KnownColor.Control)
            Else
                OwnerDrawCombo1.Enabled = True
                OwnerDrawCombo1.BackColor = ColorTranslator.FromWin32(CInt(Parameter1.Background))
                OwnerDrawCombo1.ForeColor = ColorTranslator.FromWin32(CInt(Parameter1.Foreground))
            End If
        End If

    End Sub
    ''' <summary>
    ''' The base menu setup runs first and this method then narrows it; with no active parameter the
    ''' control counts as unlocked.
    ''' </summary>
    Public Overrides Sub MenuOpening(ByVal tp As TechPage)

        MyBase.MenuOpening(tp)
        Dim blnLocked As Boolean = False
        If ActiveParameter IsNot Nothing Then
            blnLocked = ActiveParameter.Locked
        End If
        ' When locked, these items keep whatever state the base MenuOpening gave them.
        If blnLocked = False Then
            tp.ToolStripMenuItemCopy.Enabled = (OwnerDrawCombo1.Text <> "")
            tp.ToolStripMenuItemCut.Enabled = False
            tp.ToolStripMenuItemSelectAll.Enabled = False
            tp.ToolStripMenuItemPaste.Enabled = False
            tp.ToolStripMenuItemDelete.Enabled = False
        End If
        ' Library editing disables three save and expression items, while machine editing disables
        ' only the two save items.
        If TechHandler.TechEditType = espTechEditType.espTechEditLibrary Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If TechHandler.TechEditType = espTechEditType.espTechEditMachine Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        'this method will recurse thru its items setting the visible property to false if none of the 
        'child items are visible also.
        Utilities.SetMenuCollectionVisibleStatus(tp.ContextMenuStrip1.Items)

    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)
        ' The combo is sized after the base layout, so it follows PanelRect every time the control
        ' lays out.
        OwnerDrawCombo1.Bounds = Me.PanelRect

    End Sub

End Class
End Namespace
