Namespace TechControls
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ParameterToolViewer
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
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
        Me.StatusStrip1 = New System.Windows.Forms.StatusStrip
        Me.ToolStripDropDownButtonCollapseAll = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripDropDownButtonExpandAll = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripDropDownButtonViewStandard = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripDropDownButtonViewTurretsStations = New System.Windows.Forms.ToolStripDropDownButton
        Me.ToolStripDropDownButtonViewToolTypeFolders = New System.Windows.Forms.ToolStripDropDownButton
        Me.UltraTree1 = New Infragistics.Win.UltraWinTree.UltraTree
        Me.StatusStrip1.SuspendLayout()
        CType(Me.UltraTree1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'StatusStrip1
        '
        Me.StatusStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ToolStripDropDownButtonCollapseAll, Me.ToolStripDropDownButtonExpandAll, Me.ToolStripDropDownButtonViewStandard, Me.ToolStripDropDownButtonViewTurretsStations, Me.ToolStripDropDownButtonViewToolTypeFolders})
        Me.StatusStrip1.LayoutStyle = System.Windows.Forms.ToolStripLayoutStyle.HorizontalStackWithOverflow
        Me.StatusStrip1.Location = New System.Drawing.Point(0, 402)
        Me.StatusStrip1.Name = "StatusStrip1"
        Me.StatusStrip1.Size = New System.Drawing.Size(302, 22)
        Me.StatusStrip1.SizingGrip = False
        Me.StatusStrip1.TabIndex = 1
        Me.StatusStrip1.Text = "StatusStrip1"
        '
        'ToolStripDropDownButtonCollapseAll
        '
        Me.ToolStripDropDownButtonCollapseAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripDropDownButtonCollapseAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButtonCollapseAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonCollapseAll.Name = "ToolStripDropDownButtonCollapseAll"
        Me.ToolStripDropDownButtonCollapseAll.ShowDropDownArrow = False
        Me.ToolStripDropDownButtonCollapseAll.Size = New System.Drawing.Size(4, 20)
        Me.ToolStripDropDownButtonCollapseAll.Text = "Collapse All"
        '
        'ToolStripDropDownButtonExpandAll
        '
        Me.ToolStripDropDownButtonExpandAll.Alignment = System.Windows.Forms.ToolStripItemAlignment.Right
        Me.ToolStripDropDownButtonExpandAll.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Image
        Me.ToolStripDropDownButtonExpandAll.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonExpandAll.Name = "ToolStripDropDownButtonExpandAll"
        Me.ToolStripDropDownButtonExpandAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.ToolStripDropDownButtonExpandAll.ShowDropDownArrow = False
        Me.ToolStripDropDownButtonExpandAll.Size = New System.Drawing.Size(4, 20)
        Me.ToolStripDropDownButtonExpandAll.Text = "Collapse All"
        Me.ToolStripDropDownButtonExpandAll.ToolTipText = "Expand All"
        '
        'ToolStripDropDownButtonViewStandard
        '
        Me.ToolStripDropDownButtonViewStandard.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonViewStandard.Name = "ToolStripDropDownButtonViewStandard"
        Me.ToolStripDropDownButtonViewStandard.ShowDropDownArrow = False
        Me.ToolStripDropDownButtonViewStandard.Size = New System.Drawing.Size(58, 20)
        Me.ToolStripDropDownButtonViewStandard.Text = "Standard"
        '
        'ToolStripDropDownButtonViewTurretsStations
        '
        Me.ToolStripDropDownButtonViewTurretsStations.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonViewTurretsStations.Name = "ToolStripDropDownButtonViewTurretsStations"
        Me.ToolStripDropDownButtonViewTurretsStations.ShowDropDownArrow = False
        Me.ToolStripDropDownButtonViewTurretsStations.Size = New System.Drawing.Size(48, 20)
        Me.ToolStripDropDownButtonViewTurretsStations.Text = "Turrets"
        '
        'ToolStripDropDownButtonViewToolTypeFolders
        '
        Me.ToolStripDropDownButtonViewToolTypeFolders.ImageTransparentColor = System.Drawing.Color.Magenta
        Me.ToolStripDropDownButtonViewToolTypeFolders.Name = "ToolStripDropDownButtonViewToolTypeFolders"
        Me.ToolStripDropDownButtonViewToolTypeFolders.ShowDropDownArrow = False
        Me.ToolStripDropDownButtonViewToolTypeFolders.Size = New System.Drawing.Size(69, 20)
        Me.ToolStripDropDownButtonViewToolTypeFolders.Text = "Tool Types"
        Me.ToolStripDropDownButtonViewToolTypeFolders.ToolTipText = "Tool Type Folders"
        '
        'UltraTree1
        '
        Me.UltraTree1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.UltraTree1.Location = New System.Drawing.Point(0, 0)
        Me.UltraTree1.Name = "UltraTree1"
        Me.UltraTree1.ShowLines = False
        Me.UltraTree1.Size = New System.Drawing.Size(302, 402)
        Me.UltraTree1.TabIndex = 2
        '
        'ParameterToolViewer
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.Control
        Me.Controls.Add(Me.UltraTree1)
        Me.Controls.Add(Me.StatusStrip1)
        Me.MinimumSize = New System.Drawing.Size(302, 424)
        Me.Name = "ParameterToolViewer"
        Me.Size = New System.Drawing.Size(302, 424)
        Me.StatusStrip1.ResumeLayout(False)
        Me.StatusStrip1.PerformLayout()
        CType(Me.UltraTree1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents StatusStrip1 As System.Windows.Forms.StatusStrip
    Friend WithEvents ToolStripDropDownButtonCollapseAll As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripDropDownButtonExpandAll As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripDropDownButtonViewStandard As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripDropDownButtonViewTurretsStations As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents ToolStripDropDownButtonViewToolTypeFolders As System.Windows.Forms.ToolStripDropDownButton
    Friend WithEvents UltraTree1 As Infragistics.Win.UltraWinTree.UltraTree
End Class
End Namespace
