' Edits a tech parameter whose value is a GUID string naming a database item, shown as a sorted
' drop-down list of item names. InitializeControl fills the list through ResetItems from
' TechHandler.GetDataBaseItems for the parameter's ClCode and selects the entry whose ID matches
' the stored value. SetParameters applies the parameter colours and re-syncs the selection through
' SetComboValue. A user selection writes the new ID back in braces, between the handler's
' BeforeUserModifyParameter and AfterUserModifyParameter calls. Locking, context-menu state,
' copying and layout are adapted to the single combo box.
Imports ValvaFen
Imports BRIVORIO.Controls
Imports BRIVORIO.TechPageGUI
Imports System.Drawing
Imports BRIVORIO.TechEditor.TechControls.Utilities
Imports System.Windows.Forms

Namespace TechControls
<System.Drawing.ToolboxBitmap(GetType(ComboBox)), System.ComponentModel.ToolboxItem(True)> _
Partial Class TechParameterDBControl : Inherits BaseTechParameterControl

#Region "Init"
    Sub New()

        ' This call is required by the Windows Form Designer.
        InitializeComponent()

        ' Add any initialization after the InitializeComponent() call.
    End Sub
#End Region

#Region "Initialize and Set Parameters"
    Public Overrides Property ContextMenuStrip() As System.Windows.Forms.ContextMenuStrip
        Get
            Return MyBase.ContextMenuStrip
        End Get
        Set(ByVal value As System.Windows.Forms.ContextMenuStrip)
            ' The same menu is also given to the inner combo, so a right-click on the combo opens
            ' the control's menu.
            MyBase.ContextMenuStrip = value
            Me.ComboBoxDBItems.ContextMenuStrip = value
        End Set
    End Property

    Public Overrides Sub InitializeControl(ByRef TH As BaseTechHandler, ByVal gui As TechPageGUI.GuiItem)
        MyBase.InitializeControl(TH, gui)

        ' Because the list is sorted, item indexes do not follow the order of the database array;
        ' SetComboValue and ResetItems match by ID against the sorted Items collection instead.
        ' DropDownList allows no typed text, so Text is always an item name or empty.
        Me.ComboBoxDBItems.Sorted = True
        Me.ComboBoxDBItems.DropDownStyle = ComboBoxStyle.DropDownList

        'Fill the Combobox
        Me.ResetItems()
    End Sub

    Public Overrides Sub SetParameters()

        'get the background & foreground color
        Me.ComboBoxDBItems.BackColor = ColorTranslator.FromWin32(Me.Parameter1.Background)
        Me.ComboBoxDBItems.ForeColor = ColorTranslator.FromWin32(Me.Parameter1.Foreground)

        MyBase.SetParameters()

        SetComboValue()
    End Sub

    ''' <summary>
    ''' Selects the first item whose ID equals the stored GUID, unless that item is already
    ''' selected. Setting SelectedIndex raises SelectedIndexChanged, which then finds the old and
    ''' new IDs equal and writes nothing back. If the value cannot be parsed, the GUID stays Empty
    ''' and the selection is left unchanged.
    ''' </summary>
    Private Sub SetComboValue()
        Dim i As Integer = 0
        If Not Me.Parameter1 Is Nothing Then

            For Each item In Me.ComboBoxDBItems.Items
                Dim oComboItem As OwnerDrawComboItem = CType(item, OwnerDrawComboItem)
                Dim dbi As DatabaseItem = oComboItem.Tag
                Dim guidValue As Guid = Guid.Empty

                Try
                    ' A Nothing or malformed value makes the constructor throw; the exception is
                    ' swallowed and guidValue stays Guid.Empty.
                    guidValue = New Guid(CType(Me.Parameter1.Value, String))
                Catch ex As Exception
                End Try

                If Not guidValue.Equals(Guid.Empty) Then
                    If dbi.ID.Equals(guidValue) Then
                        Dim selItem As OwnerDrawComboItem = CType(Me.ComboBoxDBItems.SelectedItem, OwnerDrawComboItem)
                        Dim selItemDB As DatabaseItem = Nothing
                        If selItem IsNot Nothing Then selItemDB = selItem.Tag
                        If selItemDB Is Nothing OrElse Not selItemDB.Equals(dbi) Then
                            Me.ComboBoxDBItems.SelectedIndex = i
                            Exit Sub
                        End If
                    End If
                End If

                i += 1
            Next

        End If
    End Sub
