' Menu, toolbar, context-menu and drag-drop handlers for the tool grid control. Most handlers
' collect the selected tools with Tools_GetSelectedTools and pass them to one method on Tools, or
' open a dialog through the ESPRIT document GUI. ContextMenu_Opening and the DropDownOpening
' handlers work out which items are enabled each time a menu opens, using the current selection,
' machining type and licensed options. SimulateOperation and SimulateEnd bracket a simulation by
' swapping the grid's DrawFilter and setting m_InSimulation, which the selection-change and
' context-menu handlers check before accepting input. Add-tool menu items carry a technology type
' in their Tag, and drops are told apart as internal grid drags or Explorer file drops by a marker
' string tied to the application window handle.
Imports BRIVORIO.ToolTab.IxriRia
Imports System.IO
Imports System.Text
Imports EspritConstants
Imports EspritTools
Imports ValvaFen
Imports EspritUtils

Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid


Partial Public Class ToolGrid
  Inherits System.Windows.Forms.UserControl

  Private Sub mnuPaste_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPaste.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handler for the paste key.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Tools.PasteTools()

  End Sub

  Private Sub mnuDeleteUnused_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuDeleteUnused.Click
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Delete any tools with no operations assigned
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Tools.DeleteOrphanTools()

  End Sub

  Private Sub mnuDelete_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuDelete.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handler for the delete menu item.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    ' Only the selection is gathered here; Tools.DeleteTools decides what happens to the tools and
    ' their operations.
    aryTools = Tools_GetSelectedTools(True)
    Tools.DeleteTools(aryTools)

  End Sub

  Private Sub mnuFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileOpen.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Menu handler for Open menu item.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim cur As Cursor

    ' A wait cursor and BeginUpdate stop the grid from repainting row by row while OpenTools loads
    ' tools. EndUpdate then repaints once and the cursor goes back to the default.
    cur = Cursors.WaitCursor

    UltraGrid1.Cursor = cur
    UltraGrid1.BeginUpdate()

    ' OpenTools gets the parent form, which it can use to own its dialogs. The drag-drop handler
    ' calls another OpenTools overload that takes a file path.
    Tools.OpenTools(Me.ParentForm)

    UltraGrid1.EndUpdate()
    UltraGrid1.Cursor = Cursors.Default

  End Sub

  Private Sub mnuFileSave_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuFileSave.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handler for the save menu item.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    ' The save menu is enabled only when tools are selected (see SetFileMenu), so the list passed
    ' on is normally not empty.
    aryTools = Tools_GetSelectedTools(True)
    Tools.SaveTools(aryTools, Me.ParentForm)

  End Sub

  ''' <summary>
  ''' Same as mnuFileOpen_Click, but without the wait cursor or the grid update bracket.
  ''' </summary>
  Private Sub ToolStripMenuItemFileOpen_Click(ByVal sender As Object, ByVal e As EventArgs)
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Menu handler for Open menu item.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Tools.OpenTools(Me.ParentForm)

  End Sub

  Private Sub ToolStripMenuItemFileSave_Click(ByVal sender As Object, ByVal e As EventArgs)
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handler for the save menu item.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)
    Tools.SaveTools(aryTools, Me.ParentForm)

  End Sub

  Private Sub mnuNCCode_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuNCCode.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handler for defining NC code operations from a tool
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)
    ' The False argument is passed to NCCodeOperations unchanged; this handler never passes any
    ' other value.
    Tools.NCCodeOperations(aryTools, False)

  End Sub

  Private Sub mnuRebuildOps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRebuildOps.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handle the rebuild operations menu item.
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)
    Tools.RebuildOperations(aryTools)

  End Sub

  Private Sub mnuSuppressOps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuSuppressOps.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' rouine to handle Suppress operations event
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)

    ' Suppress and unsuppress share SuppressOperations, and the Boolean selects the direction:
    ' True here, False in mnuUnSuppressOps_Click.
    Tools.SuppressOperations(aryTools, True)

  End Sub

  Private Sub mnuUnSuppressOps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuUnSuppressOps.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Unsuppress Operations of a tool
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)

    Tools.SuppressOperations(aryTools, False)

  End Sub

  Private Sub mnuHideOps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuHideOps.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' routine to handle Hide Operations menu item
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)

    ' Hide and show share HideOperations: True hides here, False shows in mnuShowOps_Click.
    Tools.HideOperations(aryTools, True)

  End Sub

  Private Sub mnuShowOps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuShowOps.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' routine to process show operations menu item
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)

    Tools.HideOperations(aryTools, False)

  End Sub

  Private Sub mnuGroupOps_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuGroupOps.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' routine to process the group operations menu handler
    '///////////////////////////////////////////////////////////////////////////////////////////////////////

    Dim aryTools As List(Of Tool)

    aryTools = Tools_GetSelectedTools(True)

    Tools.GroupOperations(aryTools)

  End Sub

  Private Sub mnuPrint_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuPrint.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' routine to handle the Print menu item
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    PrintGrid()

  End Sub

  Private Sub mnuRefresh_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuRefresh.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Refresh the tools
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Tools.Refresh()

  End Sub

  Private Sub mnuOptions_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuOptions.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handles the options button which displays a menu
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ShowOptions()

  End Sub

  Private Sub mnueditmachinesetup_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnueditmachinesetup.Click
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' MachineSetup Dialog
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    EditMachineSetup()

  End Sub

  ''' <summary>
  ''' Checks the same machining types that ContextMenu_Opening uses to enable mnueditmachinesetup,
  ''' so if either list changes the other must change too.
  ''' </summary>
  Private Sub EditMachineSetup()
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Invoke machine setup dialog
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Select Case Commands.AddInApp.espApplication.Document.MachiningType
      ' For any other machining type nothing happens, and the menu item is disabled anyway.
      Case espMachiningType.espTurningType, espMachiningType.espMillingType, espMachiningType.espMultiTasking
        Commands.AddInApp.espApplication.Document.GUI.EditMachineSetup()
    End Select

  End Sub

  Private Sub mnuEditStation_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditStation.Click
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Invoke edit station dialog
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim row As UltraGridRow
    Dim nTurID As Integer, nStaID As Integer

    ' Nothing selected means there are no turret or station ids to read, so the handler returns
    ' without opening a dialog.
    If UltraGrid1.Selected.Rows.Count = 0 Then Exit Sub

    row = Nothing
    ' Only the first selected row is used. The context menu enables this item only when exactly
    ' one row is selected.
    row = UltraGrid1.Selected.Rows(0)

    ' The row must have TurretId and StationId cells that convert to Integer; a missing key or a
    ' non-numeric value throws here.
    nTurID = CInt(row.Cells("TurretId").Value)
    nStaID = CInt(row.Cells("StationId").Value)

    Commands.AddInApp.espApplication.Document.GUI.EditStation(nTurID, nStaID)

  End Sub

  Private Sub mnuEditTurret_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuEditTurret.Click
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Invoke edit turret dialog
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim row As UltraGridRow
    Dim nTurID As Integer

    If UltraGrid1.Selected.Rows.Count = 0 Then Exit Sub

    row = Nothing
    row = UltraGrid1.Selected.Rows(0)

    ' Only the turret id is needed here, so unlike the station handler the StationId cell is not
    ' read.
    nTurID = CInt(row.Cells("TurretId").Value)


    Commands.AddInApp.espApplication.Document.GUI.EditTurret(nTurID)

  End Sub

  Private Sub ToolStripSplitButtonAddtool_ButtonClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripSplitButtonAddtool.ButtonClick
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for the ToolStripSplitButtonbAddtool button
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim nTechnologyType As Integer
    Dim nTurretId As Integer
    Dim nStationId As Integer
    Dim oTool As Tool
    ' The split button's Tag holds a technology type. While the Tag is Nothing, clicking the
    ' button part does nothing.
    If Not ToolStripSplitButtonAddtool.Tag Is Nothing Then
      ' Turret and station default to 0. They take the selected tool's turret and station only
      ' when exactly one tool is selected, so the new tool lands beside it.
      nTurretId = 0
      nStationId = 0
      oTool = Tools_GetSingleSelectedTool()
      If (Not oTool Is Nothing) Then
        nTurretId = oTool.TurretId
        nStationId = oTool.StationId
      End If
      ' Tag is converted with CInt, so it must be a number or a string of digits.
      nTechnologyType = CInt(ToolStripSplitButtonAddtool.Tag)
      m_Tools.NewTool(nTechnologyType, nTurretId, nStationId)
    End If
  End Sub

  ''' <summary>
  ''' The File, Knowledgebase and Machining toolbar drop-downs recompute their enabled items each
  ''' time they open, using the same Set*Menu routines as the context menu, so the two stay in step.
  ''' </summary>
  Private Sub ToolStripButtonFile_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonFile.DropDownOpening
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for File button
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    SetFileMenu()

  End Sub

  Private Sub ToolStripButtonKnowledgebase_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonKnowledgebase.DropDownOpening
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for knowledgbase button
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    SetknowledgebaseMenu()

  End Sub

  Private Sub ToolStripButtonMachining_DropDownOpening(ByVal sender As Object, ByVal e As System.EventArgs) Handles ToolStripButtonMachining.DropDownOpening
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for machining button
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    SetMachiningMenu()

  End Sub

  Private Sub MoveToMenuClick(ByVal sender As Object, ByVal e As EventArgs)
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Move the selected tools to the  turret/station
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim menuitem As ToolStripMenuItem
    Dim info As TurretStationInfo

    menuitem = CType(sender, ToolStripMenuItem)
    ' The sender's Tag must hold a TurretStationInfo; the CType throws if it holds anything else.
    ' Moving uses only its turret and station ids.
    info = CType(menuitem.Tag, TurretStationInfo)

    Tools_MoveTo(info.TurretId, info.StationId)

  End Sub

  Private Sub CopyToMenuClick(ByVal sender As Object, ByVal e As EventArgs)
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Copy the selected tools to the  turret/station
    '///////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim menuitem As ToolStripMenuItem
    Dim info As TurretStationInfo

    menuitem = CType(sender, ToolStripMenuItem)
    ' Same as MoveToMenuClick, but copies the selected tools instead of moving them.
    info = CType(menuitem.Tag, TurretStationInfo)

    Tools_CopyTo(info.TurretId, info.StationId)

  End Sub

  Private Sub ContextMenu_Opening(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles ContextMenu.Opening
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for ContextMenu.Opening
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim bSingleToolSelected As Boolean
    Dim bToolSelected As Boolean
    Dim bOnlyToolsSelected As Boolean
    Dim bOn As Boolean
    Dim bTool As Boolean
    Dim bTurStaSelected As Boolean

    ' Cancelling the Opening event stops the context menu from showing at all while a simulation
    ' highlight is active.
    If m_InSimulation Then
      e.Cancel = True
      Exit Sub
    End If

    ' These three checks all come from the Tools_ selection helpers. bSingleToolSelected gates
    ' Edit Tool, and bToolSelected gates the actions that need at least one tool.
    bSingleToolSelected = Tools_SingleToolSelected()
    bToolSelected = Tools_ToolsSelected()
    bOnlyToolsSelected = Tools_ToolsOnlySelected()
    ' bOn is True when any tool exists. It gates whole-grid actions such as select all, renumber,
    ' expand and collapse.
    bOn = (Me.Tools.Count > 0)
    ' bTool counts grid rows, not tools, so a single selected turret or station row also enables
    ' Edit Turret and Edit Station.
    bTool = (UltraGrid1.Selected.Rows.Count = 1)
    bTurStaSelected = bTool

    Select Case Commands.AddInApp.espApplication.Document.MachiningType
      Case espMachiningType.espTurningType, espMachiningType.espMillingType, espMachiningType.espMultiTasking
        mnueditmachinesetup.Enabled = True
      Case Else
        mnueditmachinesetup.Enabled = False
    End Select

    ' The move-to and copy-to submenus are rebuilt before their parent items are enabled, so the
    ' targets listed match the grid as it is now.
    CreateMoveCopyToMenus()

    mnuMachining.Enabled = bToolSelected
    mnuPaste.Enabled = Tools.CanPaste
    mnuCopyTo.Enabled = bToolSelected
    mnuMoveTo.Enabled = bToolSelected
    mnuDelete.Enabled = bToolSelected
    mnuCopyTool.Enabled = bToolSelected
    mnuDeleteUnused.Enabled = bOn
    mnuEditTool.Enabled = bSingleToolSelected
    mnuEditTurret.Enabled = bTurStaSelected
    mnuEditStation.Enabled = bTurStaSelected
    mnuInvertSelection.Enabled = bOn
    mnuSelectAll.Enabled = bOn
    mnuPrint.Enabled = True
    mnuRefresh.Enabled = True
    mnuRename.Enabled = True
    mnuExpandAll.Enabled = bOn
    mnuCollapseAll.Enabled = bOn
    mnuRenumber.Enabled = bOn

    ' The File, Machining and Knowledgebase submenus are refreshed here too, because their
    ' DropDownOpening handlers belong to the toolbar buttons and not to this context menu.
    SetFileMenu()
    SetMachiningMenu()
    SetknowledgebaseMenu()

    ' When option 62 is licensed, both add-tool submenus are enabled whatever the machining mode.
    ' Otherwise the mode decides. For example, in Lathe mode without that option, the turning
    ' tools submenu is disabled and the milling tools submenu stays enabled.
    If Commands.AddInApp.espApplication.OptionLicensed(62) = True Then
      mnuTurningTools.Enabled = True
      mnuMillingTools.Enabled = True
    Else
      Select Case Commands.AddInApp.espApplication.Document.MachiningMode
        Case espMachiningMode.espMachiningModeTurning
          mnuTurningTools.Enabled = True
          mnuMillingTools.Enabled = True

        Case espMachiningMode.espMachiningModeLathe, espMachiningMode.espMachiningModeSawing, espMachiningMode.espMachiningModeIramExpert
          mnuTurningTools.Enabled = False
          mnuMillingTools.Enabled = True

        ' Any mode not listed above disables both add-tool submenus.
        Case Else
          mnuTurningTools.Enabled = False
          mnuMillingTools.Enabled = False
      End Select
    End If

    ' The whole Knowledgebase submenu depends only on the license check, whatever the selection.
    mnuKnowledgbase.Enabled = CYBERIOCuttingToolsValid()


  End Sub

  Private Sub SetFileMenu()
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Enable/disable file menu items
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim on2 As Boolean

    mnuFileOpen.Enabled = True

    ' Open is always available. Save needs at least one selected tool, because mnuFileSave_Click
    ' saves only the selection.
    on2 = Tools_ToolsSelected()
    mnuFileSave.Enabled = on2
  End Sub

  Private Sub SetMachiningMenu()
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Enable/Disable machining menu items
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////

    Dim on1 As Boolean
    ' Machining menu
    on1 = Tools_ToolsSelected()
    mnuRebuildOps.Enabled = on1
    mnuGroupOps.Enabled = on1
    mnuHideOps.Enabled = on1
    mnuShowOps.Enabled = on1
    mnuNCCode.Enabled = on1
    mnuNCCodeAdvanced.Enabled = on1
    mnuSimulate.Enabled = on1
    mnuSuppressOps.Enabled = on1
    mnuUnSuppressOps.Enabled = on1

  End Sub

  Private Sub SetknowledgebaseMenu()
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Enable/Disable knowledgbase menu items
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim bOn As Boolean
    Dim on4 As Boolean
    Dim aryTools As List(Of Tool)

    bOn = (Me.Tools.Count > 0)
    ' on4 is True only when the selection includes tools that ToolsContainDatabaseTools recognises
    ' as database tools. Update, refresh-selected, remove-association and delete-from-database all
    ' need it.
    aryTools = Tools_GetSelectedTools(True)
    on4 = Me.Tools.ToolsContainDatabaseTools(aryTools)

    mnuKnowledgbase.Enabled = CYBERIOCuttingToolsValid()
    mnuUpdateToolInDatabase.Enabled = on4
    mnuRemoveCYBERIOAssociation.Enabled = on4
    ' Refreshing all tools needs at least one tool in the grid. Save and the tool manager are
    ' always enabled.
    mnuRefreshAllToolsFromCYBERIO.Enabled = bOn
    mnuRefreshSelectedToolsFromCYBERIO.Enabled = on4
    mnuSaveToCYBERIO.Enabled = True
    mnuRemoveCYBERIOAssociation.Enabled = on4
    mnuCYBERIOCuttingToolManager.Enabled = True
    mnuDeleteFromCYBERIO.Enabled = on4

  End Sub

  Public Sub ExportGrid()
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Export data grid to a file
    ' Columns are serpated with tabs so they can be pasted into a spread sheet such as Excel
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim SaveDialog As SaveFileDialog
    ' Static keeps the last folder chosen for the life of the process. On the first call it is
    ' seeded from the application's configured tool-file directory.
    Static LastSaveDirectory As String = ""
    Dim strFile As String = ""
    Dim nCols As Integer
    Dim colseparator As String
    Dim rsb As StringBuilder
    Dim colu As UltraGridColumn
    Dim row As UltraGridRow
    Dim cg As UltraGridChildBand
    Dim rowc As UltraGridRow
    Dim column As UltraGridColumn

    If LastSaveDirectory = "" Then
      LastSaveDirectory = Commands.AddInApp.espApplication.Configuration.GetFileDirectory(espFileType.espToolFile)
    End If

    SaveDialog = New SaveFileDialog()
    With SaveDialog
      .Filter = My.Resources.GridSaveDlgFilterCSV & " (*.csv)|*.csv|" & My.Resources.GridSaveDlgFilterTab & " (*.txt)|*.txt"
      .InitialDirectory = LastSaveDirectory
      ' RestoreDirectory puts the process working directory back after the dialog closes. The
      ' chosen folder is kept in LastSaveDirectory instead.
      .RestoreDirectory = True
      .Title = My.Resources.GridSaveDlgTtile
      .AddExtension = True
    End With

    ' If the dialog is cancelled, strFile stays empty and the whole export below is skipped.
    If SaveDialog.ShowDialog(Me) = DialogResult.OK Then
      strFile = SaveDialog.FileName
      LastSaveDirectory = System.IO.Path.GetDirectoryName(strFile)
    End If
    SaveDialog.Dispose()

    nCols = 0

    If strFile <> "" Then

      colseparator = ","

      ' The extension is lower-cased before matching, so "Tools.CSV" gets a comma. ".txt" and any
      ' other extension get a tab.
      Select Case LCase(System.IO.Path.GetExtension(strFile))
        Case ".csv"
          colseparator = ","
        Case ".txt"
          colseparator = vbTab
        Case Else
          colseparator = vbTab
      End Select

      rsb = New StringBuilder

      ' write column headers
      For Each colu In UltraGrid1.DisplayLayout.Bands(0).Columns
        ' Columns hidden from the column chooser and image columns are left out. The same test is
        ' repeated for the data rows so that headers and values line up column for column.
        If colu.ExcludeFromColumnChooser <> Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True AndAlso
           colu.DataType IsNot GetType(System.Drawing.Image) Then
          ' nCols is used only to decide whether a separator goes before the next value, so no
          ' line starts or ends with a separator.
          If nCols > 0 Then
            rsb.Append(colseparator)
          End If
          ' Every caption and value is wrapped in double quotes. This keeps a comma inside a value
          ' from splitting it into two columns in the CSV form.
          rsb.Append(ControlChars.Quote)
          rsb.Append(colu.Header.Caption)
          rsb.Append(ControlChars.Quote)
          nCols += 1
        End If
      Next

      rsb.AppendLine()

      ' write row data
      For Each row In UltraGrid1.Rows

        For Each cg In row.ChildBands
          For Each rowc In cg.Rows
            ' Reset for each row so that the first value of every line has no separator before it.
            nCols = 0
            For Each column In UltraGrid1.DisplayLayout.Bands(0).Columns
              If column.ExcludeFromColumnChooser <> Infragistics.Win.UltraWinGrid.ExcludeFromColumnChooser.True AndAlso
                 column.DataType IsNot GetType(System.Drawing.Image) Then
                If nCols > 0 Then
                  rsb.Append(colseparator)
                End If
                rsb.Append(ControlChars.Quote)
                ' The values are looked up with the band 0 column keys, so each child row must
                ' have a cell with the same key.
                rsb.Append(CStr(rowc.Cells(column.Key).Value))
                rsb.Append(ControlChars.Quote)
                nCols += 1
              End If
            Next
            rsb.AppendLine()
          Next
        Next
      Next

      Try
        ' The whole text is built in memory first and then written in one call. A failure is shown
        ' to the user and never thrown to the menu handler.
        FileIO.WriteTextFile(strFile, rsb.ToString, False)
      Catch ex As Exception
        MessageBox.Show(My.Resources.Error_SaveFile & vbCrLf & vbCrLf & ex.Message, Commands.AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Error)
      End Try

    End If


  End Sub

  Private Function CYBERIOCuttingToolsValid() As Boolean
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Is option ESPRIT-CYBERIO Cutting Tool Interface licensed
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Return Commands.AddInApp.espApplication.OptionLicensed(35)

  End Function


  ''' <summary>
  ''' Items appear in the order of these calls. True adds to the milling submenus and False to the
  ''' turning submenus, and separators split each list into groups. The number passed with each name
  ''' becomes the item's Tag and its image key.
  ''' </summary>
  Private Sub CreateToolAddMenus()
    Me.AddToolMenu(My.Resources.TechName164, 164, True)
    Me.AddToolMenu(My.Resources.TechName155, 155, True)
    Me.AddToolMenu(My.Resources.TechName163, 163, True)
    Me.AddToolMenu(My.Resources.TechName264, 264, True)
    Me.AddToolMenu(My.Resources.TechName501, 501, True)
    Me.AddToolSeperator(True)
    Me.AddToolMenu(My.Resources.TechName159, 159, True)
    Me.AddToolMenu(My.Resources.TechName156, 156, True)
    Me.AddToolMenu(My.Resources.TechName160, 160, True)
    Me.AddToolSeperator(True)
    Me.AddToolMenu(My.Resources.TechName265, 265, True)
    Me.AddToolMenu(My.Resources.TechName266, 266, True)
    Me.AddToolMenu(My.Resources.TechName267, 267, True)
    Me.AddToolMenu(My.Resources.TechName268, 268, True)
    Me.AddToolSeperator(True)
    Me.AddToolMenu(My.Resources.TechName162, 162, True)
    Me.AddToolMenu(My.Resources.TechName269, 269, True)
    Me.AddToolMenu(My.Resources.TechName161, 161, True)
    Me.AddToolMenu(My.Resources.TechName393, 393, True)
    Me.AddToolSeperator(True)
    Me.AddToolMenu(My.Resources.TechName101, 101, True)
    Me.AddToolMenu(My.Resources.TechName137, 137, False)
    Me.AddToolMenu(My.Resources.TechName157, 157, False)
    Me.AddToolMenu(My.Resources.TechName260, 260, False)
    Me.AddToolMenu(My.Resources.TechName261, 261, False)
    Me.AddToolSeperator(False)
    Me.AddToolMenu(My.Resources.TechName280, 280, False)
    Me.AddToolMenu(My.Resources.TechName281, 281, False)
    Me.AddToolMenu(My.Resources.TechName282, 282, False)
    Me.AddToolSeperator(False)
    Me.AddToolMenu(My.Resources.TechName167, 167, False)


  End Sub

  Private Sub AddToolSeperator(ByVal bIsMillingtool As Boolean)
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Create the tool seperator
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////

    If bIsMillingtool Then
      mnuMillingTools.DropDownItems.Add("-")
      ToolBarMenuMillingTools.DropDownItems.Add("-")
    Else
      mnuTurningTools.DropDownItems.Add("-")
      ToolBarMenuTurningTools.DropDownItems.Add("-")
    End If

  End Sub

  Private Sub AddToolMenu(ByVal Name As String, ByVal techtype As Integer, ByVal bIsMillingtool As Boolean)
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Create the addtool context menus
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim image As Image
    Dim menuitem As ToolStripItem


    ' The technology type is cast to espTechnologyType to look up its image in AppImages; a type
    ' with no image entry fails here.
    image = Commands.AddInApp.AppImages.Item(CType(techtype, espTechnologyType)).Image

    If bIsMillingtool Then
      ' Each item is added twice, once to the context menu and once to the toolbar menu. Both
      ' copies get the same Tag and the same click handler, so either one creates the same tool.
      menuitem = mnuMillingTools.DropDownItems.Add(Name, image, AddressOf ToolAddMenuClick)
      menuitem.Tag = techtype

      menuitem = ToolBarMenuMillingTools.DropDownItems.Add(Name, image, AddressOf ToolAddMenuClick)
      menuitem.Tag = techtype
    Else
      menuitem = mnuTurningTools.DropDownItems.Add(Name, image, AddressOf ToolAddMenuClick)
      menuitem.Tag = techtype

      menuitem = ToolBarMenuTurningTools.DropDownItems.Add(Name, image, AddressOf ToolAddMenuClick)
      menuitem.Tag = techtype
    End If
  End Sub

  Private Sub ToolAddMenuClick(ByVal sender As Object, ByVal e As EventArgs)
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Handle for a add new tool from tool context menus
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim nTurretNumber As Integer
    Dim nStationNumber As Integer
    Dim nTechnology As Integer
    Dim oToll As Tool
    Dim mnuitem As ToolStripMenuItem

    nTurretNumber = 0
    nStationNumber = 0

    ' The same defaulting as the split button: turret and station are 0 unless exactly one tool is
    ' selected, and then they come from that tool.
    oToll = Tools_GetSingleSelectedTool()
    If Not oToll Is Nothing Then
      nTurretNumber = oToll.TurretId
      nStationNumber = oToll.StationId
    End If

    mnuitem = CType(sender, ToolStripMenuItem)
    ' The Tag was set from an Integer in AddToolMenu, so CInt gets the technology type back.
    nTechnology = CInt(mnuitem.Tag)

    m_Tools.NewTool(nTechnology, nTurretNumber, nStationNumber)

  End Sub

  Private Sub mnuExpandAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuExpandAll.Click
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Expand all nodes in grid
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    UltraGrid1.DisplayLayout.Rows.ExpandAll(True)

  End Sub

  Private Sub mnuCollapseAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles mnuCollapseAll.Click
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Collapse nodes
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    UltraGrid1.DisplayLayout.Rows.CollapseAll(True)

  End Sub

  Public Sub SimulateOperation(ToolId As String)
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Highlight the row with ToolId
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim RowToolId As UltraGridRow
    Dim rowb As UltraGridRow
    Dim cg As UltraGridChildBand
    Dim rowc As UltraGridRow

    ' Swapping in the row draw handler replaces the drag-drop highlighting while the simulation
    ' runs. Setting m_InSimulation makes BeforeSelectChange and ContextMenu_Opening refuse input
    ' until SimulateEnd is called.
    UltraGrid1.DrawFilter = m_GridRowDrawHandler
    m_GridRowDrawHandler.BorderColor = Commands.AddInApp.Settings.SimulationRowBorderColor
    m_InSimulation = True

    RowToolId = Nothing
    For Each rowb In UltraGrid1.Rows
      For Each cg In rowb.ChildBands
        For Each rowc In cg.Rows
          ' Cells whose ToolId is Nothing are skipped before conversion. The match compares the
          ' cell converted to a string with the given id, exactly.
          If rowc.Cells.Item("ToolId").Value IsNot Nothing AndAlso CStr(rowc.Cells.Item("ToolId").Value) = ToolId Then
            RowToolId = rowc
            Exit For
          End If
        Next

      Next
    Next

    ' The grid is repainted whether or not a row is found. When none is found the highlight is
    ' cleared.
    m_GridRowDrawHandler.HighlightRow = RowToolId
    UltraGrid1.Refresh()

  End Sub

  Public Sub SimulateEnd()

    ' Clears the highlight, puts the drag-drop draw filter back and re-enables selection and the
    ' context menu. It has to follow every SimulateOperation.
    m_GridRowDrawHandler.HighlightRow = Nothing
    UltraGrid1.DrawFilter = m_GridDragDropDrawHandler
    m_InSimulation = False

  End Sub

  Friend Property InDragDrop As Boolean
    Set(value As Boolean)
      m_InDragDrop = value
    End Set
    Get
      Return m_InDragDrop
    End Get
  End Property


  Private Sub UltraGrid1_AfterCellUpdate(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.CellEventArgs) Handles UltraGrid1.AfterCellUpdate

  End Sub

  Private Sub UltraGrid1_AfterSelectChange(ByVal sender As Object, ByVal e As Infragistics.Win.UltraWinGrid.AfterSelectChangeEventArgs) Handles UltraGrid1.AfterSelectChange
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for UltraGrid1.AfterSelectChange.  Set the active row to the last selected row
    '//////////////////////////////////////////////////////////////////////////////////////////////////////
    Try
      ' The active row follows the first selected row. With no selection the active row is
      ' cleared, and any exception from the grid while setting it is ignored.
      If UltraGrid1.Selected.Rows.Count > 0 Then
        UltraGrid1.ActiveRow = UltraGrid1.Selected.Rows(0)
      Else
        UltraGrid1.ActiveRow = Nothing
      End If
    Catch ex As Exception
    End Try

  End Sub

  Private Sub UltraGrid1_BeforeSelectChange(ByVal sender As System.Object, ByVal e As Infragistics.Win.UltraWinGrid.BeforeSelectChangeEventArgs) Handles UltraGrid1.BeforeSelectChange
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Event handler for UltraGrid1.BeforeSelectChange.  Don'r allow selection changes during
    ' simulation
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    If m_InSimulation Then
      e.Cancel = True
      Exit Sub
    End If

  End Sub

