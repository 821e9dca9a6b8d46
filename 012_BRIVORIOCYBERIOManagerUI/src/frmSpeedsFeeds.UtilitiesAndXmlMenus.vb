' Imports speed-and-feed data from exported XML files into the current standard, and holds the
' form's file-choosing helpers, menu handlers and key handling. Paste_Thread reads each file named
' in m_XMLImportFiles into its own dsSpeedFeeds. It then passes that dataset through the paste
' steps in a fixed order: standard, operations, cutter materials, material classes, material
' conditions with their groups, and last the speed-feed rows. Each step saves new records under
' fresh Guids and rewrites the matching id columns in the in-memory dataset, so later steps read
' ids that already exist in the database. After all files are done, the standards list is refilled
' and the earlier selection is restored.
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.DataSets
Imports System.IO
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Friend Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

#Region "Menus"
#End Region

#Region "Grids"
#End Region

#Region "Public Events"
    Friend Delegate Sub InitializeCompleteEventHandler(ByVal Sender As Object, ByVal e As System.EventArgs)
#End Region

#Region "Private Functions"

#Region "Copy Paste"
    ''' <summary>
    ''' Saves each class row of the pasted dataset as a new user-sourced class under StandardId.
    ''' Names are deduplicated against the standard's existing class names and against classes
    ''' already added in this call. DS is changed in place: group rows and the class rows themselves
    ''' end up holding the new class ids.
    ''' </summary>
    Private Sub Paste_MaterialClasses(ByRef DS As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds, _
                                      ByVal StandardId As System.Guid)
        ' A file with no class rows leaves DS untouched and saves nothing.
        If (DS.tblPartMaterialClass.Rows.Count > 0) Then
            Dim List As New System.Collections.Generic.List(Of String)
            Dim MaterialClasses As New MaterialClasses
            MaterialClasses.FillByStandard(StandardId)
            For Each MaterialClass As MaterialClass In MaterialClasses
                List.Add(MaterialClass.Name)
                ' Yields to the message loop so the window keeps repainting while a large
                ' standard's classes load.
                System.Windows.Forms.Application.DoEvents()
            Next

            Dim NewClass As MaterialClass
            For Each tblPartMaterialClaRow As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialClassRow In DS.tblPartMaterialClass.Rows
                NewClass = New MaterialClass(System.Guid.NewGuid, _
                                             Me.GetUniqueName(List, tblPartMaterialClaRow.Name), _
                                             BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClass.SourceType.User, _
                                             StandardId)
                ' Adding the new name to the list makes a second pasted class with the same name
                ' come out as a "Copy(n)of" variant rather than a duplicate.
                List.Add(NewClass.Name)
                MaterialClasses.Add(NewClass)


                ' Group rows still point at the exported class id. Paste_MaterialConditions later
                ' builds database groups from PartMaterialClassId, so each reference is switched
                ' to the saved class id first.
                For Each tblGroup As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In DS.tblPartMaterialGroup
                    If (tblGroup.PartMaterialClassId.Equals(tblPartMaterialClaRow.Id)) Then
                        tblGroup.BeginEdit()
                        tblGroup.PartMaterialClassId = NewClass.Id
                        tblGroup.EndEdit()
                    End If
                Next

                ' The class row takes the new id too, so anything reading DS afterwards matches
                ' the saved class.
                tblPartMaterialClaRow.BeginEdit()
                tblPartMaterialClaRow.Id = NewClass.Id
                tblPartMaterialClaRow.EndEdit()
            Next

            ' One save after the loop writes every new class for this file together.
            MaterialClasses.SaveChanges()
            System.Windows.Forms.Application.DoEvents()
        End If
    End Sub

    ''' <summary>
    ''' Same pattern as Paste_MaterialClasses, for conditions. This method also creates the part
    ''' material groups and remaps the speed-feed rows to them, so groups are only created when the
    ''' file has at least one condition row.
    ''' </summary>
    Private Sub Paste_MaterialConditions(ByRef DS As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds, ByVal StandardId As System.Guid)

        If (DS.tblPartMaterialCondition.Rows.Count > 0) Then
            Dim List As New System.Collections.Generic.List(Of String)
            Dim MaterialConditions As New MaterialConditions
            MaterialConditions.FillByStandard(StandardId)
            For Each MaterialCondition As MaterialCondition In MaterialConditions
                List.Add(MaterialCondition.Name)
                System.Windows.Forms.Application.DoEvents()
            Next

            Dim NewCondition As MaterialCondition
            For Each tblPartMaterialConditionRow As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialConditionRow In DS.tblPartMaterialCondition.Rows
                NewCondition = New MaterialCondition(System.Guid.NewGuid, _
                                             Me.GetUniqueName(List, tblPartMaterialConditionRow.Name), StandardId)
                List.Add(NewCondition.Name)
                MaterialConditions.Add(NewCondition)

                ' Group rows are repointed to the new condition id before the groups are created
                ' below, because group creation reads these ids.
                For Each tblGroup As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In DS.tblPartMaterialGroup
                    Dim Id As System.Guid = tblGroup.PartMaterialConditionId
                    If (Id.Equals(tblPartMaterialConditionRow.Id)) Then
                        tblGroup.BeginEdit()
                        tblGroup.PartMaterialConditionId = NewCondition.Id
                        tblGroup.EndEdit()
                    End If
                Next

                tblPartMaterialConditionRow.BeginEdit()
                tblPartMaterialConditionRow.Id = NewCondition.Id
                tblPartMaterialConditionRow.EndEdit()
            Next

            ' Conditions must be saved before any group referencing them is added.
            MaterialConditions.SaveChanges()
            System.Windows.Forms.Application.DoEvents()
            Dim SpeedFeedUtilities As New SpeedFeedUtilities
            For Each tblPartMaterialGroupRow As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In DS.tblPartMaterialGroup
                ' By now each group row holds the saved class and condition ids, and
                ' AddPartMaterialGroup returns the id of the new group record.
                Dim NewGroupId As System.Guid = SpeedFeedUtilities.AddPartMaterialGroup(tblPartMaterialGroupRow.PartMaterialClassId, _
                                                 tblPartMaterialGroupRow.PartMaterialConditionId, _
                                                 StandardId)
                ' Speed-feed rows that referenced the exported group id are switched to the new
                ' group, which Paste_SpeedFeedDatas then copies directly.
                For Each tblSpeedFeedDataRow As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataRow In DS.tblSpeedFeedData
                    Dim GroupId As System.Guid = tblSpeedFeedDataRow.PartMaterialGroupId
                    If (GroupId.Equals(tblPartMaterialGroupRow.Id)) Then
                        tblSpeedFeedDataRow.BeginEdit()
                        tblSpeedFeedDataRow.PartMaterialGroupId = NewGroupId
                        tblSpeedFeedDataRow.EndEdit()
                    End If
                Next

                tblPartMaterialGroupRow.BeginEdit()
                tblPartMaterialGroupRow.Id = NewGroupId
                tblPartMaterialGroupRow.EndEdit()
            Next
        End If
    End Sub

    ''' <summary>
    ''' Copies each speed-feed row into a new SpeedFeedData record with a fresh id and the target
    ''' StandardId, saving row by row. It relies on Paste_MaterialConditions having already
    ''' rewritten PartMaterialGroupId to saved group ids.
    ''' </summary>
    Private Sub Paste_SpeedFeedDatas(ByRef DS As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds, _
                                     ByVal StandardId As System.Guid)
        Dim SpeedFeedUtil As New SpeedFeedUtilities
        For Each tblSpeedFeedDataRow As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblSpeedFeedDataRow In DS.tblSpeedFeedData
            Dim SpeedFeedDatas As New SpeedFeedDatas
            Dim SpeedFeedData As New SpeedFeedData
            With SpeedFeedData
                .PartMaterialGroupId = tblSpeedFeedDataRow.PartMaterialGroupId
                .Id = System.Guid.NewGuid
                .CutDepthInch = tblSpeedFeedDataRow.CutDepthRadialInch
                .CutDepthMetric = tblSpeedFeedDataRow.CutDepthRadialMetric
                .CutterMaterialId = tblSpeedFeedDataRow.CutterMaterialId
                .Feed = tblSpeedFeedDataRow.Feed
                .FeedMetric = tblSpeedFeedDataRow.FeedMetric
                .Note = tblSpeedFeedDataRow.Note
                .OperationId = tblSpeedFeedDataRow.OperationId
                .Speed = tblSpeedFeedDataRow.Speed
                .SpeedMetric = tblSpeedFeedDataRow.SpeedMetric
                .StandardId = StandardId
                .ToolDiameterInch = tblSpeedFeedDataRow.CutDepthInch
                .ToolDiameterMetric = tblSpeedFeedDataRow.CutDepthMetric
                .UnitPower = tblSpeedFeedDataRow.UnitPower
            End With
            SpeedFeedDatas.Add(SpeedFeedData)
            SpeedFeedDatas.SaveChanges()
        Next
    End Sub
    ''' <summary>
    ''' Looks up the group with Groupid in DS and returns its class and condition ids through the
    ''' ByRef arguments. If no row matches, both outputs keep the values the caller passed in.
    ''' </summary>
    Private Sub Paste_GetClassConditionfromGroup(ByVal Groupid As System.Guid, ByRef DS As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds, ByRef ClassId As System.Guid, ByRef ConditionId As System.Guid)
        For Each tblPartMaterialGroupRow As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In DS.tblPartMaterialGroup
            If tblPartMaterialGroupRow.Id.Equals(Groupid) Then
                ClassId = tblPartMaterialGroupRow.PartMaterialClassId
                ConditionId = tblPartMaterialGroupRow.PartMaterialConditionId
                Exit For
            End If
        Next
    End Sub
    Private Sub Paste_Thread()
        ' Nothing happens without selected files or without insert permission for the
        ' speeds-and-feeds manager; none of these cases shows a message.
        If m_XMLImportFiles Is Nothing Then Exit Sub
        If m_XMLImportFiles.Count = 0 Then Exit Sub
        If SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.SpeedFeedsKBManager, SecurityUtilities.DBOperation.Insert) = False Then Exit Sub

        ' The current selection's ids are captured before pasting so SetFavorite can reselect them
        ' after m_Standards.Fill reloads the lists. An empty Guid stands for a level with nothing
        ' selected.
        Dim CurrentStandard As Standard = Me.Standards_GetCurrent
        Dim CurrentClass As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialClass = Me.MaterialClasses_GetCurrent
        Dim CurrentCondition As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.MaterialCondition = Me.MaterialConditions_GetCurrent
        Dim CurrentOperation As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Operation = Me.Operations_GetCurrent
        Dim CurrentToolMaterial As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.CutterMaterial = Me.CutterMaterials_GetCurrent
        Dim StandardId, ClassId, ConditionId, OperationId As System.Guid
        Dim ToolMaterialId As System.Guid = System.Guid.Empty
        StandardId = System.Guid.Empty
        ClassId = System.Guid.Empty
        ConditionId = System.Guid.Empty
        OperationId = System.Guid.Empty
        ToolMaterialId = System.Guid.Empty

        If Not CurrentStandard Is Nothing Then
            StandardId = CurrentStandard.Id
        End If


        If Not CurrentClass Is Nothing Then
            ClassId = CurrentClass.Id
        End If
        If Not CurrentCondition Is Nothing Then
            ConditionId = CurrentCondition.Id
        End If
        If Not CurrentOperation Is Nothing Then
            OperationId = CurrentOperation.Id
        End If

        If Not CurrentToolMaterial Is Nothing Then
            ToolMaterialId = CurrentToolMaterial.Id
        End If

        Dim List As New System.Collections.Generic.List(Of String)

        Dim CopyStandard As BRIVORIO.KBMDAL.Collections.SpeedsFeeds.Standard = Me.Standards_GetCurrent
        Dim CopyDs As BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds
        ' Each file gets a fresh dataset. CurrentStandard carries over, so a later file without
        ' its own standard row pastes into the standard produced for the previous file.
        For Each Filename As String In m_XMLImportFiles
            CopyDs = New BRIVORIO.KBMDAL.DataSets.SpeedFeeds.dsSpeedFeeds
            Try
                ' Constraints are switched off so a file holding only some of the related tables
                ' can still be read without missing-parent errors.
                CopyDs.EnforceConstraints = False
                CopyDs.ReadXml(Filename)
            Catch ex As System.Exception
                ' A file that fails to read stops the whole paste; files already processed in this
                ' loop stay saved and the lists are refreshed below.
                System.Windows.Forms.MessageBox.Show(ex.Message)
                CopyDs = Nothing
                Exit For
            End Try

            ' A file with no standard row needs an existing current standard as its target;
            ' without one, the paste ends here.
            If CopyDs.tblPartMaterialStandard.Rows.Count = 0 Then
                If CurrentStandard Is Nothing Then
                    Exit Sub
                End If
            End If
            ' PasteStandard decides which standard receives this file's data, and every following
            ' step uses its Id.
            CurrentStandard = Me.PasteStandard(CopyDs, CurrentStandard)

            Me.PasteOperations(CopyDs, CurrentStandard.Id)
            Me.Paste_CutterMaterials(CopyDs, CurrentStandard.Id)
            Me.Paste_MaterialClasses(CopyDs, CurrentStandard.Id)
            Me.Paste_MaterialConditions(CopyDs, CurrentStandard.Id)

            ' Runs last because it needs the group ids remapped by the two calls before it.
            Me.Paste_SpeedFeedDatas(CopyDs, CurrentStandard.Id)
        Next
        Me.BeginUpdate()


        ' Reloads standards from the database so the newly saved records appear, then restores the
        ' selection captured before the loop.
        m_Standards.Fill()
        SetFavorite(StandardId, ClassId, ConditionId, OperationId, ToolMaterialId)
        Me.EndUpdate()

    End Sub

