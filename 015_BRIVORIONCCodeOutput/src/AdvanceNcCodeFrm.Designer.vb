<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AdvanceNcCodeFrm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AdvanceNcCodeFrm))
        Dim Appearance1 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Dim Appearance2 As Infragistics.Win.Appearance = New Infragistics.Win.Appearance()
        Me.PanelNcFileName = New System.Windows.Forms.Panel()
        Me.lblPreviewValue = New System.Windows.Forms.TextBox()
        Me.labelPreview = New System.Windows.Forms.Label()
        Me.Panel1 = New System.Windows.Forms.Panel()
        Me.UltraLabel2 = New Infragistics.Win.Misc.UltraLabel()
        Me.UltraLabel1 = New Infragistics.Win.Misc.UltraLabel()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.ContextMenuStripNCFolder = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.browseToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DocumentDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.NCCodeDirectoryToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.listboxPosts = New System.Windows.Forms.ListBox()
        Me.btnMovePostDown = New System.Windows.Forms.Button()
        Me.btnBrowsePosts = New System.Windows.Forms.Button()
        Me.btnMovePostUp = New System.Windows.Forms.Button()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.btnNCFolder = New System.Windows.Forms.Button()
        Me.txtNcFileFolderRule = New System.Windows.Forms.TextBox()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnNcFileName = New System.Windows.Forms.Button()
        Me.txtNcFileNameRule = New System.Windows.Forms.TextBox()
        Me.lblFileExtension = New System.Windows.Forms.Label()
        Me.txtNcFileExtension = New System.Windows.Forms.TextBox()
        Me.ContextMenuStripNCFile = New System.Windows.Forms.ContextMenuStrip(Me.components)
        Me.DocumentNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramNumberToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.ProgramNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.MachineNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.PostProcessorNameToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.DateDMYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.dateMDYToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeHHMMToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.TimeHMSToolStripMenuItem = New System.Windows.Forms.ToolStripMenuItem()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.ToolTipOutputFile = New System.Windows.Forms.ToolTip(Me.components)
        Me.PanelNcFileName.SuspendLayout()
        Me.Panel1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.ContextMenuStripNCFolder.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.ContextMenuStripNCFile.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelNcFileName
        '
        resources.ApplyResources(Me.PanelNcFileName, "PanelNcFileName")
        Me.PanelNcFileName.BackColor = System.Drawing.SystemColors.Control
        Me.PanelNcFileName.Controls.Add(Me.lblPreviewValue)
        Me.PanelNcFileName.Controls.Add(Me.labelPreview)
        Me.PanelNcFileName.Controls.Add(Me.Panel1)
        Me.PanelNcFileName.Controls.Add(Me.GroupBox3)
        Me.PanelNcFileName.Controls.Add(Me.GroupBox2)
        Me.PanelNcFileName.Controls.Add(Me.GroupBox1)
        Me.PanelNcFileName.Name = "PanelNcFileName"
        '
        'lblPreviewValue
        '
        Me.lblPreviewValue.BackColor = System.Drawing.SystemColors.Control
        Me.lblPreviewValue.BorderStyle = System.Windows.Forms.BorderStyle.None
        resources.ApplyResources(Me.lblPreviewValue, "lblPreviewValue")
        Me.lblPreviewValue.Name = "lblPreviewValue"
        Me.lblPreviewValue.ReadOnly = True
        '
        'labelPreview
        '
        resources.ApplyResources(Me.labelPreview, "labelPreview")
        Me.labelPreview.Name = "labelPreview"
        '
        'Panel1
        '
        Me.Panel1.BackColor = System.Drawing.Color.White
        Me.Panel1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.Panel1.Controls.Add(Me.UltraLabel2)
        Me.Panel1.Controls.Add(Me.UltraLabel1)
        resources.ApplyResources(Me.Panel1, "Panel1")
        Me.Panel1.Name = "Panel1"
        '
        'UltraLabel2
        '
        Appearance1.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Appearance1.FontData, "Appearance1.FontData")
        resources.ApplyResources(Appearance1, "Appearance1")
        Appearance1.ForceApplyResources = "FontData|"
        Me.UltraLabel2.Appearance = Appearance1
        resources.ApplyResources(Me.UltraLabel2, "UltraLabel2")
        Me.UltraLabel2.Name = "UltraLabel2"
        '
        'UltraLabel1
        '
        Appearance2.ForeColor = System.Drawing.Color.Black
        resources.ApplyResources(Appearance2.FontData, "Appearance2.FontData")
        resources.ApplyResources(Appearance2, "Appearance2")
        Appearance2.ForceApplyResources = "FontData|"
        Me.UltraLabel1.Appearance = Appearance2
        resources.ApplyResources(Me.UltraLabel1, "UltraLabel1")
        Me.UltraLabel1.Name = "UltraLabel1"
        '
        'GroupBox3
        '
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Controls.Add(Me.btnDelete)
        Me.GroupBox3.Controls.Add(Me.listboxPosts)
        Me.GroupBox3.Controls.Add(Me.btnMovePostDown)
        Me.GroupBox3.Controls.Add(Me.btnBrowsePosts)
        Me.GroupBox3.Controls.Add(Me.btnMovePostUp)
        Me.GroupBox3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.ContextMenuStrip = Me.ContextMenuStripNCFolder
        Me.btnDelete.Name = "btnDelete"
        Me.ToolTipOutputFile.SetToolTip(Me.btnDelete, resources.GetString("btnDelete.ToolTip"))
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'ContextMenuStripNCFolder
        '
        Me.ContextMenuStripNCFolder.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.browseToolStripMenuItem, Me.DocumentDirectoryToolStripMenuItem, Me.NCCodeDirectoryToolStripMenuItem})
        Me.ContextMenuStripNCFolder.Name = "ContextMenuStrip1"
        resources.ApplyResources(Me.ContextMenuStripNCFolder, "ContextMenuStripNCFolder")
        '
        'browseToolStripMenuItem
        '
        Me.browseToolStripMenuItem.Name = "browseToolStripMenuItem"
        resources.ApplyResources(Me.browseToolStripMenuItem, "browseToolStripMenuItem")
        '
        'DocumentDirectoryToolStripMenuItem
        '
        Me.DocumentDirectoryToolStripMenuItem.Name = "DocumentDirectoryToolStripMenuItem"
        resources.ApplyResources(Me.DocumentDirectoryToolStripMenuItem, "DocumentDirectoryToolStripMenuItem")
        '
        'NCCodeDirectoryToolStripMenuItem
        '
        Me.NCCodeDirectoryToolStripMenuItem.Name = "NCCodeDirectoryToolStripMenuItem"
        resources.ApplyResources(Me.NCCodeDirectoryToolStripMenuItem, "NCCodeDirectoryToolStripMenuItem")
        '
        'listboxPosts
        '
        resources.ApplyResources(Me.listboxPosts, "listboxPosts")
        Me.listboxPosts.FormattingEnabled = True
        Me.listboxPosts.Name = "listboxPosts"
        Me.listboxPosts.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'btnMovePostDown
        '
        resources.ApplyResources(Me.btnMovePostDown, "btnMovePostDown")
        Me.btnMovePostDown.ContextMenuStrip = Me.ContextMenuStripNCFolder
        Me.btnMovePostDown.Name = "btnMovePostDown"
        Me.ToolTipOutputFile.SetToolTip(Me.btnMovePostDown, resources.GetString("btnMovePostDown.ToolTip"))
        Me.btnMovePostDown.UseVisualStyleBackColor = True
        '
        'btnBrowsePosts
        '
        resources.ApplyResources(Me.btnBrowsePosts, "btnBrowsePosts")
        Me.btnBrowsePosts.ContextMenuStrip = Me.ContextMenuStripNCFolder
        Me.btnBrowsePosts.Name = "btnBrowsePosts"
        Me.ToolTipOutputFile.SetToolTip(Me.btnBrowsePosts, resources.GetString("btnBrowsePosts.ToolTip"))
        Me.btnBrowsePosts.UseVisualStyleBackColor = True
        '
        'btnMovePostUp
        '
        resources.ApplyResources(Me.btnMovePostUp, "btnMovePostUp")
        Me.btnMovePostUp.ContextMenuStrip = Me.ContextMenuStripNCFolder
        Me.btnMovePostUp.Name = "btnMovePostUp"
        Me.ToolTipOutputFile.SetToolTip(Me.btnMovePostUp, resources.GetString("btnMovePostUp.ToolTip"))
        Me.btnMovePostUp.UseVisualStyleBackColor = True
        '
        'GroupBox2
        '
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Controls.Add(Me.btnNCFolder)
        Me.GroupBox2.Controls.Add(Me.txtNcFileFolderRule)
        Me.GroupBox2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'btnNCFolder
        '
        resources.ApplyResources(Me.btnNCFolder, "btnNCFolder")
        Me.btnNCFolder.Name = "btnNCFolder"
        Me.ToolTipOutputFile.SetToolTip(Me.btnNCFolder, resources.GetString("btnNCFolder.ToolTip"))
        Me.btnNCFolder.UseVisualStyleBackColor = True
        '
        'txtNcFileFolderRule
        '
        resources.ApplyResources(Me.txtNcFileFolderRule, "txtNcFileFolderRule")
        Me.txtNcFileFolderRule.Name = "txtNcFileFolderRule"
        '
        'GroupBox1
        '
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Controls.Add(Me.btnNcFileName)
        Me.GroupBox1.Controls.Add(Me.txtNcFileNameRule)
        Me.GroupBox1.Controls.Add(Me.lblFileExtension)
        Me.GroupBox1.Controls.Add(Me.txtNcFileExtension)
        Me.GroupBox1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnNcFileName
        '
        resources.ApplyResources(Me.btnNcFileName, "btnNcFileName")
        Me.btnNcFileName.Name = "btnNcFileName"
        Me.ToolTipOutputFile.SetToolTip(Me.btnNcFileName, resources.GetString("btnNcFileName.ToolTip"))
        Me.btnNcFileName.UseVisualStyleBackColor = True
        '
        'txtNcFileNameRule
        '
        resources.ApplyResources(Me.txtNcFileNameRule, "txtNcFileNameRule")
        Me.txtNcFileNameRule.Name = "txtNcFileNameRule"
        '
        'lblFileExtension
        '
        resources.ApplyResources(Me.lblFileExtension, "lblFileExtension")
        Me.lblFileExtension.ForeColor = System.Drawing.Color.Black
        Me.lblFileExtension.Name = "lblFileExtension"
        '
        'txtNcFileExtension
        '
        resources.ApplyResources(Me.txtNcFileExtension, "txtNcFileExtension")
        Me.txtNcFileExtension.Name = "txtNcFileExtension"
        '
        'ContextMenuStripNCFile
        '
        Me.ContextMenuStripNCFile.Items.AddRange(New System.Windows.Forms.ToolStripItem() {Me.DocumentNameToolStripMenuItem, Me.ProgramNumberToolStripMenuItem, Me.ProgramNameToolStripMenuItem, Me.MachineNameToolStripMenuItem, Me.PostProcessorNameToolStripMenuItem, Me.DateDMYToolStripMenuItem, Me.dateMDYToolStripMenuItem, Me.TimeHHMMToolStripMenuItem, Me.TimeHMSToolStripMenuItem})
        Me.ContextMenuStripNCFile.Name = "ContextMenuStrip2"
        resources.ApplyResources(Me.ContextMenuStripNCFile, "ContextMenuStripNCFile")
        '
        'DocumentNameToolStripMenuItem
        '
        Me.DocumentNameToolStripMenuItem.Name = "DocumentNameToolStripMenuItem"
        resources.ApplyResources(Me.DocumentNameToolStripMenuItem, "DocumentNameToolStripMenuItem")
        '
        'ProgramNumberToolStripMenuItem
        '
        Me.ProgramNumberToolStripMenuItem.Name = "ProgramNumberToolStripMenuItem"
        resources.ApplyResources(Me.ProgramNumberToolStripMenuItem, "ProgramNumberToolStripMenuItem")
        '
        'ProgramNameToolStripMenuItem
        '
        Me.ProgramNameToolStripMenuItem.Name = "ProgramNameToolStripMenuItem"
        resources.ApplyResources(Me.ProgramNameToolStripMenuItem, "ProgramNameToolStripMenuItem")
        '
        'MachineNameToolStripMenuItem
        '
        Me.MachineNameToolStripMenuItem.Name = "MachineNameToolStripMenuItem"
        resources.ApplyResources(Me.MachineNameToolStripMenuItem, "MachineNameToolStripMenuItem")
        '
        'PostProcessorNameToolStripMenuItem
        '
        Me.PostProcessorNameToolStripMenuItem.Name = "PostProcessorNameToolStripMenuItem"
        resources.ApplyResources(Me.PostProcessorNameToolStripMenuItem, "PostProcessorNameToolStripMenuItem")
        '
        'DateDMYToolStripMenuItem
        '
        Me.DateDMYToolStripMenuItem.Name = "DateDMYToolStripMenuItem"
        resources.ApplyResources(Me.DateDMYToolStripMenuItem, "DateDMYToolStripMenuItem")
        '
        'dateMDYToolStripMenuItem
        '
        Me.dateMDYToolStripMenuItem.Name = "dateMDYToolStripMenuItem"
        resources.ApplyResources(Me.dateMDYToolStripMenuItem, "dateMDYToolStripMenuItem")
        '
        'TimeHHMMToolStripMenuItem
        '
        Me.TimeHHMMToolStripMenuItem.Name = "TimeHHMMToolStripMenuItem"
        resources.ApplyResources(Me.TimeHHMMToolStripMenuItem, "TimeHHMMToolStripMenuItem")
        '
        'TimeHMSToolStripMenuItem
        '
        Me.TimeHMSToolStripMenuItem.Name = "TimeHMSToolStripMenuItem"
        resources.ApplyResources(Me.TimeHMSToolStripMenuItem, "TimeHMSToolStripMenuItem")
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'AdvanceNcCodeFrm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.SystemColors.ControlDark
        Me.Controls.Add(Me.PanelNcFileName)
        Me.Controls.Add(Me.btnCancel)
        Me.Controls.Add(Me.btnOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.HelpButton = True
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "AdvanceNcCodeFrm"
        Me.ShowInTaskbar = False
        Me.PanelNcFileName.ResumeLayout(False)
        Me.PanelNcFileName.PerformLayout()
        Me.Panel1.ResumeLayout(False)
        Me.Panel1.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.ContextMenuStripNCFolder.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ContextMenuStripNCFile.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelNcFileName As System.Windows.Forms.Panel
    Friend WithEvents txtNcFileFolderRule As System.Windows.Forms.TextBox
    Friend WithEvents lblFileExtension As System.Windows.Forms.Label
    Friend WithEvents txtNcFileNameRule As System.Windows.Forms.TextBox
    Friend WithEvents txtNcFileExtension As System.Windows.Forms.TextBox
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ContextMenuStripNCFolder As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents NCCodeDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DocumentDirectoryToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ContextMenuStripNCFile As System.Windows.Forms.ContextMenuStrip
    Friend WithEvents DocumentNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramNumberToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents ProgramNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents MachineNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents PostProcessorNameToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents DateDMYToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents dateMDYToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeHHMMToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents TimeHMSToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnNCFolder As System.Windows.Forms.Button
    Friend WithEvents btnNcFileName As System.Windows.Forms.Button
    Friend WithEvents browseToolStripMenuItem As System.Windows.Forms.ToolStripMenuItem
    Friend WithEvents btnMovePostDown As System.Windows.Forms.Button
    Friend WithEvents btnMovePostUp As System.Windows.Forms.Button
    Friend WithEvents btnBrowsePosts As System.Windows.Forms.Button
    Friend WithEvents listboxPosts As System.Windows.Forms.ListBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents UltraLabel1 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents ToolTipOutputFile As System.Windows.Forms.ToolTip
    Friend WithEvents Panel1 As System.Windows.Forms.Panel
    Friend WithEvents UltraLabel2 As Infragistics.Win.Misc.UltraLabel
    Friend WithEvents labelPreview As System.Windows.Forms.Label
    Friend WithEvents lblPreviewValue As System.Windows.Forms.TextBox
End Class
