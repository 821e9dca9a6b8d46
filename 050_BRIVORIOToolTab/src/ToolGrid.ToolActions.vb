' Handles the tool grid's user actions. It applies a saved column layout, snapshots and restores
' row expansion, and turns the grid's row selection into lists of Tool objects. It also routes
' keyboard shortcuts, context-menu clicks and double-clicks to the m_Tools collection or to the
' Esprit document. Many actions call Tools_GetSelectedTools with True, so rows whose Tool has no
' Technology are left out, then pass the list to an m_Tools method. Multi-row edits sit between
' BeginUpdate and EndUpdate so the grid repaints once. Renaming is a two-step state carried by
' InRename from mnuRename_Click to the grid's BeforeCellUpdate event.
Imports System.ComponentModel
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid

Partial Public Class ToolGrid
    Inherits System.Windows.Forms.UserControl

    ''' <summary>
    ''' Chooses the saved layout string by the document's machining type: lathe and mill-turn share
    ''' one setting, and milling has its own. The string holds comma-separated definitions of the
    ''' form name|position|hidden|width, applied to band 0. For example "ToolId|2|1|80" puts ToolId
    ''' at visible position 2, hidden (any nonzero value hides), 80 wide.
    ''' </summary>
    Public Sub LoadColumnsSettings()
        Dim ColumnSettings As String = ""

        ' Other machining types match no Case, so ColumnSettings stays empty and the layout is
        ' left unchanged.
        Select Case Commands.AddInApp.espApplication.Document.MachiningType
            Case EspritConstants.espMachiningType.espLathe, EspritConstants.espMachiningType.espMillTurn
                ColumnSettings = Commands.AddInApp.Settings.ColumnSettingsLathe
            Case EspritConstants.espMachiningType.espMilling
                ColumnSettings = Commands.AddInApp.Settings.ColumnSettingsMilling
        End Select


        If ColumnSettings = "" Then Exit Sub : If ColumnSettings = String.Empty Then Exit Sub

        Dim Columns As String() = Split(ColumnSettings, ",")
        For Each ColumnDef As String In Columns
            ' Each definition needs at least four |-separated parts, and the position, hidden and
            ' width parts must convert to integers; otherwise indexing or conversion raises an
            ' exception out of this method.
            Dim ColumnParts As String() = Split(ColumnDef, "|")
            Dim ColumnName As String = ColumnParts(0)
            Dim ColumnPosition As Integer = ColumnParts(1)
            Dim ColumnHidden As Boolean = (CInt(ColumnParts(2)) <> 0)
            Dim ColumnWidth As Integer = ColumnParts(3)

            Dim col As UltraGridColumn = Nothing
            ' Any exception from the column lookup is swallowed, leaving col as Nothing so that
            ' definition is skipped.
            Try
                col = UltraGrid1.DisplayLayout.Bands(0).Columns(ColumnName)
            Catch ex As Exception

            End Try

            If (col Is Nothing) = False Then
                With col
                    .Hidden = ColumnHidden
                    .Width = ColumnWidth
                    .Header.VisiblePosition = ColumnPosition
                End With
            End If
        Next
    End Sub

#Region "Capture Expanded Tree"
    ''' <summary>
    ''' Records each top-level row's Expanded flag keyed by its Index. RestoreExpandedRowState reads
    ''' this snapshot back after the rows are rebuilt.
    ''' </summary>
    Private Sub SaveExpandedRowState()
        ' A fresh Hashtable each time keeps Add from failing on keys left by an earlier snapshot.
        m_RowState = New Hashtable
        Dim R As UltraGridRow
        Dim e As RowEnumerator = UltraGrid1.DisplayLayout.Rows.GetEnumerator
        Do While e.MoveNext
            R = e.Current
            m_RowState.Add(R.Index, R.Expanded)
        Loop
    End Sub

    ''' <summary>
    ''' Reapplies the flags purely by index, so the top-level rows must be in the same order and
    ''' number as when SaveExpandedRowState created m_RowState.
    ''' </summary>
    Private Sub RestoreExpandedRowState()
        With m_RowState
            Dim e = .Keys.GetEnumerator
            Do While e.MoveNext()
                Dim idx As Integer = e.Current
                UltraGrid1.DisplayLayout.Rows(idx).Expanded = m_RowState.Item(idx)
            Loop
        End With
    End Sub

