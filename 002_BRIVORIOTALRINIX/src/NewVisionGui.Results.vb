' Moves offset and quality-target data between the vision control's grids and its presenter.
' RetrieveOffsetResults sizes one ArrayList array per section, indexed 0 upper, 1 cylindrical and
' 2 lower. While PanelOffsetWirePath is visible, FillRowResults then turns each grid row into a
' numeric triple, and the arrays are handed back to the presenter. RetrieveQualityTargets checks
' the settings grid first, then builds one QualityTargetData per enabled, editable, named row. It
' pulls the section combos and optional custom cuts by that same row index. The remaining members
' pass enable states, a refresh request and the old Variocut list between the presenter and the
' form controls.
Imports BRIVORIO.TALRINIX.Managers

Partial Public Class NewVisionGui
    Inherits System.Windows.Forms.UserControl

#Region "Results Seetings"

    ''' <summary>
    ''' Fills outputValues(rowindex) in place from the first NumberOfCuts rows of that section's
    ''' offset grid. The slot array at that index must already hold at least NumberOfCuts entries,
    ''' as CreateRowOffsets provides. The grid must also have that many rows, or the indexer throws.
    ''' </summary>
    Private Sub FillRowResults(ByVal rowindex As Integer, ByRef outputValues As System.Collections.Generic.List(Of System.Collections.ArrayList()))

        Dim offsetInfo = GetOffsetInfoByIndex(rowindex)

        Dim offsetGrid As DataGridView = GetOffsetGridByIndex(rowindex)

        ' ----------------------------------------------------
        'index 0 - spool number
        'index 1 - speed 
        'index 2 - offset 
        ' ----------------------------------------------------
        If (offsetInfo.NumberOfCuts <> 0) Then
            ' With zero cuts the loop is skipped and the slots keep whatever CreateRowOffsets put
            ' there.
            For i As Integer = 0 To offsetInfo.NumberOfCuts - 1 Step 1
                ' Spool becomes 1 only for "w1" in any letter case; every other text maps to 2.
                ' For example, a row "W1", 5, 0.123456 gives {1, 5, 0.1235}.
                Dim resrow() As Double = {
                    If(offsetGrid.Rows(i).Cells("SpoolNumber").Value.ToString().ToLower() = "w1", 1, 2),
                    CDbl(offsetGrid.Rows(i).Cells("StepSpeed").Value),
                    Math.Round(CDbl(offsetGrid.Rows(i).Cells("Offset").Value), 4)
                }
                ' The initial capacity of 2 is only a hint; AddRange grows the list to hold all
                ' three Doubles, each boxed as its own element.
                outputValues(rowindex)(i) = New System.Collections.ArrayList(2)
                outputValues(rowindex)(i).AddRange(resrow)
            Next
        End If
    End Sub

    ''' <summary>
    ''' A VB array bound is the upper index, so NumberOfCuts - 1 yields exactly NumberOfCuts empty
    ''' slots. For example, 3 cuts gives New ArrayList(2), which has three Nothing entries. A bound
    ''' of -1 gives a zero-length array for zero cuts.
    ''' </summary>
    Private Function CreateRowOffsets(ByVal offsetInfo As VisionOffsetInfo) As ArrayList()
        If offsetInfo.NumberOfCuts <> 0 Then
            Return New ArrayList(offsetInfo.NumberOfCuts - 1) {}
        Else
            Return New ArrayList(-1) {}
        End If
    End Function

    ''' <summary>
    ''' Rebuilds all three presenter OutputValues arrays on every call, so earlier results are
    ''' always replaced.
    ''' </summary>
    Private Sub RetrieveOffsetResults()
        Dim outputValues As New List(Of ArrayList())
        Dim newoutputValues As New List(Of ArrayList())

        ' The add order fixes the index mapping (0 upper, 1 cylindrical, 2 lower). FillRowResults
        ' and the assignments below rely on that mapping.
        outputValues.Add(CreateRowOffsets(_presenter.UpperOffsets))
        outputValues.Add(CreateRowOffsets(_presenter.CylindricalOffsets))
        outputValues.Add(CreateRowOffsets(_presenter.LowerOffsets))

        ' When the panel is hidden, the arrays keep their size but every slot stays Nothing, and
        ' they are still written back below.
        If PanelOffsetWirePath.Visible Then
            FillRowResults(0, outputValues)
            FillRowResults(1, outputValues)
            FillRowResults(2, outputValues)
        End If

        ' Each section receives the array built from its own offset info, at the index added
        ' above.
        _presenter.UpperOffsets.OutputValues = outputValues(0)
        _presenter.CylindricalOffsets.OutputValues = outputValues(1)
        _presenter.LowerOffsets.OutputValues = outputValues(2)

    End Sub

