' Manages the data behind the speeds-and-feeds form. It saves and reloads the standard,
' material-class, condition, operation, cutter-material, speed/feed and material collections, and
' it enables buttons according to which of those levels currently has a selection. Import merges
' XML files into a dataset loaded from the whole database and writes the result back. Copy and
' export fill a new dataset with one standard's rows, or one material class's rows, and write it
' as XML; copies then go to the clipboard as a file drop. Long tasks are wrapped in
' BeginProcessing/EndProcessing and run through Me.Invoke, so they run synchronously on the UI
' thread. Each worker reads fields that its caller must set first: m_XMLImportFiles,
' m_ImportPreserveChanges, m_ExportFileName, m_IsExport or m_ExportSelectedOnly.
Imports BRIVORIO.KBMDAL.Database.Utilities
Imports BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeedsTableAdapters
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Database.Utilities.SQLServerUtilities
Imports BRIVORIO.KBMDAL.Database.Utilities.Backup_Restore
Imports BRIVORIO.KBMDAL.Database.Utilities.Dataloading
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds

Imports ValvaFen
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinExplorerBar
Imports Infragistics.Windows.Controls
Imports Infragistics.Win.UltraWinTabControl
Imports Infragistics.Win.UltraWinTabbedMdi
Imports Infragistics.Win.UltraWinToolBars
Imports Infragistics.Win.UltraWinDock
Imports Infragistics.Win.UltraWinGrid
Imports Infragistics.Win.UltraWinGrid.ColumnStyle
Imports System.IO
Imports BRIVORIO.KBMDAL.DataSets.SpeedFeeds
Imports BRIVORIO.KBMDAL.Collections

Partial Friend Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

#Region " Private Methods "

