' Adds, edits, deletes and relinks the speeds-and-feeds records shown on this form: material
' classes, materials, material conditions and operations, plus lookups for the current cutter
' material. Most actions follow the same path: check the user's permission for the operation, read
' the current record from the matching m_CM* currency manager, confirm with a dialog, change the
' matching m_* collection, then call SaveChanges. New records are tied to the standard returned by
' Standards_GetCurrent, so add actions do nothing when no standard is current. The copy action
' loads a subset of the data into a typed dataset, writes it to a temporary XML file, and places
' that file on the clipboard.
Imports BRIVORIO.KBMDAL

Partial Friend Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

#Region "Form-Properties"

#End Region

#Region "Event Handlers"

#End Region

#Region "ED - Part Material Classes"

#Region "Menu Event Handlers"

#End Region

#Region "Toolbar Event Handlers"

#Region "Methods"

    '''-----------------------------------------------------------------------------
    '''-----------------------------------------------------------------------------
    Private Sub MaterialClasses_EditMaterialConditionRelationships()

        ' Needs both a current standard and a current material class, and returns without a
        ' message if either is missing.
        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord Is Nothing Then Return

        Dim MaterialClassRecord As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        If MaterialClassRecord Is Nothing Then Return

        ' The relation form gets the shared m_MaterialConditions collection and the standard's Id.
        ' Only when the user closes it with OK does this method commit the collection through its
        ' own SaveChanges and rebuild the speed/feed view.
        Dim EditForm As New frmEditPartMatCondRelations(m_MaterialConditions, StandardRecord.Id)

        ' Only the class name is handed over, as display text; the class record itself is not
        ' passed to the form.
        EditForm.TextBoxMatClass.Text = MaterialClassRecord.Name

        If EditForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_MaterialConditions.SaveChanges()
            SpeedFeedData_Populate()
        End If
        ' A form shown with ShowDialog is not disposed when it closes, so it is disposed here
        ' explicitly.
        EditForm.Dispose()

    End Sub

    '''-----------------------------------------------------------------------------
    ''' Returns the current Material Class Record
    '''-----------------------------------------------------------------------------
    Private Function MaterialClasses_GetCurrent() As Collections.SpeedsFeeds.MaterialClass

        ' Position is -1 when the bound list is empty, so both checks fail and Nothing is
        ' returned. Every caller's "Is Nothing" guard therefore also covers an empty list. The
        ' cast assumes the bound list holds only MaterialClass items.
        If m_CMMaterialClasses.Position > -1 Then
            If m_CMMaterialClasses.Current IsNot Nothing Then
                Return CType(m_CMMaterialClasses.Current, Collections.SpeedsFeeds.MaterialClass)
            End If
        End If
        Return Nothing

    End Function

    '''-----------------------------------------------------------------------------
    '''-----------------------------------------------------------------------------
    Private Sub MaterialClasses_Edit()

        ' Editing requires Update permission. When it is denied, the method returns before any
        ' record is read.
        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Update) Then
            Return
        End If

        Dim User_Interface As New SpeedsFeedsUI

        Dim MaterialClassRecord As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        If MaterialClassRecord Is Nothing Then Return

        ' The record object itself is handed to the dialog. SaveChanges runs only when the dialog
        ' reports True, so cancelling skips the save.
        If User_Interface.EditMaterialClass(MaterialClassRecord, Me) = True Then
            SaveChanges()
        End If

    End Sub

    '''-----------------------------------------------------------------------------
    '''-----------------------------------------------------------------------------
    Private Sub MaterialClasses_Delete()

        ' Deleting requires Delete permission, a different check from the Update check used by
        ' edit.
        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Delete) Then
            Return
        End If

        Dim MaterialClassRecord As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        If MaterialClassRecord Is Nothing Then Return


        ' The confirmation text is built from resource strings placed around the record's name,
        ' with blank lines between the parts.
        Dim Response As DialogResult = MessageBox.Show( _
         My.Resources.String67 & ControlChars.NewLine & ControlChars.NewLine & MaterialClassRecord.Name & My.Resources.String121 & ControlChars.NewLine & ControlChars.NewLine & My.Resources.String5, _
         UIManager.AppName, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question)

        If Response = Windows.Forms.DialogResult.Yes Then
            ' The record is removed and saved first. The selection is then moved to the first
            ' remaining item. When none remain, Position stays -1 and MaterialClasses_GetCurrent
            ' returns Nothing.
            m_MaterialClasses.Remove(MaterialClassRecord)
            SaveChanges()
            If m_CMMaterialClasses.Count > 0 Then m_CMMaterialClasses.Position = 0
        End If

    End Sub

    '''-----------------------------------------------------------------------------
    '''-----------------------------------------------------------------------------
    Private Sub MaterialClasses_AddNew()

        ' Adding requires Insert permission.
        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Insert) Then
            Return
        End If

        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord Is Nothing Then Return

        Dim User_Interface As New SpeedsFeedsUI

        ' The new class gets a fresh Guid, a default name from resources, a fixed source type and
        ' the current standard's Id. The Id is what later finds the record in the list.
        Dim NewMaterialClass As New Collections.SpeedsFeeds.MaterialClass(Guid.NewGuid, My.Resources.String455, Collections.SpeedsFeeds.MaterialClass.SourceType.Esprit, StandardRecord.Id)
        If User_Interface.AddMaterialClass(NewMaterialClass, Me) = True Then
            ' The object joins m_MaterialClasses only after the dialog returns True. If the user
            ' cancels, it is simply dropped.
            m_MaterialClasses.Add(NewMaterialClass)
            SaveChanges()
            'Position on new record
            For i As Integer = 0 To m_CMMaterialClasses.List.Count - 1
                ' Matching on Id finds the new record wherever it ends up in the bound list. If no
                ' item matches, the current position is left unchanged.
                If CType(m_CMMaterialClasses.List(i), Collections.SpeedsFeeds.MaterialClass).Id.Equals(NewMaterialClass.Id) Then
                    m_CMMaterialClasses.Position = i
                    Exit For
                End If
            Next
        End If

    End Sub

#End Region

#End Region

#End Region

#Region "ED - Materials"

#Region "Methods"

    Private Sub Materials_InvertSelection()

        ' Inverts the selection in three steps: record the indices of the selected items, select
        ' every item, then deselect the recorded indices. For example, with items 0–4 and 1 and 3
        ' selected, the list is [1,3]. Selecting all and removing 1 and 3 leaves 0, 2 and 4
        ' selected. The indices must be captured before Materials_SelectAll, because that call
        ' changes SelectedItems.
        Dim ListOfIndexPositions As New Generic.List(Of Integer)

        For i As Integer = 0 To ListBoxMaterials.SelectedItems.Count - 1
            ListOfIndexPositions.Add(ListBoxMaterials.Items.IndexOf(ListBoxMaterials.SelectedItems(i)))
        Next

        Materials_SelectAll()

        For Each Item As Integer In ListOfIndexPositions
            ListBoxMaterials.SelectedIndices.Remove(Item)
        Next

    End Sub

    Private Sub Materials_SelectAll()

        ' Adds every index from 0 to Count-1 to the selection. With an empty list box the loop
        ' does not run.
        For i As Integer = 0 To ListBoxMaterials.Items.Count - 1
            ListBoxMaterials.SelectedIndices.Add(i)
        Next

    End Sub

    Private Sub Materials_EditMaterialGroupRelationships()

        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord Is Nothing Then Return

        ' The material-group relation form gets the shared m_Materials collection and the standard
        ' Id. Unlike the condition-relationship editors, this method ignores the dialog result and
        ' does not save or refresh afterwards.
        Dim EditForm As New frmEditPartMatGroupRelations(m_Materials, StandardRecord.Id)

        EditForm.GroupBox1.Text = My.Resources.String456

        EditForm.ShowDialog(Me)
        EditForm.Dispose()

    End Sub

    Private Sub Materials_DeleteRelationsShip()

        ' Unlinking materials requires Delete permission.
        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Delete) Then
            Return
        End If

        If ListBoxMaterials.SelectedItems.Count = 0 Then Return

        ' The selected items are copied into a separate list first. The removal loop below then
        ' runs over this fixed list, even if changing m_Materials alters what the list box holds.
        Dim MaterialRecords As New Generic.List(Of Collections.SpeedsFeeds.Material)
        For i As Integer = 0 To ListBoxMaterials.SelectedItems.Count - 1
            Dim MaterialRecord As Collections.SpeedsFeeds.Material = _
                CType(ListBoxMaterials.SelectedItems.Item(i), Collections.SpeedsFeeds.Material)
            MaterialRecords.Add(MaterialRecord)
        Next
        If MaterialRecords.Count = 0 Then Return

        ' Builds a multi-line prompt: a resource line, a line break, then a second resource
        ' string, the selection count and a third resource string. A final resource line follows
        ' after a blank line.
        Dim builder As New Text.StringBuilder
        builder.Append(My.Resources.String457)
        builder.AppendLine()
        builder.Append(My.Resources.String458)
        builder.Append(" ")
        builder.Append(MaterialRecords.Count.ToString)
        builder.Append(" ")
        builder.Append(My.Resources.String459)

        ' VB's IIf is an ordinary function, so both resource strings are fetched before one is
        ' chosen. A count of 1 picks String121; any other count, such as 3, picks String460.
        builder.Append(CStr(IIf(MaterialRecords.Count = 1, My.Resources.String121, My.Resources.String460)))

        builder.AppendLine()
        builder.AppendLine()
        builder.AppendLine(My.Resources.String5)

        Dim Response As DialogResult = MessageBox.Show( _
         builder.ToString, _
         UIManager.AppName, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question)

        If Response = Windows.Forms.DialogResult.Yes Then
            For Each MaterialRecord As Collections.SpeedsFeeds.Material In MaterialRecords
                ' Each record goes through RemoveFromGroup, not the Remove call that
                ' Materials_Delete uses. Changes are saved once, after the whole loop.
                m_Materials.RemoveFromGroup(MaterialRecord)
            Next
            SaveChanges()
        End If

    End Sub

    Private Function Materials_GetCurrent() As Collections.SpeedsFeeds.Material

        ' Same lookup pattern as MaterialClasses_GetCurrent, but over m_CMMaterials.
        If m_CMMaterials.Position > -1 Then
            If m_CMMaterials.Current IsNot Nothing Then
                Return CType(m_CMMaterials.Current, Collections.SpeedsFeeds.Material)
            End If
        End If
        Return Nothing

    End Function

    Private Sub Materials_Edit()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Update) Then
            Return
        End If

        Dim User_Interface As New SpeedsFeedsUI

        ' Editing acts on the currency manager's current record, while the delete and unlink
        ' actions act on the list box's selected items. With several items selected, these two
        ' sources can refer to different records.
        Dim MaterialRecord As Collections.SpeedsFeeds.Material = Materials_GetCurrent()
        If MaterialRecord Is Nothing Then Return

        If User_Interface.EditMaterial(MaterialRecord, Me) = True Then
            SaveChanges()
        End If

    End Sub

    Private Sub Materials_Delete()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Delete) Then
            Return
        End If

        If ListBoxMaterials.SelectedItems.Count = 0 Then Return

        Dim MaterialRecords As New Generic.List(Of Collections.SpeedsFeeds.Material)
        For i As Integer = 0 To ListBoxMaterials.SelectedItems.Count - 1
            Dim MaterialRecord As Collections.SpeedsFeeds.Material = _
                CType(ListBoxMaterials.SelectedItems.Item(i), Collections.SpeedsFeeds.Material)
            MaterialRecords.Add(MaterialRecord)
        Next
        If MaterialRecords.Count = 0 Then Return

        Dim builder As New Text.StringBuilder
        builder.Append(My.Resources.String67)
        builder.Append(" ")
        builder.Append(MaterialRecords.Count.ToString)
        builder.Append(" ")
        builder.Append(My.Resources.String459)
        ' The literal suffix depends on the count: 1 gives "?", while 0 or 2 or more, for example
        ' 4, gives "s?".
        builder.Append(CStr(IIf(MaterialRecords.Count = 1, "?", "s?")))
        builder.AppendLine()
        builder.AppendLine()
        builder.AppendLine(My.Resources.String5)


        Dim Response As DialogResult = MessageBox.Show( _
         builder.ToString, _
         UIManager.AppName, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question)

        If Response = Windows.Forms.DialogResult.Yes Then
            For Each MaterialRecord As Collections.SpeedsFeeds.Material In MaterialRecords
                m_Materials.Remove(MaterialRecord)
            Next
            SaveChanges()
        End If

        ' SpeedFeedData_Populate runs whatever the user answered, so the view is rebuilt even
        ' after No.
        SpeedFeedData_Populate()

    End Sub

    Private Sub Materials_AddNew()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Insert) Then
            Return
        End If

        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord Is Nothing Then Return

        Dim User_Interface As New SpeedsFeedsUI

        ' The new material gets a fresh Guid, a default name from resources, 0 and the current
        ' standard's Id. Unlike the other add actions, no repositioning follows the save.
        Dim NewMaterial As New Collections.SpeedsFeeds.Material(Guid.NewGuid, My.Resources.String461, 0, StandardRecord.Id)
        If User_Interface.AddMaterial(NewMaterial, Me) = True Then
            m_Materials.Add(NewMaterial)
            SaveChanges()
        End If

    End Sub

#End Region


#End Region

#Region "ED - Part Material Conditions"

#Region "Menu Event Handlers"

    Private Sub MaterialConditions_DeleteRelationsShip()

        ' Unlinking a condition is checked against Update permission, whereas
        ' MaterialConditions_Delete checks Delete.
        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Update) Then
            Return
        End If

        Dim MaterialConditionRecord As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        If MaterialConditionRecord Is Nothing Then Return

        Dim Response As DialogResult = MessageBox.Show( _
         My.Resources.String462 & ControlChars.NewLine & ControlChars.NewLine & MaterialConditionRecord.Name & My.Resources.String121 & ControlChars.NewLine & ControlChars.NewLine & My.Resources.String5, _
         UIManager.AppName, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question)

        If Response = Windows.Forms.DialogResult.Yes Then
            ' RemoveFromGroup is used here; the condition delete action calls Remove instead.
            m_MaterialConditions.RemoveFromGroup(MaterialConditionRecord)
            SaveChanges()
        End If

    End Sub

#End Region

#Region "Toolbar Event Handlers"

#Region "Methods"

    Private Function MaterialConditions_GetCurrent() As Collections.SpeedsFeeds.MaterialCondition

        ' Same lookup pattern as the other GetCurrent functions, over m_CMMaterialConditions.
        If m_CMMaterialConditions.Position > -1 Then
            If m_CMMaterialConditions.Current IsNot Nothing Then
                Return CType(m_CMMaterialConditions.Current, Collections.SpeedsFeeds.MaterialCondition)
            End If
        End If
        Return Nothing

    End Function

    Private Sub MaterialConditions_Edit()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Update) Then
            Return
        End If

        Dim User_Interface As New SpeedsFeedsUI

        Dim MaterialConditionRecord As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        If MaterialConditionRecord Is Nothing Then Return

        ' The current condition is saved only when the edit dialog returns True.
        If User_Interface.EditMaterialCondition(MaterialConditionRecord, Me) = True Then
            SaveChanges()
        End If

    End Sub

    Private Sub MaterialConditions_Delete()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Delete) Then
            Return
        End If

        Dim MaterialConditionRecord As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        If MaterialConditionRecord Is Nothing Then Return

        ' The prompt is built the same way as the material-class delete prompt, with the
        ' condition's name in the middle.
        Dim Response As DialogResult = MessageBox.Show( _
         My.Resources.String67 & ControlChars.NewLine & ControlChars.NewLine & MaterialConditionRecord.Name & My.Resources.String121 & ControlChars.NewLine & ControlChars.NewLine & My.Resources.String5, _
         UIManager.AppName, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question)

        If Response = Windows.Forms.DialogResult.Yes Then
            ' Removes the condition, then saves. Unlike the material-class delete, the position is
            ' not reset afterwards.
            m_MaterialConditions.Remove(MaterialConditionRecord)
            SaveChanges()
        End If

    End Sub

    Private Sub MaterialCondition_EditMaterialClassRelationships()

        ' StandardRecord and StandardRecord2 both come from Standards_GetCurrent. The Nothing
        ' check on StandardRecord2 is therefore what guards the StandardRecord.Id read when the
        ' form is built.
        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        Dim CMatRecord As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()
        Dim MConditionRecord As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
        Dim OperationRecord As Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        Dim CutterMaterial As Collections.SpeedsFeeds.CutterMaterial = CutterMaterials_GetCurrent()

        Dim StandardRecord2 As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord2 Is Nothing Then Return

        ' Only the condition is required. CMatRecord is passed on as-is and may be Nothing when no
        ' class is current.
        If MConditionRecord Is Nothing Then Return

        ' The form gets the shared m_MaterialConditions collection, the current class (possibly
        ' Nothing), the current condition and the standard Id.
        Dim EditForm As New frmEditPartmatClassRelations(m_MaterialConditions, CMatRecord, MConditionRecord, StandardRecord.Id)

        EditForm.TextBoxmatCondition.Text = MConditionRecord.Name

        ' On OK, the collection is committed through its own SaveChanges, the speed/feed view is
        ' rebuilt, and RefreshData(False) runs afterwards.
        If EditForm.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            m_MaterialConditions.SaveChanges()
            SpeedFeedData_Populate()
            RefreshData(False)
        End If

        EditForm.Dispose()

    End Sub

    Private Sub MaterialConditions_AddNew()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Insert) Then
            Return
        End If

        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord Is Nothing Then Return

        Dim User_Interface As New SpeedsFeedsUI

        Dim NewMaterialCondition As New Collections.SpeedsFeeds.MaterialCondition(Guid.NewGuid, My.Resources.String463, StandardRecord.Id)
        If User_Interface.AddMaterialCondition(NewMaterialCondition, Me) = True Then
            m_MaterialConditions.Add(NewMaterialCondition)
            SaveChanges()
            'Position on new record
            For i As Integer = 0 To m_CMMaterialConditions.List.Count - 1
                If CType(m_CMMaterialConditions.List(i), Collections.SpeedsFeeds.MaterialCondition).Id.Equals(NewMaterialCondition.Id) Then
                    m_CMMaterialConditions.Position = i
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub MaterialConditions_Copy(ByVal SelectedOnly As Boolean)

        ' Both values are stored in fields rather than passed as arguments, because
        ' MaterialConditions_Copy_Thread reads them from there.
        m_ExportFileName = Utilities.GetTempPath_FileName("SpeedFeedData", "xml", False)
        m_ExportSelectedOnly = SelectedOnly

        ' BeginProcessing and EndProcessing bracket the export. Because the Invoke call between
        ' them runs the export and waits for it, EndProcessing follows it.
        BeginProcessing()
        Dim AI As IAsyncResult = Nothing
        ' The delegate takes no arguments, so the file name and the selected-only flag are passed
        ' through the m_Export fields set above. Invoke waits until the export has run, so
        ' EndProcessing always follows it.
        Invoke(New MethodInvoker(AddressOf MaterialConditions_Copy_Thread))

        EndProcessing()

    End Sub

    Private Sub MaterialConditions_Copy_Thread()

        ' Constraint checks are turned off because only a related subset of tables is filled. Rows
        ' whose parent rows were not loaded would otherwise violate the dataset's relations during
        ' Fill.
        Dim ds As New DataSets.SpeedFeeds.dsSpeedFeeds
        ds.EnforceConstraints = False

        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        ' Returning here, and at the other Nothing checks below, means no file is written and the
        ' clipboard is left unchanged.
        If StandardRecord Is Nothing Then Return

        ' The selected-only branch exports just the current condition and the groups matching
        ' class, condition and standard. The other branch exports every condition and group for
        ' the current class and standard. Both branches fill operations and cutter materials for
        ' the whole standard.
        If m_ExportSelectedOnly Then

            Dim MConditionRecord As Collections.SpeedsFeeds.MaterialCondition = MaterialConditions_GetCurrent()
            Dim MClassRecord As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()

            If MConditionRecord Is Nothing Then Return
            If MClassRecord Is Nothing Then Return

            ds.tblPartMaterialConditionTableAdapter.Fill(ds.tblPartMaterialCondition, MConditionRecord.Id)
            ds.tblOperationTableAdapter.FillByStandardId(ds.tblOperation, StandardRecord.Id)
            ds.tblCutterMaterialTableAdapter.FillByStandardId(ds.tblCutterMaterial, StandardRecord.Id)
            ds.tblPartMaterialGroupTableAdapter.FillByMaterialClass_MaterialCondition_Standard(ds.tblPartMaterialGroup, MClassRecord.Id, MConditionRecord.Id, StandardRecord.Id)

            ' With ClearBeforeFill off, each per-group Fill adds rows instead of replacing them.
            ' For example, with groups A and B, the index, speed/feed and material rows of both
            ' groups remain in the dataset after the loop.
            CType(ds.tblSpeedFeedDataTableAdapter, DataSets.TableAdapterBase).ClearBeforeFill = False
            CType(ds.tblPartMaterialIndexTableAdapter, DataSets.TableAdapterBase).ClearBeforeFill = False
            CType(ds.tblPartMaterialTableAdapter, DataSets.TableAdapterBase).ClearBeforeFill = False
            ' For each loaded group, three tables are filled: its index rows, its speed/feed data
            ' for the current standard, and its part materials.
            For Each row As DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In ds.tblPartMaterialGroup.Rows
                ds.tblPartMaterialIndexTableAdapter.FillByGroupId(ds.tblPartMaterialIndex, row.Id)
                ds.tblSpeedFeedDataTableAdapter.FillByMaterialGroup_Standard(ds.tblSpeedFeedData, row.Id, StandardRecord.Id)
                ds.tblPartMaterialTableAdapter.FillByGroupId(ds.tblPartMaterial, row.Id)
            Next

        Else
            Dim MClassRecord As Collections.SpeedsFeeds.MaterialClass = MaterialClasses_GetCurrent()

            If MClassRecord Is Nothing Then Return

            ds.tblPartMaterialConditionTableAdapter.FillByMaterialClass_Standard(ds.tblPartMaterialCondition, MClassRecord.Id, StandardRecord.Id)
            ds.tblOperationTableAdapter.FillByStandardId(ds.tblOperation, StandardRecord.Id)
            ds.tblCutterMaterialTableAdapter.FillByStandardId(ds.tblCutterMaterial, StandardRecord.Id)
            ds.tblPartMaterialGroupTableAdapter.FillByMaterialClass_Standard(ds.tblPartMaterialGroup, MClassRecord.Id, StandardRecord.Id)

            CType(ds.tblSpeedFeedDataTableAdapter, DataSets.TableAdapterBase).ClearBeforeFill = False
            CType(ds.tblPartMaterialIndexTableAdapter, DataSets.TableAdapterBase).ClearBeforeFill = False
            CType(ds.tblPartMaterialTableAdapter, DataSets.TableAdapterBase).ClearBeforeFill = False
            ' Same per-group fill as the selected-only branch, here run over every group of the
            ' class and standard.
            For Each row As DataSets.SpeedFeeds.dsSpeedFeeds.tblPartMaterialGroupRow In ds.tblPartMaterialGroup.Rows
                ds.tblPartMaterialIndexTableAdapter.FillByGroupId(ds.tblPartMaterialIndex, row.Id)
                ds.tblSpeedFeedDataTableAdapter.FillByMaterialGroup_Standard(ds.tblSpeedFeedData, row.Id, StandardRecord.Id)
                ds.tblPartMaterialTableAdapter.FillByGroupId(ds.tblPartMaterial, row.Id)
            Next
        End If

        ' A leftover file of the same name is deleted first. If the delete fails, the error is
        ' shown, the dataset is released, and nothing is written or placed on the clipboard.
        If IO.File.Exists(m_ExportFileName) Then
            Try
                IO.File.Delete(m_ExportFileName)
            Catch ex As Exception
                MessageBox.Show(ex.Message, UIManager.AppName, MessageBoxButtons.OK, MessageBoxIcon.Error)
                ds.Dispose()
                Return
            End Try
        End If

        ' IgnoreSchema writes only the data rows, with no inline XSD schema.
        ds.WriteXml(m_ExportFileName, System.Data.XmlWriteMode.IgnoreSchema)


        Dim paths As New System.Collections.Specialized.StringCollection
        paths.Add(m_ExportFileName)
        ' The file path goes on the clipboard as a file-drop list, so pasting delivers the XML
        ' file itself rather than its text.
        Clipboard.SetFileDropList(paths)

        ds.Dispose()

    End Sub


#End Region

#End Region

#End Region

#Region "ED - Operations"

#Region "Methods"

    ''' <summary>
    ''' Same lookup pattern as the other GetCurrent functions, over m_CMOperations.
    ''' </summary>
    Private Function Operations_GetCurrent() As Collections.SpeedsFeeds.Operation

        If m_CMOperations.Position > -1 Then
            If m_CMOperations.Current IsNot Nothing Then
                Return CType(m_CMOperations.Current, Collections.SpeedsFeeds.Operation)
            End If
        End If
        Return Nothing

    End Function

    Private Sub Operations_AddNew()

        ' Adding an operation requires Insert permission and a current standard.
        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Insert) Then
            Return
        End If

        Dim StandardRecord As Collections.SpeedsFeeds.Standard = Standards_GetCurrent()
        If StandardRecord Is Nothing Then Return

        Dim User_Interface As New SpeedsFeedsUI

        ' The new operation gets a fresh Guid, a default name from resources and the current
        ' standard's Id.
        Dim NewOperation As New Collections.SpeedsFeeds.Operation(Guid.NewGuid, My.Resources.String464, StandardRecord.Id)
        If User_Interface.AddOperation(NewOperation, Me) = True Then
            m_Operations.Add(NewOperation)
            SaveChanges()
            'Position on new record
            For i As Integer = 0 To m_CMOperations.List.Count - 1
                ' Selects the saved operation by matching its Id in the bound list, as the other
                ' add actions do.
                If CType(m_CMOperations.List(i), Collections.SpeedsFeeds.Operation).Id.Equals(NewOperation.Id) Then
                    m_CMOperations.Position = i
                    Exit For
                End If
            Next
        End If

    End Sub

    Private Sub Operations_Edit()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Update) Then
            Return
        End If

        Dim User_Interface As New SpeedsFeedsUI

        Dim operationrecord As Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        If operationrecord Is Nothing Then Return

        ' The current operation is saved only when the edit dialog returns True.
        If User_Interface.EditOperation(operationrecord, Me) = True Then
            SaveChanges()
        End If

    End Sub

    Private Sub Operations_Delete()

        If Not Database.SecurityUtilities.CheckPermission(Database.SecurityUtilities.DBApplication.SpeedFeedsKBManager, Database.SecurityUtilities.DBOperation.Delete) Then
            Return
        End If

        Dim OperationRecord As Collections.SpeedsFeeds.Operation = Operations_GetCurrent()
        If OperationRecord Is Nothing Then Return

        ' The confirmation prompt is built the same way as the other single-record delete prompts,
        ' with the operation's name in the middle.
        Dim Response As DialogResult = MessageBox.Show( _
         My.Resources.String67 & ControlChars.NewLine & ControlChars.NewLine & OperationRecord.Name & My.Resources.String121 & ControlChars.NewLine & ControlChars.NewLine & My.Resources.String5, _
         UIManager.AppName, _
         MessageBoxButtons.YesNo, _
         MessageBoxIcon.Question)

        If Response = Windows.Forms.DialogResult.Yes Then
            m_Operations.Remove(OperationRecord)
            SaveChanges()
            ' The speed/feed view is rebuilt only when the user confirms. Materials_Delete, by
            ' contrast, rebuilds it on either answer.
            SpeedFeedData_Populate()
        End If

    End Sub

#End Region


#End Region

#Region "ED - Cutter materials"

    Private Function CutterMaterials_GetCurrent() As Collections.SpeedsFeeds.CutterMaterial

        ' Same lookup pattern as the other GetCurrent functions, over m_CMCutterMaterials. It
        ' returns Nothing when the list is empty or has no current item.
        If m_CMCutterMaterials.Position > -1 Then
            If m_CMCutterMaterials.Current IsNot Nothing Then
                Return CType(m_CMCutterMaterials.Current, Collections.SpeedsFeeds.CutterMaterial)
            End If
        End If
        Return Nothing

    End Function

#End Region

End Class