#End Region


    ''' <summary>
    ''' Builds the quality target data from the settings grid
    ''' </summary>
    Public Function RetrieveQualityTargets(control As String, machine As String, machineIndex As String, workpiece As String, wirematerial As String, wirediameter As Double, wirematerial2 As String, wirediameter2 As Double) As List(Of Entities.QualityTargetData) Implements IVision5ControlView.RetrieveQualityTargets
        ' Any exception, including a cell whose Value is Nothing, ends here: the error is shown
        ' and Nothing is returned, the same result as a failed name check.
        Try
            'first check everything is ok
            For i As Integer = 0 To settingsDatagrid.Rows.Count - 1
                ' Only rows that are enabled and not read-only must carry a name. Skipped rows are
                ' never checked, so their empty names do not block the result.
                If GetSettingsInfoByIndex(i).IsEnabled AndAlso Not settingsDatagrid.Rows(i).ReadOnly Then
                    If String.IsNullOrEmpty(settingsDatagrid.Rows(i).Cells("clQualityTargetName").Value.ToString()) Then
                        MessageBox.Show(My.Resources.Resources.EnterQTName, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return Nothing
                    End If

                    If (settingsDatagrid.Rows(i).Cells("clQualityTargetName").Value.ToString() = String.Empty) Then
                        MessageBox.Show(My.Resources.Resources.ReservedName, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Warning)
                        Return Nothing
                    End If
                End If
            Next

            ' This second pass applies the same row filter plus a non-empty name, so it emits
            ' exactly the rows the first pass accepted.
            Dim qtList As New List(Of Entities.QualityTargetData)

            For i As Integer = 0 To settingsDatagrid.Rows.Count - 1
                If GetSettingsInfoByIndex(i).IsEnabled AndAlso Not settingsDatagrid.Rows(i).ReadOnly _
                    AndAlso Not String.IsNullOrEmpty(settingsDatagrid.Rows(i).Cells("clQualityTargetName").Value.ToString()) Then


                    Dim element As New Entities.QualityTargetData()

                    element.Control = control
                    element.MachineName = machine
                    element.MachineIndex = machineIndex
                    element.WorkpieceName = workpiece
                    element.WireMaterial = wirematerial
                    ' Diameters are stored as text formatted with the current culture's decimal
                    ' separator.
                    element.WireDiameter = wirediameter.ToString()
                    element.WireMaterial2 = wirematerial2
                    element.WireDiameter2 = wirediameter2.ToString()

                    element.Name = settingsDatagrid.Rows(i).Cells("clQualityTargetName").Value.ToString()
                    element.PieceHeight = settingsDatagrid.Rows(i).Cells("clPieceHeight").Value.ToString()
                    element.Tolerance = settingsDatagrid.Rows(i).Cells("clTolerance").Value.ToString()
                    element.TechnologyPriority = settingsDatagrid.Rows(i).Cells("clTechnologyPriority").Value.ToString()
                    element.TaperAngle = settingsDatagrid.Rows(i).Cells("clTaperAngle").Value.ToString()
                    element.Variocut = settingsDatagrid.Rows(i).Cells("clVariocut").Value.ToString()
                    element.SandBlast = settingsDatagrid.Rows(i).Cells("clSandBlast").Value.ToString()
                    element.NozzleType = settingsDatagrid.Rows(i).Cells("clNozzleType").Value.ToString()
                    element.FormTolerance = settingsDatagrid.Rows(i).Cells("clFormTolerance").Value.ToString()
                    ' An empty PieceHeight cell selects Custom mode, and any text selects
                    ' PieceHeight. A DBNull cell value prints as an empty string, so it also
                    ' yields Custom.
                    element.Mode = If(String.IsNullOrEmpty(element.PieceHeight), DalvoViaEnums.VisionSettingsMode.Custom, DalvoViaEnums.VisionSettingsMode.PieceHeight)

                    ' Row indices 0, 1 and 2 pair with the UT, Cyl and LT combo sets. An
                    ' unselected combo reports SelectedIndex -1, so "-1" is stored. Rows beyond
                    ' index 2 get no output fields.
                    Select Case i
                        Case 0
                            element.StrategyOutput = cbStrategyUT.SelectedIndex.ToString()
                            element.OptionOutput = cbOptionsUT.SelectedIndex.ToString()
                            element.SandBlastOutput = cbSandBlastUT.SelectedIndex.ToString()
                            Exit Select
                        Case 1
                            element.StrategyOutput = cbStrategyCyl.SelectedIndex.ToString()
                            element.OptionOutput = cbOptionsCyl.SelectedIndex.ToString()
                            element.SandBlastOutput = cbSandBlastCyl.SelectedIndex.ToString()
                            Exit Select
                        Case 2
                            element.StrategyOutput = cbStrategyLT.SelectedIndex.ToString()
                            element.OptionOutput = cbOptionsLT.SelectedIndex.ToString()
                            element.SandBlastOutput = cbSandBlastLT.SelectedIndex.ToString()
                            Exit Select
                    End Select

                    ' CutSettingsId stays unset when the presenter has no current cut item for
                    ' this row.
                    If (Not _presenter.GetCurrentCutItemByIndex(i) Is Nothing) Then
                        element.CutSettingsId = _presenter.GetCurrentCutItemByIndex(i).Id.ToString()
                    End If

                    ' IsCustomOffsetGridData needs an entry for every enabled row index. A short
                    ' or unset array throws, and the catch then shows the error and makes the
                    ' whole call return Nothing.
                    If (IsCustomOffsetGridData(i)) Then
                        element.isCustomCut = True
                        Select Case i
                            Case 0
                                Dim cutList As New List(Of QualityTargetCut)
                                ' Custom cuts copy every row of the section grid as raw cell text.
                                ' FillRowResults instead reads only NumberOfCuts rows and converts
                                ' them to numbers.
                                For Each row As DataGridViewRow In offsetsGridUT.Rows
                                    Dim cut As New QualityTargetCut
                                    cut.Spool = row.Cells("SpoolNumber").Value.ToString()
                                    cut.Speed = row.Cells("StepSpeed").Value.ToString()
                                    cut.Offset = row.Cells("Offset").Value.ToString()
                                    cutList.Add(cut)
                                Next
                                element.Cuts = cutList
                                Exit Select
                            Case 1
                                Dim cutList As New List(Of QualityTargetCut)
                                For Each row As DataGridViewRow In offsetsGridCyl.Rows
                                    Dim cut As New QualityTargetCut
                                    cut.Spool = row.Cells("SpoolNumber").Value.ToString()
                                    cut.Speed = row.Cells("StepSpeed").Value.ToString()
                                    cut.Offset = row.Cells("Offset").Value.ToString()
                                    cutList.Add(cut)
                                Next
                                element.Cuts = cutList
                                Exit Select
                            Case 2
                                Dim cutList As New List(Of QualityTargetCut)
                                For Each row As DataGridViewRow In offsetsGridLT.Rows
                                    Dim cut As New QualityTargetCut
                                    cut.Spool = row.Cells("SpoolNumber").Value.ToString()
                                    cut.Speed = row.Cells("StepSpeed").Value.ToString()
                                    cut.Offset = row.Cells("Offset").Value.ToString()
                                    cutList.Add(cut)
                                Next
                                element.Cuts = cutList
                        End Select
                    End If
                    qtList.Add(element)
                End If
            Next
            ' The list may be empty when no row qualifies; only a failed check or an exception
            ' returns Nothing.
            Return qtList
        Catch ex As Exception
            System.Diagnostics.Trace.TraceError(ex.ToString())
            MessageBox.Show(ex.Message, My.Resources.Resources.DalvoViaMessage, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
        Return Nothing
    End Function

    ''' <summary>
    ''' A refresh simply reruns the full UI initialisation.
    ''' </summary>
    Public Sub RefreshVision() Implements IVision5ControlView.RefreshVision
        InitializeUI()
    End Sub

    Public Sub UpdateFinishQualitySettingState(enabled As Boolean) Implements IVision5ControlView.UpdateFinishQualitySettingState
        ' Disabling the group box also disables every control inside it.
        gbUseFinishQuality.Enabled = enabled
    End Sub

    Public Sub UpdateUIState(enable As Boolean) Implements IVision5ControlView.UpdateUIState
        ' Setting Enabled on the whole user control turns input on or off for all of its child
        ' controls at once.
        Enabled = enable
    End Sub

    Private Sub NewVisionGui_Load(sender As Object, e As EventArgs) Handles MyBase.Load
    End Sub

    Public Sub AutoSizeGrid() Implements IVision5ControlView.AutoSizeGrid

    End Sub

    Public Sub UpdateOptionElementSettingState(rowIndex As Integer, enabled As Boolean) Implements IVision5ControlView.UpdateOptionElementSettingState
        ' rowIndex picks the same section combo scheme used for the settings rows.
        GetOptionComboByIndex(rowIndex).Enabled = enabled
    End Sub

    Public Sub UpdateSandBlastElementSettingState(rowIndex As Integer, enabled As Boolean) Implements IVision5ControlView.UpdateSandBlastElementSettingState
        GetSandblastComboByIndex(rowIndex).Enabled = enabled
    End Sub


    Public Property CurrentOldVariocut() As ImageDataItem Implements IVision5ControlView.CurrentOldVariocut
        Get
            ' Reads the item currently chosen in cbVariocut through DataHelpers.
            Return DataHelpers.GetCurrentEntity(Of ImageDataItem)(cbVariocut)
        End Get
        Set(value As ImageDataItem)
            ' The setter passes _presenter.VariocutChanged to DataHelpers as a callback, together
            ' with the new item.
            DataHelpers.SetCurrentEntity(cbVariocut, value, Sub() _presenter.VariocutChanged())
        End Set
    End Property

    Public Sub SetOldVariocuts(items As IList(Of ImageDataItem)) Implements IVision5ControlView.SetOldVariocuts
        ' Binds the list to cbVariocut, naming "Description" and "ItemValue" as the member names
        ' for DataHelpers.
        DataHelpers.SetCurrentEntities(items, cbVariocut, "Description", "ItemValue")
    End Sub

    ''' <summary>
    ''' Delegate signatures declared at class scope. Each parameter list, such as
    ''' QTUpdatedEventHandler's row index and QualityTargetData, fixes what a matching handler
    ''' receives.
    ''' </summary>
    Private Delegate Sub BuildSettingsGridHeadersDelegate()
    Private Delegate Sub BuildSettingsGridTemplatesDelegate(eLoadType As DalvoViaEnums.ExpertSystemLoadType)
    Public Delegate Sub DataLoadedEventHandler()
    Public Delegate Sub ElementAddedEventHandler()
    Private Delegate Sub InitGridHeaderTextDelegate()
    Private Delegate Sub InitGridsDataSourceDelegate()
    Private Delegate Sub InitGridviewTemplatesDelegate(loadtype As DalvoViaEnums.ExpertSystemLoadType)
    Public Delegate Sub ProvidedParamsChangedEventHandler(table As DalvoViaEnums.Table, NewValueName As String, NewValueID As String, rIndex As Integer)
    Public Delegate Sub QTUpdatedEventHandler(iIndex As Integer, qtd As Entities.QualityTargetData)
    Public Delegate Sub QualityTargetChangedEventHandler(valid As Boolean)
    Private Delegate Sub SetupSettingsGridRowItemDelegate(dgvr As DataGridViewRow, rowIndex As Integer, eMode As DalvoViaEnums.EditionMode)
    Private Delegate Sub UpdateRelatedGridItemsStateDelegate()
    Public Delegate Sub UserQualityTargetUpdatedEventHandler()
    Public Delegate Sub VisionLoadedEventHandler()
End Class
