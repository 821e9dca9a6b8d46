<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FreeFormEditor
    Inherits System.Windows.Forms.UserControl

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        m_CheckSelectionSet = Nothing
        m_PartSelectionSet = Nothing
        m_PartSelectionSet = Nothing
        SaveSettings()
        Commands.AddInApp.espApplication.Document.ActiveSelectionSet = Nothing
        Try
            If disposing Then
                If Not components Is Nothing Then components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

#Region " Windows Form Designer generated code "

    Friend WithEvents PanelDigitizeControls As System.Windows.Forms.Panel
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents ExpandableGroupBox1 As Controls.ExpandableGroupBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents ReverseNormalToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DeleteToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FreeFormEditor))
        Me.ExpandableGroupBox1 = New BRIVORIO.Controls.ExpandableGroupBox
        Me.TextBoxName = New System.Windows.Forms.TextBox
        Me.PanelDigitizeControls = New System.Windows.Forms.Panel
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.ReverseNormalToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.DeleteToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem
        Me.ExpandableGroupBox1.ControlsPanel.SuspendLayout()
        Me.ExpandableGroupBox1.SuspendLayout()
        Me.PanelDigitizeControls.SuspendLayout()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'ExpandableGroupBox1
        '
        Me.ExpandableGroupBox1.BackColor2 = System.Drawing.Color.FromArgb(CType(CType(191, Byte), Integer), CType(CType(205, Byte), Integer), CType(CType(219, Byte), Integer))
        Me.ExpandableGroupBox1.BorderColor = System.Drawing.Color.Black
        Me.ExpandableGroupBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.ExpandableGroupBox1.BorderWidth = 1
        Me.ExpandableGroupBox1.Caption = "Name"
        Me.ExpandableGroupBox1.CollapsedImage = CType(resources.GetObject("ExpandableGroupBox1.CollapsedImage"), System.Drawing.Image)
        '
        'ExpandableGroupBox1.ControlsPanel
        '
        Me.ExpandableGroupBox1.ControlsPanel.BackColor = System.Drawing.SystemColors.Control
        Me.ExpandableGroupBox1.ControlsPanel.BackColor2 = System.Drawing.SystemColors.Info
        Me.ExpandableGroupBox1.ControlsPanel.Controls.Add(Me.TextBoxName)
        resources.ApplyResources(Me.ExpandableGroupBox1.ControlsPanel, "ExpandableGroupBox1.ControlsPanel")
        Me.ExpandableGroupBox1.ControlsPanel.Name = "ControlsPanel"
        Me.ExpandableGroupBox1.Curvature = 4
        Me.ExpandableGroupBox1.DisableCollapsing = True
        resources.ApplyResources(Me.ExpandableGroupBox1, "ExpandableGroupBox1")
        Me.ExpandableGroupBox1.Expanded = True
        Me.ExpandableGroupBox1.ExpandedImage = CType(resources.GetObject("ExpandableGroupBox1.ExpandedImage"), System.Drawing.Image)
        Me.ExpandableGroupBox1.GradientMode = BRIVORIO.Controls.ExpandableGroupBoxPanel.LinearGradientMode.ForwardDiagonal
        Me.ExpandableGroupBox1.Name = "ExpandableGroupBox1"
        '
        'TextBoxName
        '
        resources.ApplyResources(Me.TextBoxName, "TextBoxName")
        Me.TextBoxName.Name = "TextBoxName"
        '
        'PanelDigitizeControls
        '
        resources.ApplyResources(Me.PanelDigitizeControls, "PanelDigitizeControls")
        Me.PanelDigitizeControls.Controls.Add(Me.ExpandableGroupBox1)
        Me.PanelDigitizeControls.Name = "PanelDigitizeControls"
        '
        'ImageList1
        '
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageList1.Images.SetKeyName(0, "ReverseNormal")
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.ReverseNormalToolStripMenuItem, Me.SelectAllToolStripMenuItem, Me.DeleteToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'ReverseNormalToolStripMenuItem
        '
        Me.ReverseNormalToolStripMenuItem.Name = "ReverseNormalToolStripMenuItem"
        resources.ApplyResources(Me.ReverseNormalToolStripMenuItem, "ReverseNormalToolStripMenuItem")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'DeleteToolStripMenuItem
        '
        resources.ApplyResources(Me.DeleteToolStripMenuItem, "DeleteToolStripMenuItem")
        Me.DeleteToolStripMenuItem.Name = "DeleteToolStripMenuItem"
        '
        'FreeFormEditor
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelDigitizeControls)
        Me.Name = "FreeFormEditor"
        Me.ExpandableGroupBox1.ControlsPanel.ResumeLayout(False)
        Me.ExpandableGroupBox1.ControlsPanel.PerformLayout()
        Me.ExpandableGroupBox1.ResumeLayout(False)
        Me.PanelDigitizeControls.ResumeLayout(False)
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