#Region "*ForImport*"
    ''' <summary>
    ''' Sets ColumnName to Newid on every row where it currently equals OldId, using the table's
    ''' DefaultView filtered on the old Guid's text.
    ''' </summary>
    Private Sub ImportHelper_UpdateGuidInTable(ByRef tbl As DataTable, ByVal ColumnName As String, ByVal OldId As System.Guid, ByVal Newid As System.Guid)
        If (tbl.Rows.Count = 0) Then Exit Sub
        Dim View As DataView
        View = tbl.DefaultView
        View.RowFilter = ColumnName + " = '" + OldId.ToString + "'"
        ' Walks the view backwards: once a row's value changes, it no longer passes the filter and
        ' drops out of the view. Going forwards would shift the indices and skip rows.
        For iRow As Integer = View.Count - 1 To 0 Step -1
            Dim RowView As DataRowView
            RowView = View(iRow)
            RowView.Item(ColumnName) = Newid
        Next iRow
        ' Clearing the filter gives DefaultView back to other users of the table unfiltered.
        View.RowFilter = ""
    End Sub
    ''' <summary>
    ''' Overload without OldId: sets ColumnName to Newid on every row of the table.
    ''' </summary>
    Private Sub ImportHelper_UpdateGuidInTable(ByRef tbl As DataTable, ByVal ColumnName As String, ByVal Newid As System.Guid)
        If (tbl.Rows.Count = 0) Then Exit Sub
        For Each DataRow As DataRow In tbl.Rows
            DataRow.Item(ColumnName) = Newid
        Next
    End Sub

#End Region
    Private Sub BeginUpdate()
    End Sub
    Private Sub EndUpdate()
    End Sub

    ''' <summary>
    ''' True when the clipboard holds at least one file that GetXMLFilesFromClipboard accepts.
    ''' </summary>
    Private Function CanPasteXML() As Boolean
        Dim XMLFiles As System.Collections.Specialized.StringCollection = Me.GetXMLFilesFromClipboard

        If XMLFiles.Count <= 0 Then
            Return False
        End If
        Return True

    End Function
    ''' <summary>
    ''' Path of a fixed file name inside the current user's roaming application data folder.
    ''' </summary>
    Private Function GetCopyFileName() As String
        Return System.Environment.GetFolderPath(System.Environment.SpecialFolder.ApplicationData) + "\EspritToolList.etl"
    End Function

    ''' <summary>
    ''' Returns Name unchanged if no entry in List matches it, ignoring case. Otherwise it tries
    ''' "Copy(1)of Name", "Copy(2)of Name" and so on, rescanning the list after each rename. For
    ''' example, with List holding "Steel" and "Copy(1)of Steel", "Steel" becomes "Copy(1)of Steel"
    ''' on the first pass and "Copy(2)of Steel" on the second, which then matches nothing and is
    ''' returned.
    ''' </summary>
    Private Function GetUniqueName(ByVal List As System.Collections.Generic.List(Of String), ByVal Name As String) As String
        Dim Loop1 As Integer = 0
        Dim OrgName As String = Name


