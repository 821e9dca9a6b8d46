' Lists the quality target entries of one vision settings mode that belong to a given machine,
' shows the fields of the selected entry and lets the user delete entries. The constructor loads
' all entries, clones those of the mode into a working list, filters that by machine name or index
' into the list bound to the list box, and then shows the selected entry. Deletions only touch the
' bound list and set a flag. On OK, if anything was deleted, the loaded entries of other modes and
' machines are merged with the remaining bound entries and written back. Cancel writes nothing.
Option Explicit On

Imports System.ComponentModel
Imports System.Linq
Imports BRIVORIO.TALRINIX.Managers.DalvoViaEnums
Imports BRIVORIO.TALRINIX.Entities
Imports BRIVORIO.TALRINIX.Managers

Public Class EditQualityTarget
    Private _isOldVision As Boolean
    Private _mode As VisionSettingsMode
    Private mOldGui As qtdOldVision
    Private mNewGui As qtdNewVision
    Private loaded As Boolean = False
    Private nodiff As Boolean = True
    Private updatingSelection As Boolean = False
    Private _machineName As String
    Private _machineIndex As String
    Private _controlMachineList As BindingList(Of QualityTargetData)
    Private mTempLi As List(Of QualityTargetData)
    Private _machineSpecificList As BindingList(Of QualityTargetData)
    Private _itemDeleted As Boolean
    ''' <summary>
    ''' For the old vision _machineIndex stays Nothing, so the machine filters in InitQtdList and
    ''' btnOk_Click compare indexes against Nothing there.
    ''' </summary>
    Public Sub New(ByVal isOldVision As Boolean, ByVal mode As VisionSettingsMode, ByVal machineName As String, ByVal machineIndex As String)

        InitializeComponent()

        _isOldVision = isOldVision
        _machineName = machineName

        If Not _isOldVision Then
            _machineIndex = machineIndex
        End If
        _mode = mode

        ' InitQtdList must run first, since it sets loaded and binds the list box. InitList then
        ' clears lvParameters, wiping any rows shown while binding, so the first entry is shown
        ' again below.
        InitQtdList()
        InitList()

        If _controlMachineList.Count > 0 Then
            lbQtdItems_SelectedIndexChanged(Me, EventArgs.Empty)
        End If

    End Sub

    ''' <summary>
    ''' Clear removes columns as well as items. A width of -1 sizes each column to its longest item.
    ''' </summary>
    Private Sub InitList()
        lvParameters.Clear()
        lvParameters.FullRowSelect = True
        lvParameters.CheckBoxes = False
        lvParameters.Columns.Add(My.Resources.Resources.Name, -1, HorizontalAlignment.Left)
        lvParameters.Columns.Add(My.Resources.Resources.FieldValue, -1, HorizontalAlignment.Left)
    End Sub

    ''' <summary>
    ''' Builds a two-column row, with the name in the first column and the value as its subitem.
    ''' </summary>
    Private Function CreateListviewItem(ByVal name As String, ByVal value As String)
        Dim item As New ListViewItem(name)
        item.SubItems.Add(value)
        Return item
    End Function

    Private Sub InitQtdList()

        ' mTempLi keeps the loaded entries of every mode. btnOk_Click rebuilds the saved list from
        ' it.
        mTempLi = VisionDataManager.LoadQualityTargetData(_isOldVision, "", QTLoadType.Edit)
        loaded = True
        _controlMachineList = New BindingList(Of QualityTargetData)
        For Each item As QualityTargetData In mTempLi
            If item.Mode = _mode Then
                ' Entries are cloned, so deleting from the working lists leaves mTempLi intact
                ' until OK.
                _controlMachineList.Add(VisionDataManager.CloneQtd(item, _isOldVision))
            End If
        Next
        lbQtdItems.DisplayMember = "Name"

        ' An entry is kept if either its name or its index matches. For example, an entry with
        ' name A and index 2 is kept for machine B with index 2.
        _machineSpecificList = New BindingList(Of QualityTargetData)(_controlMachineList.Where(Function(q) q.MachineName.Equals(_machineName) Or q.MachineIndex.Equals(_machineIndex)).ToList())
        lbQtdItems.DataSource = _machineSpecificList

    End Sub

    Private Sub btnOk_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnOk.Click

        ' Without a deletion nothing is written, and OK only closes the dialog.
        If _itemDeleted Then
            ' Update the entries of the current machine from the list of all machines.
            Dim allmachinesOfCurrentMode As BindingList(Of QualityTargetData) = New BindingList(Of QualityTargetData)
            For Each item As QualityTargetData In mTempLi
                ' Keeps every entry except those of this mode whose machine name or machine index
                ' matches; those are replaced by the remaining edited ones below.
                If item.Mode <> _mode OrElse Not (item.MachineName.Equals(_machineName) Or item.MachineIndex.Equals(_machineIndex)) Then
                    allmachinesOfCurrentMode.Add(item)
                End If
            Next
            mTempLi.Clear()
            ' Only entries still in the bound list are added back. With 5 loaded entries, 3 of
            ' them matching, and 1 deleted, 2 + 2 = 4 entries are written.
            For Each item As QualityTargetData In _machineSpecificList
                allmachinesOfCurrentMode.Add(item)
            Next

            ' The whole list, covering all modes and machines, is handed over at once.
            VisionDataManager.UpdateQualityTargetData(allmachinesOfCurrentMode, _isOldVision)
        End If
        Me.DialogResult = Windows.Forms.DialogResult.OK

    End Sub

    ''' <summary>
    ''' Also called directly from the constructor. The loaded check ignores selection events raised
    ''' before InitQtdList has finished.
    ''' </summary>
    Private Sub lbQtdItems_SelectedIndexChanged(ByVal sender As Object, ByVal e As EventArgs) Handles lbQtdItems.SelectedIndexChanged
        Try
            If loaded Then
                If lbQtdItems.SelectedItems IsNot Nothing Then
                    updatingSelection = True

                    ' Values are shown only for a single selection. With several entries selected,
                    ' the view keeps its previous rows.
                    If lbQtdItems.SelectedItems.Count = 1 AndAlso lbQtdItems.Items.Count <> 0 AndAlso lbQtdItems.SelectedItem IsNot Nothing Then
                        DisplayItemValues(DirectCast(lbQtdItems.SelectedItem, QualityTargetData))
                        lvParameters.AutoResizeColumns(ColumnHeaderAutoResizeStyle.HeaderSize)
                    End If
                    updatingSelection = False
                End If
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the rows for one entry. The old vision adds Ra, Tkm, Te and two yes/no flags, while
    ''' the new vision adds eight other fields instead.
    ''' </summary>
    Private Sub DisplayItemValues(ByVal it As QualityTargetData)
        lvParameters.Items.Clear()

        lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Control, it.Control))
        lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Machine, it.MachineName))
        lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.MachineIndex, it.MachineIndex))
        lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Workpiece, it.WorkpieceName))
        ' Both wire pairs share one row. Material M1 with 0.25 and M2 with 0.2 gives "M1 0.25 - M2
        ' 0.2".
        lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.WireMaterial, String.Format("{0} {1} - {2} {3}", it.WireMaterial, it.WireDiameter, it.WireMaterial2, it.WireDiameter2)))
        If (_isOldVision) Then
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Ra, it.Ra))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Tkm, it.Tkm))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Te, it.Te))
            ' "0" shows No and "1" shows Yes. Any other value, empty included, shows "-".
            Select Case it.HighSpeed
                Case "0"
                    lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.HighSpeed, My.Resources.Resources.No))
                Case "1"
                    lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.HighSpeed, My.Resources.Resources.Yes))
                Case Else
                    lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.HighSpeed, "-"))
            End Select
            Select Case it.HighQuality
                Case "0"
                    lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.HighQuality, My.Resources.Resources.No))
                Case "1"
                    lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.HighQuality, My.Resources.Resources.Yes))
                Case Else
                    lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.HighQuality, "-"))
            End Select
        Else
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.PieceHeight, it.PieceHeight))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Tolerance, it.Tolerance))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.TechnologyPriority, it.TechnologyPriority))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.TaperAngle, it.TaperAngle))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.Variocut, it.Variocut))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.SandBlast, it.SandBlast))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.NozzleType, it.NozzleType))
            lvParameters.Items.Add(CreateListviewItem(My.Resources.Resources.FormTolerance, it.FormTolerance))
        End If
    End Sub

    ''' <summary>
    ''' Only the bound list changes, and the list box updates from it. The flag is set only when at
    ''' least one entry is removed.
    ''' </summary>
    Private Sub Delete()
        If lbQtdItems.SelectedItems IsNot Nothing Then
            ' The selection is copied first, because removing from the bound list resets it.
            Dim selectedEntries As List(Of QualityTargetData) = lbQtdItems.SelectedItems.Cast(Of QualityTargetData)().ToList()
            For Each entry As QualityTargetData In selectedEntries
                _machineSpecificList.Remove(entry)
                _itemDeleted = True
            Next
        End If
    End Sub

    Private Sub btnDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnDelete.Click
        Delete()
    End Sub

    Private Sub btnCancel_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnCancel.Click
        ' Closes without writing, so deletions made in this dialog are discarded.
        Me.Close()
    End Sub
End Class