#End Region

    Public Overrides Function GetPrintText() As String
        ' For example, Caption "Machine" with item "Lathe" selected gives "Machine = Lathe"; with
        ' no selection, the text after "= " is empty.
        Return Me.Caption + " = " + Me.ComboBoxDBItems.Text
    End Function

    Friend Sub ResetItems()
        '-/ ----------------------------------------------------------------------------
        '-/ Function:            ResetItems
        '-/
        '-/ Description:         Sets the items of the Combobox
        '-/
        '-/ Parameters:          None
        '-/ ----------------------------------------------------------------------------
        Dim index As Integer = -1

        ' Clearing first keeps repeated calls from duplicating entries; without a parameter the
        ' combo stays empty.
        Me.ComboBoxDBItems.Items.Clear()

        If Not Me.Parameter1 Is Nothing Then

            'get all items for parameter
            Dim ListOfItems As DatabaseItem() = TechHandler.GetDataBaseItems(Me.Parameter1.ClCode)

            'get current selected item
            Dim actSelectedID As Guid = Guid.Empty
            If CStr(Me.Parameter1.Value) <> "" Then
                Try
                    actSelectedID = New Guid(CType(Me.Parameter1.Value, String))
                Catch ex As Exception
                End Try
            End If

            'fill the combo
            For Each dbi As DatabaseItem In ListOfItems
                ' Each entry carries its DatabaseItem in Tag, which every other method casts back
                ' to read the ID.
                Me.ComboBoxDBItems.Items.Add(New OwnerDrawComboItem(dbi.Name, dbi))
            Next

            'Set act
            For i As Integer = 0 To Me.ComboBoxDBItems.Items.Count - 1
                Dim dbi As DatabaseItem = CType(CType(Me.ComboBoxDBItems.Items(i), OwnerDrawComboItem).Tag, DatabaseItem)
                Dim id As Guid = dbi.ID
                If id.Equals(actSelectedID) Then Me.ComboBoxDBItems.SelectedItem = CType(Me.ComboBoxDBItems.Items(i), OwnerDrawComboItem)
            Next

            'Foreground
            Me.ComboBoxDBItems.ForeColor = ColorTranslator.FromWin32(Me.Parameter1.Foreground)
        End If ' If Not Me.Parameter1 Is Nothing Then
    End Sub

    Public Overrides Sub SetTabStops(ByRef TabControls As System.Collections.Generic.List(Of System.Windows.Forms.Control))
        TabControls.Add(Me.ComboBoxDBItems)
    End Sub

