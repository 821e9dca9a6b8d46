' Lets the user decide which wire or workpiece materials are listed by moving entries between an
' available list box and a listed list box, adding new entries and editing names and values. The
' constructor fixes the mode, and InitLists loads both BindingLists through VisionDataManager and
' binds them. After loading and after each add or remove, purgelist takes out of one list the
' entries whose material name appears in the other. In edit mode, selecting a single item binds
' the name and value text boxes to that list's current item, and validating the name refreshes
' both lists. OK saves the listed collection for the current mode; Cancel closes without saving.
Imports System.ComponentModel
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums

Public Class EditItems
    ''' <summary>
    ''' Only the pair for the current mode is loaded by InitLists; the other pair stays Nothing for
    ''' the life of the form.
    ''' </summary>
    Dim mWireAvailableItems As BindingList(Of WireItem)
    Dim mWireListedItems As BindingList(Of WireItem)
    Dim mWorkpieceAvailableItems As BindingList(Of WorkpieceItem)
    Dim mWorkpieceListedItems As BindingList(Of WorkpieceItem)
    ''' <summary>
    ''' InitLists loads workpiece data for any mode other than Wire, while purgelist and the button
    ''' handlers treat any mode other than Material as wire.
    ''' </summary>
    Dim mType As EditType = EditType.Material

    Public Sub New(ByVal eType As EditType)

        ' Dieser Aufruf ist für den Designer erforderlich.
        InitializeComponent()

        ' Fügen Sie Initialisierungen nach dem InitializeComponent()-Aufruf hinzu.
        mType = eType
        ' Must follow InitializeComponent, because it assigns DataSource and DisplayMember on the
        ' designer-created list boxes.
        InitLists()
    End Sub

    Private Sub InitLists()
        Dim iDataManager As New VisionDataManager
        If mType = EditType.Wire Then
            ' The False call fills the available collection and the True call fills the listed
            ' one.
            mWireAvailableItems = VisionDataManager.LoadWireData(False)
            mWireListedItems = VisionDataManager.LoadWireData(True)
            Me.lstAvailable.DataSource = mWireAvailableItems
            Me.lslListed.DataSource = mWireListedItems
            Me.lstAvailable.DisplayMember = "WireMaterial"
            Me.lslListed.DisplayMember = "WireMaterial"
            Me.lblValue.Text = My.Resources.Resources.WireDiamCaption
        Else
            mWorkpieceAvailableItems = VisionDataManager.LoadMaterialData(False)
            mWorkpieceListedItems = VisionDataManager.LoadMaterialData(True)
            Me.lstAvailable.DataSource = mWorkpieceAvailableItems
            Me.lslListed.DataSource = mWorkpieceListedItems
            Me.lstAvailable.DisplayMember = "WorkpieceMaterial"
            Me.lslListed.DisplayMember = "WorkpieceMaterial"
            Me.lblValue.Text = My.Resources.Resources.Value
        End If
        ' Both loads can return the same material name, so entries already listed are removed from
        ' the available side, leaving each name on one side only.
        Call purgelist(True)
    End Sub

    ''' <summary>
    ''' For each item of the list being kept, scans the other list for the first item with the same
    ''' material name and removes it: True keeps the listed list and trims available, False keeps
    ''' available and trims listed. Only one match is removed per kept item, e.g. listed {A} and
    ''' available {A, A, B} leaves available {A, B}.
    ''' </summary>
    Private Sub purgelist(Optional ByVal bMaster As Boolean = True)
        Dim itemIndex As Integer
        If mType = EditType.Material Then
            If bMaster Then
                For Each ListedItem As WorkpieceItem In mWorkpieceListedItems
                    itemIndex = -1
                    For Each availableItem As WorkpieceItem In mWorkpieceAvailableItems
                        If CType(availableItem, WorkpieceItem).mWorkpieceMaterial = CType(ListedItem, WorkpieceItem).WorkpieceMaterial Then
                            itemIndex = mWorkpieceAvailableItems.IndexOf(availableItem)
                            ' Leaves the inner For Each before RemoveAt runs, because removing
                            ' from the collection while it is still being enumerated would
                            ' invalidate the enumerator.
                            GoTo gelb
                        End If
                    Next
gelb:
                    If itemIndex <> -1 Then
                        mWorkpieceAvailableItems.RemoveAt(itemIndex)
                    End If
                Next
            Else
                For Each availableItem As WorkpieceItem In mWorkpieceAvailableItems
                    itemIndex = -1
                    For Each ListedItem As WorkpieceItem In mWorkpieceListedItems
                        If CType(ListedItem, WorkpieceItem).mWorkpieceMaterial = CType(availableItem, WorkpieceItem).WorkpieceMaterial Then
                            itemIndex = mWorkpieceListedItems.IndexOf(ListedItem)
                            GoTo rot
                        End If
                    Next
