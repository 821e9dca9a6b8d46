' Connects the speeds-and-feeds form's context menus, buttons, menu items and grid events to the
' form's worker routines, and holds the XML paste and import path. Each context menu's Opening
' handler reads the current standard, material class, material condition, operation, cutter
' material or grid row, and enables only the actions that selection allows. Copy and export are
' held back while the current standard's Id equals m_Standards.CutDataId. A click then forwards to
' a shared routine such as Standards_Edit or SpeedFeedData_Delete, so a button and a menu item for
' the same entity run the same code. Pasting collects XML file names into m_XMLImportFiles and
' runs Paste_Thread between BeginProcessing and EndProcessing, while PasteStandard,
' PasteOperations and Paste_CutterMaterials add records from a dsSpeedFeeds set under unique names
' and, where needed, new Guids.
Option Strict On
Option Explicit On

Imports BRIVORIO.KBMDAL.Collections.SpeedsFeeds
Imports BRIVORIO.KBMDAL.DataSets.SpeedFeeds
Imports BRIVORIO.KBMDAL
Imports BRIVORIO.KBMDAL.Database
Imports BRIVORIO.CYBERIORuleProcessor
Imports System.Data.SqlClient
Imports System.ComponentModel

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Class frmSpeedsFeeds
    Inherits System.Windows.Forms.Form

#Region "Context Helper"

