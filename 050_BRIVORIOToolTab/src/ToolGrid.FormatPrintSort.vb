' Sets up and maintains the tool grid: column layout, printing, user sorting, zoom, the
' move/copy-to menus and the add-tool button. FormatGrid lays out band 0 and applies a fixed sort:
' group by TurretName, then TurretId, StationId and ToolId. SortColumn keeps the first three keys
' and puts the user's column last. It saves "key|ASCENDING" or "key|DESCENDING" to SettingsFile,
' then reorders the document's tools to match the grid, using GetSortedTools and
' TraverseAllRowsHelper. When tools are refreshed, GetSavedSettings reads that line back and the
' sort is reapplied. The printer, page and document objects are created on first use and shared by
' PrintGrid and PageSetup.
Imports Infragistics.Win
Imports Infragistics.Win.UltraWinGrid
Imports ValvaFen
Imports System.IO
Imports Microsoft.VisualBasic
Imports BRIVORIO.ToolTab.Commands
Partial Public Class ToolGrid
  Inherits System.Windows.Forms.UserControl

#Region "      Format grid "

  ''' <summary>
  '''  Called on form load.
  ''' </summary>
  ''' <remarks></remarks>
  Private Sub FormatGrid(ByVal LoadSettings As Boolean)
    ' mInFormat is raised for the whole formatting pass and lowered again as the last step of this
    ' method.
    mInFormat = True

    With UltraGrid1.DisplayLayout.Override
      ' [value] and [count] are grid placeholders, so a group row reads like "T1: 4 " followed by
      ' the localized items text.
      .GroupByRowDescriptionMask = "[value]: [count] " & My.Resources.GroupByitems
    End With
    With UltraGrid1.DisplayLayout.Bands(0)
      ''Column Chooser list.
      .Columns("Technology").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      ' The first five of these columns are also hidden below. TurretName and StationName stay
      ' visible but cannot be toggled from the column chooser.
      .Columns("DatabaseId").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      .Columns("TurretId").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      .Columns("StationId").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      .Columns("ValidDatabaseTool").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      .Columns("StationName").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      .Columns("TurretName").ExcludeFromColumnChooser = ExcludeFromColumnChooser.True
      .Columns("Technology").Hidden = True
      .Columns("DatabaseId").Hidden = True
      .Columns("TurretId").Hidden = True
      .Columns("StationId").Hidden = True
      .Columns("ValidDatabaseTool").Hidden = True

      .Columns("TurretName").ColumnChooserCaption = My.Resources.Column_TurretName
      .Columns("StationName").ColumnChooserCaption = My.Resources.Column_StationName
      ' These headers carry only an icon, set below, so the caption is blank. The chooser caption
      ' still gives the column a readable name.
      .Columns("TurretName").Header.Caption = ""
      .Columns("StationName").Header.Caption = ""
      .Columns("DatabaseImage").Header.Caption = ""
      .Columns("DatabaseImage").ColumnChooserCaption = My.Resources.Column_ToolDatabaseStatus
      .Columns("ToolID").Header.Caption = My.Resources.Column_ToolId
      .Columns("espCuttingCycle").Header.Caption = My.Resources.Column_ToolStyle
      .Columns("espCuttingCycle").Hidden = True
      .Columns("ToolNumber").Header.Caption = My.Resources.Column_ToolNumber
      .Columns("ToolLengthComp").Header.Caption = My.Resources.Column_ToolLengthComp
      .Columns("Diameter").Header.Caption = My.Resources.Column_ToolDiameter
      .Columns("Comment").Header.Caption = My.Resources.Column_ToolComment

      .Columns("TurretName").Width = 40
      .Columns("StationName").Width = 40
      .Columns("DatabaseImage").Width = 30

      .Columns("DatabaseImage").AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
      .Columns("DatabaseImage").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False

      .Columns("TurretName").AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
      .Columns("TurretName").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
      .Columns("TurretName").Header.Appearance.Image = AddInApp.AppImages.Turret

      .Columns("StationName").AllowRowFiltering = Infragistics.Win.DefaultableBoolean.False
      .Columns("StationName").AllowGroupBy = Infragistics.Win.DefaultableBoolean.False
      .Columns("StationName").Header.Appearance.Image = AddInApp.AppImages.Station

      .Columns("DatabaseImage").Header.Appearance.Image = AddInApp.AppImages.DatabaseLinkGood


      ' Fixes the left-to-right order. The hidden columns keep whatever position the grid gives
      ' them.
      .Columns("TurretName").Header.VisiblePosition = 0
      .Columns("StationName").Header.VisiblePosition = 1
      .Columns("DatabaseImage").Header.VisiblePosition = 2
      .Columns("ToolID").Header.VisiblePosition = 3
      .Columns("espCuttingCycle").Header.VisiblePosition = 4
      .Columns("ToolNumber").Header.VisiblePosition = 5
      .Columns("Diameter").Header.VisiblePosition = 6
      .Columns("ToolLengthComp").Header.VisiblePosition = 7
      .Columns("Comment").Header.VisiblePosition = 8

    End With
    ' espCuttingCycle gets its value list even though it was hidden above, so it displays
    ' correctly if it is shown again.
    Me.SetesptoolTypeValueList(UltraGrid1, 0, "espCuttingCycle")

    ' TurretName is the only group-by column. The other keys order tools within each turret group.
    ' SortColumn rebuilds the same first three keys, so both places must change together.
    Me.UltraGrid1.DisplayLayout.Bands(0).SortedColumns.Add("TurretName", descending:=False, groupByThisColumn:=True)
    Me.UltraGrid1.DisplayLayout.Bands(0).SortedColumns.Add("TurretId", descending:=False)
    Me.UltraGrid1.DisplayLayout.Bands(0).SortedColumns.Add("StationId", descending:=False)
    Me.UltraGrid1.DisplayLayout.Bands(0).SortedColumns.Add("ToolId", descending:=False)

    ' Passing False keeps saved column settings from overriding the defaults, as the reset-columns
    ' menu does.
    If LoadSettings = True Then
      LoadColumnsSettings()
    End If

    mInFormat = False
  End Sub