#End Region

#Region "Tools Methods"

    Public ReadOnly Property Tools As Tools
        Get
            Return m_Tools
        End Get
    End Property

    ' Returns True if one or more tools are selected
    Friend Function Tools_ToolsSelected() As Boolean
        ' Passing True counts only tools that carry a Technology.
        Dim tools As System.Collections.Generic.List(Of Tool) = Tools_GetSelectedTools(True)
        Return tools.Count > 0
    End Function

    ''' <summary>
    ''' Reads the grid selection directly: exactly one selected row is required, and its Tool must
    ''' exist and have a Technology. A row whose ListObject is Nothing gives False.
    ''' </summary>
    Friend Function Tools_SingleToolSelected() As Boolean
        If UltraGrid1.Selected.Rows.Count <> 1 Then Return False
        Dim t As Tool = CType(UltraGrid1.Selected.Rows(0).ListObject, Tool)
        If t Is Nothing Then Return False
        Return t.Technology Is Nothing = False
    End Function

    ''' <summary>
    ''' Passes False, so a single selected tool is returned even without a Technology; no selection
    ''' or several selections give Nothing.
    ''' </summary>
    Friend Function Tools_GetSingleSelectedTool() As Tool
        Dim tools As List(Of Tool) = Tools_GetSelectedTools(False)
        If tools.Count = 1 Then
            Return tools(0)
        End If
        Return Nothing
    End Function

    ' Returns True only if the selected tools have associated technologies
    Friend Function Tools_ToolsOnlySelected() As Boolean
        ' Every selected row is checked, so one row without a Tool or Technology makes the result
        ' False, and an empty selection is False as well.
        Dim tools As System.Collections.Generic.List(Of Tool) = Tools_GetSelectedTools(False)
        If tools.Count = 0 Then Return False
        For Each t As Tool In tools
            If t Is Nothing Then Return False
            If t.Technology Is Nothing Then Return False
        Next
        Return True
    End Function

    ''' <summary>
    ''' Builds the list in grid selection order. With ToolsOnly True, rows whose Tool is Nothing or
    ''' has no Technology are dropped; with False every selected row's ListObject is added, Nothing
    ''' entries included.
    ''' </summary>
    Friend Function Tools_GetSelectedTools(ToolsOnly As Boolean) As System.Collections.Generic.List(Of Tool)
        Dim tools As System.Collections.Generic.List(Of Tool) = New System.Collections.Generic.List(Of Tool)
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        For Each row In UltraGrid1.Selected.Rows
            If ToolsOnly Then
                Dim t As Tool = CType(row.ListObject, Tool)
                If t Is Nothing = False Then
                    If t.Technology Is Nothing = False Then
                        tools.Add(CType(row.ListObject, Tool))
                    End If
                End If
            Else
                tools.Add(CType(row.ListObject, Tool))
            End If
        Next
        Return tools
    End Function

    ' Duplicate the selected tools and change the turret and station
    Friend Sub Tools_CopyTo(TurretNumber As Integer, StationNumber As Integer)

        ' Painting is suspended here, so every exit path has to reach EndUpdate; the
        ' empty-selection branch calls it before leaving.
        UltraGrid1.BeginUpdate()

        Dim tools As System.Collections.Generic.List(Of Tool) = Tools_GetSelectedTools(True)

        If tools.Count = 0 Then
            UltraGrid1.EndUpdate()
            Exit Sub
        End If
        Dim NewToolNames As List(Of String) = New List(Of String)
        Dim espTechUtil As New ValvaFen.TechnologyUtilityClass
        Dim espProdTools As EspritTools.Tools = Commands.AddInApp.espApplication.Document.Tools

        For Each t As Tool In tools
            ' The source tool is left unchanged because its Technology is duplicated. The copy
            ' receives the target turret and station and a fresh name from GetUniqueToolName, so
            ' it cannot clash with the original's name.
            Dim NewTech As ValvaFen.Technology = t.Technology.Duplicate
            NewTech("856").Value = TurretNumber
            NewTech("857").Value = StationNumber
            Dim uniquename As String = m_Tools.GetUniqueToolName(t.ToolID)
            NewTech("498").Value = uniquename
            NewToolNames.Add(uniquename)
            ' Remove any DB Tool Id Parameters
            Utilities.RemoveToolDBId(NewTech)
            ' The copy goes into the Esprit document's tool collection, not into m_Tools directly.
            espProdTools.Add(NewTech)
            NewTech = Nothing
        Next
        espTechUtil = Nothing
        espProdTools = Nothing
        UltraGrid1.EndUpdate()
    End Sub

    ' User drops the selected tools on a tool, this copies them to its turret and station
    Friend Sub Tools_CopyTo(DropTool As Tool)
        ' Turret and station are read before the possible removal, so the copies still target the
        ' drop tool's slot when that technology-less entry is taken out of the list.
        Dim Turret As Integer = DropTool.TurretId
        Dim Station As Integer = DropTool.StationId
        ' The is tool without technology, remove it from the list
        If DropTool.Technology Is Nothing Then
            Me.Tools.Remove(DropTool)
        End If
        Tools_CopyTo(Turret, Station)
    End Sub

    ' Move the selected tool to the specified turret and station
    Friend Sub Tools_MoveTo(TurretNumber As Integer, StationNumber As Integer)
        ' Unlike Tools_CopyTo, this changes the selected Tool objects in place and includes tools
        ' without a Technology. TryCast skips rows whose ListObject is not a Tool, and
        ' BeginEdit/EndEdit wrap both property changes as one edit.
        UltraGrid1.BeginUpdate()
        Dim row As Infragistics.Win.UltraWinGrid.UltraGridRow
        For Each row In UltraGrid1.Selected.Rows
            Dim t As Tool = TryCast(row.ListObject, Tool)
            If t Is Nothing = False Then
                t.BeginEdit()
                t.TurretId = TurretNumber
                t.StationId = StationNumber
                t.EndEdit()
            End If
        Next
        UltraGrid1.EndUpdate()
    End Sub

    ''' <summary>
    ''' When m_Tools reports an added tool, the add-tool button is set from that tool's cutting
    ''' cycle. If the tool's row is found, its parent row is expanded and the row becomes the only
    ''' selection.
    ''' </summary>
    Private Sub m_Tools_OnAddTool(ByVal Sender As System.Object, ByVal e As ToolCollectionEventArgs) Handles m_Tools.OnAddTool
        SetAddToolButton(e.Tool.espCuttingCycle)
        Dim r As UltraGridRow = FindToolRow(e.Tool.ToolID)
        If r Is Nothing = False Then
            r.ParentRow.Expanded = True
            UltraGrid1.Selected.Rows.Clear()
            r.Selected = True
        End If
    End Sub