#Region "Context Menu(Strip) Opening"

    ''' <summary>
    ''' Runs each time the grid's context menu opens, so the enabled states follow the selection at
    ''' that moment rather than at form load. All five parent selections must exist before any
    ''' speed/feed item is usable.
    ''' </summary>
    Private Sub ContextMenuStripSpeedFeedData_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripSpeedFeedData.Opening
        Dim CurrentStandard As Standard = Standards_GetCurrent()
        Dim CurrentMaterialCondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim CurrentMaterialClass As MaterialClass = MaterialClasses_GetCurrent()
        Dim CurrentOperation As Operation = Operations_GetCurrent()
        Dim CurrentCutterMaterial As CutterMaterial = CutterMaterials_GetCurrent()
        Dim CurrentSpeedFeedData As SpeedFeedData = SpeedFeedData_GetCurrent()

        'if some of these values don't have any data, we have to disable all the menu items!
        If CurrentStandard Is Nothing Or CurrentMaterialCondition Is Nothing _
            Or CurrentMaterialClass Is Nothing Or CurrentOperation Is Nothing Or CurrentCutterMaterial Is Nothing Then
            ' Every item is disabled here, including Add new and Calculator, which are otherwise
            ' always enabled. The early Return skips all the per-item rules below.
            For Each entry As ToolStripItem In ContextMenuStripSpeedFeedData.Items
                entry.Enabled = False
            Next
            Return
        End If

        'Ok, now let's take a look on the SpeedFeedData
        MenuItemSpeedFeedAddnew.Enabled = True
        ' Edit depends on the single current row, while Delete and Invert selection depend on the
        ' grid's selected rows, so the two rules can disagree.
        MenuItemSpeedFeedEdit.Enabled = CurrentSpeedFeedData IsNot Nothing
        ' Delete and Invert selection need at least one selected row. With 0 selected rows
        ' both stay disabled. Select all needs at least one row in the grid.
        MenuItemSpeedFeedDelete.Enabled = m_SpeedFeedGrid.Selected.Rows.Count > 0
        ' Paste depends only on SpeedFeedData_CanPaste and not on any row selection.
        MenuItemSpeedFeedPaste.Enabled = SpeedFeedData_CanPaste()
        MenuItemSpeedFeedSelectAll.Enabled = m_SpeedFeedGrid.Rows.Count > 0
        MenuItemSpeedFeedInvertSelection.Enabled = m_SpeedFeedGrid.Selected.Rows.Count > 0
        ' A graph needs at least two rows. With exactly one row, 1 > 1 is False, so Graph stays
        ' disabled even though Select all (1 > 0) is enabled.
        MenuItemSpeedFeedGraphData.Enabled = m_SpeedFeedGrid.Rows.Count > 1
        MenuItemSpeedFeedCalculator.Enabled = True
        MenuItemSpeedFeedAllowGridInLineEditing.Enabled = True
        ' The check mark is copied from the stored setting on every opening, so the toggle always
        ' shows the setting's current value.
        MenuItemSpeedFeedAllowGridInLineEditing.Checked = m_CYBERIOSettings.AllowInlineEditing

        ' Copy needs at least one selected row and a standard whose Id differs from
        ' m_Standards.CutDataId. For example, three selected rows under the CutDataId standard
        ' still leave Copy disabled.
        If m_SpeedFeedGrid.Selected.Rows.Count > 0 Then
            If CurrentStandard IsNot Nothing Then
                MenuItemSpeedFeedCopy.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
            Else
                MenuItemSpeedFeedCopy.Enabled = False
            End If
        Else
            MenuItemSpeedFeedCopy.Enabled = False
        End If

    End Sub

    ''' <summary>
    ''' Unlike the grid menu, this one does not disable everything when nothing is selected. Paste
    ''' follows CanPasteXML, and File and Import XML stay enabled with no standard at all.
    ''' </summary>
    Private Sub ContextMenuStripStandards_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripStandards.Opening
        Dim CurrentStandard As Standard = Standards_GetCurrent()

        ' Delete, Edit, Copy and Export first need only a current standard. Copy and Export are
        ' then narrowed by the CutDataId check below.
        MenuItemStandardsDelete.Enabled = CurrentStandard IsNot Nothing
        MenuItemStandardsEdit.Enabled = CurrentStandard IsNot Nothing
        MenuItemStandardsCopy.Enabled = CurrentStandard IsNot Nothing
        MenuItemStandardsPaste.Enabled = CanPasteXML()
        MenuItemStandardsFile.Enabled = True
        MenuItemStandardsExportSelectedXML.Enabled = CurrentStandard IsNot Nothing
        MenuItemStandardsImportXML.Enabled = True

        ' This overrides the earlier True for Copy and Export. The standard whose Id equals
        ' m_Standards.CutDataId can be edited or deleted here, but it cannot be copied or
        ' exported.
        If CurrentStandard IsNot Nothing Then
            MenuItemStandardsCopy.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
            MenuItemStandardsExportSelectedXML.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
        End If

    End Sub

    Private Sub ContextMenuStripMaterialClasses_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripMaterialClasses.Opening
        ' The filter item is shown only while the materials group box is visible, and it is
        ' enabled only when a material class is current.
        MenuItemMaterialClassesFilterList.Visible = GroupBoxMaterials.Visible
        Dim CurrentStandard As Standard = Standards_GetCurrent()
        Dim CurrentMaterialClass As MaterialClass = MaterialClasses_GetCurrent()
        Dim CurrentMaterialCondition As MaterialCondition = MaterialConditions_GetCurrent()

        ' Adding a class needs only a standard. Every other item except Paste needs a current
        ' material class.
        MenuItemMaterialClassesAddNew.Enabled = CurrentStandard IsNot Nothing
        MenuItemMaterialClassesDelete.Enabled = CurrentMaterialClass IsNot Nothing
        MenuItemMaterialClassesEdit.Enabled = CurrentMaterialClass IsNot Nothing
        MenuItemMaterialClassesCopy.Enabled = CurrentMaterialClass IsNot Nothing
        MenuItemMaterialClassesCopyAll.Enabled = CurrentMaterialClass IsNot Nothing
        MenuItemMaterialClassesPaste.Enabled = CanPasteXML()
        MenuItemMaterialClassesEditRelations.Enabled = CurrentMaterialClass IsNot Nothing
        MenuItemMaterialClassesFilterList.Enabled = CurrentMaterialClass IsNot Nothing

        ' Both selections are checked before CurrentStandard.Id is read. Under the CutDataId
        ' standard, Copy and Copy all are turned off even when a class is selected.
        If CurrentMaterialClass IsNot Nothing AndAlso CurrentStandard IsNot Nothing Then
            MenuItemMaterialClassesCopyAll.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
            MenuItemMaterialClassesCopy.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
        End If
    End Sub

    Private Sub ContextMenuStripMaterialConditions_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripMaterialConditions.Opening
        Dim CurrentStandard As Standard = Standards_GetCurrent()
        Dim CurrentMaterialCondition As MaterialCondition = MaterialConditions_GetCurrent()
        Dim CurrentMaterialClass As MaterialClass = MaterialClasses_GetCurrent()

        ' A new condition needs both a standard and a material class to belong to, so either being
        ' Nothing disables Add new.
        MenuItemMaterialConditionsAddNew.Enabled = CurrentStandard IsNot Nothing AndAlso CurrentMaterialClass IsNot Nothing
        MenuItemMaterialConditionsDelete.Enabled = CurrentMaterialCondition IsNot Nothing
        MenuItemMaterialConditionsEdit.Enabled = CurrentMaterialCondition IsNot Nothing
        MenuItemMaterialConditionsDeleteRelationshipToMaterial.Enabled = CurrentMaterialCondition IsNot Nothing
        MenuItemMaterialConditionsCopy.Enabled = CurrentMaterialCondition IsNot Nothing
        MenuItemMaterialConditionsCopyAll.Enabled = CurrentMaterialCondition IsNot Nothing
        MenuItemMaterialConditionsPaste.Enabled = CanPasteXML()
        MenuItemMaterialConditionsEditRelations.Enabled = CurrentMaterialCondition IsNot Nothing

        ' When a condition is current, Copy and Copy all are recomputed from the current
        ' standard's Id and switched off for the CutDataId standard.
        If CurrentMaterialCondition IsNot Nothing Then
            MenuItemMaterialConditionsCopyAll.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
            MenuItemMaterialConditionsCopy.Enabled = Not CurrentStandard.Id.Equals(m_Standards.CutDataId)
        End If
    End Sub

    ''' <summary>
    ''' Operations and cutter materials (next handler) follow the same two rules: adding needs a
    ''' standard, and editing or deleting needs a current entry. Their context menus have no copy
    ''' rules here.
    ''' </summary>
    Private Sub ContextMenuStripOperations_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripOperations.Opening
        Dim CurrentStandard As Standard = Standards_GetCurrent()
        Dim CurrentOperation As Operation = Operations_GetCurrent()

        MenuItemOperationsAddnew.Enabled = CurrentStandard IsNot Nothing
        MenuItemOperationsDelete.Enabled = CurrentOperation IsNot Nothing
        MenuItemOperationsEdit.Enabled = CurrentOperation IsNot Nothing
    End Sub

    Private Sub ContextMenuStripToolMaterials_Opening(ByVal sender As Object, ByVal e As CancelEventArgs) Handles ContextMenuStripToolMaterials.Opening
        Dim CurrentStandard As Standard = Standards_GetCurrent()
        Dim CurrentCutterMaterial As CutterMaterial = CutterMaterials_GetCurrent()

        MenuItemToolMaterialsAddNew.Enabled = CurrentStandard IsNot Nothing
        MenuItemToolMaterialsDelete.Enabled = CurrentCutterMaterial IsNot Nothing
        MenuItemToolMaterialsEdit.Enabled = CurrentCutterMaterial IsNot Nothing
    End Sub