#End Region

  Sub MachineModeChanged()
    LoadColumnsSettings()
    Me.Tools.Refresh()
  End Sub
#Region "      Printing   "

  ''' <summary>
  ''' Created on first read and kept afterwards, so choices made in PageSetup carry over to later
  ''' PrintGrid calls.
  ''' </summary>
  Friend Property PrintSettings() As System.Drawing.Printing.PrinterSettings
    Get
      If m_PrintSettings Is Nothing Then
        m_PrintSettings = New System.Drawing.Printing.PrinterSettings
      End If
      Return m_PrintSettings
    End Get
    Set(ByVal value As System.Drawing.Printing.PrinterSettings)
      m_PrintSettings = value
    End Set
  End Property

  Friend Property PageSettings() As System.Drawing.Printing.PageSettings
    Get
      If (m_PageSettings Is Nothing) Then
        m_PageSettings = New System.Drawing.Printing.PageSettings
      End If
      Return m_PageSettings
    End Get
    Set(ByVal value As System.Drawing.Printing.PageSettings)
      m_PageSettings = value
    End Set
  End Property

  Friend Property PrintDocument() As System.Drawing.Printing.PrintDocument
    Get
      If m_PrintDocument Is Nothing Then
        m_PrintDocument = New System.Drawing.Printing.PrintDocument
      End If
      Return m_PrintDocument
    End Get
    Set(ByVal value As System.Drawing.Printing.PrintDocument)
      m_PrintDocument = value
    End Set
  End Property

  Private Sub PrintGrid()
    Dim prtd As New System.Drawing.Printing.PrintDocument
    Dim prtDlg As New System.Windows.Forms.PrintDialog


    With prtDlg
      .Document = PrintDocument
      .AllowSelection = False
      .AllowSomePages = False
      .AllowCurrentPage = False
      .PrinterSettings = PrintSettings
      .Document = PrintDocument
      .ShowNetwork = True
      .PrintToFile = False
    End With

    Dim dr As DialogResult = prtDlg.ShowDialog(Me.ParentForm)
    prtDlg.Dispose()

    If (dr = Windows.Forms.DialogResult.OK) Then
      ' The dialog's Document was set to this same PrintDocument above, so printer choices made in
      ' the dialog are used for the print.
      PrintDocument = prtDlg.Document
      Me.UltraGrid1.Print(Nothing, PrintDocument)
    End If
  End Sub


  ''' <summary>
  ''' On OK, the chosen settings are written both to the shared PrintDocument and to the stored
  ''' properties, so the next PrintGrid opens with them.
  ''' </summary>
  Private Sub PageSetup()
    Dim setupDlg As New System.Windows.Forms.PageSetupDialog

    With setupDlg
      .PrinterSettings = Me.PrintSettings
      .PageSettings = Me.PageSettings
    End With

    Dim dr As DialogResult = setupDlg.ShowDialog(Me.ParentForm)
    If (dr = Windows.Forms.DialogResult.OK) Then
      Me.PrintDocument.PrinterSettings = setupDlg.PrinterSettings
      Me.PrintDocument.DefaultPageSettings = setupDlg.PageSettings
      Me.PrintSettings = setupDlg.PrinterSettings
      Me.PageSettings = setupDlg.PageSettings

    End If
    setupDlg.Dispose()
  End Sub

