<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class NcOutputFrm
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.toolStripOutputs = New System.Windows.Forms.ToolStrip()
        Me.btnAdd = New System.Windows.Forms.ToolStripButton()
        Me.btnEdit = New System.Windows.Forms.ToolStripButton()
        Me.btnDelete = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator1 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnMerge = New System.Windows.Forms.ToolStripButton()
        Me.toolStripSeparator2 = New System.Windows.Forms.ToolStripSeparator()
        Me.btnEditPost = New System.Windows.Forms.ToolStripButton()
        Me.btnAddMissingPosts = New System.Windows.Forms.ToolStripButton()
        Me.gridOutputs = New Infragistics.Win.UltraWinGrid.UltraGrid()
        Me.chkShowSplitOutputs = New System.Windows.Forms.CheckBox()
        Me.grpDetails = New System.Windows.Forms.GroupBox()
        Me.chkStandard = New System.Windows.Forms.CheckBox()
        Me.chkLong = New System.Windows.Forms.CheckBox()
        Me.chkExtended = New System.Windows.Forms.CheckBox()
        Me.chkCLFile = New System.Windows.Forms.CheckBox()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.toolStripOutputs.SuspendLayout()
        CType(Me.gridOutputs, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpDetails.SuspendLayout()
        Me.SuspendLayout()
        '
        'toolStripOutputs
        '
        Me.toolStripOutputs.GripStyle = System.Windows.Forms.ToolStripGripStyle.Hidden
        Me.toolStripOutputs.Font = New System.Drawing.Font("Microsoft Sans Serif", 8.25!)
        Me.toolStripOutputs.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.btnAdd, Me.btnEdit, Me.btnDelete, Me.toolStripSeparator1, Me.btnMerge, Me.toolStripSeparator2, Me.btnEditPost, Me.btnAddMissingPosts})
        Me.toolStripOutputs.Location = New System.Drawing.Point(0, 0)
        Me.toolStripOutputs.Name = "toolStripOutputs"
        Me.toolStripOutputs.Size = New System.Drawing.Size(760, 25)
        '
        'btnAdd
        '
        Me.btnAdd.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Text = "New"
        '
        'btnEdit
        '
        Me.btnEdit.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnEdit.Name = "btnEdit"
        Me.btnEdit.Text = "Edit"
        '
        'btnDelete
        '
        Me.btnDelete.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Text = "Delete"
        '
        'btnMerge
        '
        Me.btnMerge.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnMerge.Name = "btnMerge"
        Me.btnMerge.Text = "Merge"
        '
        'btnEditPost
        '
        Me.btnEditPost.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnEditPost.Name = "btnEditPost"
        Me.btnEditPost.Text = "Edit post"
        '
        'btnAddMissingPosts
        '
        Me.btnAddMissingPosts.DisplayStyle = System.Windows.Forms.ToolStripItemDisplayStyle.Text
        Me.btnAddMissingPosts.Name = "btnAddMissingPosts"
        Me.btnAddMissingPosts.Text = "Missing posts"
        '
        'gridOutputs
        '
        Me.gridOutputs.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gridOutputs.DisplayLayout.Override.CellClickAction = Infragistics.Win.UltraWinGrid.CellClickAction.RowSelect
        Me.gridOutputs.DisplayLayout.Override.SelectTypeRow = Infragistics.Win.UltraWinGrid.SelectType.Extended
        Me.gridOutputs.Location = New System.Drawing.Point(8, 30)
        Me.gridOutputs.Name = "gridOutputs"
        Me.gridOutputs.Size = New System.Drawing.Size(744, 270)
        Me.gridOutputs.TabIndex = 0
        '
        'chkShowSplitOutputs
        '
        Me.chkShowSplitOutputs.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left), System.Windows.Forms.AnchorStyles)
        Me.chkShowSplitOutputs.AutoSize = True
        Me.chkShowSplitOutputs.Location = New System.Drawing.Point(8, 308)
        Me.chkShowSplitOutputs.Name = "chkShowSplitOutputs"
        Me.chkShowSplitOutputs.TabIndex = 1
        Me.chkShowSplitOutputs.Text = "Show split outputs"
        '
        'grpDetails
        '
        Me.grpDetails.Anchor = CType(((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.grpDetails.Controls.Add(Me.chkStandard)
        Me.grpDetails.Controls.Add(Me.chkLong)
        Me.grpDetails.Controls.Add(Me.chkExtended)
        Me.grpDetails.Controls.Add(Me.chkCLFile)
        Me.grpDetails.Location = New System.Drawing.Point(8, 332)
        Me.grpDetails.Name = "grpDetails"
        Me.grpDetails.Size = New System.Drawing.Size(744, 46)
        Me.grpDetails.TabIndex = 2
        Me.grpDetails.TabStop = False
        Me.grpDetails.Text = "NCCode File"
        '
        'chkStandard
        '
        Me.chkStandard.AutoSize = True
        Me.chkStandard.Location = New System.Drawing.Point(10, 19)
        Me.chkStandard.Name = "chkStandard"
        Me.chkStandard.TabIndex = 0
        Me.chkStandard.Text = "Standard"
        '
        'chkLong
        '
        Me.chkLong.AutoSize = True
        Me.chkLong.Location = New System.Drawing.Point(130, 19)
        Me.chkLong.Name = "chkLong"
        Me.chkLong.TabIndex = 1
        Me.chkLong.Text = "Long"
        '
        'chkExtended
        '
        Me.chkExtended.AutoSize = True
        Me.chkExtended.Location = New System.Drawing.Point(250, 19)
        Me.chkExtended.Name = "chkExtended"
        Me.chkExtended.TabIndex = 2
        Me.chkExtended.Text = "Extended"
        '
        'chkCLFile
        '
        Me.chkCLFile.AutoSize = True
        Me.chkCLFile.Location = New System.Drawing.Point(370, 19)
        Me.chkCLFile.Name = "chkCLFile"
        Me.chkCLFile.TabIndex = 3
        Me.chkCLFile.Text = "CLFile"
        '
        'btnOK
        '
        Me.btnOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnOK.Location = New System.Drawing.Point(526, 386)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(140, 26)
        Me.btnOK.TabIndex = 3
        Me.btnOK.Text = "OK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        Me.btnCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(672, 386)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(80, 26)
        Me.btnCancel.TabIndex = 4
        Me.btnCancel.Text = "Cancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'NcOutputFrm
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(760, 420)
        Me.Controls.Add(Me.gridOutputs)
        Me.Controls.Add(Me.chkShowSplitOutputs)
        Me.Controls.Add(Me.grpDetails)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.toolStripOutputs)
        Me.MinimizeBox = False
        Me.MinimumSize = New System.Drawing.Size(480, 300)
        Me.Name = "NcOutputFrm"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "NCCode output settings"
        Me.toolStripOutputs.ResumeLayout(False)
        Me.toolStripOutputs.PerformLayout()
        CType(Me.gridOutputs, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpDetails.ResumeLayout(False)
        Me.grpDetails.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents toolStripOutputs As System.Windows.Forms.ToolStrip
    Friend WithEvents btnAdd As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnEdit As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnDelete As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator1 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnMerge As System.Windows.Forms.ToolStripButton
    Friend WithEvents toolStripSeparator2 As System.Windows.Forms.ToolStripSeparator
    Friend WithEvents btnEditPost As System.Windows.Forms.ToolStripButton
    Friend WithEvents btnAddMissingPosts As System.Windows.Forms.ToolStripButton
    Friend WithEvents gridOutputs As Infragistics.Win.UltraWinGrid.UltraGrid
    Friend WithEvents chkShowSplitOutputs As System.Windows.Forms.CheckBox
    Friend WithEvents grpDetails As System.Windows.Forms.GroupBox
    Friend WithEvents chkStandard As System.Windows.Forms.CheckBox
    Friend WithEvents chkLong As System.Windows.Forms.CheckBox
    Friend WithEvents chkExtended As System.Windows.Forms.CheckBox
    Friend WithEvents chkCLFile As System.Windows.Forms.CheckBox
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