#Region "Drag Drop"

  Private Function DDInitiatedFromGrid(data As System.Windows.Forms.IDataObject) As Boolean

    Dim StrVar As String = ""

    Try
      ' If the data cannot be read as a string, the exception is swallowed and StrVar stays empty,
      ' so the drag counts as external.
      StrVar = CStr(data.GetData(GetType(String)))
    Catch ex As Exception
    End Try

    ' The marker includes the application's window handle, so a drag carrying the same prefix from
    ' another running instance does not count as an internal grid drag.
    If StrVar = "DragDropInitiatedFromGrid" & Commands.AddInApp.espApplication.HWND.ToString Then
      Return True
    Else
      Return False
    End If

  End Function

  Private Sub UltraGrid1_DragDrop(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragDrop

    Dim row As UltraGridRow

    ' The drag flag is cleared first, whichever kind of drop this turns out to be.
    InDragDrop = False

    If Not DDInitiatedFromGrid(e.Data) Then
      ' not from drag drop between grid rows, must be from Explorer
      Dim fileListing As New System.Collections.Specialized.StringCollection
      Dim dataObject As System.Windows.Forms.IDataObject = e.Data
      Dim s As String

      ' Only entries with the .etl extension are taken from the dropped data. Each file is opened
      ' in turn through the path overload of OpenTools.
      fileListing = Utilities.GetFilesfromDataObject(dataObject, ".etl")

      For Each s In fileListing
        Tools.OpenTools(s)
      Next

    Else
      ' The target is the last row that the drag-drop draw handler accepted as valid. If there is
      ' none, nothing is moved or copied, but the highlight is still cleared and the document
      ' order is still rewritten.
      row = m_GridDragDropDrawHandler.LastValidDropRow

      If row IsNot Nothing Then
        ' The effect chosen for the drag decides between move and copy. Any other effect does
        ' nothing.
        If e.Effect = DragDropEffects.Move Then
          InitiateGridDrop(row, False)
        ElseIf e.Effect = DragDropEffects.Copy Then
          InitiateGridDrop(row, True)
        End If

      End If

      m_GridDragDropDrawHandler.ClearDropHighlight()

      Dim espTools As EspritTools.Tools = CType(Commands.AddInApp.espApplication.Document.Tools, EspritTools.Tools)

      ' The tool-reorder event is turned off while the grid's sorted order is pushed to the
      ' document, and turned on again right after.
      Commands.AddInApp.espEvents.DisableToolOnReorderEvent = True

      espTools.Reorder(GetSortedTools())

      Commands.AddInApp.espEvents.DisableToolOnReorderEvent = False

    End If

  End Sub

  Private Sub InitiateGridDrop(Droprow As UltraGridRow, copy As Boolean)
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    ' Do a move or copy to target tool location
    '//////////////////////////////////////////////////////////////////////////////////////////////////////////
    Dim Tool As Tool

    ' ListObject is the Tool bound to the drop row, so the drop target must be a tool row.
    Tool = CType(Droprow.ListObject, Tool)

    If copy Then
      ' A copy is given the whole target tool, while a move uses only its turret and station.
      Tools_CopyTo(Tool)
    Else
      Tools_MoveTo(Tool.TurretId, Tool.StationId)
    End If

  End Sub

  Private Sub UltraGrid1_DragEnter(sender As Object, e As System.Windows.Forms.DragEventArgs) Handles UltraGrid1.DragEnter

    ' Drags from the grid start as a move and drags from outside start as a copy.
    ' UltraGrid1_DragDrop later reads this effect to choose the action.
    If DDInitiatedFromGrid(e.Data) Then
      e.Effect = DragDropEffects.Move
    Else
      e.Effect = DragDropEffects.Copy
    End If

  End Sub

  Private Sub UltraGrid1_DragLeave(sender As Object, e As EventArgs) Handles UltraGrid1.DragLeave

    ' Removes any drop-target highlight left when the pointer leaves the grid without dropping.
    m_GridDragDropDrawHandler.ClearDropHighlight()

  End Sub


#End Region


End Class