#End Region

#Region "       Sort settings   "

  ''' <summary>
  ''' Every non-empty line is parsed, and a later line overwrites an earlier one, so the last valid
  ''' line wins. "Diameter|DESCENDING" gives ColumnKey "Diameter" and Descending True. Any second
  ''' field other than exactly "DESCENDING" means ascending. A line with no "|" sets ColumnKey and
  ''' then fails on arrItems(1), so Descending keeps its previous value. If the file is missing,
  ''' both ByRef arguments are left unchanged.
  ''' </summary>
  Friend Sub GetSavedSettings(ByRef ColumnKey As String, ByRef Descending As Boolean)

    Dim Path As String = Me.SettingsFile

    If System.IO.File.Exists(Path) = True Then
      Dim arr As ArrayList = IxriRia.FileIO.GetTextFileArray(Path)
      For Each entry As String In arr
        If entry <> "" Then
          Dim arrItems() As String = Split(entry, "|")
          Try
            ColumnKey = arrItems(0)
            If arrItems(1) = "DESCENDING" Then
              Descending = True
            Else
              Descending = False
            End If

          Catch ex As Exception

          End Try

        End If
      Next

    End If

  End Sub

  ReadOnly Property SettingsFile() As String
    Get
      ' The relative part is appended straight onto TempDir with no separator added between them.
      Return CType(AddInApp.espApplication, Esprit.IDualApplication).TempDir & "User\ESPRIT.ToolTab\Settings.txt"
    End Get
  End Property

  ''' <summary>
  ''' Creates the folder when needed. If that fails, the method returns without writing.
  ''' WriteAllText replaces the whole file, so it only ever holds the latest contents.
  ''' </summary>
  Friend Sub WriteSettingsFile(ByVal Contents As String)
    Dim dir As String = IO.Path.GetDirectoryName(SettingsFile)
    If System.IO.Directory.Exists(dir) = False Then
      Try
        System.IO.Directory.CreateDirectory(dir)
      Catch ex As Exception
        Return
      End Try

    End If
    System.IO.File.WriteAllText(Me.SettingsFile, Contents)
  End Sub

  Private Sub SortColumn(ByVal Column As UltraWinGrid.UltraGridColumn, ByVal Descending As Boolean)
    If Column Is Nothing Then
      Exit Sub
    End If

    ' Column Diameter sorted descending is stored as "Diameter|DESCENDING", the format that
    ' GetSavedSettings parses.
    Dim strState As String = Column.Key & "|" & IIf(Descending = True, "DESCENDING", "ASCENDING")
    WriteSettingsFile(strState)

    AddInApp.Settings.SortDescending = Descending
    AddInApp.Settings.SortColumn = Column.Key

    ' Clearing and re-adding the group-by column rebuilds the turret group rows. Expansion state
    ' is therefore saved before and restored after, all inside one update batch.
    Me.UltraGrid1.BeginUpdate()
    SaveExpandedRowState()

    With Me.UltraGrid1.DisplayLayout.Bands(0).SortedColumns
      .Clear()

      ' The user's column replaces ToolId as the last key, so it only orders tools within each
      ' turret and station.
      .Add("TurretName", descending:=False, groupByThisColumn:=True)
      .Add("TurretId", descending:=False)
      .Add("StationId", descending:=False)
      .Add(Column, Descending)
    End With
    Me.RestoreExpandedRowState()

    Me.UltraGrid1.EndUpdate()

    ' The grid order is pushed into the document. The reorder event flag is set only for the
    ' duration of the Reorder call.
    Dim espTools As EspritTools.Tools = CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).Tools
    AddInApp.espEvents.DisableToolOnReorderEvent = True
    espTools.Reorder(GetSortedTools)
    AddInApp.espEvents.DisableToolOnReorderEvent = False
  End Sub

  'Build our own tech array based on the sort order of the grid.
  '  -- if you grab SortedRows from espTools, it will be missing tools from active turrets.
  '  -- if you grab Children from espTurrets->Station(s)->Tools, it is out of sort order if the 
  '      sort column is not Turret/Station/Number. 
  Private Function GetSortedTools() As ValvaFen.Technology()
    ' The rows are flattened in displayed order, group rows excluded. A row whose ListObject is
    ' not a Tool, or whose Tool has no Technology, is skipped. The array can therefore be shorter
    ' than the row count.
    Dim espTools As EspritTools.Tools = CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).Tools
    Dim arrList As New List(Of ValvaFen.Technology)
    Dim toolNum As Integer = 0
    Dim AllRows As New List(Of UltraGridRow)
    TraverseAllRowsHelper(Me.UltraGrid1.Rows, AllRows)
    For Each toolRow As UltraGridRow In AllRows
      Dim t As Tool = Nothing
      Try
        t = CType(toolRow.ListObject, Tool)
      Catch ex As Exception
      End Try
      If Not t Is Nothing Then
        If Not t.Technology Is Nothing Then
          arrList.Add(t.Technology)
        End If
      End If
    Next
    Return arrList.ToArray()
  End Function


  ''' <summary>
  ''' Walks depth-first, appending each non-group row before descending into its child bands, so
  ''' parents precede their children. Group-by rows are not collected, but their child bands are
  ''' still visited. The list is filled in place.
  ''' </summary>
  Private Sub TraverseAllRowsHelper(ByVal rows As UltraWinGrid.RowsCollection, ByRef fRows As List(Of UltraGridRow))

    Dim aRow As UltraGridRow = Nothing
    Dim rowEnum As RowEnumerator = (rows.GetEnumerator)
    While rowEnum.MoveNext

      aRow = rowEnum.Current
      If TypeOf aRow Is Infragistics.Win.UltraWinGrid.UltraGridGroupByRow Then
      Else
        fRows.Add(aRow)
      End If

      ' If the row has Child Bands get the 
      ' child rows.
      If Not aRow.ChildBands Is Nothing Then
        Dim aChildBand As UltraGridChildBand = Nothing
        For Each aChildBand In aRow.ChildBands
          TraverseAllRowsHelper(aChildBand.Rows, fRows)
        Next
      End If

    End While

  End Sub