#Region " Data Management "

    ''' <summary>
    ''' Reloads the standards and then reselects what was selected before. The five ids are taken
    ''' from the currency managers before Fill runs, because those positions may move once the list
    ''' is refilled. Guid.Empty is passed to SetFavorite for any level that had no selection.
    ''' </summary>
    Private Sub RefreshData_Thread()
        Dim std As Standard = Standards_GetCurrent()
        Dim matClass As MaterialClass = MaterialClasses_GetCurrent()
        Dim matCondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim op As Operation = Operations_GetCurrent()
        Dim cutMat As CutterMaterial = CutterMaterials_GetCurrent()
        Dim StandardId As Guid = Guid.Empty
        Dim ClassId As Guid = Guid.Empty
        Dim ConditionId As Guid = Guid.Empty
        Dim OperationId As Guid = Guid.Empty
        Dim CutMatId As Guid = Guid.Empty
        If std IsNot Nothing Then StandardId = std.Id
        If matClass IsNot Nothing Then ClassId = matClass.Id
        If matCondition IsNot Nothing Then ConditionId = matCondition.Id
        If op IsNot Nothing Then OperationId = op.Id
        If cutMat IsNot Nothing Then CutMatId = cutMat.Id
        m_Standards.Fill()
        SetFavorite(StandardId, ClassId, ConditionId, OperationId, CutMatId)
    End Sub

    ''' <summary>
    ''' Saves each collection that reports changes, in a fixed order: standards, classes,
    ''' conditions, operations, cutter materials, speed/feed data, then materials. The first
    ''' exception skips every later save and is only shown in a message box, so callers get no
    ''' signal of failure.
    ''' </summary>
    Private Sub SaveChanges()
        Try
            If m_Standards.HasChanges Then
                m_Standards.SaveChanges()
            End If

            If m_MaterialClasses.HasChanges Then
                m_MaterialClasses.SaveChanges()
            End If

            If m_MaterialConditions.HasChanges Then
                m_MaterialConditions.SaveChanges()
            End If

            If m_Operations.HasChanges Then
                m_Operations.SaveChanges()
            End If

            If m_CutterMaterials.HasChanges Then
                m_CutterMaterials.SaveChanges()
            End If

            If m_SpeedFeedDatas.HasChanges Then
                m_SpeedFeedDatas.SaveChanges()
            End If

            If m_Materials.HasChanges Then
                m_Materials.SaveChanges()
            End If

        Catch ex As Exception
            MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
        End Try
    End Sub

    ''' <summary>
    ''' Button states follow the selection hierarchy. A standard enables adding classes, operations
    ''' and tool materials, and a class enables adding conditions. Adding a material needs a
    ''' standard, a class and a condition together. Edit and delete need the item itself. Example:
    ''' with a standard and a class selected but no condition, ButtonAddMaterialCondition is enabled
    ''' and ButtonAddMaterial is disabled.
    ''' </summary>
    Private Sub SetButtonStates()
        Dim std As Standard = Standards_GetCurrent()
        Dim matClass As MaterialClass = MaterialClasses_GetCurrent()
        Dim matCondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim op As Operation = Operations_GetCurrent()
        Dim cutMat As CutterMaterial = CutterMaterials_GetCurrent()
        Dim mat = Materials_GetCurrent()

        ' Adding a standard needs no prior selection.
        Me.ButtonAddStandard.Enabled = True

        Me.ButtonEditStandard.Enabled = (std IsNot Nothing)
        Me.ButtonDeleteStandard.Enabled = (std IsNot Nothing)

        Me.ButtonAddMaterialClass.Enabled = (std IsNot Nothing)
        Me.ButtonEditMaterialClass.Enabled = (matClass IsNot Nothing)
        Me.ButtonDeleteMaterialClass.Enabled = (matClass IsNot Nothing)

        Me.ButtonAddMaterialCondition.Enabled = (matClass IsNot Nothing)
        Me.ButtonEditMaterialCondition.Enabled = (matCondition IsNot Nothing)
        Me.ButtonDeleteMaterialCondition.Enabled = (matCondition IsNot Nothing)
        Me.ButtonRemoveFromMaterialClass.Enabled = (matCondition IsNot Nothing)

        Me.ButtonAddOperation.Enabled = (std IsNot Nothing)
        Me.ButtonEditOperation.Enabled = (op IsNot Nothing)
        Me.ButtonDeleteOperation.Enabled = (op IsNot Nothing)

        Me.ButtonAddToolMaterial.Enabled = (std IsNot Nothing)
        Me.ButtonEditToolMaterial.Enabled = (cutMat IsNot Nothing)
        Me.ButtonDeleteToolMaterial.Enabled = (cutMat IsNot Nothing)

        Me.ButtonAddMaterial.Enabled = (std IsNot Nothing AndAlso matClass IsNot Nothing AndAlso matCondition IsNot Nothing)
        Me.ButtonDeleteMaterial.Enabled = (mat IsNot Nothing)
        Me.ButtonEditMaterial.Enabled = (mat IsNot Nothing)
        Me.ButtonDeletematerialRelationship.Enabled = (mat IsNot Nothing)
    End Sub

    ''' <summary>
    ''' Passes the current calculation style, the unit and the five current selections to the
    ''' calculator; any of them may be Nothing. SpeedFeedData_Populate runs once u.ShowCalculator
    ''' returns, so the data grid is reloaded after the calculator is used.
    ''' </summary>
    Private Sub ShowCalculator()
        Dim std As Standard = Standards_GetCurrent()
        Dim matClass As MaterialClass = MaterialClasses_GetCurrent()
        Dim matCondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim op As Operation = Operations_GetCurrent()
        Dim cutMat As CutterMaterial = CutterMaterials_GetCurrent()

        Dim u As SpeedsFeedsUI = New SpeedsFeedsUI
        u.ShowCalculator(Me, m_CurrentCalcStyle.Id, Unit, std, matClass, matCondition, op, cutMat)
        SpeedFeedData_Populate()
    End Sub

    Private Sub SetFiltersVisibility()
    End Sub

    ''' <summary>
    ''' Set to True at the start of BeginProcessing and to False as the last step of EndProcessing,
    ''' so it reads True for the whole of a wrapped task.
    ''' </summary>
    Public Property Processing() As Boolean
        Get
            Return m_Processing
        End Get
        Set(ByVal Value As Boolean)
            m_Processing = Value
        End Set
    End Property

    ''' <summary>
    ''' Locks the form's input areas and status strip while a task runs. If the form has a parent,
    ''' that parent is assigned to a frmMain variable and told to begin processing too, so the
    ''' parent must be a frmMain.
    ''' </summary>
    Private Sub BeginProcessing()
        Processing = True
        Me.GroupBox1.Enabled = False
        Me.GroupBoxMaterials.Enabled = False
        Me.GroupBoxOpStyle.Enabled = False
        Me.GroupBoxSpeedFeedData.Enabled = False
        Me.GroupBoxSpeedFeedData.Enabled = False
        Me.GroupBoxStandard.Enabled = False
        Me.GroupBoxToolMaterial.Enabled = False
        StatusStrip1.Enabled = False
        If Me.ParentForm IsNot Nothing Then
            Dim f As frmMain = Nothing
            f = Me.ParentForm
            f.BeginProcessing()
        End If
    End Sub

    ''' <summary>
    ''' Undoes BeginProcessing: it re-enables the same controls and notifies the parent, then clears
    ''' Processing. DoEvents lets pending messages, such as repaints of the re-enabled controls, run
    ''' before control returns. A second call simply sets the same states again.
    ''' </summary>
    Private Sub EndProcessing()
        Me.GroupBox1.Enabled = True
        Me.GroupBoxMaterials.Enabled = True
        Me.GroupBoxOpStyle.Enabled = True
        Me.GroupBoxSpeedFeedData.Enabled = True
        Me.GroupBoxSpeedFeedData.Enabled = True
        Me.GroupBoxStandard.Enabled = True
        Me.GroupBoxToolMaterial.Enabled = True
        StatusStrip1.Enabled = True
        If Me.ParentForm IsNot Nothing Then
            Dim f As frmMain = Nothing
            f = Me.ParentForm
            f.EndProcessing()
        End If
        Processing = False
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Import flow. It returns at once if no files were chosen, and Cancel on the question aborts.
    ''' Yes or No sets m_ImportPreserveChanges, which becomes the preserveChanges argument of
    ''' DataSet.Merge in the worker.
    ''' </summary>
    Private Sub Standards_Import()
        Dim files As Collections.Specialized.StringCollection = GetXMLImportFiles()
        If files.Count = 0 Then Return

        Dim _Result As DialogResult = MessageBox.Show("Preserve original data during import?", UIManager.AppName, MessageBoxButtons.YesNoCancel, MessageBoxIcon.Question)

        Select Case _Result
            Case Windows.Forms.DialogResult.Cancel
                Return

            Case Windows.Forms.DialogResult.Yes
                m_ImportPreserveChanges = True

            Case Windows.Forms.DialogResult.No
                m_ImportPreserveChanges = False
        End Select

        ' The worker takes no arguments because it is called through MethodInvoker, so the file
        ' list is handed over in this field.
        m_XMLImportFiles = files
        BeginProcessing()
        Dim ar As IAsyncResult = Nothing
        Try
            ' Control.Invoke blocks until the worker finishes on the UI thread. If the worker
            ' throws, processing is ended here.
            Me.Invoke(New MethodInvoker(AddressOf Standards_Import_Thread))
        Catch ex As Exception
            EndProcessing()
        End Try

        Me.Invoke(New MethodInvoker(AddressOf Standards_Import_Thread))
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Import worker. It first saves the current selection ids, then loads the entire database into
    ''' ds. Each file is read into its own typed dataset with constraints off, so rows whose parents
    ''' are missing from the file can still load. Each usable file is merged and written back with
    ''' UpdateAll before the next file is read, so earlier files stay committed if a later one
    ''' fails. Finally the data is refreshed and the selection restored.
    ''' </summary>
    Private Sub Standards_Import_Thread()
        Dim std As Standard = Standards_GetCurrent()
        Dim matClass As MaterialClass = MaterialClasses_GetCurrent()
        Dim matCondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim op As Operation = Operations_GetCurrent()
        Dim cutMat As CutterMaterial = CutterMaterials_GetCurrent()
        Dim StandardId As Guid = Guid.Empty
        Dim ClassId As Guid = Guid.Empty
        Dim ConditionId As Guid = Guid.Empty
        Dim OperationId As Guid = Guid.Empty
        Dim CutMatId As Guid = Guid.Empty
        If std IsNot Nothing Then StandardId = std.Id
        If matClass IsNot Nothing Then ClassId = matClass.Id
        If matCondition IsNot Nothing Then ConditionId = matCondition.Id
        If op IsNot Nothing Then OperationId = op.Id
        If cutMat IsNot Nothing Then CutMatId = cutMat.Id

        Dim ds As dsSpeedFeeds = New dsSpeedFeeds
        ds.FillAll(True)

        For Each File As String In m_XMLImportFiles
            Dim options As dsSpeedFeeds = New dsSpeedFeeds
            Try
                options.EnforceConstraints = False
                ' Read errors are swallowed. options keeps whatever was read, and the row-count
                ' check below decides whether the file is used.
                options.ReadXml(File)
            Catch ex As Exception

            End Try
            If options Is Nothing Then Continue For
            ' Files without a standard row are skipped. For example, files written by
            ' MaterialClasses_Copy_Thread never fill tblPartMaterialStandard, so they are ignored
            ' here.
            If options.tblPartMaterialStandard.Rows.Count = 0 Then Continue For

            ' With preserveChanges True, rows whose keys match keep their loaded (database) values
            ' as current values and only take the file's values as originals. With False, the
            ' file's values replace them.
            ds.Merge(options, m_ImportPreserveChanges)
            ds.UpdateAll(True, True)
            options.Dispose()
        Next

        RefreshData(False)
        SetFavorite(StandardId, ClassId, ConditionId, OperationId, CutMatId)
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' m_IsExport False makes the shared worker put the written temp file on the clipboard instead
    ''' of leaving it at a chosen path.
    ''' </summary>
    Private Sub Standards_Copy()
        m_IsExport = False
        m_ExportFileName = Utilities.GetTempPath_FileName("SpeedFeedData", "xml", False)
        BeginProcessing()
        Dim ar As IAsyncResult = Nothing
        Me.Invoke(New MethodInvoker(AddressOf Standards_Copy_Thread))
        EndProcessing()
    End Sub

    ''' <summary>
    ''' A Filename of Nothing also equals "" in VB string comparison, so it too triggers the save
    ''' dialog. If the dialog returns a blank name, nothing is written. m_IsExport is cleared at the
    ''' end so a later copy uses the clipboard branch.
    ''' </summary>
    Private Sub Standards_Export(ByVal Filename As String)
        m_IsExport = True
        If Filename = "" OrElse Filename = String.Empty Then Filename = GetXMLSaveFileName()
        If Filename <> "" Then
            Try
                Application.DoEvents()
                m_ExportFileName = Filename
                BeginProcessing()
                Dim ar As IAsyncResult = Nothing
                Me.Invoke(New MethodInvoker(AddressOf Standards_Copy_Thread))
                EndProcessing()
            Catch ex As Exception
                EndProcessing()
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)

            End Try
        End If

        m_IsExport = False
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Worker shared by copy and export. It returns without writing anything unless both a standard
    ''' and an operation are selected. Every table is filled by the standard's id with constraints
    ''' off, so the tables can be filled in any order.
    ''' </summary>
    Private Sub Standards_Copy_Thread()
        Dim std As Standard = Standards_GetCurrent()
        If std Is Nothing Then Return

        Dim ds As dsSpeedFeeds = New dsSpeedFeeds
        Dim op As Operation = Operations_GetCurrent()
        If op Is Nothing Then Return

        ds.EnforceConstraints = False
        ds.tblPartMaterialStandardTableAdapter.Fill(ds.tblPartMaterialStandard, std.Id)
        ds.tblPartMaterialClassTableAdapter.FillByStandardId(ds.tblPartMaterialClass, std.Id)
        ds.tblPartMaterialConditionTableAdapter.FillByStandardId(ds.tblPartMaterialCondition, std.Id)
        ds.tblPartMaterialGroupTableAdapter.FillByStandardId(ds.tblPartMaterialGroup, std.Id)
        ds.tblPartMaterialTableAdapter.FillByStandardId(ds.tblPartMaterial, std.Id)
        ds.tblOperationTableAdapter.FillByStandardId(ds.tblOperation, std.Id)
        ds.tblCutterMaterialTableAdapter.FillByStandardId(ds.tblCutterMaterial, std.Id)
        ds.tblSpeedFeedDataTableAdapter.FillByStandard(ds.tblSpeedFeedData, std.Id)
        ' With ClearBeforeFill off, each FillByGroupId appends to the index table instead of
        ' replacing it. Example: three groups give three fills whose rows all accumulate.
        ds.tblPartMaterialIndexTableAdapter.ClearBeforeFill = False
        Dim row As dsSpeedFeeds.tblPartMaterialGroupRow

        For Each row In ds.tblPartMaterialGroup.Rows
            ds.tblPartMaterialIndexTableAdapter.FillByGroupId(ds.tblPartMaterialIndex, row.Id)
        Next

        ' An existing file is deleted first. If the delete fails, the error is shown and the
        ' worker stops without writing.
        If IO.File.Exists(m_ExportFileName) Then
            Try
                IO.File.Delete(m_ExportFileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ds.Dispose()
                Return
            End Try
        End If

        ' IgnoreSchema writes only data. The import path reads the file into a typed dsSpeedFeeds,
        ' which already defines the schema.
        ds.WriteXml(m_ExportFileName, XmlWriteMode.IgnoreSchema)

        ' Only a copy (m_IsExport False) puts the file on the clipboard.
        If Not m_IsExport Then
            Dim paths As Collections.Specialized.StringCollection = New Collections.Specialized.StringCollection
            paths.Add(m_ExportFileName)
            Clipboard.SetFileDropList(paths)
        End If

        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Returns Nothing when the list is empty (Position -1) or has no current item; callers check
    ''' for Nothing before using the result.
    ''' </summary>
    Private Function Standards_GetCurrent() As Standard
        If m_CMStandards.Position > -1 Then
            If m_CMStandards.Current IsNot Nothing Then
                Return m_CMStandards.Current
            End If
        End If
        Return Nothing
    End Function

    Private Sub Standards_Populate()
        m_Standards.Fill()
    End Sub

    ''' <summary>
    ''' Wraps the reload in the processing lock. Invoke runs it synchronously before EndProcessing.
    ''' </summary>
    Private Sub Standards_Populate_Thread()
        BeginProcessing()
        Dim ar As IAsyncResult = Nothing
        Me.Invoke(New MethodInvoker(AddressOf Standards_Populate))
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Requires insert permission. The new standard gets a fresh Guid and the default name from
    ''' resources. It is only added and saved if the dialog confirms. Its index in the list isn't
    ''' assumed, so the list is scanned by Id to make it current.
    ''' </summary>
    Private Sub Standards_AddNew()
        If Not SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.SpeedFeedsKBManager, _
            SecurityUtilities.DBOperation.Insert) Then Return
        Dim u As SpeedsFeedsUI = New SpeedsFeedsUI
        Dim item As Standard = New Standard(Guid.NewGuid, My.Resources.NewStandard)
        Dim added As Boolean = u.AddStandard(item, Me)

        If added Then
            m_Standards.Add(item)
            SaveChanges()

            For i As Integer = 0 To m_CMStandards.List.Count - 1
                If CType(m_CMStandards.List(i), Standard).Id.Equals(item.Id) Then
                    m_CMStandards.Position = i
                    Exit For
                End If
            Next
        End If
    End Sub

    ''' <summary>
    ''' Saves only when EditStandard reports a change. A cancelled dialog leaves the collections
    ''' untouched.
    ''' </summary>
    Private Sub Standards_Edit()
        If Not SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.SpeedFeedsKBManager, _
           SecurityUtilities.DBOperation.Insert) Then Return
        Dim u As SpeedsFeedsUI = New SpeedsFeedsUI
        Dim item As Standard = Standards_GetCurrent()
        Dim changed As Boolean = False
        If item Is Nothing Then Return
        changed = u.EditStandard(item, Me)

        If changed Then
            SaveChanges()
        End If
    End Sub

    ''' <summary>
    ''' Requires delete permission and a confirmation built from the item's name. Whatever the
    ''' answer, the position is reset to 0 and the handler is called directly, so dependent lists
    ''' update even when Position was already 0 and no event fires.
    ''' </summary>
    Private Sub Standards_Delete()
        If Not SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.SpeedFeedsKBManager, _
            SecurityUtilities.DBOperation.Delete) Then Return
        Dim item As Standard = Standards_GetCurrent()
        Dim _Result As DialogResult
        If item Is Nothing Then Return

        _Result = MessageBox.Show(My.Resources.String67 & " " & item.Name & "?" & ControlChars.NewLine & ControlChars.NewLine & My.Resources.String5, UIManager.AppName, MessageBoxButtons.YesNo, MessageBoxIcon.Question)
        If _Result = Windows.Forms.DialogResult.Yes Then
            Application.DoEvents()
            m_Standards.Remove(item)
            SaveChanges()

        End If
        m_CMStandards.Position = 0
        Me.m_CMStandards_PositionChanged(Nothing, Nothing)
    End Sub

    ''' <summary>
    ''' SelectedOnly is stored for the worker. True exports only the current material class; False
    ''' exports every class of the current standard.
    ''' </summary>
    Private Sub MaterialClasses_Copy(ByVal SelectedOnly As Boolean)
        m_ExportFileName = Utilities.GetTempPath_FileName("SpeedFeedData", "xml", False)
        m_ExportSelectedOnly = SelectedOnly
        BeginProcessing()
        Dim ar As IAsyncResult = Nothing
        Me.Invoke(New MethodInvoker(AddressOf MaterialClasses_Copy_Thread))
        EndProcessing()
    End Sub

    ''' <summary>
    ''' Material-class copy worker. The standard row itself is never filled, so the file holds
    ''' classes, conditions, groups and their dependants without a standard. The file always goes to
    ''' the clipboard.
    ''' </summary>
    Private Sub MaterialClasses_Copy_Thread()
        Dim ds As dsSpeedFeeds = New dsSpeedFeeds
        ds.EnforceConstraints = False
        Dim std As Standard = Standards_GetCurrent()
        If std Is Nothing Then Return
        Dim item As MaterialClass
        Dim gp As dsSpeedFeeds.tblPartMaterialGroupRow
        Dim sf As dsSpeedFeeds.tblSpeedFeedDataRow
        Dim iGroup As dsSpeedFeeds.tblPartMaterialGroupRow


        ' Selected-class branch. It fills the class by id, the conditions and groups for that
        ' class within the standard, and the standard's operations and cutter materials. Index,
        ' speed/feed and material rows are then fetched per group.
        If m_ExportSelectedOnly Then
            item = MaterialClasses_GetCurrent()
            If item Is Nothing Then Return
            ds.tblPartMaterialClassTableAdapter.Fill(ds.tblPartMaterialClass, item.Id)
            Application.DoEvents()
            ds.tblPartMaterialConditionTableAdapter.FillByMaterialClass_Standard(ds.tblPartMaterialCondition, item.Id, std.Id)
            Application.DoEvents()
            ds.tblOperationTableAdapter.FillByStandardId(ds.tblOperation, std.Id)
            Application.DoEvents()
            ds.tblCutterMaterialTableAdapter.FillByStandardId(ds.tblCutterMaterial, std.Id)
            Application.DoEvents()
            ds.tblPartMaterialGroupTableAdapter.FillByMaterialClass_Standard(ds.tblPartMaterialGroup, item.Id, std.Id)
            ' These three adapters stop clearing so that rows fetched for each group in the loop
            ' accumulate instead of replacing the previous group's rows.
            ds.tblPartMaterialIndexTableAdapter.ClearBeforeFill = False
            ds.tblSpeedFeedDataTableAdapter.ClearBeforeFill = False
            ds.tblPartMaterialTableAdapter.ClearBeforeFill = False

            For Each gp In ds.tblPartMaterialGroup.Rows
                ds.tblPartMaterialIndexTableAdapter.FillByGroupId(ds.tblPartMaterialIndex, gp.Id)
                Application.DoEvents()
                ds.tblSpeedFeedDataTableAdapter.FillByMaterialGroup_Standard(ds.tblSpeedFeedData, gp.Id, std.Id)
                For Each sf In ds.tblSpeedFeedData
                Next
                Application.DoEvents()
                ds.tblPartMaterialTableAdapter.FillByGroupId(ds.tblPartMaterial, gp.Id)
                Application.DoEvents()
            Next
        Else
            ' Whole-standard branch. Every table is filled by standard id, except index rows,
            ' which are appended group by group.
            ds.tblPartMaterialClassTableAdapter.FillByStandardId(ds.tblPartMaterialClass, std.Id)
            Application.DoEvents()
            ds.tblPartMaterialConditionTableAdapter.FillByStandardId(ds.tblPartMaterialCondition, std.Id)
            Application.DoEvents()
            ds.tblOperationTableAdapter.FillByStandardId(ds.tblOperation, std.Id)
            Application.DoEvents()
            ds.tblCutterMaterialTableAdapter.FillByStandardId(ds.tblCutterMaterial, std.Id)
            Application.DoEvents()
            ds.tblSpeedFeedDataTableAdapter.FillByStandard(ds.tblSpeedFeedData, std.Id)
            Application.DoEvents()
            ds.tblPartMaterialTableAdapter.FillByStandardId(ds.tblPartMaterial, std.Id)
            ds.tblPartMaterialGroupTableAdapter.FillByStandardId(ds.tblPartMaterialGroup, std.Id)
            ds.tblPartMaterialIndexTableAdapter.ClearBeforeFill = False
            For Each iGroup In ds.tblPartMaterialGroup.Rows
                ds.tblPartMaterialIndexTableAdapter.FillByGroupId(ds.tblPartMaterialIndex, iGroup.Id)
                Application.DoEvents()
            Next

        End If
        If IO.File.Exists(m_ExportFileName) Then
            Try
                IO.File.Delete(m_ExportFileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ds.Dispose()
                Return
            End Try
        End If

        ds.WriteXml(m_ExportFileName, XmlWriteMode.IgnoreSchema)
        Dim files As Collections.Specialized.StringCollection = New Collections.Specialized.StringCollection
        files.Add(m_ExportFileName)
        Clipboard.SetFileDropList(files)
        ds.Dispose()
    End Sub

    ''' <summary>
    ''' Toggles the class filter. If a filter is on, all classes of the standard are reloaded and
    ''' the unfiltered visuals (image 5, empty label) are restored. Otherwise a material is picked
    ''' in a dialog. Choosing one reloads only the classes linked to it, and choosing none just
    ''' resets the flag and visuals without reloading. Cancel changes nothing.
    ''' </summary>
    Private Sub MaterialClasses_FilterByMaterial()
        Dim std As Standard = Standards_GetCurrent()
        If std Is Nothing Then Return

        If m_ClassesFiltered Then
            ' BeginUpdate/EndUpdate stop the combo box from redrawing while the collection it
            ' shows is refilled.
            ComboBoxPartMaterialClass.BeginUpdate()
            m_MaterialClasses.FillByStandard(std.Id)
            ComboBoxPartMaterialClass.EndUpdate()
            m_ClassesFiltered = False
            Me.ButtonMaterialFilter.Image = Me.ImageList1.Images(5)
            Me.MenuItemMaterialClassesFilterList.Text = My.Resources.String452
            Me.MenuItemMaterialClassesFilterList.Image = Me.ImageList1.Images(5)
            Me.LabelClassFilter.Text = ""
            Return
        End If

        Dim f As frmMaterialClassFilter = New frmMaterialClassFilter(std.Id)

        If f.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            If f.SelectedMaterial IsNot Nothing Then
                ComboBoxPartMaterialClass.BeginUpdate()
                m_MaterialClasses.FillByMaterial_Standard(f.SelectedMaterial.Id, std.Id)
                ComboBoxPartMaterialClass.EndUpdate()
                m_ClassesFiltered = True
                Me.ButtonMaterialFilter.Image = Me.ImageList1.Images(4)
                Me.MenuItemMaterialClassesFilterList.Text = My.Resources.String453
                Me.m_ToolTip.SetToolTip(Me.ButtonMaterialFilter, My.Resources.String453)
                Me.MenuItemMaterialClassesFilterList.Image = Me.ImageList1.Images(4)
                Me.LabelClassFilter.Text = "(Filtered)"
            Else
                m_ClassesFiltered = False
                Me.ButtonMaterialFilter.Image = Me.ImageList1.Images(5)
                Me.MenuItemMaterialClassesFilterList.Text = My.Resources.String454
                Me.m_ToolTip.SetToolTip(Me.ButtonMaterialFilter, My.Resources.String454)
                Me.MenuItemMaterialClassesFilterList.Image = Me.ImageList1.Images(5)
                Me.LabelClassFilter.Text = ""
            End If
        End If
        ' The filter dialog is disposed whatever result it returned.
        f.Dispose()

    End Sub

#End Region

#End Region

End Class
