Partial Class ToolGrid
    Inherits System.Windows.Forms.UserControl

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ToolGrid))
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance7 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance8 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance9 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance10 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance11 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance12 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance13 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ContextMenu = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.mnuNew = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMillingTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuTurningTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditflyout = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnueditmachinesetup = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuEditStation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuEditTurret = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRename = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem14 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyTool = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPaste = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuDelete = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteUnused = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem9 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSelectAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuInvertSelection = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuExpandAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCollapseAll = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuCopyTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMoveTo = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileOpen = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuFileSave = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuMachining = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSimulate = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuNCCode = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRebuildOps = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem5 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuSuppressOps = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuUnSuppressOps = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem6 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuHideOps = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuShowOps = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem7 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuGroupOps = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem10 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuKnowledgbase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuCYBERIOCuttingToolManager = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem12 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRemoveCYBERIOAssociation = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuDeleteFromCYBERIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefreshSelectedToolsFromCYBERIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRefreshAllToolsFromCYBERIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem11 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuUpdateToolInDatabase = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuSaveToCYBERIO = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem13 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuAdvanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem15 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuRefresh = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripMenuItem8 = New System.Windows.Forms.ToolStripSeparator()
        Me.mnuOptions = New System.Windows.Forms.ToolStripMenuItem()
        Me.mnuRenumber = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenuHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemSortAscending = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSortDescending = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemRemoveThisColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemColumnChooser = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemResetColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemBestFitColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemBestFitAllColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom50 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom75 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom100 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoom200 = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemZoomCustom = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripTextBoxZoomValue = New System.Windows.Forms.ToolStripTextBox()
        Me.MenuItemExportGrid = New System.Windows.Forms.ToolStripMenuItem()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ToolStrip1 = New System.Windows.Forms.ToolStrip()
        Me.ToolStripButtonFile = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripButtonMachining = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator10 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripButtonKnowledgebase = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator15 = New System.Windows.Forms.ToolStripSeparator()
        Me.ToolStripSplitButtonAddtool = New System.Windows.Forms.ToolStripSplitButton()
        Me.ToolBarMenuMillingTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolBarMenuTurningTools = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.mnuNCCodeAdvanced = New System.Windows.Forms.ToolStripMenuItem()
        Me.ContextMenu.SuspendLayout()
        Me.ContextMenuHeader.SuspendLayout()
        Me.ToolStrip1.SuspendLayout()
        Me.Panel1.SuspendLayout()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenu
        '
        Me.ContextMenu.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuNew, Me.mnuEditflyout, Me.ToolStripMenuItem1, Me.mnuRename, Me.ToolStripMenuItem14, Me.mnuCopyTool, Me.mnuPaste, Me.ToolStripMenuItem2, Me.mnuDelete, Me.mnuDeleteUnused, Me.ToolStripMenuItem9, Me.mnuSelectAll, Me.mnuInvertSelection, Me.ToolStripSeparator5, Me.mnuExpandAll, Me.mnuCollapseAll, Me.ToolStripMenuItem3, Me.mnuCopyTo, Me.mnuMoveTo, Me.ToolStripSeparator2, Me.mnuFile, Me.mnuMachining, Me.ToolStripMenuItem10, Me.mnuKnowledgbase, Me.ToolStripMenuItem13, Me.mnuAdvanced})
        Me.ContextMenu.Name = "mnuNew"
        resources.ApplyResources(Me.ContextMenu, "ContextMenu")
        '
        'mnuNew
        '
        Me.mnuNew.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuMillingTools, Me.mnuTurningTools})
        resources.ApplyResources(Me.mnuNew, "mnuNew")
        Me.mnuNew.Name = "mnuNew"
        '
        'mnuMillingTools
        '
        Me.mnuMillingTools.Name = "mnuMillingTools"
        resources.ApplyResources(Me.mnuMillingTools, "mnuMillingTools")
        '
        'mnuTurningTools
        '
        Me.mnuTurningTools.Name = "mnuTurningTools"
        resources.ApplyResources(Me.mnuTurningTools, "mnuTurningTools")
        '
        'mnuEditflyout
        '
        Me.mnuEditflyout.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuEditTool, Me.mnueditmachinesetup, Me.ToolStripSeparator6, Me.mnuEditStation, Me.mnuEditTurret})
        Me.mnuEditflyout.Name = "mnuEditflyout"
        resources.ApplyResources(Me.mnuEditflyout, "mnuEditflyout")
        '
        'mnuEditTool
        '
        resources.ApplyResources(Me.mnuEditTool, "mnuEditTool")
        Me.mnuEditTool.Name = "mnuEditTool"
        '
        'mnueditmachinesetup
        '
        resources.ApplyResources(Me.mnueditmachinesetup, "mnueditmachinesetup")
        Me.mnueditmachinesetup.Name = "mnueditmachinesetup"
        '
        'ToolStripSeparator6
        '
        Me.ToolStripSeparator6.Name = "ToolStripSeparator6"
        resources.ApplyResources(Me.ToolStripSeparator6, "ToolStripSeparator6")
        '
        'mnuEditStation
        '
        resources.ApplyResources(Me.mnuEditStation, "mnuEditStation")
        Me.mnuEditStation.Name = "mnuEditStation"
        '
        'mnuEditTurret
        '
        resources.ApplyResources(Me.mnuEditTurret, "mnuEditTurret")
        Me.mnuEditTurret.Name = "mnuEditTurret"
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'mnuRename
        '
        Me.mnuRename.Name = "mnuRename"
        resources.ApplyResources(Me.mnuRename, "mnuRename")
        '
        'ToolStripMenuItem14
        '
        Me.ToolStripMenuItem14.Name = "ToolStripMenuItem14"
        resources.ApplyResources(Me.ToolStripMenuItem14, "ToolStripMenuItem14")
        '
        'mnuCopyTool
        '
        resources.ApplyResources(Me.mnuCopyTool, "mnuCopyTool")
        Me.mnuCopyTool.Name = "mnuCopyTool"
        '
        'mnuPaste
        '
        resources.ApplyResources(Me.mnuPaste, "mnuPaste")
        Me.mnuPaste.Name = "mnuPaste"
        '
        'ToolStripMenuItem2
        '
        Me.ToolStripMenuItem2.Name = "ToolStripMenuItem2"
        resources.ApplyResources(Me.ToolStripMenuItem2, "ToolStripMenuItem2")
        '
        'mnuDelete
        '
        resources.ApplyResources(Me.mnuDelete, "mnuDelete")
        Me.mnuDelete.Name = "mnuDelete"
        '
        'mnuDeleteUnused
        '
        resources.ApplyResources(Me.mnuDeleteUnused, "mnuDeleteUnused")
        Me.mnuDeleteUnused.Name = "mnuDeleteUnused"
        '
        'ToolStripMenuItem9
        '
        Me.ToolStripMenuItem9.Name = "ToolStripMenuItem9"
        resources.ApplyResources(Me.ToolStripMenuItem9, "ToolStripMenuItem9")
        '
        'mnuSelectAll
        '
        Me.mnuSelectAll.Name = "mnuSelectAll"
        resources.ApplyResources(Me.mnuSelectAll, "mnuSelectAll")
        '
        'mnuInvertSelection
        '
        Me.mnuInvertSelection.Name = "mnuInvertSelection"
        resources.ApplyResources(Me.mnuInvertSelection, "mnuInvertSelection")
        '
        'ToolStripSeparator5
        '
        Me.ToolStripSeparator5.Name = "ToolStripSeparator5"
        resources.ApplyResources(Me.ToolStripSeparator5, "ToolStripSeparator5")
        '
        'mnuExpandAll
        '
        Me.mnuExpandAll.Name = "mnuExpandAll"
        resources.ApplyResources(Me.mnuExpandAll, "mnuExpandAll")
        '
        'mnuCollapseAll
        '
        Me.mnuCollapseAll.Name = "mnuCollapseAll"
        resources.ApplyResources(Me.mnuCollapseAll, "mnuCollapseAll")
        '
        'ToolStripMenuItem3
        '
        Me.ToolStripMenuItem3.Name = "ToolStripMenuItem3"
        resources.ApplyResources(Me.ToolStripMenuItem3, "ToolStripMenuItem3")
        '
        'mnuCopyTo
        '
        Me.mnuCopyTo.Name = "mnuCopyTo"
        resources.ApplyResources(Me.mnuCopyTo, "mnuCopyTo")
        '
        'mnuMoveTo
        '
        Me.mnuMoveTo.Name = "mnuMoveTo"
        resources.ApplyResources(Me.mnuMoveTo, "mnuMoveTo")
        '
        'ToolStripSeparator2
        '
        Me.ToolStripSeparator2.Name = "ToolStripSeparator2"
        resources.ApplyResources(Me.ToolStripSeparator2, "ToolStripSeparator2")
        '
        'mnuFile
        '
        Me.mnuFile.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuFileOpen, Me.mnuFileSave})
        resources.ApplyResources(Me.mnuFile, "mnuFile")
        Me.mnuFile.Name = "mnuFile"
        '
        'mnuFileOpen
        '
        resources.ApplyResources(Me.mnuFileOpen, "mnuFileOpen")
        Me.mnuFileOpen.Name = "mnuFileOpen"
        '
        'mnuFileSave
        '
        resources.ApplyResources(Me.mnuFileSave, "mnuFileSave")
        Me.mnuFileSave.Name = "mnuFileSave"
        '
        'mnuMachining
        '
        Me.mnuMachining.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuSimulate, Me.mnuNCCode, Me.mnuNCCodeAdvanced, Me.ToolStripMenuItem4, Me.mnuRebuildOps, Me.ToolStripMenuItem5, Me.mnuSuppressOps, Me.mnuUnSuppressOps, Me.ToolStripMenuItem6, Me.mnuHideOps, Me.mnuShowOps, Me.ToolStripMenuItem7, Me.mnuGroupOps})
        resources.ApplyResources(Me.mnuMachining, "mnuMachining")
        Me.mnuMachining.Name = "mnuMachining"
        '
        'mnuSimulate
        '
        resources.ApplyResources(Me.mnuSimulate, "mnuSimulate")
        Me.mnuSimulate.Name = "mnuSimulate"
        '
        'mnuNCCode
        '
        resources.ApplyResources(Me.mnuNCCode, "mnuNCCode")
        Me.mnuNCCode.Name = "mnuNCCode"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
        '
        'mnuRebuildOps
        '
        resources.ApplyResources(Me.mnuRebuildOps, "mnuRebuildOps")
        Me.mnuRebuildOps.Name = "mnuRebuildOps"
        '
        'ToolStripMenuItem5
        '
        Me.ToolStripMenuItem5.Name = "ToolStripMenuItem5"
        resources.ApplyResources(Me.ToolStripMenuItem5, "ToolStripMenuItem5")
        '
        'mnuSuppressOps
        '
        resources.ApplyResources(Me.mnuSuppressOps, "mnuSuppressOps")
        Me.mnuSuppressOps.Name = "mnuSuppressOps"
        '
        'mnuUnSuppressOps
        '
        resources.ApplyResources(Me.mnuUnSuppressOps, "mnuUnSuppressOps")
        Me.mnuUnSuppressOps.Name = "mnuUnSuppressOps"
        '
        'ToolStripMenuItem6
        '
        Me.ToolStripMenuItem6.Name = "ToolStripMenuItem6"
        resources.ApplyResources(Me.ToolStripMenuItem6, "ToolStripMenuItem6")
        '
        'mnuHideOps
        '
        resources.ApplyResources(Me.mnuHideOps, "mnuHideOps")
        Me.mnuHideOps.Name = "mnuHideOps"
        '
        'mnuShowOps
        '
        resources.ApplyResources(Me.mnuShowOps, "mnuShowOps")
        Me.mnuShowOps.Name = "mnuShowOps"
        '
        'ToolStripMenuItem7
        '
        Me.ToolStripMenuItem7.Name = "ToolStripMenuItem7"
        resources.ApplyResources(Me.ToolStripMenuItem7, "ToolStripMenuItem7")
        '
        'mnuGroupOps
        '
        Me.mnuGroupOps.Name = "mnuGroupOps"
        resources.ApplyResources(Me.mnuGroupOps, "mnuGroupOps")
        '
        'ToolStripMenuItem10
        '
        Me.ToolStripMenuItem10.Name = "ToolStripMenuItem10"
        resources.ApplyResources(Me.ToolStripMenuItem10, "ToolStripMenuItem10")
        '
        'mnuKnowledgbase
        '
        Me.mnuKnowledgbase.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuCYBERIOCuttingToolManager, Me.ToolStripMenuItem12, Me.mnuRemoveCYBERIOAssociation, Me.mnuDeleteFromCYBERIO, Me.ToolStripSeparator3, Me.mnuRefreshSelectedToolsFromCYBERIO, Me.mnuRefreshAllToolsFromCYBERIO, Me.ToolStripMenuItem11, Me.mnuUpdateToolInDatabase, Me.mnuSaveToCYBERIO})
        resources.ApplyResources(Me.mnuKnowledgbase, "mnuKnowledgbase")
        Me.mnuKnowledgbase.Name = "mnuKnowledgbase"
        '
        'mnuCYBERIOCuttingToolManager
        '
        resources.ApplyResources(Me.mnuCYBERIOCuttingToolManager, "mnuCYBERIOCuttingToolManager")
        Me.mnuCYBERIOCuttingToolManager.Name = "mnuCYBERIOCuttingToolManager"
        '
        'ToolStripMenuItem12
        '
        Me.ToolStripMenuItem12.Name = "ToolStripMenuItem12"
        resources.ApplyResources(Me.ToolStripMenuItem12, "ToolStripMenuItem12")
        '
        'mnuRemoveCYBERIOAssociation
        '
        resources.ApplyResources(Me.mnuRemoveCYBERIOAssociation, "mnuRemoveCYBERIOAssociation")
        Me.mnuRemoveCYBERIOAssociation.Name = "mnuRemoveCYBERIOAssociation"
        '
        'mnuDeleteFromCYBERIO
        '
        resources.ApplyResources(Me.mnuDeleteFromCYBERIO, "mnuDeleteFromCYBERIO")
        Me.mnuDeleteFromCYBERIO.Name = "mnuDeleteFromCYBERIO"
        '
        'ToolStripSeparator3
        '
        Me.ToolStripSeparator3.Name = "ToolStripSeparator3"
        resources.ApplyResources(Me.ToolStripSeparator3, "ToolStripSeparator3")
        '
        'mnuRefreshSelectedToolsFromCYBERIO
        '
        resources.ApplyResources(Me.mnuRefreshSelectedToolsFromCYBERIO, "mnuRefreshSelectedToolsFromCYBERIO")
        Me.mnuRefreshSelectedToolsFromCYBERIO.Name = "mnuRefreshSelectedToolsFromCYBERIO"
        '
        'mnuRefreshAllToolsFromCYBERIO
        '
        resources.ApplyResources(Me.mnuRefreshAllToolsFromCYBERIO, "mnuRefreshAllToolsFromCYBERIO")
        Me.mnuRefreshAllToolsFromCYBERIO.Name = "mnuRefreshAllToolsFromCYBERIO"
        '
        'ToolStripMenuItem11
        '
        Me.ToolStripMenuItem11.Name = "ToolStripMenuItem11"
        resources.ApplyResources(Me.ToolStripMenuItem11, "ToolStripMenuItem11")
        '
        'mnuUpdateToolInDatabase
        '
        resources.ApplyResources(Me.mnuUpdateToolInDatabase, "mnuUpdateToolInDatabase")
        Me.mnuUpdateToolInDatabase.Name = "mnuUpdateToolInDatabase"
        '
        'mnuSaveToCYBERIO
        '
        resources.ApplyResources(Me.mnuSaveToCYBERIO, "mnuSaveToCYBERIO")
        Me.mnuSaveToCYBERIO.Name = "mnuSaveToCYBERIO"
        '
        'ToolStripMenuItem13
        '
        Me.ToolStripMenuItem13.Name = "ToolStripMenuItem13"
        resources.ApplyResources(Me.ToolStripMenuItem13, "ToolStripMenuItem13")
        '
        'mnuAdvanced
        '
        Me.mnuAdvanced.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.mnuPrint, Me.ToolStripMenuItem15, Me.mnuRefresh, Me.ToolStripMenuItem8, Me.mnuOptions, Me.mnuRenumber})
        Me.mnuAdvanced.Name = "mnuAdvanced"
        resources.ApplyResources(Me.mnuAdvanced, "mnuAdvanced")
        '
        'mnuPrint
        '
        resources.ApplyResources(Me.mnuPrint, "mnuPrint")
        Me.mnuPrint.Name = "mnuPrint"
        '
        'ToolStripMenuItem15
        '
        Me.ToolStripMenuItem15.Name = "ToolStripMenuItem15"
        resources.ApplyResources(Me.ToolStripMenuItem15, "ToolStripMenuItem15")
        '
        'mnuRefresh
        '
        resources.ApplyResources(Me.mnuRefresh, "mnuRefresh")
        Me.mnuRefresh.Name = "mnuRefresh"
        '
        'ToolStripMenuItem8
        '
        Me.ToolStripMenuItem8.Name = "ToolStripMenuItem8"
        resources.ApplyResources(Me.ToolStripMenuItem8, "ToolStripMenuItem8")
        '
        'mnuOptions
        '
        resources.ApplyResources(Me.mnuOptions, "mnuOptions")
        Me.mnuOptions.Name = "mnuOptions"
        '
        'mnuRenumber
        '
        Me.mnuRenumber.Name = "mnuRenumber"
        resources.ApplyResources(Me.mnuRenumber, "mnuRenumber")
        '
        'ContextMenuHeader
        '
        Me.ContextMenuHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSortAscending, Me.MenuItemSortDescending, Me.MenuItemSeperator1, Me.MenuItemRemoveThisColumn, Me.MenuItemColumnChooser, Me.MenuItemResetColumns, Me.MenuItemSeperator3, Me.MenuItemBestFitColumn, Me.MenuItemBestFitAllColumns, Me.MenuItemSeperator4, Me.MenuItemPrint, Me.MenuItemZoom, Me.MenuItemExportGrid})
        Me.ContextMenuHeader.Name = "ContextMenuHeader"
        resources.ApplyResources(Me.ContextMenuHeader, "ContextMenuHeader")
        '
        'MenuItemSortAscending
        '
        resources.ApplyResources(Me.MenuItemSortAscending, "MenuItemSortAscending")
        Me.MenuItemSortAscending.Name = "MenuItemSortAscending"
        '
        'MenuItemSortDescending
        '
        resources.ApplyResources(Me.MenuItemSortDescending, "MenuItemSortDescending")
        Me.MenuItemSortDescending.Name = "MenuItemSortDescending"
        '
        'MenuItemSeperator1
        '
        Me.MenuItemSeperator1.Name = "MenuItemSeperator1"
        resources.ApplyResources(Me.MenuItemSeperator1, "MenuItemSeperator1")
        '
        'MenuItemRemoveThisColumn
        '
        resources.ApplyResources(Me.MenuItemRemoveThisColumn, "MenuItemRemoveThisColumn")
        Me.MenuItemRemoveThisColumn.Name = "MenuItemRemoveThisColumn"
        '
        'MenuItemColumnChooser
        '
        resources.ApplyResources(Me.MenuItemColumnChooser, "MenuItemColumnChooser")
        Me.MenuItemColumnChooser.Name = "MenuItemColumnChooser"
        '
        'MenuItemResetColumns
        '
        resources.ApplyResources(Me.MenuItemResetColumns, "MenuItemResetColumns")
        Me.MenuItemResetColumns.Name = "MenuItemResetColumns"
        '
        'MenuItemSeperator3
        '
        Me.MenuItemSeperator3.Name = "MenuItemSeperator3"
        resources.ApplyResources(Me.MenuItemSeperator3, "MenuItemSeperator3")
        '
        'MenuItemBestFitColumn
        '
        resources.ApplyResources(Me.MenuItemBestFitColumn, "MenuItemBestFitColumn")
        Me.MenuItemBestFitColumn.Name = "MenuItemBestFitColumn"
        '
        'MenuItemBestFitAllColumns
        '
        resources.ApplyResources(Me.MenuItemBestFitAllColumns, "MenuItemBestFitAllColumns")
        Me.MenuItemBestFitAllColumns.Name = "MenuItemBestFitAllColumns"
        '
        'MenuItemSeperator4
        '
        Me.MenuItemSeperator4.Name = "MenuItemSeperator4"
        resources.ApplyResources(Me.MenuItemSeperator4, "MenuItemSeperator4")
        '
        'MenuItemPrint
        '
        resources.ApplyResources(Me.MenuItemPrint, "MenuItemPrint")
        Me.MenuItemPrint.Name = "MenuItemPrint"
        '
        'MenuItemZoom
        '
        Me.MenuItemZoom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemZoom50, Me.MenuItemZoom75, Me.MenuItemZoom100, Me.MenuItemZoom200, Me.MenuItemZoomCustom})
        resources.ApplyResources(Me.MenuItemZoom, "MenuItemZoom")
        Me.MenuItemZoom.Name = "MenuItemZoom"
        '
        'MenuItemZoom50
        '
        Me.MenuItemZoom50.Name = "MenuItemZoom50"
        resources.ApplyResources(Me.MenuItemZoom50, "MenuItemZoom50")
        '
        'MenuItemZoom75
        '
        Me.MenuItemZoom75.Name = "MenuItemZoom75"
        resources.ApplyResources(Me.MenuItemZoom75, "MenuItemZoom75")
        '
        'MenuItemZoom100
        '
        Me.MenuItemZoom100.Name = "MenuItemZoom100"
        resources.ApplyResources(Me.MenuItemZoom100, "MenuItemZoom100")
        '
        'MenuItemZoom200
        '
        Me.MenuItemZoom200.Name = "MenuItemZoom200"
        resources.ApplyResources(Me.MenuItemZoom200, "MenuItemZoom200")
        '
        'MenuItemZoomCustom
        '
        Me.MenuItemZoomCustom.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripTextBoxZoomValue})
        Me.MenuItemZoomCustom.Name = "MenuItemZoomCustom"
        resources.ApplyResources(Me.MenuItemZoomCustom, "MenuItemZoomCustom")
        '
        'ToolStripTextBoxZoomValue
        '
        Me.ToolStripTextBoxZoomValue.Name = "ToolStripTextBoxZoomValue"
        resources.ApplyResources(Me.ToolStripTextBoxZoomValue, "ToolStripTextBoxZoomValue")
        '
        'MenuItemExportGrid
        '
        Me.MenuItemExportGrid.Name = "MenuItemExportGrid"
        resources.ApplyResources(Me.MenuItemExportGrid, "MenuItemExportGrid")
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "station")
        Me.ImageList1.Images.SetKeyName(1, "turret")
        Me.ImageList1.Images.SetKeyName(2, "database")
        Me.ImageList1.Images.SetKeyName(3, "databasenotfound")
        Me.ImageList1.Images.SetKeyName(4, "folderclosed")
        Me.ImageList1.Images.SetKeyName(5, "folderopen")
        '
        'ToolStrip1
        '
        Me.ToolStrip1.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.ToolStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripButtonFile, Me.ToolStripButtonMachining, Me.ToolStripSeparator10, Me.ToolStripButtonKnowledgebase, Me.ToolStripSeparator15, Me.ToolStripSplitButtonAddtool})
        Me.ToolStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        resources.ApplyResources(Me.ToolStrip1, "ToolStrip1")
        Me.ToolStrip1.Name = "ToolStrip1"
        '
        'ToolStripButtonFile
        '
        Me.ToolStripButtonFile.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonFile, "ToolStripButtonFile")
        Me.ToolStripButtonFile.Name = "ToolStripButtonFile"
        '
        'ToolStripButtonMachining
        '
        Me.ToolStripButtonMachining.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonMachining, "ToolStripButtonMachining")
        Me.ToolStripButtonMachining.Name = "ToolStripButtonMachining"
        '
        'ToolStripSeparator10
        '
        Me.ToolStripSeparator10.Name = "ToolStripSeparator10"
        resources.ApplyResources(Me.ToolStripSeparator10, "ToolStripSeparator10")
        '
        'ToolStripButtonKnowledgebase
        '
        Me.ToolStripButtonKnowledgebase.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        resources.ApplyResources(Me.ToolStripButtonKnowledgebase, "ToolStripButtonKnowledgebase")
        Me.ToolStripButtonKnowledgebase.Name = "ToolStripButtonKnowledgebase"
        '
        'ToolStripSeparator15
        '
        Me.ToolStripSeparator15.Name = "ToolStripSeparator15"
        resources.ApplyResources(Me.ToolStripSeparator15, "ToolStripSeparator15")
        '
        'ToolStripSplitButtonAddtool
        '
        Me.ToolStripSplitButtonAddtool.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripSplitButtonAddtool.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolBarMenuMillingTools, Me.ToolBarMenuTurningTools})
        resources.ApplyResources(Me.ToolStripSplitButtonAddtool, "ToolStripSplitButtonAddtool")
        Me.ToolStripSplitButtonAddtool.Name = "ToolStripSplitButtonAddtool"
        '
        'ToolBarMenuMillingTools
        '
        Me.ToolBarMenuMillingTools.Name = "ToolBarMenuMillingTools"
        resources.ApplyResources(Me.ToolBarMenuMillingTools, "ToolBarMenuMillingTools")
        '
        'ToolBarMenuTurningTools
        '
        Me.ToolBarMenuTurningTools.Name = "ToolBarMenuTurningTools"
        resources.ApplyResources(Me.ToolBarMenuTurningTools, "ToolBarMenuTurningTools")
        '
        'Panel1
        '
        Me.Panel1.Controls.Add(Me.UltraGrid1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'UltraGrid1
        '
        Me.UltraGrid1.ContextMenuStrip = Me.ContextMenu
        Appearance3.BackColor = System.Drawing.Color.White
        Appearance3.BackColor2 = System.Drawing.Color.White
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance3.BorderColor = System.Drawing.SystemColors.InactiveCaption
        Me.UltraGrid1.DisplayLayout.Appearance = Appearance3
        Me.UltraGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.UltraGrid1.DisplayLayout.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraGrid1.DisplayLayout.CaptionVisible = Infragistics.Win.DefaultableBoolean.[False]
        Appearance6.BackColor = System.Drawing.SystemColors.ActiveBorder
        Appearance6.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance6.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGrid1.DisplayLayout.GroupByBox.Appearance = Appearance6
        Appearance7.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGrid1.DisplayLayout.GroupByBox.BandLabelAppearance = Appearance7
        Me.UltraGrid1.DisplayLayout.GroupByBox.BorderStyle = Infragistics.Win.UIElementBorderStyle.Solid
        Me.UltraGrid1.DisplayLayout.GroupByBox.Hidden = True
        Appearance8.BackColor = System.Drawing.SystemColors.ControlLightLight
        Appearance8.BackColor2 = System.Drawing.SystemColors.Control
        Appearance8.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance8.ForeColor = System.Drawing.SystemColors.GrayText
        Me.UltraGrid1.DisplayLayout.GroupByBox.PromptAppearance = Appearance8
        Me.UltraGrid1.DisplayLayout.MaxColScrollRegions = 1
        Me.UltraGrid1.DisplayLayout.MaxRowScrollRegions = 1
        Appearance9.BackColor = System.Drawing.SystemColors.Window
        Appearance9.ForeColor = System.Drawing.SystemColors.ControlText
        Me.UltraGrid1.DisplayLayout.Override.ActiveCellAppearance = Appearance9
        Appearance10.BackColor = System.Drawing.SystemColors.Highlight
        Appearance10.ForeColor = System.Drawing.SystemColors.HighlightText
        Me.UltraGrid1.DisplayLayout.Override.ActiveRowAppearance = Appearance10
        Me.UltraGrid1.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.UltraGrid1.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleCell = Infragistics.Win.UIElementBorderStyle.Dotted
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleRow = Infragistics.Win.UIElementBorderStyle.Dotted
        Appearance11.BackColor = System.Drawing.SystemColors.Window
        Me.UltraGrid1.DisplayLayout.Override.CardAreaAppearance = Appearance11
        Appearance12.BorderColor = System.Drawing.Color.Silver
        Appearance12.TextTrimming = Infragistics.Win.TextTrimming.Word
        Me.UltraGrid1.DisplayLayout.Override.CellAppearance = Appearance12
        Me.UltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.EditAndSelectText
        Me.UltraGrid1.DisplayLayout.Override.CellPadding = 0
        Appearance13.BackColor = System.Drawing.SystemColors.Control
        Appearance13.BackColor2 = System.Drawing.SystemColors.ControlDark
        Appearance13.BackGradientAlignment = Infragistics.Win.GradientAlignment.Element
        Appearance13.BackGradientStyle = Infragistics.Win.GradientStyle.Elliptical
        Appearance13.BorderColor = System.Drawing.SystemColors.Window
        Me.UltraGrid1.DisplayLayout.Override.GroupByRowAppearance = Appearance13
        resources.ApplyResources(Appearance1, "Appearance10")
        Appearance1.ForceApplyResources = ""
        Me.UltraGrid1.DisplayLayout.Override.HeaderAppearance = Appearance1
        Me.UltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Me.UltraGrid1.DisplayLayout.Override.HeaderStyle = Infragistics.Win.HeaderStyle.WindowsXPCommand
        Appearance2.BackColor = System.Drawing.SystemColors.Window
        Appearance2.BorderColor = System.Drawing.Color.Silver
        Me.UltraGrid1.DisplayLayout.Override.RowAppearance = Appearance2
        Me.UltraGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
        Appearance4.BackColor = System.Drawing.SystemColors.ControlLight
        Me.UltraGrid1.DisplayLayout.Override.TemplateAddRowAppearance = Appearance4
        Me.UltraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToFill
        Me.UltraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGrid1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        resources.ApplyResources(Me.UltraGrid1, "UltraGrid1")
        Me.UltraGrid1.Name = "UltraGrid1"
        '
        'mnuNCCodeAdvanced
        '
        resources.ApplyResources(Me.mnuNCCodeAdvanced, "mnuNCCodeAdvanced")
        Me.mnuNCCodeAdvanced.Name = "mnuNCCodeAdvanced"
        '
        'ToolGrid
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel1)
        Me.Controls.Add(Me.ToolStrip1)
        Me.Name = "ToolGrid"
        Me.ContextMenu.ResumeLayout(False)
        Me.ContextMenuHeader.ResumeLayout(False)
        Me.ToolStrip1.ResumeLayout(False)
        Me.ToolStrip1.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
End Class