#End Region

#Region "      Headers   "

  ''' <summary>
  ''' Dispatches on the clicked item's Name. Every branch acts on the header stored in
  ''' m_CurrentHElement.
  ''' </summary>
  Private Sub ContextMenuHeader_ItemClicked(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolStripItemClickedEventArgs) Handles ContextMenuHeader.ItemClicked
    ContextMenuHeader.Close()
    Dim id As String = e.ClickedItem.Name

    If id = MenuItemSortAscending.Name Then
      SortColumn(m_CurrentHElement.Header.Column, False)

    ElseIf id = MenuItemSortDescending.Name Then
      SortColumn(m_CurrentHElement.Header.Column, True)

    ElseIf id = MenuItemRemoveThisColumn.Name Then
      ' Columns excluded from the column chooser cannot be removed from here either, because the
      ' chooser could never bring them back.
      If (m_CurrentHElement.Header.Column.ExcludeFromColumnChooser = ExcludeFromColumnChooser.True) Then
        MessageBox.Show(My.Resources.CannotRemove & " " & m_CurrentHElement.Header.Column.ColumnChooserCaption & " " & My.Resources.Column, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
      ElseIf GridUtilities.VisibleColumnCount(m_CurrentHElement.Header.Band) > 1 Then
        m_CurrentHElement.Header.Column.Hidden = True
        SaveColumnsSettings()
      Else
        MessageBox.Show(My.Resources.Error_MinimumColumnReq, AddInApp.ApplicationName, MessageBoxButtons.OK, MessageBoxIcon.Information)
      End If

    ElseIf id = MenuItemBestFitColumn.Name Then
      m_CurrentHElement.Header.Column.PerformAutoResize()
      SaveColumnsSettings()

    ElseIf id = MenuItemBestFitAllColumns.Name Then
      GridUtilities.BestFitAllColumns(m_CurrentHElement.Header.Band)
      SaveColumnsSettings()

    ElseIf id = MenuItemColumnChooser.Name Then
      ShowColumnChooser()
    ElseIf id = MenuItemPrint.Name Then
      PrintGrid()

    ElseIf id = MenuItemResetColumns.Name Then
      ' Unhides every column, including those FormatGrid hides. FormatGrid(False) then re-hides
      ' them and reapplies the default sort without loading saved settings. The saved sort file is
      ' left as it is.
      If MessageBox.Show(My.Resources.ResetColumns & vbNewLine & vbNewLine & My.Resources.AreYouSure, AddInApp.ApplicationName, MessageBoxButtons.YesNo, MessageBoxIcon.Question) = Windows.Forms.DialogResult.Yes Then
        For Each col As UltraGridColumn In Me.UltraGrid1.DisplayLayout.Bands(0).Columns
          col.Hidden = False
        Next
        Me.UltraGrid1.DisplayLayout.Bands(0).SortedColumns.Clear()
        FormatGrid(False)
      End If

    End If

  End Sub

#End Region

#Region "       MenuItems   "
  ''' <summary>
  ''' Percent is scaled from m_OriginalFontSize, not from the current size, so zoom steps never
  ''' compound. The / operator gives a Double, so 75 gives 0.75, and an 8-point font becomes 6
  ''' points. At 200 it becomes 16 points.
  ''' </summary>
  Public Sub Zoom(ByVal Percent As Integer)
    Dim factor As Double = Percent / 100
    Dim newSize As Single = m_OriginalFontSize * factor
    Me.UltraGrid1.DisplayLayout.Override.RowAppearance.FontData.SizeInPoints = newSize
    AddInApp.Settings.Zoom = Percent
  End Sub

  Private Sub MenuItemZoom50_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoom50.Click
    Zoom(50)
  End Sub

  Private Sub MenuItemZoom75_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoom75.Click
    Zoom(75)
  End Sub

  Private Sub MenuItemZoom100_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoom100.Click
    Zoom(100)
  End Sub

  Private Sub MenuItemZoom200_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MenuItemZoom200.Click
    Zoom(200)
  End Sub

  Private Sub mnuSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSelectAll.Click
    SelectAll()
  End Sub

  Private Sub mnuInvertSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuInvertSelection.Click
    InvertSelection()
  End Sub

#End Region

  ''' <summary>
  ''' Both menus are cleared first, so they stay empty when nothing is selected or the machining
  ''' type is not handled. Each station item's Tag holds the turret and station IDs the click
  ''' handlers use, and 0, 0 marks Unassigned.
  ''' </summary>
  Private Sub CreateMoveCopyToMenus()
    Me.mnuMoveTo.DropDownItems.Clear()
    Me.mnuCopyTo.DropDownItems.Clear()
    If Me.Tools_ToolsSelected = False Then
      Exit Sub
    End If

    Dim mnuitemMove As ToolStripItem
    Dim mnuitemCopy As ToolStripItem

    Select Case CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).MachiningType
      ' Lathe and grinding build one submenu per turret, with one item per station under it.
      Case EspritConstants.espMachiningType.espLathe, EspritConstants.espMachiningType.espGrinding
        mnuitemMove = Me.mnuMoveTo.DropDownItems.Add(My.Resources.Unassigned, AddInApp.AppImages.FolderClosed, AddressOf MoveToMenuClick)
        mnuitemMove.Tag = New TurretStationInfo(0, 0)
        mnuitemCopy = Me.mnuCopyTo.DropDownItems.Add(My.Resources.Unassigned, AddInApp.AppImages.FolderClosed, AddressOf CopyToMenuClick)
        mnuitemCopy.Tag = New TurretStationInfo(0, 0)

        For Each espTurret As Esprit.Turret In CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).LatheMachineSetup.Turrets
          Dim mnuTurretMove As ToolStripItem = Me.mnuMoveTo.DropDownItems.Add(espTurret.Name, AddInApp.AppImages.Turret)
          Dim mnuTurretCopy As ToolStripItem = Me.mnuCopyTo.DropDownItems.Add(espTurret.Name, AddInApp.AppImages.Turret)
          For Each espStation As Esprit.Station In espTurret.Stations
            Dim parentItemMove As ToolStripDropDownItem = CType(mnuTurretMove, ToolStripDropDownItem)
            Dim parentItemCopy As ToolStripDropDownItem = CType(mnuTurretCopy, ToolStripDropDownItem)
            mnuitemMove = parentItemMove.DropDownItems.Add(espStation.Name, AddInApp.AppImages.Station, AddressOf MoveToMenuClick)
            mnuitemMove.Tag = New TurretStationInfo(espTurret.TurretID, espStation.StationID)
            mnuitemCopy = parentItemCopy.DropDownItems.Add(espStation.Name, AddInApp.AppImages.Station, AddressOf CopyToMenuClick)
            mnuitemCopy.Tag = New TurretStationInfo(espTurret.TurretID, espStation.StationID)
          Next
        Next

      ' Mill mode has a single mill-head parent item. Its stations are all tagged with turret 1.
      Case EspritConstants.espMachiningType.espMill
        mnuitemMove = Me.mnuMoveTo.DropDownItems.Add(My.Resources.Unassigned, AddInApp.AppImages.FolderClosed, AddressOf MoveToMenuClick)
        mnuitemMove.Tag = New TurretStationInfo(0, 0)
        mnuitemCopy = Me.mnuCopyTo.DropDownItems.Add(My.Resources.Unassigned, AddInApp.AppImages.FolderClosed, AddressOf CopyToMenuClick)
        mnuitemCopy.Tag = New TurretStationInfo(0, 0)
        Dim mnuMillHeadMove As ToolStripItem = Me.mnuMoveTo.DropDownItems.Add(My.Resources.MillHead, AddInApp.AppImages.Turret)
        Dim mnuMillHeadCopy As ToolStripItem = Me.mnuCopyTo.DropDownItems.Add(My.Resources.MillHead, AddInApp.AppImages.Turret)
        Dim parentHeadItemMove As ToolStripDropDownItem = CType(mnuMillHeadMove, ToolStripDropDownItem)
        Dim parentHeadItemCopy As ToolStripDropDownItem = CType(mnuMillHeadCopy, ToolStripDropDownItem)
        For Each espStation As Esprit.Station In CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).MillMachineSetup.CustomTurretStations
          mnuitemMove = parentHeadItemMove.DropDownItems.Add(espStation.Name, AddInApp.AppImages.Station, AddressOf MoveToMenuClick)
          mnuitemMove.Tag = New TurretStationInfo(1, espStation.StationID)
          mnuitemCopy = parentHeadItemCopy.DropDownItems.Add(espStation.Name, AddInApp.AppImages.Station, AddressOf CopyToMenuClick)
          mnuitemCopy.Tag = New TurretStationInfo(1, espStation.StationID)
        Next

      Case Else 'Other MT
        'If Other then we may not have a Turret or Station
        '(APT for example) so we need to bail here.
        Exit Sub
    End Select

  End Sub


  ''' <summary>
  ''' A value below 1 means "use the stored default for this machining type". Any other value is
  ''' used as given and saved as the new default for lathe/grinding or mill. For other machining
  ''' types, a value below 1 hides the button. A value of 1 or more still sets the icon and tooltip,
  ''' but no default is stored.
  ''' </summary>
  Private Sub SetAddToolButton(ByVal espCuttingCycle As Integer)
    If espCuttingCycle < 1 Then

      Select Case CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).MachiningType
        Case EspritConstants.espMachiningType.espMill
          espCuttingCycle = AddInApp.Settings.MillModeAddDefaultTechType

        Case EspritConstants.espMachiningType.espLathe, EspritConstants.espMachiningType.espGrinding
          espCuttingCycle = AddInApp.Settings.LatheModeAddDefaultTechType

        Case Else
          'other MT
          Me.ToolStripSplitButtonAddtool.Visible = False
          Exit Sub
      End Select
    End If

    Me.ToolStripSplitButtonAddtool.Visible = CType(AddInApp.espApplication, Esprit.IDualApplication).OptionLicensed(49)
    With AddInApp.AppImages.Item(CType(espCuttingCycle, EspritConstants.espTechnologyType))
      Me.ToolStripSplitButtonAddtool.Image = .Image()
      ' The Tag keeps the cutting-cycle value the button represents.
      Me.ToolStripSplitButtonAddtool.Tag = espCuttingCycle
    End With
    Me.ToolStripSplitButtonAddtool.ToolTipText = My.Resources.Add & " " & BRIVORIO.ToolTab.Utilities.NameFromTechType(espCuttingCycle) & " " & My.Resources.Tool & "..."

    Select Case CType(CType(AddInApp.espApplication, Esprit.IDualApplication).Document, Esprit.IDualDocument).MachiningType
      Case EspritConstants.espMachiningType.espMill
        AddInApp.Settings.MillModeAddDefaultTechType = espCuttingCycle

      Case EspritConstants.espMachiningType.espLathe, EspritConstants.espMachiningType.espGrinding
        AddInApp.Settings.LatheModeAddDefaultTechType = espCuttingCycle

    End Select
  End Sub

  ''' <summary>
  ''' Looks up the row first by the old name, which handles renamed tools, then by the current
  ''' ToolID. The row's data is reset and its sort position refreshed, so an edited sort key moves
  ''' it into place.
  ''' </summary>
  Private Sub m_Tools_AfterModifyTool(ByVal Sender As Object, ByVal e As ToolModifyEventArgs) Handles m_Tools.AfterModifyTool
    If Me.M_SuspendAfterToolModify = True Then Return
    Dim foundRow As UltraWinGrid.UltraGridRow = Me.FindToolRow(e.OldName)
    If foundRow Is Nothing Then
      foundRow = Me.FindToolRow(e.Tool.ToolID)
    End If
    If Not foundRow Is Nothing Then
      Me.ResetRowData(foundRow)
      foundRow.RefreshSortPosition()
      foundRow.Refresh(Infragistics.Win.UltraWinGrid.RefreshRow.ReloadData)
    End If
  End Sub

  ''' <summary>
  ''' Searches only the rows in child bands of the top-level rows, one level deep, and returns the
  ''' first match. Equals on the cell value compares exactly, so case must match, and a cell whose
  ''' value is not a String never matches.
  ''' </summary>
  Private Function FindToolRow(ByVal toolId As String) As Infragistics.Win.UltraWinGrid.UltraGridRow
    For Each row As Infragistics.Win.UltraWinGrid.UltraGridRow In Me.UltraGrid1.Rows
      For Each band As Infragistics.Win.UltraWinGrid.UltraGridChildBand In row.ChildBands
        For Each childRow As Infragistics.Win.UltraWinGrid.UltraGridRow In band.Rows
          If Not childRow.Cells("ToolId").Value Is Nothing AndAlso childRow.Cells("ToolId").Value.Equals(toolId) Then
            Return childRow
          End If
        Next
      Next
    Next
    Return Nothing
  End Function

  Private Sub m_Tools_OnRefreshTools(ByVal Sender As Object, ByVal e As System.EventArgs) Handles m_Tools.OnRefreshTools
    '1. expand all
    Me.UltraGrid1.Rows.ExpandAll(True)

    ' The saved sort is reapplied on each refresh. A saved key that no longer names a column makes
    ' the lookup throw, which leaves theColumn Nothing. SortColumn rewrites the settings file and
    ' reorders the document tools again.
    Dim colKey As String = ""
    Dim desc As Boolean
    Me.GetSavedSettings(colKey, desc)
    If colKey <> "" Then
      Dim theColumn As UltraWinGrid.UltraGridColumn = Nothing
      Try
        theColumn = Me.UltraGrid1.DisplayLayout.Bands(0).Columns(colKey)
      Catch ex As Exception
      End Try
      If Not theColumn Is Nothing Then
        SortColumn(theColumn, desc)
      End If
    End If
  End Sub

  Private Sub mnuSimulate_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuSimulate.Click
    ' Both handlers pass the current selection straight to the Tools object.
    Dim list As List(Of Tool) = Me.Tools_GetSelectedTools(True)
    Me.Tools.SimulateOperations(list)
  End Sub

  Private Sub mnuCopyTool_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles mnuCopyTool.Click
    Dim list As List(Of Tool) = Me.Tools_GetSelectedTools(True)
    Me.Tools.CopyToolsToClipboard(list)
  End Sub
End Class