rot:
                    If itemIndex <> -1 Then
                        mWorkpieceListedItems.RemoveAt(itemIndex)
                    End If
                Next
            End If
        Else
            If bMaster Then
                For Each ListedItem As WireItem In mWireListedItems
                    itemIndex = -1
                    For Each availableItem As WireItem In mWireAvailableItems
                        If CType(availableItem, WireItem).mWireMaterial = ListedItem.WireMaterial Then
                            itemIndex = mWireAvailableItems.IndexOf(availableItem)
                            GoTo blau
                        End If
                    Next
blau:
                    If itemIndex <> -1 Then
                        mWireAvailableItems.RemoveAt(itemIndex)
                    End If
                Next
            Else
                For Each AvailableItem As WireItem In mWireAvailableItems
                    itemIndex = -1
                    For Each ListedItem As WireItem In mWireListedItems
                        If CType(ListedItem, WireItem).mWireMaterial = CType(AvailableItem, WireItem).WireMaterial Then
                            itemIndex = mWireListedItems.IndexOf(ListedItem)
                            GoTo Schwarz
                        End If
                    Next
Schwarz:
                    If itemIndex <> -1 Then
                        mWireListedItems.RemoveAt(itemIndex)
                    End If
                Next
            End If
        End If
    End Sub

    Private Sub btnAdd_Click(sender As System.Object, e As System.EventArgs) Handles btnAdd.Click
        ' An empty selection simply makes the loops below do nothing.
        If Me.lstAvailable.SelectedItems Is Nothing = False Then
            If mType = EditType.Material Then
                For Each workpieceItem As WorkpieceItem In Me.lstAvailable.SelectedItems
                    ' Guards against adding the same entry object to the listed collection twice.
                    If mWorkpieceListedItems.Contains(workpieceItem) = False Then
                        mWorkpieceListedItems.Add(workpieceItem)
                    End If
                Next
            Else
                For Each wireItem As WireItem In Me.lstAvailable.SelectedItems
                    If mWireListedItems.Contains(wireItem) = False Then
                        mWireListedItems.Add(wireItem)
                    End If
                Next
            End If
        End If
        ' The chosen items now sit in both collections; trimming the available side by name
        ' completes the move, e.g. selecting Copper from available {Copper, Steel} leaves
        ' available {Steel}.
        Call purgelist(True)
    End Sub

    Private Sub btnRemove_Click(sender As System.Object, e As System.EventArgs) Handles btnRemove.Click
        If Me.lslListed.SelectedItems Is Nothing = False Then
            If mType = EditType.Material Then
                For Each workpieceItem As WorkpieceItem In Me.lslListed.SelectedItems
                    If mWorkpieceAvailableItems.Contains(workpieceItem) = False Then
                        mWorkpieceAvailableItems.Add(workpieceItem)
                    End If
                Next
            Else
                For Each wireItem As WireItem In Me.lslListed.SelectedItems
                    If mWireAvailableItems.Contains(wireItem) = False Then
                        mWireAvailableItems.Add(wireItem)
                    End If
                Next
            End If
        End If
        ' Mirror of the add case: the items just copied back to available are removed from the
        ' listed side by name.
        Call purgelist(False)
    End Sub

    Private Sub btnCancel_Click(sender As System.Object, e As System.EventArgs) Handles btnCancel.Click
        Me.Close()
    End Sub

    Private Sub btnOK_Click(sender As System.Object, e As System.EventArgs) Handles btnOK.Click
        Dim iDataManager As New VisionDataManager
        If mType = EditType.Material Then
            ' Only the listed collection is passed on; the available collection is not saved.
            VisionDataManager.SaveVisionMaterialData(mWorkpieceListedItems)
        Else
            VisionDataManager.SaveVisionWireData(mWireListedItems)
        End If
        ' On a form shown with ShowDialog, setting DialogResult also closes it.
        Me.DialogResult = System.Windows.Forms.DialogResult.OK
        Exit Sub
    End Sub

    Private Sub rbEdit_CheckedChanged(sender As System.Object, e As System.EventArgs) Handles rbEdit.CheckedChanged
        If Me.rbEdit.Checked Then
            Me.btnAddNew.Enabled = False
        Else
            ' Bindings are cleared before the boxes are emptied, so clearing the text does not
            ' write empty strings into the item that was bound.
            Me.txtName.DataBindings.Clear()
            Me.txtValue.DataBindings.Clear()
            Me.btnAddNew.Enabled = True
            Call clearTxtBoxes()
        End If
    End Sub

    Private Sub lstAvailable_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lstAvailable.SelectedIndexChanged

        ' ClearSelected on the other list raises that list's SelectedIndexChanged with nothing
        ' selected, which its handler ignores through the Count check.
        If Me.lstAvailable.SelectedItems Is Nothing = False AndAlso Me.lstAvailable.SelectedItems.Count > 0 Then
            Me.lslListed.ClearSelected()
            ' Binding
            If Me.lstAvailable.SelectedItems.Count > 1 OrElse Not Me.rbEdit.Checked Then
                Me.txtName.DataBindings.Clear()
                Me.txtValue.DataBindings.Clear()
            Else
                If mType = EditType.Material Then
                    ' Name
                    Me.txtName.DataBindings.Clear()
                    ' Binding to the BindingList itself targets its current item through the
                    ' form's CurrencyManager, which follows the list box selection because the
                    ' list box uses the same data source.
                    Me.txtName.DataBindings.Add("text", Me.lstAvailable.DataSource, "WorkpieceMaterial")
                    ' Pushes each keystroke into the bound item instead of waiting for validation.
                    Me.txtName.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged

                    ' Value
                    Me.txtValue.DataBindings.Clear()
                    Me.txtValue.DataBindings.Add("text", Me.lstAvailable.DataSource, "WorkpieceValue")
                Else
                    ' Name
                    Me.txtName.DataBindings.Clear()
                    Me.txtName.DataBindings.Add("text", Me.lstAvailable.DataSource, "WireMaterial")
                    Me.txtName.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged

                    ' Value
                    Me.txtValue.DataBindings.Clear()
                    Me.txtValue.DataBindings.Add("text", Me.lstAvailable.DataSource, "WireDiameter")
                End If
            End If
        End If
    End Sub

    Private Sub lslListed_SelectedIndexChanged(sender As System.Object, e As System.EventArgs) Handles lslListed.SelectedIndexChanged
        ' Kein Binding möglich wenn Anzahl List > 1
        If Me.lslListed.SelectedItems Is Nothing = False AndAlso Me.lslListed.SelectedItems.Count > 0 Then
            Me.lstAvailable.ClearSelected()
            ' The text boxes can bind to only one item, so a multiple selection leaves them
            ' unbound.
            If Me.lslListed.SelectedItems.Count > 1 Then
                Me.txtName.DataBindings.Clear()
                Me.txtValue.DataBindings.Clear()
            Else
                ' Outside edit mode the boxes stay free for entering a new item.
                If Me.rbEdit.Checked Then
                    If mType = EditType.Material Then
                        ' Name
                        Me.txtName.DataBindings.Clear()
                        Me.txtName.DataBindings.Add("text", Me.lslListed.DataSource, "WorkpieceMaterial")
                        Me.txtName.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged

                        ' Value
                        Me.txtValue.DataBindings.Clear()
                        Me.txtValue.DataBindings.Add("text", Me.lslListed.DataSource, "WorkpieceValue")
                        Me.txtValue.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged
                    Else
                        ' Name
                        Me.txtName.DataBindings.Clear()
                        Me.txtName.DataBindings.Add("text", Me.lslListed.DataSource, "WireMaterial")
                        Me.txtName.DataBindings.DefaultDataSourceUpdateMode = DataSourceUpdateMode.OnPropertyChanged

                        ' Value
                        Me.txtValue.DataBindings.Clear()
                        Me.txtValue.DataBindings.Add("text", Me.lslListed.DataSource, "WireDiameter")
                    End If
                Else
                    Me.txtName.DataBindings.Clear()
                    Me.txtValue.DataBindings.Clear()
                End If
            End If
        End If
    End Sub

    Private Sub clearTxtBoxes()
        Me.txtName.Text = ""
        Me.txtValue.Text = ""
    End Sub

    Private Sub btnAddNew_Click(sender As System.Object, e As System.EventArgs) Handles btnAddNew.Click
        ' Both a name and a value are required; with either empty nothing is added and the typed
        ' text stays.
        If Me.txtName.Text = "" Or Me.txtValue.Text = "" Then
            Exit Sub
        End If
        If mType = EditType.Material Then
            ' The workpiece value is passed as the typed text without parsing, unlike the wire
            ' diameter below.
            Dim newItem As New WorkpieceItem(Me.txtName.Text, Me.txtValue.Text)
            ' New entries go straight to the listed side; purgelist is not run, so a name that
            ' also exists in available stays in both until the next add.
            mWorkpieceListedItems.Add(newItem)
            Call clearTxtBoxes()
        Else
            Dim dummy As Double = 0
            ' The diameter is parsed with the current culture; text that does not parse adds
            ' nothing and leaves the boxes filled for correction.
            If Double.TryParse(Me.txtValue.Text, dummy) = False Then
                Exit Sub
            End If
            Dim newItem As New WireItem(Me.txtName.Text, dummy)
            mWireListedItems.Add(newItem)
            Call clearTxtBoxes()
        End If

    End Sub

    Private Sub btnUpdate_Click(sender As System.Object, e As System.EventArgs)
        If Me.lstAvailable.SelectedItems Is Nothing = False AndAlso Me.lstAvailable.SelectedItems.Count > 0 Then
            If Me.lstAvailable.SelectedItems.Count <= 1 Then
            Else
            End If
        Else
            ' Feld ist leer
        End If
    End Sub

    ''' <summary>
    ''' ResetBindings raises a reset ListChanged so both list boxes redraw their DisplayMember text
    ''' after a name edit.
    ''' </summary>
    Private Sub txtName_Validated(sender As Object, e As System.EventArgs) Handles txtName.Validated
        ' BindingList refreshen
        If mType = EditType.Material Then
            mWorkpieceAvailableItems.ResetBindings()
            mWorkpieceListedItems.ResetBindings()
        Else
            mWireAvailableItems.ResetBindings()
            mWireListedItems.ResetBindings()
        End If
    End Sub
End Class