#Region "Drag Drop"


    ''' <summary>
    ''' The header context menu is blocked while a simulation is running.
    ''' </summary>
    Private Sub ContextMenuHeader_Opening(sender As Object, e As CancelEventArgs) Handles ContextMenuHeader.Opening
        e.Cancel = m_InSimulation
    End Sub

#End Region


#End Region

#Region "Context Menu Opening"


    ''' <summary>
    ''' All shortcuts are ignored during simulation. Only some branches set e.Handled; the other
    ''' keys are left unhandled for the grid.
    ''' </summary>
    Private Sub UltraGrid1_KeyDown(sender As Object, e As System.Windows.Forms.KeyEventArgs) Handles UltraGrid1.KeyDown
        If m_InSimulation Then Exit Sub
        Dim shift As Boolean = e.Shift
        Dim ctrl As Boolean = e.Control
        Select Case e.KeyCode

            Case Keys.F5
                m_Tools.Refresh()

            Case Keys.P
                If ctrl = True Then PrintGrid() : e.Handled = True

            Case Keys.S
                If ctrl = True Then
                    Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
                    m_Tools.SaveTools(t, Me.ParentForm)
                End If

            Case Keys.O
                If ctrl = True Then
                    m_Tools.OpenTools(Me.ParentForm)
                End If

            Case Keys.A
                If ctrl = True Then SelectAll() : e.Handled = True

            ' Delete Tools
            Case Keys.Delete

                ' Plain Delete removes selected tools that have a Technology, and Ctrl+Delete
                ' calls DeleteOrphanTools instead. Shift+Delete without Ctrl does nothing.
                If ctrl = False AndAlso shift = False Then
                    Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
                    m_Tools.DeleteTools(t)
                ElseIf ctrl = True Then
                    m_Tools.DeleteOrphanTools()
                End If

            Case Keys.C
                If ctrl = True Then
                    Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
                    Me.Tools.CopyToolsToClipboard(t)
                    e.Handled = True
                End If

            Case Keys.V
                If ctrl = True Then Me.Tools.PasteTools() : e.Handled = True

            Case Keys.Enter
                ' Enter during a rename ends the in-cell edit and locks updates again, matching
                ' the cleanup in UltraGrid1_BeforeCellUpdate.
                If (InRename) Then
                    UltraGrid1.PerformAction(UltraGridAction.ExitEditMode, False, False)
                    UltraGrid1.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
                    e.Handled = True
                End If

        End Select


    End Sub

    ''' <summary>
    ''' Starts an in-place rename of a single selected row's ToolId cell by unlocking updates,
    ''' activating the cell and entering edit mode. The grid gets focus first so the edit-mode
    ''' action applies to it. InRename stays True until BeforeCellUpdate clears it.
    ''' </summary>
    Private Sub mnuRename_Click(sender As Object, e As EventArgs) Handles mnuRename.Click
        If UltraGrid1.Selected.Rows.Count <> 1 Then Exit Sub
        InRename = True

        Dim row As UltraGridRow = UltraGrid1.Selected.Rows(0)
        m_EditRow = row
        UltraGrid1.Select()
        UltraGrid1.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.True
        row.Cells("ToolId").Activate()
        UltraGrid1.PerformAction(UltraGridAction.EnterEditMode, False, False)

    End Sub

    ''' <summary>
    ''' Runs before a cell value is committed. A name the Esprit document already has is refused
    ''' with a warning. In both outcomes updates are locked again and InRename is cleared.
    ''' </summary>
    Private Sub UltraGrid1_BeforeCellUpdate(sender As Object, e As Infragistics.Win.UltraWinGrid.BeforeCellUpdateEventArgs) Handles UltraGrid1.BeforeCellUpdate
        If (ToolExistsInEsprit(CStr(e.NewValue))) Then
            Utilities.ShowWarning(My.Resources.RenameToolExists)
            e.Cancel = True

        End If
        UltraGrid1.DisplayLayout.Override.AllowUpdate = DefaultableBoolean.False
        InRename = False
    End Sub

    ''' <summary>
    ''' Looks the name up through the document's Tools indexer and treats any exception as not
    ''' found, so the result is True only when a Technology comes back.
    ''' </summary>
    Private Function ToolExistsInEsprit(ToolId As String) As Boolean
        Dim espProdTools As EspritTools.Tools = Commands.AddInApp.espApplication.Document.Tools
        Dim espTool As ValvaFen.Technology = Nothing
        Try
            espTool = espProdTools(ToolId)
        Catch ex As Exception

        End Try
        espProdTools = Nothing
        Return espTool Is Nothing = False
    End Function

    Private Sub mnuEditTool_Click(sender As Object, e As System.EventArgs) Handles mnuEditTool.Click

        ' Acts only when exactly one row is selected, and calls Edit even when that tool has no
        ' Technology.
        Dim t As Tool = Tools_GetSingleSelectedTool()
        If t Is Nothing = False Then t.Edit()

    End Sub

    Private Sub mnuCYBERIOCuttingToolManager_Click(sender As Object, e As System.EventArgs) Handles mnuCYBERIOCuttingToolManager.Click
        m_Tools.AddDBTools()
    End Sub

    ''' <summary>
    ''' Like the other selection-based database actions here, this passes on only selected tools
    ''' that have a Technology.
    ''' </summary>
    Private Sub mnuRemoveCYBERIOAssociation_Click(sender As Object, e As System.EventArgs) Handles mnuRemoveCYBERIOAssociation.Click
        Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
        m_Tools.RemoveAssociationToDatabase(t)
    End Sub

    Private Sub mnuDeleteFromCYBERIO_Click(sender As Object, e As System.EventArgs) Handles mnuDeleteFromCYBERIO.Click
        Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
        m_Tools.DeleteToolsFromDatabase(t)
    End Sub

    Private Sub mnuRefreshSelectedToolsFromCYBERIO_Click(sender As Object, e As System.EventArgs) Handles mnuRefreshSelectedToolsFromCYBERIO.Click
        Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
        m_Tools.RefreshToolsFromDatabase(t)
    End Sub

    Private Sub mnuRefreshAllToolsFromCYBERIO_Click(sender As Object, e As System.EventArgs) Handles mnuRefreshAllToolsFromCYBERIO.Click
        m_Tools.RefreshAllToolsFromDatabase()
    End Sub
    Private Sub mnuEditToolGroupRelationships_Click(sender As Object, e As System.EventArgs)
        MsgBox("not implemented")
    End Sub

    Private Sub mnuUpdateToolInDatabase_Click(sender As Object, e As System.EventArgs) Handles mnuUpdateToolInDatabase.Click
        Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
        m_Tools.UpdateToolsInDB(t)
    End Sub

    Private Sub mnuSaveToCYBERIO_Click(sender As Object, e As EventArgs) Handles mnuSaveToCYBERIO.Click
        Dim t As List(Of Tool) = Tools_GetSelectedTools(True)
        m_Tools.SaveToolsToDB(t)
    End Sub