with1:
        Dim exit1 As Boolean = False
        For Each StrListItem As String In List
            If String.Compare(StrListItem, Name, True) = 0 Then
                Loop1 += 1
                Name = "Copy(" + Loop1.ToString + ")" + "of " + OrgName
                exit1 = True
                Exit For
            End If
        Next StrListItem

        ' After more than 2000 renames the search stops and the original name is returned even
        ' though it is taken.
        If Loop1 > 2000 Then
            GetUniqueName = OrgName
            Exit Function
        End If
        If Not exit1 Then
            GetUniqueName = Name
            Exit Function
        Else
            GoTo with1
        End If

    End Function

    ''' <summary>
    ''' Filters the clipboard's file drop list down to speed-feed export files. If reading the
    ''' clipboard throws, the exception is swallowed and the result is an empty collection.
    ''' </summary>
    Private Function GetXMLFilesFromClipboard() As System.Collections.Specialized.StringCollection

        Dim FilesCollection As System.Collections.Specialized.StringCollection = Nothing


        Dim NewFileCollection As New System.Collections.Specialized.StringCollection
        Try
            FilesCollection = System.Windows.Forms.Clipboard.GetFileDropList
        Catch ex As System.Exception

        End Try
        If Not FilesCollection Is Nothing Then
            For Each StrFile As String In FilesCollection
                'If File Is xml -> add
                If LCase(System.IO.Path.GetExtension(StrFile)) = ".xml" Then
                    ' The name must be longer than the prefix and start with it, ignoring case.
                    ' "SpeedFeedData1.xml" passes, while "speedfeeddata.xml" fails the length
                    ' test.
                    If System.IO.Path.GetFileNameWithoutExtension(StrFile).Length > Len("speedfeeddata") Then
                        If Mid(LCase(System.IO.Path.GetFileNameWithoutExtension(StrFile)), 1, Len("speedfeeddata")) = "speedfeeddata" Then
                            NewFileCollection.Add(StrFile)
                        End If
                    End If
                End If
            Next StrFile
        End If

        Return NewFileCollection
    End Function
    ''' <summary>
    ''' Returns the chosen path, or an empty string when the dialog is cancelled.
    ''' </summary>
    Private Function GetXMLSaveFileName() As String
        Dim SaveFileName As String = ""
        Dim saveFile As New SaveFileDialog

        With saveFile
            .Filter = My.Resources.String115 + " (*.xml)" + "|*.xml"
            .RestoreDirectory = True
            .Title = My.Resources.String116
            .AddExtension = True
        End With


        If saveFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            SaveFileName = saveFile.FileName
        End If
        saveFile.Dispose()

        Return SaveFileName
    End Function
    ''' <summary>
    ''' Multiselect lets several files be imported in one run. On cancel the returned collection is
    ''' empty rather than Nothing.
    ''' </summary>
    Private Function GetXMLImportFiles() As System.Collections.Specialized.StringCollection
        Dim ImportFiles As New System.Collections.Specialized.StringCollection
        Dim openFile As New OpenFileDialog

        With openFile
            .Filter = My.Resources.String115 + " (*.xml)" + "|*.xml"
            .RestoreDirectory = True
            .Title = My.Resources.String117
            .CheckFileExists = True
            .CheckPathExists = True
            .Multiselect = True
        End With


        If openFile.ShowDialog = System.Windows.Forms.DialogResult.OK Then
            For Each file As String In openFile.FileNames
                ImportFiles.Add(file)
            Next
        End If
        openFile.Dispose()

        Return ImportFiles
    End Function
#End Region


#End Region

#Region "Menus"
    'Standards
    Private Sub MenuItemStandardsExportSelectedXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsExportSelectedXML.Click
        Me.Standards_Export("")
    End Sub

    Private Sub MenuItemStandardsImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsImportXML.Click
        Me.Standards_Import()
    End Sub

    'Classes
    Private Sub MenuItemMaterialClassesExportSelectedXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ' True passes the selected flag; the Export All handler below passes False.
        Me.MaterialClasses_Copy(True)
    End Sub
    Private Sub MenuItemMaterialClassesExportAllXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.MaterialClasses_Copy(False)
    End Sub
    Private Sub MenuItemMaterialClassesImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Paste()
    End Sub

    'Conditions
    Private Sub MenuItemMaterialConditionsExportSelectedXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.MaterialConditions_Copy(True)
    End Sub

    Private Sub MenuItemMaterialConditionsExportAllXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.MaterialConditions_Copy(False)
    End Sub
    Private Sub MenuItemMaterialConditionsImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Paste()
    End Sub

    'Operations
    Private Sub MenuItemOperationsImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Paste()
    End Sub

    'Tool materials
    Private Sub MenuItemToolMaterialsImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Me.Paste()
    End Sub

    'SpeedFeeds
    Private Sub m_SpeedFeedGrid_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles m_SpeedFeedGrid.KeyDown
        ' Enter commits the current cell, moves one row down, then starts editing that row's first
        ' visible column, so data entry continues at the start of the next row.
        If e.KeyCode = Windows.Forms.Keys.Enter Then
            m_SpeedFeedGrid.PerformAction(UltraGridAction.ExitEditMode, False, False)
            m_SpeedFeedGrid.PerformAction(UltraGridAction.BelowCell, False, False)
            e.Handled = True
            ' An empty grid has no active row to go on editing in.
            If m_SpeedFeedGrid.ActiveRow Is Nothing Then Exit Sub
            Dim FirstColumn As UltraGridColumn
            ' Band 0 is used, so this works on top-level rows only.
            FirstColumn = m_SpeedFeedGrid.DisplayLayout.Bands(0).GetFirstVisibleCol(m_SpeedFeedGrid.ActiveColScrollRegion, True)
            m_SpeedFeedGrid.ActiveRow.Cells(FirstColumn.Key).Activate()
            m_SpeedFeedGrid.PerformAction(UltraGridAction.EnterEditMode)

        End If
    End Sub

    ''' <summary>
    ''' Toggles the menu check, stores it in the settings object, and SetUserOptions applies the
    ''' setting.
    ''' </summary>
    Private Sub MenuItemSpeedFeedAllowGridInLineEditing_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedAllowGridInLineEditing.Click
        MenuItemSpeedFeedAllowGridInLineEditing.Checked = Not MenuItemSpeedFeedAllowGridInLineEditing.Checked
        m_CYBERIOSettings.AllowInlineEditing = MenuItemSpeedFeedAllowGridInLineEditing.Checked
        Me.SetUserOptions()
    End Sub
    Private Sub MenuItemMaterialClassesEditRelations_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesEditRelations.Click
        Me.MaterialClasses_EditMaterialConditionRelationships()

    End Sub
    'Help
    Private Sub ShowHelp()
        UIManager.HTMLHelp.OpenHelpTopic(Me, "10530")
    End Sub
#End Region

    Private Sub frmSpeedsFeeds_KeyDown(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyEventArgs) Handles Me.KeyDown

        ' F1 opens the form's help topic, and SuppressKeyPress stops the key going on to the
        ' focused control.
        Select Case e.KeyCode
            Case Keys.F1
                Me.ShowHelp()
                e.SuppressKeyPress = True
        End Select

    End Sub

End Class
