<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmFXWindow
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required for Windows Form Designer support
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmFXWindow))
        Dim formatstyle1 As LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle = New LidorSystems.IntegralUI.Lists.Style.TreeViewFormatStyle
        Dim cornershape1 As LidorSystems.IntegralUI.Style.BorderCornerShape = New LidorSystems.IntegralUI.Style.BorderCornerShape
        Dim watermarkimage1 As LidorSystems.IntegralUI.Style.WatermarkImage = New LidorSystems.IntegralUI.Style.WatermarkImage
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ToolStripMenuItemUpdate = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemRestoreLink = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemDeleteCadFile = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSeperator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCreateAllPlanes = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCreateAllWorkCoordinates = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCreateAllGeometry = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCollapseALL = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemExpandAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCreateAllSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCreateAxis = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCreateAxiSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCreatePoint = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemCreatePointSeparator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemWorkCoordinateCreate = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemWorkCoordinateActivate = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemWorkCoordinateSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemCreatePlane = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemActivatePlane = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemPlaneSeperator = New System.Windows.Forms.ToolStripSeparator
        Me.ToolStripMenuItemSelectAll = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemSelectAllChildren = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemInvertSelection = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItem1 = New System.Windows.Forms.ToolStripSeparator
        Me.AdvancedToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ToolStripMenuItemOptions = New System.Windows.Forms.ToolStripMenuItem
        Me.RefreshToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.FXTree1 = New BRIVORIO.CadFeatureTree.FXTree(Me.components)
        Me.ContextMenuStrip1.SuspendLayout()
        CType(Me.FXTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemUpdate, Me.ToolStripMenuItemRestoreLink, Me.ToolStripMenuItemDeleteCadFile, Me.ToolStripMenuItemSeperator1, Me.ToolStripMenuItemCreateAllPlanes, Me.ToolStripMenuItemCreateAllWorkCoordinates, Me.ToolStripMenuItemCreateAllGeometry, Me.ToolStripSeparator1, Me.ToolStripMenuItemCollapseALL, Me.ToolStripMenuItemExpandAll, Me.ToolStripMenuItemCreateAllSeperator, Me.ToolStripMenuItemCreateAxis, Me.ToolStripMenuItemCreateAxiSeperator, Me.ToolStripMenuItemCreatePoint, Me.ToolStripMenuItemCreatePointSeparator, Me.ToolStripMenuItemWorkCoordinateCreate, Me.ToolStripMenuItemWorkCoordinateActivate, Me.ToolStripMenuItemWorkCoordinateSeperator, Me.ToolStripMenuItemCreatePlane, Me.ToolStripMenuItemActivatePlane, Me.ToolStripMenuItemPlaneSeperator, Me.ToolStripMenuItemSelectAll, Me.ToolStripMenuItemSelectAllChildren, Me.ToolStripMenuItemInvertSelection, Me.ToolStripMenuItem1, Me.AdvancedToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ToolStripMenuItemUpdate
        '
        resources.ApplyResources(Me.ToolStripMenuItemUpdate, "ToolStripMenuItemUpdate")
        Me.ToolStripMenuItemUpdate.Name = "ToolStripMenuItemUpdate"
        '
        'ToolStripMenuItemRestoreLink
        '
        resources.ApplyResources(Me.ToolStripMenuItemRestoreLink, "ToolStripMenuItemRestoreLink")
        Me.ToolStripMenuItemRestoreLink.Name = "ToolStripMenuItemRestoreLink"
        '
        'ToolStripMenuItemDeleteCadFile
        '
        resources.ApplyResources(Me.ToolStripMenuItemDeleteCadFile, "ToolStripMenuItemDeleteCadFile")
        Me.ToolStripMenuItemDeleteCadFile.Name = "ToolStripMenuItemDeleteCadFile"
        '
        'ToolStripMenuItemSeperator1
        '
        Me.ToolStripMenuItemSeperator1.Name = "ToolStripMenuItemSeperator1"
        resources.ApplyResources(Me.ToolStripMenuItemSeperator1, "ToolStripMenuItemSeperator1")
        '
        'ToolStripMenuItemCreateAllPlanes
        '
        Me.ToolStripMenuItemCreateAllPlanes.Name = "ToolStripMenuItemCreateAllPlanes"
        resources.ApplyResources(Me.ToolStripMenuItemCreateAllPlanes, "ToolStripMenuItemCreateAllPlanes")
        '
        'ToolStripMenuItemCreateAllWorkCoordinates
        '
        Me.ToolStripMenuItemCreateAllWorkCoordinates.Name = "ToolStripMenuItemCreateAllWorkCoordinates"
        resources.ApplyResources(Me.ToolStripMenuItemCreateAllWorkCoordinates, "ToolStripMenuItemCreateAllWorkCoordinates")
        '
        'ToolStripMenuItemCreateAllGeometry
        '
        Me.ToolStripMenuItemCreateAllGeometry.Name = "ToolStripMenuItemCreateAllGeometry"
        resources.ApplyResources(Me.ToolStripMenuItemCreateAllGeometry, "ToolStripMenuItemCreateAllGeometry")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'ToolStripMenuItemCollapseALL
        '
        resources.ApplyResources(Me.ToolStripMenuItemCollapseALL, "ToolStripMenuItemCollapseALL")
        Me.ToolStripMenuItemCollapseALL.Name = "ToolStripMenuItemCollapseALL"
        '
        'ToolStripMenuItemExpandAll
        '
        resources.ApplyResources(Me.ToolStripMenuItemExpandAll, "ToolStripMenuItemExpandAll")
        Me.ToolStripMenuItemExpandAll.Name = "ToolStripMenuItemExpandAll"
        '
        'ToolStripMenuItemCreateAllSeperator
        '
        Me.ToolStripMenuItemCreateAllSeperator.Name = "ToolStripMenuItemCreateAllSeperator"
        resources.ApplyResources(Me.ToolStripMenuItemCreateAllSeperator, "ToolStripMenuItemCreateAllSeperator")
        '
        'ToolStripMenuItemCreateAxis
        '
        resources.ApplyResources(Me.ToolStripMenuItemCreateAxis, "ToolStripMenuItemCreateAxis")
        Me.ToolStripMenuItemCreateAxis.Name = "ToolStripMenuItemCreateAxis"
        '
        'ToolStripMenuItemCreateAxiSeperator
        '
        Me.ToolStripMenuItemCreateAxiSeperator.Name = "ToolStripMenuItemCreateAxiSeperator"
        resources.ApplyResources(Me.ToolStripMenuItemCreateAxiSeperator, "ToolStripMenuItemCreateAxiSeperator")
        '
        'ToolStripMenuItemCreatePoint
        '
        resources.ApplyResources(Me.ToolStripMenuItemCreatePoint, "ToolStripMenuItemCreatePoint")
        Me.ToolStripMenuItemCreatePoint.Name = "ToolStripMenuItemCreatePoint"
        '
        'ToolStripMenuItemCreatePointSeparator
        '
        Me.ToolStripMenuItemCreatePointSeparator.Name = "ToolStripMenuItemCreatePointSeparator"
        resources.ApplyResources(Me.ToolStripMenuItemCreatePointSeparator, "ToolStripMenuItemCreatePointSeparator")
        '
        'ToolStripMenuItemWorkCoordinateCreate
        '
        resources.ApplyResources(Me.ToolStripMenuItemWorkCoordinateCreate, "ToolStripMenuItemWorkCoordinateCreate")
        Me.ToolStripMenuItemWorkCoordinateCreate.Name = "ToolStripMenuItemWorkCoordinateCreate"
        '
        'ToolStripMenuItemWorkCoordinateActivate
        '
        Me.ToolStripMenuItemWorkCoordinateActivate.Name = "ToolStripMenuItemWorkCoordinateActivate"
        resources.ApplyResources(Me.ToolStripMenuItemWorkCoordinateActivate, "ToolStripMenuItemWorkCoordinateActivate")
        '
        'ToolStripMenuItemWorkCoordinateSeperator
        '
        Me.ToolStripMenuItemWorkCoordinateSeperator.Name = "ToolStripMenuItemWorkCoordinateSeperator"
        resources.ApplyResources(Me.ToolStripMenuItemWorkCoordinateSeperator, "ToolStripMenuItemWorkCoordinateSeperator")
        '
        'ToolStripMenuItemCreatePlane
        '
        resources.ApplyResources(Me.ToolStripMenuItemCreatePlane, "ToolStripMenuItemCreatePlane")
        Me.ToolStripMenuItemCreatePlane.Name = "ToolStripMenuItemCreatePlane"
        '
        'ToolStripMenuItemActivatePlane
        '
        Me.ToolStripMenuItemActivatePlane.Name = "ToolStripMenuItemActivatePlane"
        resources.ApplyResources(Me.ToolStripMenuItemActivatePlane, "ToolStripMenuItemActivatePlane")
        '
        'ToolStripMenuItemPlaneSeperator
        '
        Me.ToolStripMenuItemPlaneSeperator.Name = "ToolStripMenuItemPlaneSeperator"
        resources.ApplyResources(Me.ToolStripMenuItemPlaneSeperator, "ToolStripMenuItemPlaneSeperator")
        '
        'ToolStripMenuItemSelectAll
        '
        Me.ToolStripMenuItemSelectAll.Name = "ToolStripMenuItemSelectAll"
        resources.ApplyResources(Me.ToolStripMenuItemSelectAll, "ToolStripMenuItemSelectAll")
        '
        'ToolStripMenuItemSelectAllChildren
        '
        Me.ToolStripMenuItemSelectAllChildren.Name = "ToolStripMenuItemSelectAllChildren"
        resources.ApplyResources(Me.ToolStripMenuItemSelectAllChildren, "ToolStripMenuItemSelectAllChildren")
        '
        'ToolStripMenuItemInvertSelection
        '
        Me.ToolStripMenuItemInvertSelection.Name = "ToolStripMenuItemInvertSelection"
        resources.ApplyResources(Me.ToolStripMenuItemInvertSelection, "ToolStripMenuItemInvertSelection")
        '
        'ToolStripMenuItem1
        '
        Me.ToolStripMenuItem1.Name = "ToolStripMenuItem1"
        resources.ApplyResources(Me.ToolStripMenuItem1, "ToolStripMenuItem1")
        '
        'AdvancedToolStripMenuItem
        '
        Me.AdvancedToolStripMenuItem.DropDownItems.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripMenuItemOptions, Me.RefreshToolStripMenuItem})
        Me.AdvancedToolStripMenuItem.Name = "AdvancedToolStripMenuItem"
        resources.ApplyResources(Me.AdvancedToolStripMenuItem, "AdvancedToolStripMenuItem")
        '
        'ToolStripMenuItemOptions
        '
        resources.ApplyResources(Me.ToolStripMenuItemOptions, "ToolStripMenuItemOptions")
        Me.ToolStripMenuItemOptions.Name = "ToolStripMenuItemOptions"
        '
        'RefreshToolStripMenuItem
        '
        resources.ApplyResources(Me.RefreshToolStripMenuItem, "RefreshToolStripMenuItem")
        Me.RefreshToolStripMenuItem.Name = "RefreshToolStripMenuItem"
        '
        'FXTree1
        '
        Me.FXTree1.ContentPanel.BackColor = System.Drawing.Color.Transparent
        Me.FXTree1.ContentPanel.Location = CType(resources.GetObject("FXTree1.ContentPanel.Location"), System.Drawing.Point)
        Me.FXTree1.ContentPanel.Name = ""
        Me.FXTree1.ContentPanel.Size = CType(resources.GetObject("FXTree1.ContentPanel.Size"), System.Drawing.Size)
        Me.FXTree1.ContentPanel.TabIndex = CType(resources.GetObject("FXTree1.ContentPanel.TabIndex"), Integer)
        Me.FXTree1.ContentPanel.TabStop = False
        Me.FXTree1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.FXTree1.Cursor = System.Windows.Forms.Cursors.Default
        resources.ApplyResources(Me.FXTree1, "FXTree1")
        cornershape1.BottomLeft = LidorSystems.IntegralUI.Style.CornerShape.Straight
        cornershape1.BottomRight = LidorSystems.IntegralUI.Style.CornerShape.Straight
        cornershape1.TopLeft = LidorSystems.IntegralUI.Style.CornerShape.Straight
        cornershape1.TopRight = LidorSystems.IntegralUI.Style.CornerShape.Straight
        formatstyle1.BorderCornerShape = cornershape1
        formatstyle1.BorderLineStyle = LidorSystems.IntegralUI.Style.LineStyle.Solid
        formatstyle1.BorderVisibility = LidorSystems.IntegralUI.Style.BorderVisibility.All
        formatstyle1.LineStyle = LidorSystems.IntegralUI.Style.LineStyle.LightMistGrey
        Me.FXTree1.FormatStyle = formatstyle1
        Me.FXTree1.Name = "FXTree1"
        Me.FXTree1.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        Me.FXTree1.WatermarkImage = watermarkimage1
        '
        'frmFXWindow
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.FXTree1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.None
        Me.Name = "frmFXWindow"
        Me.ShowInTaskbar = False
        Me.ContextMenuStrip1.ResumeLayout(False)
        CType(Me.FXTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

    Friend WithEvents FXTree1 As BRIVORIO.CadFeatureTree.FXTree
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ToolStripMenuItemUpdate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSeperator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCreateAllPlanes As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCreateAllWorkCoordinates As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCreateAllGeometry As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCreateAllSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCreateAxis As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCreateAxiSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCreatePoint As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemCreatePointSeparator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemWorkCoordinateCreate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemWorkCoordinateActivate As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemWorkCoordinateSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCreatePlane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemActivatePlane As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemPlaneSeperator As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemSelectAll As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemSelectAllChildren As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemInvertSelection As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItem1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents AdvancedToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemOptions As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents RefreshToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemRestoreLink As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemDeleteCadFile As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ToolStripMenuItemCollapseALL As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripMenuItemExpandAll As System.Windows.Forms.ToolStripMenuItem

End Class
