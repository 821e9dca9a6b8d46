<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class VariableEditBox
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance3 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance4 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance5 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim Appearance6 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(VariableEditBox))
        Me.UltraGrid1 = New Infragistics.Win.UltraWinGrid.UltraGrid
        Me.ContextMenuHeader = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemAddNewVariable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDeleteVariable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemEditVariable = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem4 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemSortAscending = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSortDescending = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.MenuItemBestFitColumn = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemBestFitAllColumns = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemSeperator4 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCardView = New System.Windows.Forms.ToolStripMenuItem
        Me.MenuItemPrint = New System.Windows.Forms.ToolStripMenuItem
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuHeader.SuspendLayout()
        Me.SuspendLayout()
        '
        'UltraGrid1
        '
        Me.UltraGrid1.ContextMenuStrip = Me.ContextMenuHeader
        Appearance1.BackColor = System.Drawing.Color.WhiteSmoke
        Appearance1.BackColor2 = System.Drawing.Color.White
        Appearance1.BackHatchStyle = Infragistics.Win.BackHatchStyle.LightHorizontal
        Me.UltraGrid1.DisplayLayout.Appearance = Appearance1
        Me.UltraGrid1.DisplayLayout.AutoFitStyle = Infragistics.Win.UltraWinGrid.AutoFitStyle.ExtendLastColumn
        Me.UltraGrid1.DisplayLayout.EmptyRowSettings.Style = Infragistics.Win.UltraWinGrid.EmptyRowStyle.AlignWithDataRows
        Me.UltraGrid1.DisplayLayout.InterBandSpacing = 10
        Me.UltraGrid1.DisplayLayout.Override.AllowAddNew = Infragistics.Win.UltraWinGrid.AllowAddNew.No
        Me.UltraGrid1.DisplayLayout.Override.AllowColMoving = Infragistics.Win.UltraWinGrid.AllowColMoving.NotAllowed
        Me.UltraGrid1.DisplayLayout.Override.AllowColSwapping = Infragistics.Win.UltraWinGrid.AllowColSwapping.NotAllowed
        Me.UltraGrid1.DisplayLayout.Override.AllowDelete = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.DisplayLayout.Override.AllowGroupBy = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.AllowRowFiltering = Infragistics.Win.DefaultableBoolean.[True]
        Me.UltraGrid1.DisplayLayout.Override.AllowUpdate = Infragistics.Win.DefaultableBoolean.[False]
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleHeader = Infragistics.Win.UIElementBorderStyle.Etched
        Me.UltraGrid1.DisplayLayout.Override.BorderStyleRowSelector = Infragistics.Win.UIElementBorderStyle.Solid
        Appearance2.BackColor = System.Drawing.Color.Transparent
        Me.UltraGrid1.DisplayLayout.Override.CardAreaAppearance = Appearance2
        Appearance3.BackColor = System.Drawing.Color.LightYellow
        Appearance3.BackColor2 = System.Drawing.Color.PaleGoldenrod
        Appearance3.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Me.UltraGrid1.DisplayLayout.Override.CellAppearance = Appearance3
        Me.UltraGrid1.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.UltraGrid1.DisplayLayout.Override.FilterUIType = Infragistics.Win.UltraWinGrid.FilterUIType.HeaderIcons
        Me.UltraGrid1.DisplayLayout.Override.FixedRowIndicator = Infragistics.Win.UltraWinGrid.FixedRowIndicator.None
        Appearance4.BackColor = System.Drawing.Color.CornflowerBlue
        Appearance4.BackColor2 = System.Drawing.Color.RoyalBlue
        Appearance4.BackGradientStyle = Infragistics.Win.GradientStyle.Vertical
        Appearance4.FontData.SizeInPoints = CType(resources.GetObject("resource.SizeInPoints"), Single)
        Appearance4.ForeColor = System.Drawing.Color.Navy
        Appearance4.ThemedElementAlpha = Infragistics.Win.Alpha.Transparent
        Me.UltraGrid1.DisplayLayout.Override.HeaderAppearance = Appearance4
        Me.UltraGrid1.DisplayLayout.Override.HeaderClickAction = Infragistics.Win.UltraWinGrid.HeaderClickAction.SortMulti
        Appearance5.BackColor = System.Drawing.Color.Transparent
        Appearance5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorAppearance = Appearance5
        Me.UltraGrid1.DisplayLayout.Override.RowSelectorHeaderStyle = Infragistics.Win.UltraWinGrid.RowSelectorHeaderStyle.ExtendFirstColumn
        Me.UltraGrid1.DisplayLayout.Override.RowSelectors = Infragistics.Win.DefaultableBoolean.[False]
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
        '
        'ContextMenuHeader
        '
        Me.ContextMenuHeader.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemAddNewVariable, Me.ToolStripMenuItemDeleteVariable, Me.ToolStripMenuItemEditVariable, Me.ToolStripMenuItem4, Me.MenuItemSortAscending, Me.MenuItemSortDescending, Me.MenuItemSeperator1, Me.MenuItemBestFitColumn, Me.MenuItemBestFitAllColumns, Me.MenuItemSeperator4, Me.ToolStripMenuItemCardView, Me.MenuItemPrint})
        Me.ContextMenuHeader.Name = "ContextMenuHeader"
        resources.ApplyResources(Me.ContextMenuHeader, "ContextMenuHeader")
        '
        'ToolStripMenuItemAddNewVariable
        '
        resources.ApplyResources(Me.ToolStripMenuItemAddNewVariable, "ToolStripMenuItemAddNewVariable")
        Me.ToolStripMenuItemAddNewVariable.Name = "ToolStripMenuItemAddNewVariable"
        '
        'ToolStripMenuItemDeleteVariable
        '
        resources.ApplyResources(Me.ToolStripMenuItemDeleteVariable, "ToolStripMenuItemDeleteVariable")
        Me.ToolStripMenuItemDeleteVariable.Name = "ToolStripMenuItemDeleteVariable"
        '
        'ToolStripMenuItemEditVariable
        '
        resources.ApplyResources(Me.ToolStripMenuItemEditVariable, "ToolStripMenuItemEditVariable")
        Me.ToolStripMenuItemEditVariable.Name = "ToolStripMenuItemEditVariable"
        '
        'ToolStripMenuItem4
        '
        Me.ToolStripMenuItem4.Name = "ToolStripMenuItem4"
        resources.ApplyResources(Me.ToolStripMenuItem4, "ToolStripMenuItem4")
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
        'ToolStripMenuItemCardView
        '
        Me.ToolStripMenuItemCardView.Name = "ToolStripMenuItemCardView"
        resources.ApplyResources(Me.ToolStripMenuItemCardView, "ToolStripMenuItemCardView")
        '
        'MenuItemPrint
        '
        resources.ApplyResources(Me.MenuItemPrint, "MenuItemPrint")
        Me.MenuItemPrint.Name = "MenuItemPrint"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "Delete.ico")
        '
        'VariableEditBox
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.UltraGrid1)
        Me.Name = "VariableEditBox"
        CType(Me.UltraGrid1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuHeader.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents UltraGrid1 As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents ContextMenuHeader As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSortAscending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSortDescending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemBestFitColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemBestFitAllColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemAddNewVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemEditVariable As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ToolStripMenuItemCardView As System.Windows.Forms.ToolStripMenuItem
End Class