#End Region

#End Region


#Region "Menu Items"
#Region "Material Classes"
    ''' <summary>
    ''' This menu item and ButtonRemoveFromMaterialClass both call
    ''' MaterialConditions_DeleteRelationsShip, so both entry points behave the same.
    ''' </summary>
    Private Sub MenuItemMaterialConditionsDeleteRelationshipToMaterial_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsDeleteRelationshipToMaterial.Click
        'Delete the PartConditionMaterialClass
        MaterialConditions_DeleteRelationsShip()
    End Sub

    Private Sub ButtonRemoveFromMaterialClass_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles ButtonRemoveFromMaterialClass.Click
        'Delete the PartConditionMaterialClass
        MaterialConditions_DeleteRelationsShip()
    End Sub
#End Region

#Region "Standards"
    ''' <summary>
    ''' The standard buttons and the standards context menu items further down call the same
    ''' Standards_AddNew, Standards_Edit and Standards_Delete routines.
    ''' </summary>
    Private Sub ButtonAddStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddStandard.Click
        Standards_AddNew()
    End Sub

    Private Sub ButtonEditStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditStandard.Click
        Standards_Edit()
    End Sub

    Private Sub ButtonDeleteStandard_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteStandard.Click
        Standards_Delete()
    End Sub

    Private Sub ToolStripMenuItemInch_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItemMetric_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub ToolStripMenuItemNeutral_Click(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

#End Region

#Region "SpeedFeedData"
    ''' <summary>
    ''' Each speed/feed menu click forwards to a SpeedFeedData_ routine. Whether the item could be
    ''' clicked was already decided in ContextMenuStripSpeedFeedData_Opening.
    ''' </summary>
    Private Sub MenuItemSpeedFeedSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedSelectAll.Click
        SpeedFeedData_SelectAll()
    End Sub

    Private Sub MenuItemSpeedFeedInvertSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedInvertSelection.Click
        SpeedFeedData_InvertSelection()
    End Sub

    Private Sub MenuItemSpeedFeedEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedEdit.Click
        SpeedFeedData_Edit()
    End Sub

    Private Sub MenuItemSpeedFeedDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedDelete.Click
        SpeedFeedData_Delete()
    End Sub

    Private Sub MenuItemSpeedFeedAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedAddnew.Click
        SpeedFeedData_AddNew()
    End Sub

    Private Sub MenuItemSpeedFeedCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedCopy.Click
        SpeedFeedData_Copy()
    End Sub

    Private Sub MenuItemSpeedFeedPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedPaste.Click
        SpeedFeedData_Paste()
    End Sub
#End Region

#Region "Standards"
    Private Sub MenuItemStandardsAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsAddnew.Click
        Standards_AddNew()
    End Sub

    Private Sub MenuItemStandardsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsEdit.Click
        Standards_Edit()
    End Sub

    Private Sub MenuItemStandardsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsDelete.Click
        Standards_Delete()
    End Sub
#End Region

#Region "Operations"
    Private Sub MenuItemOperationsAddnew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOperationsAddnew.Click
        Operations_AddNew()
    End Sub

    Private Sub MenuItemOperationsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOperationsEdit.Click
        Operations_Edit()
    End Sub

    Private Sub MenuItemOperationsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemOperationsDelete.Click
        Operations_Delete()
    End Sub
#End Region

#Region "CutterMaterials"
    Private Sub MenuItemToolMaterialsAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemToolMaterialsAddNew.Click
        CutterMaterials_AddNew()
    End Sub

    Private Sub MenuItemToolMaterialsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemToolMaterialsEdit.Click
        CutterMaterials_Edit()
    End Sub

    Private Sub MenuItemToolMaterialsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemToolMaterialsDelete.Click
        CutterMaterials_Delete()
    End Sub
#End Region

#End Region

#Region "Operations+CutterMaterials (Both Results in Different Updates on CalculationStyle and CalculationUnit)"
    ''' <summary>
    ''' After the grid's columns are reset, SetUnit_CalcStyle runs again. It is the same call each
    ''' unit menu item makes after changing the unit.
    ''' </summary>
    Private Sub CustomUltraGrid1_ResetColumns(ByVal Sender As Object, ByVal e As System.EventArgs) Handles CustomUltraGrid1.ResetColumns
        SetUnit_CalcStyle()
    End Sub

    ''' <summary>
    ''' The operation and tool-material buttons share the Operations_ and CutterMaterials_ routines
    ''' with the context menu items above.
    ''' </summary>
    Private Sub ButtonAddOperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddOperation.Click
        Operations_AddNew()
    End Sub

    Private Sub ButtonEditOperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditOperation.Click
        Operations_Edit()
    End Sub

    Private Sub ButtonDeleteOperation_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteOperation.Click
        Operations_Delete()
    End Sub

    Private Sub ButtonAddToolMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddToolMaterial.Click
        CutterMaterials_AddNew()
    End Sub

    Private Sub ButtonEditToolMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditToolMaterial.Click
        CutterMaterials_Edit()
    End Sub

    Private Sub ButtonDeleteToolMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteToolMaterial.Click
        CutterMaterials_Delete()
    End Sub

#End Region

#Region "MaterialClasses"

    ''' <summary>
    ''' The material class buttons and the context menu items below call the same three
    ''' MaterialClasses_ routines.
    ''' </summary>
    Private Sub ButtonAddMaterialClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddMaterialClass.Click
        MaterialClasses_AddNew()
    End Sub

    Private Sub ButtonEditMaterialClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditMaterialClass.Click
        MaterialClasses_Edit()
    End Sub

    Private Sub ButtonDeleteMaterialClass_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteMaterialClass.Click
        MaterialClasses_Delete()
    End Sub

    Private Sub MenuItemMaterialClassesAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesAddNew.Click
        MaterialClasses_AddNew()
    End Sub

    Private Sub MenuItemMaterialClassesEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesEdit.Click
        MaterialClasses_Edit()
    End Sub

    Private Sub MenuItemMaterialClassesDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesDelete.Click
        MaterialClasses_Delete()
    End Sub
#End Region

#Region "MaterialConditions"
    ''' <summary>
    ''' The material condition buttons and the context menu items below call the same three
    ''' MaterialConditions_ routines.
    ''' </summary>
    Private Sub ButtonAddMaterialCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddMaterialCondition.Click
        MaterialConditions_AddNew()
    End Sub

    Private Sub ButtonEditMaterialCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditMaterialCondition.Click
        MaterialConditions_Edit()
    End Sub

    Private Sub ButtonDeleteMaterialCondition_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteMaterialCondition.Click
        MaterialConditions_Delete()
    End Sub

    Private Sub MenuItemMaterialConditionsAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsAddNew.Click
        MaterialConditions_AddNew()
    End Sub

    Private Sub MenuItemMaterialConditionsEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsEdit.Click
        MaterialConditions_Edit()
    End Sub

    Private Sub MenuItemMaterialConditionsDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsDelete.Click
        MaterialConditions_Delete()
    End Sub
#End Region

#Region "Units of Menu(String)"
    ''' <summary>
    ''' Each unit item first stores its unit in m_CYBERIOSettings and then calls SetUnit_CalcStyle.
    ''' That order means SetUnit_CalcStyle runs with the new unit already saved.
    ''' </summary>
    Private Sub InchToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles InchToolStripMenuItem.Click
        m_CYBERIOSettings.Unit = UIManager.InputUnit.Inch
        SetUnit_CalcStyle()
    End Sub

    Private Sub MetricToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MetricToolStripMenuItem.Click
        m_CYBERIOSettings.Unit = UIManager.InputUnit.Metric
        SetUnit_CalcStyle()
    End Sub

    Private Sub NeutralToolStripMenuItem_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles NeutralToolStripMenuItem.Click
        m_CYBERIOSettings.Unit = UIManager.InputUnit.Neutral
        SetUnit_CalcStyle()
    End Sub
#End Region

#Region "m_SpeedFeedGrid Event+MenuStrip Item Relevant"

    ''' <summary>
    ''' Fires after the grid commits an edited row. ListObject is the bound item, and CType throws
    ''' InvalidCastException if that item is not a SpeedFeedData.
    ''' </summary>
    Private Sub m_SpeedFeedGrid_AfterRowUpdate(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.RowEventArgs) Handles m_SpeedFeedGrid.AfterRowUpdate
        'Get the current row of the grid
        Dim row As SpeedFeedData = CType(e.Row.ListObject, SpeedFeedData)

        ' The settings are updated before SaveChanges runs, so they hold the edited row's values
        ' even if the save below throws.
        With row
            'Set the current value of the grid as reference values for the calculator
            m_CYBERIOSettings.SpeedMetric = .SpeedMetric
            ' The unsuffixed Speed and Feed properties feed the inch settings, paired with
            ' SpeedMetric and FeedMetric for metric.
            m_CYBERIOSettings.SpeedInch = .Speed

            m_CYBERIOSettings.CutDepthInch = .CutDepthInch
            m_CYBERIOSettings.CutDepthMetric = .CutDepthMetric
            m_CYBERIOSettings.ToolDiameterInch = .ToolDiameterInch
            m_CYBERIOSettings.ToolDiameterMetric = .ToolDiameterMetric

            m_CYBERIOSettings.FeedInch = .Feed
            m_CYBERIOSettings.FeedMetric = .FeedMetric

            ' The row's note is carried into the settings together with the numeric reference
            ' values.
            m_CYBERIOSettings.Note = .Note
        End With

        'Commit the changed data
        m_SpeedFeedDatas.SaveChanges()
    End Sub

    ''' <summary>
    ''' When inline editing is allowed, a double-click does nothing in this handler. Otherwise it
    ''' opens SpeedFeedData_Edit for the row.
    ''' </summary>
    Private Sub m_SpeedFeedGrid_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles m_SpeedFeedGrid.DoubleClickRow
        'Automatically change the the data
        If m_CYBERIOSettings.AllowInlineEditing = True Then
            Return
        Else
            SpeedFeedData_Edit()
        End If
    End Sub

    ''' <summary>
    ''' The calculator menu item and the calculator toolbar button both call ShowCalculator.
    ''' </summary>
    Private Sub MenuItemSpeedFeedCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedCalculator.Click
        ShowCalculator()
    End Sub

    ''' <summary>
    ''' Bound by its Handles clause to MenuItemMaterialConditionsEditRelations, the Edit relations
    ''' item of the conditions menu.
    ''' </summary>
    Private Sub EditMaterialConditionsToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsEditRelations.Click
        MaterialCondition_EditMaterialClassRelationships()
    End Sub

    Private Sub MenuItemSpeedFeedPasteToAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub


    Private Sub NeutralToolStripMenuItem_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_CYBERIOSettings.Unit = UIManager.InputUnit.Neutral
        SetUnit_CalcStyle()
    End Sub

    Private Sub ToolStripButtonSaveFavorite_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        AddFavorite()
    End Sub

    Private Sub ToolStripButtonCalculator_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        ShowCalculator()
    End Sub

    ''' <summary>
    ''' Flips the stored ShowFilters flag first, then calls SetFiltersVisibility with the flag
    ''' already changed. Calling them in reverse order would apply the old value.
    ''' </summary>
    Private Sub ToolStripButtonFilters_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        m_CYBERIOSettings.ShowFilters = Not m_CYBERIOSettings.ShowFilters
        SetFiltersVisibility()
    End Sub
#End Region

#Region "Materials"
    ''' <summary>
    ''' The material buttons, the material menu items and the list box double-click below all go
    ''' through Materials_ routines.
    ''' </summary>
    Private Sub ButtonEditMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonEditMaterial.Click
        Materials_Edit()
    End Sub

    Private Sub ButtonDeleteMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeleteMaterial.Click
        Materials_Delete()
    End Sub

    Private Sub ButtonDeletematerialRelationship_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonDeletematerialRelationship.Click
        Materials_DeleteRelationsShip()
    End Sub

    Private Sub ButtonAddMaterial_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonAddMaterial.Click
        Materials_AddNew()
    End Sub

    ''' <summary>
    ''' This button and MenuItemMaterialClassesFilterList both call
    ''' MaterialClasses_FilterByMaterial.
    ''' </summary>
    Private Sub ButtonMaterialFilter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles ButtonMaterialFilter.Click
        MaterialClasses_FilterByMaterial()
    End Sub

    Private Sub MenuItemMaterialSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialSelectAll.Click
        Materials_SelectAll()
    End Sub

    Private Sub MenuItemMaterialAddNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialAddNew.Click
        Materials_AddNew()
    End Sub

    Private Sub MenuItemMaterialEdit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialEdit.Click
        Materials_Edit()
    End Sub

    Private Sub MenuItemMaterialDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialDelete.Click
        Materials_Delete()
    End Sub

    Private Sub MenuItemMaterialDeleteRelationshipToMaterialGroup_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialDeleteRelationshipToMaterialGroup.Click
        Materials_DeleteRelationsShip()
    End Sub

    Private Sub MenuItemMaterialEditMaterialGroupRelationShip_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialEditMaterialGroupRelationShip.Click
        Materials_EditMaterialGroupRelationships()
    End Sub

    Private Sub MenuItemMaterialInvertSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialInvertSelection.Click
        Materials_InvertSelection()
    End Sub

    Private Sub ToolStripButtonRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        RefreshData(True)
    End Sub
#End Region

#Region "Material Conditions"
    Private Sub MenuItemMaterialClassesFilterList_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesFilterList.Click
        MaterialClasses_FilterByMaterial()
    End Sub
#End Region

#Region "Speed feed data"
    ''' <summary>
    ''' The graph toolbar button and the graph menu item share SpeedFeedData_ShowGraph. The menu
    ''' item is enabled only when the grid holds two or more rows.
    ''' </summary>
    Private Sub ToolStripButtonShowGraph_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SpeedFeedData_ShowGraph()
    End Sub

    Private Sub MenuItemSpeedFeedGraphData_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemSpeedFeedGraphData.Click
        SpeedFeedData_ShowGraph()
    End Sub
#End Region

#Region "Material"
    Private Sub ListBoxMaterials_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ListBoxMaterials.DoubleClick
        Materials_Edit()
    End Sub
#End Region

#Region "Paste"
    ''' <summary>
    ''' Pasting from the tool materials or operations menu goes to the same parameterless Paste,
    ''' which does not know which menu started it.
    ''' </summary>
    Private Sub MenuItemToolMaterialsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Paste()
    End Sub

    Private Sub MenuItemOperationsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Paste()
    End Sub
#End Region

#Region "Standards"
    ''' <summary>
    ''' Copy is enabled only for a standard other than the CutDataId one, while Paste uses the
    ''' shared XML Paste routine.
    ''' </summary>
    Private Sub MenuItemStandardsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsCopy.Click
        Standards_Copy()
    End Sub

    Private Sub MenuItemStandardsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemStandardsPaste.Click
        Paste()
    End Sub
#End Region

#Region "Material Classes"
    ''' <summary>
    ''' Copy passes True and Copy all passes False to MaterialClasses_Copy. Which classes each flag
    ''' includes is decided inside that routine.
    ''' </summary>
    Private Sub MenuItemMaterialClassesCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesCopy.Click
        MaterialClasses_Copy(True)
    End Sub

    Private Sub MenuItemMaterialClassesCopyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesCopyAll.Click
        MaterialClasses_Copy(False)
    End Sub

    Private Sub MenuItemMaterialClassesPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialClassesPaste.Click
        Paste()
    End Sub
#End Region

#Region "Material Conditions"

    ''' <summary>
    ''' Same True/False split as for material classes, here passed to MaterialConditions_Copy.
    ''' </summary>
    Private Sub MenuItemMaterialConditionsCopy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsCopy.Click
        MaterialConditions_Copy(True)
    End Sub

    Private Sub MenuItemMaterialConditionsCopyAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsCopyAll.Click
        MaterialConditions_Copy(False)
    End Sub

    Private Sub MenuItemMaterialConditionsPaste_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemMaterialConditionsPaste.Click
        Paste()
    End Sub
#End Region

#Region "Export XML"
    ''' <summary>
    ''' Export reuses SpeedFeedData_Copy and import (below) reuses Paste, so XML export and import
    ''' share the copy/paste code.
    ''' </summary>
    Private Sub MenuItemSpeedFeedExportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        SpeedFeedData_Copy()
    End Sub
#End Region

#Region "Import XML"
    Private Sub MenuItemSpeedFeedImportXML_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Paste()
    End Sub
#End Region

#Region "Helper"
    ''' <summary>
    ''' Reads the XML file list from the clipboard and hands it to the overload below. That overload
    ''' falls back to GetXMLImportFiles when the list is Nothing.
    ''' </summary>
    Private Sub Paste()
        Dim Files As System.Collections.Specialized.StringCollection = GetXMLFilesFromClipboard()
        Paste(Files)
    End Sub


    Private Sub Paste(ByVal Files As System.Collections.Specialized.StringCollection)
        ' Returns silently, with no message, when the user lacks Update permission for the
        ' SpeedFeedsKBManager application. The check runs before any file lookup.
        If Database.SecurityUtilities.CheckPermission(SecurityUtilities.DBApplication.SpeedFeedsKBManager, SecurityUtilities.DBOperation.Update) = False Then Return
        ' A Nothing list, for example when the clipboard held no XML files, is replaced by the
        ' result of GetXMLImportFiles.
        If Files Is Nothing Then
            Files = GetXMLImportFiles()
        End If

        ' Paste_Thread takes no parameters, so the file list reaches it through m_XMLImportFiles.
        ' The field must be set before the Invoke call below.
        BeginProcessing()
        m_XMLImportFiles = Files
        Dim iasyncres As IAsyncResult = Nothing
        Invoke(New MethodInvoker(AddressOf Paste_Thread))
        ' Invoke waits until Paste_Thread has run, so EndProcessing only follows a finished
        ' import.
        EndProcessing()
    End Sub

#Region "Standards"
    ''' <summary>
    ''' Imports at most one standard from DS and returns the standard that later pastes should use.
    ''' When DS has no standard rows, the caller's CurrentStandard is returned unchanged, and it may
    ''' be Nothing.
    ''' </summary>
    Private Function PasteStandard(ByRef DS As dsSpeedFeeds, ByVal CurrentStandard As Standard) As Standard
        Dim RetVal As Standard
        Dim List As New List(Of String)

        ' The name list is built only when DS actually contains a standard row. Otherwise no
        ' database access happens.
        If DS.tblPartMaterialStandard.Rows.Count > 0 Then
            List = New List(Of String)
            Dim TempStandards As New Standards
            ' Fill loads the stored standards, so both the name list and the Id check below
            ' compare against what is already saved.
            TempStandards.Fill()
            For Each TempStandard As Standard In TempStandards
                'Build name list
                List.Add(TempStandard.Name)
                ' DoEvents lets the window repaint and handle queued messages during long loops.
                ' It also lets other UI events run in the middle of the import.
                Application.DoEvents()
            Next

            'Now we know (hopefully) that there is no name conflict and we can create the new entry.
            Dim StandardData As dsSpeedFeeds.tblPartMaterialStandardRow
            ' Only the first row of tblPartMaterialStandard is read. Any further standard rows in
            ' the imported set are ignored here.
            StandardData = CType(DS.tblPartMaterialStandard.Rows(0), dsSpeedFeeds.tblPartMaterialStandardRow)

            'create a new standard.
            RetVal = New Standard(StandardData.Id, GetUniqueName(List, StandardData.Name))

            'Add the Standard
            If TempStandards.Find(RetVal.Id) Is Nothing Then
                ' The imported Id is not used by any stored standard, so the standard keeps the Id
                ' from the XML.
                TempStandards.Add(RetVal)
            Else
                ' The Id is already taken, for example when a standard exported from this same
                ' database is pasted back. The copy then gets a new Guid inside BeginEdit/EndEdit,
                ' and its name still comes from GetUniqueName.
                RetVal.BeginEdit()
                RetVal.Id = Guid.NewGuid
                RetVal.EndEdit()
                TempStandards.Add(RetVal)
            End If

            'Save the changes to the database!
            TempStandards.SaveChanges()
        Else
            ' No standard rows in DS: fall back to the standard passed in.
            RetVal = CurrentStandard
        End If
        Return RetVal
    End Function

#End Region

#Region "Operations"
    ''' <summary>
    ''' Adds the imported operations to the standard given by StandardId. For each added operation,
    ''' ImportHelper_UpdateGuidInTable is given the imported Id and its replacement for the
    ''' OperationId column of DS.tblSpeedFeedData.
    ''' </summary>
    Private Sub PasteOperations(ByVal DS As dsSpeedFeeds, ByVal StandardId As Guid)
        Dim List As New List(Of String)

        If DS.tblOperation.Rows.Count > 0 Then
            List = New List(Of String)
            Dim Operations As New Operations
            ' Only operations of the target standard are loaded, so name clashes are checked
            ' within that one standard.
            Operations.FillByStandard(StandardId)

            'Build name list
            For Each ExistingOperation As Operation In Operations
                ' These names seed the list passed to GetUniqueName. Names added during the loop
                ' below also join it, so two imported rows with the same name are checked against
                ' each other too.
                List.Add(ExistingOperation.Name)
                Application.DoEvents()
            Next

            ' Every row gets a name from GetUniqueName, but the name joins the list only when the
            ' row is actually added below.
            For Each OperationRow As dsSpeedFeeds.tblOperationRow In DS.tblOperation.Rows
                'Now we know (hopefully) that there is no name conflict and we can create the new entry.
                Dim Operation As New Operation(OperationRow.Id, GetUniqueName(List, OperationRow.Name), StandardId)

                ' Only rows whose Id is not among the standard's stored operations are added, and
                ' each of those gets a new Guid. Rows whose Id already exists are skipped: they
                ' are neither added nor remapped in tblSpeedFeedData.
                If Operations.Find(Operation.Id) Is Nothing Then
                    Operation.BeginEdit()
                    Operation.Id = Guid.NewGuid
                    Operation.EndEdit()

                    'Add to names
                    List.Add(Operation.Name)

                    'Add to operations
                    Operations.Add(Operation)
                    ' DoEvents runs once per added row, keeping the window responsive during large
                    ' imports.
                    Application.DoEvents()

                    'Update Spped Feed data
                    ImportHelper_UpdateGuidInTable(DS.tblSpeedFeedData, "OperationId", OperationRow.Id, Operation.Id)
                End If
            Next

            ' One SaveChanges after the loop writes all added operations together. It is skipped
            ' entirely when DS has no operation rows.
            Operations.SaveChanges()
            Application.DoEvents()
        End If

    End Sub
#End Region

#Region "Cutter Materials"
    ''' <summary>
    ''' Follows the same steps as PasteOperations, but for cutter materials of the target standard,
    ''' remapping the CutterMaterialId column of DS.tblSpeedFeedData.
    ''' </summary>
    Private Sub Paste_CutterMaterials(ByVal DS As dsSpeedFeeds, ByVal StandardId As Guid)
        Dim List As New List(Of String)

        If DS.tblCutterMaterial.Rows.Count > 0 Then
            List = New List(Of String)
            Dim CutterMaterials As New CutterMaterials
            ' Loading only this standard's cutter materials keeps the duplicate-name check within
            ' that standard.
            CutterMaterials.FillByStandard(StandardId)

            'Build name list
            For Each CutterMaterial As CutterMaterial In CutterMaterials
                List.Add(CutterMaterial.Name)
                Application.DoEvents()
            Next

            For Each CutMaterialRow As dsSpeedFeeds.tblCutterMaterialRow In DS.tblCutterMaterial.Rows
                'Now we know (hopefully) that there is no name conflict and we can create the new entry.
                Dim CutterMaterial As New CutterMaterial(CutMaterialRow.Id, GetUniqueName(List, CutMaterialRow.Name), StandardId)

                ' As with operations, only rows whose Id is not stored under this standard are
                ' added. Each one gets a new Guid, and matching rows are skipped.
                If CutterMaterials.Find(CutterMaterial.Id) Is Nothing Then
                    CutterMaterial.BeginEdit()
                    CutterMaterial.Id = Guid.NewGuid
                    CutterMaterial.EndEdit()

                    'Add to names
                    List.Add(CutterMaterial.Name)

                    'Add to cutter materials
                    CutterMaterials.Add(CutterMaterial)
                    Application.DoEvents()

                    'Update Spped Feed data
                    ImportHelper_UpdateGuidInTable(DS.tblSpeedFeedData, "CutterMaterialId", CutMaterialRow.Id, CutterMaterial.Id)
                End If
            Next

            ' All added cutter materials are saved in one call after the loop, and only when DS
            ' had cutter material rows.
            CutterMaterials.SaveChanges()
            Application.DoEvents()
        End If

    End Sub
#End Region

#End Region

End Class