#Region "Events"
    Private Sub ComboBoxDBItems_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDBItems.GotFocus
        ' Whenever the combo gains focus, the host document's active selection set is cleared;
        ' this is skipped when no document is attached.
        If CType(TechHandler.espDocument, Esprit.Document) Is Nothing Then Exit Sub
        CType(TechHandler.espDocument, Esprit.Document).ActiveSelectionSet = Nothing
    End Sub

    Private Sub ComboBoxDBItems_MouseDown(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles ComboBoxDBItems.MouseDown

        'set the focus
        Me.ComboBoxDBItems.Focus()

    End Sub

    Private Sub ComboBoxDBItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles ComboBoxDBItems.SelectedIndexChanged
        If Me.Parameter1 Is Nothing Then Exit Sub

        'get the guid of the selected string
        Dim idOLD As Guid = Guid.Empty
        If CStr(Me.Parameter1.Value) <> "" Then
            Try
                idOLD = New Guid(CType(Me.Parameter1.Value, String))
            Catch ex As Exception
            End Try
        End If

        Dim idNEW As Guid
        Try
            ' With no selected item the cast chain throws, and the new ID becomes Guid.Empty.
            idNEW = CType(CType(Me.ComboBoxDBItems.SelectedItem, OwnerDrawComboItem).Tag, DatabaseItem).ID
        Catch ex As Exception
            idNEW = Guid.Empty
        End Try

        ' Only a real change notifies the handler, so programmatic selections that match the
        ' stored value cause no modification callbacks.
        If Not idNEW.Equals(idOLD) Then
            ' The handler is told which ClCode is being modified before the Before/After pair
            ' brackets the value change.
            Me.TechHandler.CurrentUserModifyClCode = Me.Parameter1.ClCode
            Me.TechHandler.BeforeUserModifyParameter(Me.Parameter1.ClCode)
            ' Guid.ToString gives 32 hex digits in hyphenated groups without braces, so braces are
            ' added here; the Guid constructor used when reading accepts this braced form back.
            Me.Parameter1.Value = "{" + idNEW.ToString + "}"
            Me.TechHandler.AfterUserModifyParameter(Me.Parameter1.ClCode)
        End If
    End Sub

    Public Overrides Sub MenuCopy()
        'Clipboard handling
        Clipboard.Clear()

        ' Clipboard.SetText throws on an empty string; for an unlocked parameter, MenuOpening
        ' enables Copy only when Text is non-empty.
        Clipboard.SetText(Me.ComboBoxDBItems.Text)
    End Sub
#End Region


    Public Overrides Sub SetControlLockedStatus()
        If Not Me.Parameter1 Is Nothing Then
            ' Bit value 4 of Flag or the Locked property disables the combo. For example, Flag 6
            ' contains 4 and locks it, while Flag 3 does not; a disabled combo gets the system
            ' control background.
            If (Me.Parameter1.Flag And 4) <> 0 OrElse Me.Parameter1.Locked Then
                Me.ComboBoxDBItems.Enabled = False
                Me.ComboBoxDBItems.BackColor = Color.FromKnownColor(KnownColor.Control)
            Else
                Me.ComboBoxDBItems.Enabled = True
                Me.ComboBoxDBItems.BackColor = ColorTranslator.FromWin32(Me.Parameter1.Background)
                Me.ComboBoxDBItems.ForeColor = ColorTranslator.FromWin32(Me.Parameter1.Foreground)
            End If
        End If
    End Sub

    Public Overrides Sub MenuOpening(ByVal tp As TechPage)
        MyBase.MenuOpening(tp)

        Dim locked As Boolean = False
        ' With no active parameter, the control is treated as unlocked.
        If Not Me.ActiveParameter Is Nothing Then
            locked = Me.ActiveParameter.Locked
        End If
        If Not locked Then
            ' When locked, Copy keeps whatever state the base MenuOpening gave it.
            tp.ToolStripMenuItemCopy.Enabled = Me.ComboBoxDBItems.Text <> ""
        End If

        ' These four items are always disabled, since the drop-down list has no editable text.
        tp.ToolStripMenuItemCut.Enabled = False
        tp.ToolStripMenuItemSelectAll.Enabled = False
        tp.ToolStripMenuItemPaste.Enabled = False
        tp.ToolStripMenuItemDelete.Enabled = False

        'In the task machine mode the actual step, parameter and list entry specifies the same machine file.
        'That is why the save should be only possible in the macro mode.
        tp.ToolStripSeparator4.Enabled = False

        ' Edit type 2 disables all three save/expression items; type 1 leaves SetExpToValue as the
        ' base set it; any other type leaves all three untouched.
        If CInt(TechHandler.TechEditType) = 2 Then
            tp.ToolStripMenuItemSetExpToValue.Enabled = False
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If
        If CInt(TechHandler.TechEditType) = 1 Then
            tp.ToolStripMenuItemSaveItemAsStep.Enabled = False
            tp.ToolStripMenuItemSaveItemAsDefault.Enabled = False
        End If

        'set the common Tools 
        Dim ItemList As ToolStripItemCollection = tp.ContextMenuStrip1.Items
        ' Runs after all enabling above, applying the shared visibility rules to the whole menu.
        BRIVORIO.TechEditor.Utilities.SetMenuCollectionVisibleStatus(ItemList)
    End Sub

    Protected Overrides Sub OnLayout(ByVal e As System.Windows.Forms.LayoutEventArgs)
        MyBase.OnLayout(e)

        'size special controls
        ComboBoxDBItems.Bounds = Me.PanelRect

    End Sub
End Class
End Namespace
