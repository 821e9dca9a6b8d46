<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmSettings
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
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
        Me.components = New System.ComponentModel.Container()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(FrmSettings))
        Me.OK_Button = New System.Windows.Forms.Button()
        Me.Cancel_Button = New System.Windows.Forms.Button()
        Me.Zebra_ButtonColor1 = New System.Windows.Forms.Button()
        Me.LabelColor1 = New System.Windows.Forms.Label()
        Me.LabelColor2 = New System.Windows.Forms.Label()
        Me.Zebra_ButtonColor2 = New System.Windows.Forms.Button()
        Me.Zebra_TrackBarResolution = New System.Windows.Forms.TrackBar()
        Me.Zebra_TrackBarWidth = New System.Windows.Forms.TrackBar()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.GroupBox7 = New System.Windows.Forms.GroupBox()
        Me.Normal_TrackBarArrowHeight = New System.Windows.Forms.TrackBar()
        Me.GroupBox9 = New System.Windows.Forms.GroupBox()
        Me.Normal_ButtonArrowColor = New System.Windows.Forms.Button()
        Me.Normal_LabelColor = New System.Windows.Forms.Label()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.GroupBox5 = New System.Windows.Forms.GroupBox()
        Me.GroupBox6 = New System.Windows.Forms.GroupBox()
        Me.GroupBox8 = New System.Windows.Forms.GroupBox()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.DataGridView1 = New System.Windows.Forms.DataGridView()
        Me.Curvature = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.Radius = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.ViewColor = New System.Windows.Forms.DataGridViewImageColumn()
        Me.ColorMapDataBindingSource = New System.Windows.Forms.BindingSource(Me.components)
        Me.ButtonDelete = New System.Windows.Forms.Button()
        Me.ButtonAdd = New System.Windows.Forms.Button()
        Me.ContextMenuStrip1 = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.SelectAllToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ToolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.DeleteRowsToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.AddRowToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ColorDialog1 = New System.Windows.Forms.ColorDialog()
        CType(Me.Zebra_TrackBarResolution, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.Zebra_TrackBarWidth, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        CType(Me.Normal_TrackBarArrowHeight, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.ColorMapDataBindingSource, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.ContextMenuStrip1.SuspendLayout()
        Me.SuspendLayout()
        '
        'OK_Button
        '
        resources.ApplyResources(Me.OK_Button, "OK_Button")
        Me.OK_Button.Name = "OK_Button"
        '
        'Cancel_Button
        '
        resources.ApplyResources(Me.Cancel_Button, "Cancel_Button")
        Me.Cancel_Button.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.Cancel_Button.Name = "Cancel_Button"
        '
        'Zebra_ButtonColor1
        '
        resources.ApplyResources(Me.Zebra_ButtonColor1, "Zebra_ButtonColor1")
        Me.Zebra_ButtonColor1.Name = "Zebra_ButtonColor1"
        Me.Zebra_ButtonColor1.UseVisualStyleBackColor = True
        '
        'LabelColor1
        '
        resources.ApplyResources(Me.LabelColor1, "LabelColor1")
        Me.LabelColor1.Name = "LabelColor1"
        '
        'LabelColor2
        '
        resources.ApplyResources(Me.LabelColor2, "LabelColor2")
        Me.LabelColor2.Name = "LabelColor2"
        '
        'Zebra_ButtonColor2
        '
        resources.ApplyResources(Me.Zebra_ButtonColor2, "Zebra_ButtonColor2")
        Me.Zebra_ButtonColor2.Name = "Zebra_ButtonColor2"
        Me.Zebra_ButtonColor2.UseVisualStyleBackColor = True
        '
        'Zebra_TrackBarResolution
        '
        resources.ApplyResources(Me.Zebra_TrackBarResolution, "Zebra_TrackBarResolution")
        Me.Zebra_TrackBarResolution.Maximum = 2048
        Me.Zebra_TrackBarResolution.Minimum = 100
        Me.Zebra_TrackBarResolution.Name = "Zebra_TrackBarResolution"
        Me.Zebra_TrackBarResolution.TickStyle = System.Windows.Forms.TickStyle.None
        Me.Zebra_TrackBarResolution.Value = 100
        '
        'Zebra_TrackBarWidth
        '
        resources.ApplyResources(Me.Zebra_TrackBarWidth, "Zebra_TrackBarWidth")
        Me.Zebra_TrackBarWidth.Maximum = 100
        Me.Zebra_TrackBarWidth.Minimum = 10
        Me.Zebra_TrackBarWidth.Name = "Zebra_TrackBarWidth"
        Me.Zebra_TrackBarWidth.TickStyle = System.Windows.Forms.TickStyle.None
        Me.Zebra_TrackBarWidth.Value = 100
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.GroupBox7)
        Me.GroupBox2.Controls.Add(Me.GroupBox9)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Normal_TrackBarArrowHeight)
        resources.ApplyResources(Me.GroupBox7, "GroupBox7")
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.TabStop = False
        '
        'Normal_TrackBarArrowHeight
        '
        resources.ApplyResources(Me.Normal_TrackBarArrowHeight, "Normal_TrackBarArrowHeight")
        Me.Normal_TrackBarArrowHeight.Maximum = 50
        Me.Normal_TrackBarArrowHeight.Minimum = 1
        Me.Normal_TrackBarArrowHeight.Name = "Normal_TrackBarArrowHeight"
        Me.Normal_TrackBarArrowHeight.TickStyle = System.Windows.Forms.TickStyle.None
        Me.Normal_TrackBarArrowHeight.Value = 50
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.Normal_ButtonArrowColor)
        Me.GroupBox9.Controls.Add(Me.Normal_LabelColor)
        resources.ApplyResources(Me.GroupBox9, "GroupBox9")
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.TabStop = False
        '
        'Normal_ButtonArrowColor
        '
        resources.ApplyResources(Me.Normal_ButtonArrowColor, "Normal_ButtonArrowColor")
        Me.Normal_ButtonArrowColor.Name = "Normal_ButtonArrowColor"
        Me.Normal_ButtonArrowColor.UseVisualStyleBackColor = True
        '
        'Normal_LabelColor
        '
        resources.ApplyResources(Me.Normal_LabelColor, "Normal_LabelColor")
        Me.Normal_LabelColor.Name = "Normal_LabelColor"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox5)
        Me.GroupBox1.Controls.Add(Me.GroupBox6)
        Me.GroupBox1.Controls.Add(Me.GroupBox8)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Zebra_TrackBarResolution)
        resources.ApplyResources(Me.GroupBox5, "GroupBox5")
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.TabStop = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Zebra_TrackBarWidth)
        resources.ApplyResources(Me.GroupBox6, "GroupBox6")
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.TabStop = False
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.Zebra_ButtonColor1)
        Me.GroupBox8.Controls.Add(Me.LabelColor1)
        Me.GroupBox8.Controls.Add(Me.LabelColor2)
        Me.GroupBox8.Controls.Add(Me.Zebra_ButtonColor2)
        resources.ApplyResources(Me.GroupBox8, "GroupBox8")
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.TabStop = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.DataGridView1)
        Me.GroupBox4.Controls.Add(Me.ButtonDelete)
        Me.GroupBox4.Controls.Add(Me.ButtonAdd)
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'DataGridView1
        '
        Me.DataGridView1.AllowUserToDeleteRows = False
        Me.DataGridView1.AllowUserToResizeRows = False
        Me.DataGridView1.AutoGenerateColumns = False
        Me.DataGridView1.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridView1.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridView1.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.Curvature, Me.Radius, Me.ViewColor})
        Me.DataGridView1.ContextMenuStrip = Me.ContextMenuStrip1
        Me.DataGridView1.DataSource = Me.ColorMapDataBindingSource
        resources.ApplyResources(Me.DataGridView1, "DataGridView1")
        Me.DataGridView1.Name = "DataGridView1"
        '
        'Curvature
        '
        Me.Curvature.DataPropertyName = "Curvature"
        resources.ApplyResources(Me.Curvature, "Curvature")
        Me.Curvature.Name = "Curvature"
        '
        'Radius
        '
        Me.Radius.DataPropertyName = "Radius"
        resources.ApplyResources(Me.Radius, "Radius")
        Me.Radius.Name = "Radius"
        '
        'ViewColor
        '
        Me.ViewColor.DataPropertyName = "Image"
        resources.ApplyResources(Me.ViewColor, "ViewColor")
        Me.ViewColor.ImageLayout = System.Windows.Forms.DataGridViewImageCellLayout.Stretch
        Me.ViewColor.Name = "ViewColor"
        Me.ViewColor.ReadOnly = True
        '
        'ColorMapDataBindingSource
        '
        Me.ColorMapDataBindingSource.DataSource = GetType(ColorMapData)
        '
        'ButtonDelete
        '
        resources.ApplyResources(Me.ButtonDelete, "ButtonDelete")
        Me.ButtonDelete.Name = "ButtonDelete"
        Me.ButtonDelete.UseVisualStyleBackColor = True
        '
        'ButtonAdd
        '
        resources.ApplyResources(Me.ButtonAdd, "ButtonAdd")
        Me.ButtonAdd.Name = "ButtonAdd"
        Me.ButtonAdd.UseVisualStyleBackColor = True
        '
        'ContextMenuStrip1
        '
        Me.ContextMenuStrip1.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.SelectAllToolStripMenuItem, Me.ToolStripSeparator1, Me.DeleteRowsToolStripMenuItem, Me.AddRowToolStripMenuItem})
        Me.ContextMenuStrip1.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStrip1, "ContextMenuStrip1")
        '
        'SelectAllToolStripMenuItem
        '
        Me.SelectAllToolStripMenuItem.Name = "SelectAllToolStripMenuItem"
        resources.ApplyResources(Me.SelectAllToolStripMenuItem, "SelectAllToolStripMenuItem")
        '
        'ToolStripSeparator1
        '
        Me.ToolStripSeparator1.Name = "ToolStripSeparator1"
        resources.ApplyResources(Me.ToolStripSeparator1, "ToolStripSeparator1")
        '
        'DeleteRowsToolStripMenuItem
        '
        resources.ApplyResources(Me.DeleteRowsToolStripMenuItem, "DeleteRowsToolStripMenuItem")
        Me.DeleteRowsToolStripMenuItem.Name = "DeleteRowsToolStripMenuItem"
        '
        'AddRowToolStripMenuItem
        '
        resources.ApplyResources(Me.AddRowToolStripMenuItem, "AddRowToolStripMenuItem")
        Me.AddRowToolStripMenuItem.Name = "AddRowToolStripMenuItem"
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        '
        'FrmSettings
        '
        Me.AcceptButton = Me.OK_Button
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.Cancel_Button
        Me.Controls.Add(Me.GroupBox4)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.OK_Button)
        Me.Controls.Add(Me.Cancel_Button)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedToolWindow
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmSettings"
        Me.ShowInTaskbar = False
        CType(Me.Zebra_TrackBarResolution, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.Zebra_TrackBarWidth, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox7.PerformLayout()
        CType(Me.Normal_TrackBarArrowHeight, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox9.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox6.PerformLayout()
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox8.PerformLayout()
        Me.GroupBox4.ResumeLayout(False)
        CType(Me.DataGridView1, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.ColorMapDataBindingSource, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ContextMenuStrip1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents OK_Button As System.Windows.Forms.Button
    Friend WithEvents Cancel_Button As System.Windows.Forms.Button
    Friend WithEvents Zebra_TrackBarWidth As System.Windows.Forms.TrackBar
    Friend WithEvents Zebra_TrackBarResolution As System.Windows.Forms.TrackBar
    Friend WithEvents LabelColor2 As System.Windows.Forms.Label
    Friend WithEvents Zebra_ButtonColor2 As System.Windows.Forms.Button
    Friend WithEvents LabelColor1 As System.Windows.Forms.Label
    Friend WithEvents Zebra_ButtonColor1 As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Normal_TrackBarArrowHeight As System.Windows.Forms.TrackBar
    Friend WithEvents Normal_LabelColor As System.Windows.Forms.Label
    Friend WithEvents Normal_ButtonArrowColor As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStrip1 As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DeleteRowsToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents AddRowToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ButtonDelete As System.Windows.Forms.Button
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents SelectAllToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ToolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents DataGridView1 As System.Windows.Forms.DataGridView
    Friend WithEvents ColorMapDataBindingSource As System.Windows.Forms.BindingSource
    Friend WithEvents Curvature As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents Radius As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents ViewColor As System.Windows.Forms.DataGridViewImageColumn
    Friend WithEvents ColorDialog1 As System.Windows.Forms.ColorDialog

End Class