#End Region

#Region "Edit Tool Data"

    ''' <summary>
    ''' Double-click edits only tools with a Technology and is ignored during simulation;
    ''' mnuEditTool_Click applies neither check.
    ''' </summary>
    Private Sub UltraGrid1_DoubleClickRow(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.DoubleClickRowEventArgs) Handles UltraGrid1.DoubleClickRow
        If m_InSimulation Then Exit Sub
        Dim t As Tool = CType(e.Row.ListObject, Tool)
        If t Is Nothing = False Then
            If t.Technology Is Nothing = False Then t.Edit()
        End If
    End Sub

#End Region

#Region "Grid Print"
    Private Sub MenuItemExportGrid_Click(sender As Object, e As EventArgs) Handles MenuItemExportGrid.Click
        ExportGrid()
    End Sub
#End Region

#Region "Renumbering of Tools"

    Private Sub mnuRenumber_Click(sender As Object, e As EventArgs) Handles mnuRenumber.Click

        Dim RenumberDialog = New frmRenumber
        ' Renumber runs only on OK, and it takes its values from Settings rather than from the
        ' dialog object.
        If RenumberDialog.ShowDialog(Me) = Windows.Forms.DialogResult.OK Then
            Renumber()
        End If
    End Sub

    ''' <summary>
    ''' Numbers tools in grid display order by walking each top-level row's child bands and giving
    ''' each child row with a ToolId value the next number. Top-level rows are never numbered. For
    ''' example, start 10 with increment 5 gives the first three tools 10, 15 and 20, and with the
    ''' length-comp option each also gets that number as ToolLengthComp.
    ''' </summary>
    Private Sub Renumber()
        UltraGrid1.BeginUpdate()

        Dim increment As Integer = Commands.AddInApp.Settings.RenumberIncrement
        Dim startNumber As Integer = Commands.AddInApp.Settings.RenumberStartNumber
        Dim updateToolLengthComp As Boolean = Commands.AddInApp.Settings.RenumberUpdateToolLengthComp

        For Each ug_row As UltraGridRow In UltraGrid1.Rows
            For Each ug_band As UltraGridChildBand In ug_row.ChildBands
                For Each child_row As UltraGridRow In ug_band.Rows
                    If child_row.Cells("ToolId").Value IsNot Nothing Then
                        Dim tool As Tool = CType(child_row.ListObject, Tool)
                        tool.ToolNumber = startNumber
                        If updateToolLengthComp Then tool.ToolLengthComp = startNumber
                        startNumber += increment
                    End If
                Next
            Next
        Next

        UltraGrid1.EndUpdate()
    End Sub

#End Region

#Region "Advanced NC Code Edit"

    Private Sub mnuNCCodeAdvanced_Click(sender As Object, e As EventArgs) Handles mnuNCCodeAdvanced.Click

        ' Only selected tools that have a Technology are handed to the NC code operation.
        Dim Tools As List(Of Tool) = Tools_GetSelectedTools(True)
        m_Tools.NCCodeOperations(Tools, True)

    End Sub

#End Region


End Class
