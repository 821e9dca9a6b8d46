' Handles the settings form's buttons and builds the data views behind its grids. Each "add"
' button opens a DataManager editor for one level of a chain of dependent choices: wire,
' workpiece, thickness, machining type, nozzle position and surface finish. After an edit, the
' handler re-runs the parent combo's change handler so the dependent list reloads. The cuts button
' opens a CutsItems editor and, once the user confirms, writes the edited cut, AIC and
' cut-settings tables to the database. The view-building functions read the tables held by Op,
' hide columns, drop rows with repeated cut numbers, and fill FeedrateTable, which
' InitFeedrateTable must create first.
Imports ESPRIT
Imports System.ComponentModel
Imports System.Windows.Forms
Imports System.Reflection.Assembly

Partial Public Class SettingsReader : Inherits Form

#Region " Members "

    ''' <summary>
    ''' Shared, so every instance of the form uses the same view. The add-cuts handler fills it with
    ''' a copy of the cuts table sorted by CutNumber and passes it to the cuts editor.
    ''' </summary>
    Private Shared dvCuts As DataView
    ''' <summary>
    ''' Shared like dvCuts, and passed unchanged to the cuts editor together with dvCutSettings.
    ''' </summary>
    Private Shared dvAic As DataView
    Private Shared dvCutSettings As DataView

    ''' <summary>
    ''' Declared WithEvents so the Handles clauses of the selection-changed handlers can attach to
    ''' these combos.
    ''' </summary>
    Private WithEvents cbSurfaceFinish As StretchCombo
    Private WithEvents cbMaterialThickness As StretchCombo
    Private WithEvents cbWorkpieceMaterial As StretchCombo
    Private WithEvents cbWire As StretchCombo
    Private WithEvents cbWireDiameter As StretchCombo
    Private WithEvents cbMachiningType As StretchCombo
    Private WithEvents cbMachine As StretchCombo
    Private WithEvents cbUnit As StretchCombo
    Private WithEvents cbStrategy As StretchCombo
    Private WithEvents cbMachiningFluid As StretchCombo
    Private WithEvents cbNozzlePosition As StretchCombo
    Private WithEvents cbControlType As StretchCombo
#End Region

#Region " Overridden methos "
    ''' <summary>
    ''' Adds or edits workpiece materials for the selected wire, which is the parent level of this
    ''' list.
    ''' </summary>
    Private Sub ultraButtonAddWorkpiece_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddWorkpieceMaterial.Click
        Try
            Dim mWPM As New MiteTor.Data.WorkPieceData
            ' The editor's local view is built on a Copy of the workpiece table, so it edits
            ' separate rows, while LocalTable below still points at the live table.
            mWPM.LocalDv = Methods.Operations.mainDs.DefaultViewManager.CreateDataView(Op.WorkpieceKey.Copy)
            mWPM.GlobalDv = Op.LoadByName(mWPM.TableName, mWPM.ColumnDescription)
            mWPM.ItemName = CBTextWire
            mWPM.ItemID = CBTextWireID
            mWPM.LocalTable = Op.WorkpieceKey
            mWPM.GlobalTable = Op.WorkpieceKeyG
            ' The placeholder text means no wire is chosen, and a workpiece cannot be attached to
            ' nothing.
            If mWPM.ItemName = "[----- blank -----]" Then
                MessageBox.Show(My.Resources.Resources.SettingsReaderFillWire, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim mDr As DialogResult
            Dim mDataManager As New DataManager(mWPM)
            mDr = mDataManager.ShowDialog
            If mDr = Windows.Forms.DialogResult.OK Then
                ' When the editor leaves the table empty, the combo is bound to a generated blank
                ' table, so it still shows one row rather than nothing.
                If mDataManager.LocalDataManagerDv.Table.Rows.Count = 0 Then
                    cbWorkpieceMaterial.DataSource = CreateBlankTable(Op.WorkpieceKey, ht).DefaultView
                    cbWorkpieceMaterial.DisplayMember = "Description"
                End If
                ' Re-runs the wire selection handler so the workpiece list reloads with the edited
                ' rows.
                cbWire_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Same pattern as the workpiece handler, one level down: thicknesses belong to the selected
    ''' workpiece material.
    ''' </summary>
    Private Sub ultraButtonAddThickness_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMaterialThickness.Click
        Try
            Dim mWPM As New MiteTor.Data.ThicknessData
            mWPM.LocalDv = Methods.Operations.mainDs.DefaultViewManager.CreateDataView(Op.ThicknessKey.Copy)
            mWPM.GlobalDv = Op.LoadByName(mWPM.TableName, mWPM.ColumnDescription)
            mWPM.ItemName = CBTextWorkpiece
            mWPM.ItemID = CBTextWorkpieceID
            mWPM.LocalTable = Op.ThicknessKey
            mWPM.GlobalTable = Op.ThicknessKeyG
            If mWPM.ItemName = "[----- blank -----]" Then
                MessageBox.Show(My.Resources.Resources.SettingsReaderFillWorkpiece, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim mDr As DialogResult
            Dim mDataManager As New DataManager(mWPM)
            mDr = mDataManager.ShowDialog
            If mDr = Windows.Forms.DialogResult.OK Then
                If mDataManager.LocalDataManagerDv.Table.Rows.Count = 0 Then
                    cbMaterialThickness.DataSource = CreateBlankTable(Op.ThicknessKey, ht).DefaultView
                    cbMaterialThickness.DisplayMember = "Description"
                End If
                ' Re-runs the workpiece handler so the thickness list reloads.
                cbWorkpiece_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Machining types hang off the selected thickness.
    ''' </summary>
    Private Sub ultraButtonAddMachiningType_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddMachiningType.Click
        Try
            Dim mWPM As New MiteTor.Data.MachiningTypeData
            mWPM.LocalDv = Methods.Operations.mainDs.DefaultViewManager.CreateDataView(Op.MachiningTypeKey.Copy)
            mWPM.GlobalDv = Op.LoadByName(mWPM.TableName, mWPM.ColumnDescription)
            mWPM.ItemName = CBTextThickness
            mWPM.ItemID = CBTextThicknessID
            mWPM.LocalTable = Op.MachiningTypeKey
            mWPM.GlobalTable = Op.MachiningTypeKeyG
            ' A thickness of "0" is rejected as well as the placeholder. Or evaluates both sides,
            ' and both read plain strings.
            If mWPM.ItemName = "[----- blank -----]" Or CBTextThickness = "0" Then
                MessageBox.Show(My.Resources.Resources.SettingsReaderFillThickness, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim mDr As DialogResult
            Dim mDataManager As New DataManager(mWPM)
            mDr = mDataManager.ShowDialog
            If mDr = Windows.Forms.DialogResult.OK Then
                If mDataManager.LocalDataManagerDv.Table.Rows.Count = 0 Then
                    cbMachiningType.DataSource = CreateBlankTable(Op.MachiningTypeKey, ht).DefaultView
                    cbMachiningType.DisplayMember = "Description"
                End If
                ' Re-runs the thickness handler so the machining type list reloads.
                cbThickness_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Nozzle positions hang off the selected machining type.
    ''' </summary>
    Private Sub ultraButtonAddNozzlePosition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddNozzlePosition.Click
        Try
            Dim mWPM As New MiteTor.Data.NozzlePositionData
            mWPM.LocalDv = Methods.Operations.mainDs.DefaultViewManager.CreateDataView(Op.NozzlePositionKey.Copy)
            mWPM.GlobalDv = Op.LoadByName(mWPM.TableName, mWPM.ColumnDescription)
            mWPM.ItemName = CBTextMachiningType
            mWPM.ItemID = CBTextMachiningTypeID
            mWPM.LocalTable = Op.NozzlePositionKey
            mWPM.GlobalTable = Op.NozzlePositionKeyG
            If mWPM.ItemName = "[----- blank -----]" Then
                MessageBox.Show(My.Resources.Resources.SettingsReaderFillMachiningType, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim mDr As DialogResult
            Dim mDataManager As New DataManager(mWPM)
            mDr = mDataManager.ShowDialog
            If mDr = Windows.Forms.DialogResult.OK Then
                If mDataManager.LocalDataManagerDv.Table.Rows.Count = 0 Then
                    cbNozzlePosition.DataSource = CreateBlankTable(Op.NozzlePositionKey, ht).DefaultView
                    cbNozzlePosition.DisplayMember = "Description"
                End If
                ' Re-runs the machining type handler so the nozzle position list reloads.
                cbMachiningType_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub


    ''' <summary>
    ''' Surface finishes hang off the selected nozzle position. Unlike the other add handlers, its
    ''' Catch block shows no message.
    ''' </summary>
    Private Sub ultraButtonAddSurfaceFinish_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddSurfaceFinish.Click
        Try
            Dim mWPM As New MiteTor.Data.SurfaceFinishData
            mWPM.LocalDv = Methods.Operations.mainDs.DefaultViewManager.CreateDataView(Op.SurfaceFinishKey.Copy)
            mWPM.GlobalDv = Op.LoadByName(mWPM.TableName, mWPM.ColumnDescription)
            mWPM.ItemName = CBTextNozzlePosition
            mWPM.ItemID = CBTextNozzlePositionID
            mWPM.LocalTable = Op.SurfaceFinishKey
            mWPM.GlobalTable = Op.SurfaceFinishKeyG
            If mWPM.ItemName = "[----- blank -----]" Then
                MessageBox.Show(My.Resources.Resources.SettingsReaderFillNozzlePosition, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                Exit Sub
            End If
            Dim mDr As DialogResult
            Dim mDataManager As New DataManager(mWPM)
            mDr = mDataManager.ShowDialog
            If mDr = Windows.Forms.DialogResult.OK Then
                If mDataManager.LocalDataManagerDv.Table.Rows.Count = 0 Then
                    cbSurfaceFinish.DataSource = CreateBlankTable(Op.SurfaceFinishKey, ht).DefaultView
                    cbSurfaceFinish.DisplayMember = "Description"
                End If
                ' Refreshes through the machining type handler, not a nozzle position handler.
                cbMachiningType_SelectedIndexChanged(sender, e)
            End If
        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Edits the cuts for the selected surface finish. The IDs come from the strategy combo, and
    ''' the guard checks the surface finish.
    ''' </summary>
    Private Sub UltraButtonAddCuts_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddCuts.Click
        Try
            Dim mWPM As New MiteTor.Data.CutsData

            ' The global view comes from Methods.Operations.LoadTableByName rather than
            ' Op.LoadByName, and GlobalTable is taken from that view's table.
            mWPM.GlobalDv = Methods.Operations.LoadTableByName(mWPM.TableName, mWPM.ColumnDescription)
            mWPM.ItemName = CBTextStrategy
            mWPM.ItemID = CBTextStrategyID
            mWPM.LocalTable = Op.CutsKey
            mWPM.GlobalTable = mWPM.GlobalDv.Table

            ' When Op.CutsKey is Nothing, the editor never opens and only the cut message is
            ' shown. The surface finish check also runs only inside this branch.
            If Not (Op.CutsKey Is Nothing) Then
                ' Copy gives the editor its own rows to edit, so Op.CutsKey is unchanged until the
                ' merge below.
                dvCuts = Op.CutsKey.Copy().DefaultView
                dvCuts.Sort = "CutNumber"

                ' Trim lets a value such as " 0" count as zero.
                If CBTextSurfaceFinish = "[----- blank -----]" Or CBTextSurfaceFinish.Trim = "0" Then
                    MessageBox.Show(My.Resources.Resources.SettingsReaderFillSurfaceFinish, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                    Exit Sub
                End If

                ' When cuts already exist, the editor opens on the current views. Otherwise the
                ' branch further down opens it empty.
                If (dvCuts IsNot Nothing) AndAlso (dvCuts.Count <> 0) Then

                    Dim CutsInterface As CutsItems = New CutsItems(dvCuts, dvAic, dvCutSettings, CBTextSurfaceFinishID, CBTextSurfaceFinish)
                    If CutsInterface.ShowDialog = Windows.Forms.DialogResult.OK Then
                        ' Nothing is written unless the user confirms this second prompt.
                        ' Answering No leaves the database untouched.
                        If MessageBox.Show(My.Resources.Resources.SettingsReaderDatabaseMess, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            If Not CutsInterface.CurrentCutSettings Is Nothing Then
                                ' Each edited table is merged into the dataset table with the same
                                ' name and then pushed with UpdateDatabase. The order is cut
                                ' settings, then AIC, then cuts, and each step is skipped when the
                                ' editor returned Nothing for it.
                                Op.CutSettingsKey.DefaultView.DataViewManager.DataSet.Tables(CutsInterface.CurrentCutSettings.TableName).Merge(CutsInterface.CurrentCutSettings)
                                Methods.Operations.UpdateDatabase(Op.CutSettingsKey.DefaultView.DataViewManager.DataSet.Tables(CutsInterface.CurrentCutSettings.TableName))
                            End If
                            If Not CutsInterface.CurrentAic Is Nothing Then
                                Op.AicKey.DefaultView.DataViewManager.DataSet.Tables(CutsInterface.CurrentAic.TableName).Merge(CutsInterface.CurrentAic)
                                Methods.Operations.UpdateDatabase(Op.AicKey.DefaultView.DataViewManager.DataSet.Tables(CutsInterface.CurrentAic.TableName))
                            End If
                            If Not CutsInterface.CurrentDt Is Nothing Then
                                mWPM.GlobalDv.DataViewManager.DataSet.Tables(CutsInterface.CurrentDt.TableName).Merge(CutsInterface.CurrentDt)
                                Methods.Operations.UpdateDatabase(mWPM.GlobalDv.DataViewManager.DataSet.Tables(CutsInterface.CurrentDt.TableName))
                            End If
                            ' Reloads everything that depends on the surface finish, so the new
                            ' cuts show up.
                            cbSurfaceFinish_SelectedIndexChanged(sender, e)
                        Else
                            Exit Sub
                        End If
                    End If
                Else
                    Dim mDr As DialogResult
                    ' With no existing cuts, the editor is built from only the surface finish ID
                    ' and 0.
                    Dim CutsInterface As CutsItems = New CutsItems(CBTextSurfaceFinishID, 0)
                    mDr = CutsInterface.ShowDialog
                    If mDr = Windows.Forms.DialogResult.OK Then
                        If MessageBox.Show(My.Resources.Resources.SettingsReaderDatabaseMess, My.Resources.Resources.DordatraDatabaseWarning, MessageBoxButtons.YesNo) = Windows.Forms.DialogResult.Yes Then
                            ' In this branch the editor's tables go to UpdateDatabase directly,
                            ' with no merge, because there was no existing data to merge into.
                            Methods.Operations.UpdateDatabase(CutsInterface.CurrentAic)
                            Methods.Operations.UpdateDatabase(CutsInterface.CurrentCutSettings)
                            Methods.Operations.UpdateDatabase(CutsInterface.CurrentDt)
                            cbSurfaceFinish_SelectedIndexChanged(sender, e)
                        End If
                    End If
                End If
            Else
                MessageBox.Show(My.Resources.Resources.SettingsReaderCutMess, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
            End If
        Catch ex As Exception
            MessageBox.Show(ex.Message, My.Resources.Resources.DordatraDatabaseMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    Protected Overrides Sub OnShown(ByVal e As System.EventArgs)
        MyBase.OnShown(e)
    End Sub

    Private Sub buttonOk_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonOk.Click
        ' The event is raised before DialogResult is set and the form closes, so handlers run
        ' while the form and its selections are still alive.
        RaiseEvent ExpertSystemLaunch()

        Me.DialogResult = DialogResult.OK
        Me.Close()
    End Sub

    Private Sub buttonCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles buttonCancel.Click
        ' CancelAsync only asks the worker to stop. The form closes without waiting for it to
        ' finish.
        If (BackgroundWorkerLoadEntities.IsBusy = True) Then
            BackgroundWorkerLoadEntities.CancelAsync()
        End If
        PictureBox1.Visible = False
        Me.Close()
    End Sub

    Private Sub ButtonCreateReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonCreateReset.Click
        ' DirectCast throws if the selected item is not a UnitManager.
        Dim selUnit As UnitManager = DirectCast(cbUnit.SelectedItem, UnitManager)
        Dim DbCreator As New DatabaseCreator(selUnit)
        Dim mDr As DialogResult = DbCreator.ShowDialog
        If mDr = Windows.Forms.DialogResult.OK Then
            ' After the database creator returns OK, the database selection handler reloads all
            ' lists from the new or reset database.
            cbDatabases_SelectedIndexChanged(sender, e)
        End If
    End Sub

    Private Sub SettingsReader_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Sizes the window first, then calls ShowHidePrecisionWindow with 0.
        SetMainWindowDimensions()
        ShowHidePrecisionWindow(0)
    End Sub

#End Region

#Region " Other methods "
    ''' <summary>
    ''' Compares each unit's display text with the localized resource string for the given key, and
    ''' returns that unit's SelectedUnitIndex. If nothing matches, the function ends without a
    ''' Return, so Visual Basic gives 0.
    ''' </summary>
    Private Function GetIndexFromName(ByVal str As String) As Int32
        For Each unitItem As UnitManager In cbUnit.Items
            If unitItem.ToString() = My.Resources.Resources.ResourceManager.GetString(str) Then
                Return unitItem.SelectedUnitIndex
            End If
        Next
    End Function

    ''' <summary>
    ''' Clears the "already set" flags and unbinds the combos so they can be filled again. cbUnit
    ''' and cbMachiningFluid keep their DataSource.
    ''' </summary>
    Private Sub ResetDatasources()
        controlTypeSet = False : machineSet = False : machiningFluidSet = False : wireDiameterSet = False : wireSet = False : workpieceSet = False
        nozzlePositionSet = False : machiningTypeSet = False : surfaceFinishSet = False : strategySet = False
        cbControlType.DataSource = Nothing
        cbMachine.DataSource = Nothing
        cbWireDiameter.DataSource = Nothing
        cbWire.DataSource = Nothing
        cbWorkpieceMaterial.DataSource = Nothing
        cbMaterialThickness.DataSource = Nothing
        cbMachiningType.DataSource = Nothing
        cbSurfaceFinish.DataSource = Nothing
        cbStrategy.DataSource = Nothing
        cbNozzlePosition.DataSource = Nothing
    End Sub

    ''' <summary>
    ''' FeedrateTable is built here because FeedrateDatagridView clears and refills it. Surface
    ''' finish shows the Ry column, while the other combos show Description.
    ''' </summary>
    Private Sub InitDatasources()
        InitFeedrateTable()
        cbControlType.DisplayMember = "Description"
        cbMachine.DisplayMember = "Description"
        cbMachiningFluid.DisplayMember = "Description"
        cbNozzlePosition.DisplayMember = "Description"
        cbWireDiameter.DisplayMember = "Description"
        cbWire.DisplayMember = "Description"
        cbWorkpieceMaterial.DisplayMember = "Description"
        cbMaterialThickness.DisplayMember = "Description"
        cbMachiningType.DisplayMember = "Description"
        cbSurfaceFinish.DisplayMember = "Ry"
    End Sub

    ''' <summary>
    ''' Builds the offset grid view. It marks every column except Offset as Hidden and removes
    ''' repeated rows for the same cut number. It returns Nothing on any exception or when there is
    ''' no cuts table.
    ''' </summary>
    Private Function OffsetDatagridView() As DataView
        Try
            DataGridViewOffset.DataSource = Nothing

            If Not (Op.CutsKey Is Nothing) Then
                For Each col As DataColumn In Op.CutsKey.Columns
                    ' ColumnMapping Hidden only changes how the column is mapped, for example in
                    ' XML output. The column stays in the table and the view.
                    If col.ColumnName <> "Offset" Then
                        col.ColumnMapping = MappingType.Hidden
                    End If
                Next

                Dim dv As DataView = Op.CutsKey.DefaultView
                Dim mHT As New Hashtable()
                If Not dv Is Nothing And dv.Count > 0 Then
                    ' For each cut number n from 0 to Count-1, the first row with CutNumber n is
                    ' recorded in mHT, and a later row with the same n is deleted. With cut
                    ' numbers 0, 1, 1, the second 1 is deleted.
                    For outerLoop As Integer = 0 To dv.Count - 1
                        For innerLoop As Integer = 0 To dv.Count - 1
                            If dv.Item(innerLoop).Item("CutNumber") = outerLoop Then
                                If Not mHT.Contains(outerLoop) Then
                                    mHT.Add(outerLoop, innerLoop)
                                Else
                                    dv.Item(innerLoop).Delete()
                                    ' At most one duplicate is deleted per cut number, because the
                                    ' inner scan stops right after a deletion.
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If

                ' The view returned is the live DefaultView, so the deletions above are pending
                ' changes on Op.CutsKey.
                Return dv
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    Private Sub InitFeedrateTable()
        FeedrateTable = New DataTable("FeedrateTable")
        FeedrateTable.Columns.Add(New DataColumn("Feedrate", GetType(Double)))
    End Sub

    ''' <summary>
    ''' Fills FeedrateTable with one scaled feedrate per cut, using the cut rows that match
    ''' PrecisionFilter. It returns Nothing when there is no feedrate table or any step throws.
    ''' </summary>
    Private Function FeedrateDatagridView() As DataView
        Try
            DataGridViewFeedrate.DataSource = Nothing
            FeedrateTable.Rows.Clear()
            If Not (Op.CutsKeyFeedrate Is Nothing) Then
                Dim mHT As New Hashtable()
                ' The view keeps only current rows that pass PrecisionFilter, sorted by ascending
                ' CutNumber.
                Dim SelectedDataViewF As DataView = New DataView(Op.CutsKeyFeedrate, PrecisionFilter, "CutNumber Asc", DataViewRowState.CurrentRows)
                If Not SelectedDataViewF Is Nothing And SelectedDataViewF.Count > 0 Then
                    ' mHT maps cut number n, from 0 to Count-1, to the view index of the first row
                    ' with that number. Its size is the count of distinct cut numbers found.
                    For outerLoop As Integer = 0 To SelectedDataViewF.Count - 1
                        For innerLoop As Integer = 0 To SelectedDataViewF.Count - 1
                            If SelectedDataViewF.Item(innerLoop).Item("CutNumber") = outerLoop Then
                                If Not mHT.Contains(outerLoop) Then
                                    mHT.Add(outerLoop, innerLoop)
                                    Exit For
                                End If
                            End If
                        Next
                    Next
                End If
                Dim cutNR As Integer = mHT.Count

                ' The two averages set the scale factor applied to each row below. The Dordatra
                ' average is also shown in the text box.
                EAFeedrate = BrivorioAverageFeedrate(SelectedDataViewF)
                SAFeedrate = DordatraAverageFeedrate(SelectedDataViewF)
                txtFeedrate.Text = SAFeedrate
                ' Scaling needs both averages to be nonzero, which also avoids dividing by a zero
                ' EAFeedrate.
                If (EAFeedrate <> 0 AndAlso SAFeedrate <> 0) Then
                    Dim row As DataRow
                    Dim dv As DataView
                    Dim cutLimit As Integer = cutNR
                    ' A numeric strategy name caps the rows at strategy+1. For example, strategy
                    ' "2" with 5 cuts gives cutLimit 3. A cap at or above cutNR changes nothing.
                    If Not String.IsNullOrEmpty(InputParams.ItemsName(DordatraEnums.Table.Strategy)) Then
                        Dim strategyCutNr As Integer = CInt(InputParams.ItemsName(DordatraEnums.Table.Strategy))
                        If (strategyCutNr + 1) < cutNR Then cutLimit = (strategyCutNr + 1)
                    End If
                    For i As Integer = 0 To cutLimit - 1
                        row = FeedrateTable.NewRow
                        ' Each value is the midpoint of VMin and VMax, parsed with mCi, times
                        ' SAFeedrate/EAFeedrate. For example, VMin 4 and VMax 6 give 5, and with
                        ' SA 3 and EA 2 the result is 7.5.
                        row("Feedrate") = (((Double.Parse(SelectedDataViewF.Item(mHT.Item(i))("VMin"), mCi) + Double.Parse(SelectedDataViewF.Item(mHT.Item(i))("VMax"), mCi)) / 2) * SAFeedrate / EAFeedrate)
                        FeedrateTable.Rows.Add(row)
                    Next

                    dv = FeedrateTable.DefaultView
                    Return dv
                Else
                    ' When either average is zero, one 0 row is written per distinct cut, so the
                    ' grid keeps one line per cut.
                    For i As Integer = 0 To cutNR - 1
                        Dim r As DataRow = FeedrateTable.NewRow()
                        r("Feedrate") = 0
                        FeedrateTable.Rows.Add(r)
                    Next
                    Return FeedrateTable.DefaultView
                End If
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Builds the cut data grid view. It hides the columns listed in HidenColumns and removes a row
    ''' whose precision and cut number repeat an earlier row.
    ''' </summary>
    Private Function CutsDatagridView() As DataView
        Try
            DataGridViewCutData.DataSource = Nothing
            If Not (Op.CutsKeyData Is Nothing) Then
                For Each str As String In HidenColumns
                    ' Columns.Item throws for a name that is not in the table, and the Catch below
                    ' then returns Nothing.
                    Op.CutsKeyData.Columns.Item(str).ColumnMapping = MappingType.Hidden
                Next

                Dim dv As DataView = Op.CutsKeyData.DefaultView
                Dim dc As DataView = dv
                Dim mCheckArr As List(Of String) = New List(Of String)()
                If Not dc Is Nothing And dc.Count > 0 Then
                    For outerLoop As Integer = 0 To dc.Count - 1
                        ' The key joins precision and cut number. For example, precision 2 with
                        ' cut 1 gives "p2_cn1", so equal cut numbers under different precisions
                        ' are both kept.
                        Dim checkCNumbers As String = "p" & dc.Item(outerLoop).Item("Precision").ToString & "_cn" & dc.Item(outerLoop).Item("CutNumber").ToString
                        If Not mCheckArr.Contains(checkCNumbers) Then
                            mCheckArr.Add(checkCNumbers)
                        Else
                            dc.Item(outerLoop).Delete()
                            ' The scan stops at the first repeated key, so a call removes at most
                            ' one duplicate row.
                            Exit For
                        End If
                    Next
                End If

                Return dv
            Else
                Return Nothing
            End If
        Catch ex As Exception
            Return Nothing
        End Try
    End Function

    ''' <summary>
    ''' Precision values start at 1 and column indexes at 0, so precision p is column p-1. Columns
    ''' whose precision is in RestrictedPrecisionList become editable, and all others are read-only
    ''' with a button-face background.
    ''' </summary>
    Private Sub UpdatePrecisionGridColors(ByVal prVal As Integer)
        For Each col As DataGridViewColumn In DataGridViewPrecision.Columns
            If RestrictedPrecisionList.Contains(col.Index + 1) Then
                col.ReadOnly = False
                ' The selected precision is highlighted. For example, prVal 3 paints column index
                ' 2 yellow, if 3 is in the list.
                If col.Index = prVal - 1 Then
                    col.DefaultCellStyle.BackColor = Color.Yellow
                Else
                    col.DefaultCellStyle.BackColor = System.Drawing.SystemColors.Window
                End If
            Else
                col.ReadOnly = True
                col.DefaultCellStyle.BackColor = System.Drawing.SystemColors.ButtonFace
            End If
        Next
    End Sub

#End Region

End Class
