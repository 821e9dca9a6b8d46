<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomUltraGrid
    Inherits System.Windows.Forms.UserControl

    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomUltraGrid))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.ContextMenuHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.MenuItemSortAscending = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSortDescending = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemGroupByThisColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemGroupByPane = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemClearSorting = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemRemoveThisColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemColumnChooser = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemResetColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator3 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemBestFitColumn = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemBestFitAllColumns = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator4 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemAllowRowFiltering = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemClearRowFiltering = New System.Windows.Forms.ToolStripMenuItem()
        Me.MenuItemSeperator5 = New System.Windows.Forms.ToolStripSeparator()
        Me.MenuItemPrint = New System.Windows.Forms.ToolStripMenuItem()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.ContextMenuHeader.SuspendLayout()
        Me.Panel2.SuspendLayout()
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuHeader
        '
        Me.ContextMenuHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.MenuItemSortAscending, Me.MenuItemSortDescending, Me.MenuItemSeperator1, Me.MenuItemGroupByThisColumn, Me.MenuItemGroupByPane, Me.MenuItemClearSorting, Me.MenuItemSeperator2, Me.MenuItemRemoveThisColumn, Me.MenuItemColumnChooser, Me.MenuItemResetColumns, Me.MenuItemSeperator3, Me.MenuItemBestFitColumn, Me.MenuItemBestFitAllColumns, Me.MenuItemSeperator4, Me.MenuItemAllowRowFiltering, Me.MenuItemClearRowFiltering, Me.MenuItemSeperator5, Me.MenuItemPrint})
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
        'MenuItemGroupByThisColumn
        '
        resources.ApplyResources(Me.MenuItemGroupByThisColumn, "MenuItemGroupByThisColumn")
        Me.MenuItemGroupByThisColumn.Name = "MenuItemGroupByThisColumn"
        '
        'MenuItemGroupByPane
        '
        resources.ApplyResources(Me.MenuItemGroupByPane, "MenuItemGroupByPane")
        Me.MenuItemGroupByPane.Name = "MenuItemGroupByPane"
        '
        'MenuItemClearSorting
        '
        Me.MenuItemClearSorting.Name = "MenuItemClearSorting"
        resources.ApplyResources(Me.MenuItemClearSorting, "MenuItemClearSorting")
        '
        'MenuItemSeperator2
        '
        Me.MenuItemSeperator2.Name = "MenuItemSeperator2"
        resources.ApplyResources(Me.MenuItemSeperator2, "MenuItemSeperator2")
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
        'MenuItemAllowRowFiltering
        '
        resources.ApplyResources(Me.MenuItemAllowRowFiltering, "MenuItemAllowRowFiltering")
        Me.MenuItemAllowRowFiltering.Name = "MenuItemAllowRowFiltering"
        '
        'MenuItemClearRowFiltering
        '
        resources.ApplyResources(Me.MenuItemClearRowFiltering, "MenuItemClearRowFiltering")
        Me.MenuItemClearRowFiltering.Name = "MenuItemClearRowFiltering"
        '
        'MenuItemSeperator5
        '
        Me.MenuItemSeperator5.Name = "MenuItemSeperator5"
        resources.ApplyResources(Me.MenuItemSeperator5, "MenuItemSeperator5")
        '
        'MenuItemPrint
        '
        resources.ApplyResources(Me.MenuItemPrint, "MenuItemPrint")
        Me.MenuItemPrint.Name = "MenuItemPrint"
        '
        'Panel2
        '
        Me.Panel2.Controls.Add(Me.UltraGrid1)
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.Name = "Panel2"
        '
        'UltraGrid1
        '
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BackHatchStyle = CType(27, Infragistics.Win.BackHatchStyle)
        Me.UltraGrid1.DisplayLayout.Appearance = Appearance1
        Me.UltraGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.UltraGrid1.DisplayLayout.EmptyRowSettings.Style = Infragistics.Win.UltraWinGrid.EmptyRowStyle.AlignWithDataRows
        Me.UltraGrid1.DisplayLayout.InterBandSpacing = 10
        Me.UltraGrid1.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.UltraGrid1.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.UltraGrid1.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleHeader = Infragistics.Win.UIElementBorderStyle.Etched
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.Raised
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.UltraGrid1.DisplayLayout.Override.CardAreaAppearance = Appearance2
        Appearance3.BackColor = System.Drawing.Color.LightYellow
        Appearance3.BackColor2 = System.Drawing.Color.PaleGoldenrod
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        resources.ApplyResources(Appearance3, "Appearance3")
        Me.UltraGrid1.DisplayLayout.Override.CellAppearance = Appearance3
        Me.UltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.UltraGrid1.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.HeaderIcons
        Me.UltraGrid1.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.None
        Appearance4.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance4.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        resources.ApplyResources(Appearance4.FontData, "Appearance4.FontData")
        Appearance4.ForeColor = System.Drawing.Color.Navy
        Appearance4.ThemedElementAlpha = Infragistics.Win.Alpha.Opaque
        Me.UltraGrid1.DisplayLayout.Override.HeaderAppearance = Appearance4
        Me.UltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Appearance5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorAppearance = Appearance5
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.SeparateElement
        Me.UltraGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorWidth = 10
        Me.UltraGrid1.DisplayLayout.Override.RowSpacingAfter = 3
        Me.UltraGrid1.DisplayLayout.Override.RowSpacingBefore = 3
        Appearance6.BackColor = System.Drawing.Color.Navy
        Appearance6.BackGradientStyle = Infragistics.Win.GradientStyle.None
        Appearance6.BackHatchStyle = Infragistics.Win.BackHatchStyle.None
        Appearance6.ForeColor = System.Drawing.Color.White
        Me.UltraGrid1.DisplayLayout.Override.SelectedRowAppearance = Appearance6
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeCell = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeCol = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGrid1.DisplayLayout.Override.SelectTypeGroupByRow = Infragistics.Win.UltraWinGrid.SelectType.None
        Me.UltraGrid1.DisplayLayout.RowConnectorColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.RowConnectorStyle = Infragistics.Win.UltraWinGrid.RowConnectorStyle.Solid
        Me.UltraGrid1.DisplayLayout.ScrollBounds = Infragistics.Win.UltraWinGrid.ScrollBounds.ScrollToLastItem
        Me.UltraGrid1.DisplayLayout.ScrollStyle = Infragistics.Win.UltraWinGrid.ScrollStyle.Immediate
        Me.UltraGrid1.DisplayLayout.TabNavigation = Infragistics.Win.UltraWinGrid.TabNavigation.NextControlOnLastCell
        Me.UltraGrid1.DisplayLayout.ViewStyleBand = Infragistics.Win.UltraWinGrid.ViewStyleBand.OutlookGroupBy
        resources.ApplyResources(Me.UltraGrid1, "UltraGrid1")
        Me.UltraGrid1.Name = "UltraGrid1"
        Me.UltraGrid1.UseOsThemes = Infragistics.Win.DefaultableBoolean.[True]
        '
        'CustomUltraGrid
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.Panel2)
        Me.Name = "CustomUltraGrid"
        Me.ContextMenuHeader.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuHeader As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSortAscending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSortDescending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupByThisColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupByPane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemRemoveThisColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemColumnChooser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemBestFitColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemBestFitAllColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemClearSorting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemAllowRowFiltering As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemResetColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemClearRowFiltering As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents Panel2 As System.Windows.Forms.Panel
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid

End Class
