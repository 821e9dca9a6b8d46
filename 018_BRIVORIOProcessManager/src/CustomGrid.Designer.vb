<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class CustomGrid
    Inherits Infragistics.Win.UltraWinGrid.UltraGrid

    'UserControl overrides dispose to clean up the component list.
    'Clean up any resources being used.
    Protected Overrides Sub Dispose(disposing As Boolean)
        Try
            If m_ParentForm IsNot Nothing Then
                m_ParentForm = Nothing
            End If

            If Me.m_GridDragDropDrawHandler IsNot Nothing Then
                Me.m_GridDragDropDrawHandler.Dispose()
                Me.m_GridDragDropDrawHandler = Nothing
            End If

            If Me.m_GridRowDrawHandler IsNot Nothing Then
                Me.m_GridRowDrawHandler.Dispose()
                Me.m_GridRowDrawHandler = Nothing
            End If

            If disposing Then
                If (Not (components Is Nothing)) Then
                    components.Dispose()
                End If
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(CustomGrid))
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
        Me.ContextMenuHeader.SuspendLayout()
        CType(Me, System.ComponentModel.ISupportInitialize).BeginInit()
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
        'CustomGrid
        '
        Me.AllowDrop = True
        Me.DisplayLayout.ViewStyle = Infragistics.Win.UltraWinGrid.ViewStyle.SingleBand
        resources.ApplyResources(Me, "$this")
        Me.ContextMenuHeader.ResumeLayout(False)
        CType(Me, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ContextMenuHeader As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents MenuItemSortAscending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSortDescending As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemGroupByThisColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemGroupByPane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemClearSorting As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemRemoveThisColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemColumnChooser As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemResetColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator3 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemBestFitColumn As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemBestFitAllColumns As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator4 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemAllowRowFiltering As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemClearRowFiltering As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MenuItemSeperator5 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents MenuItemPrint As System.Windows.Forms.ToolStripMenuItem

End Class
