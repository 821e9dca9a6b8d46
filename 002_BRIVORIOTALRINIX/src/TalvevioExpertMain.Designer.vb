<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class TalvevioExpertMain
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(TalvevioExpertMain))
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnHelp = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.pnDefaultButtons = New System.Windows.Forms.Panel()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.pnParameters = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.cbDatabases = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.btnEditWire = New System.Windows.Forms.Button()
        Me.btnEditMaterial = New System.Windows.Forms.Button()
        Me.GroupBox4 = New System.Windows.Forms.GroupBox()
        Me.lblWireCaption = New System.Windows.Forms.Label()
        Me.cbWireType = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label3 = New System.Windows.Forms.Label()
        Me.cbWorkpieceMaterial = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label2 = New System.Windows.Forms.Label()
        Me.GroupBox3 = New System.Windows.Forms.GroupBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.Label6 = New System.Windows.Forms.Label()
        Me.Label5 = New System.Windows.Forms.Label()
        Me.cbSource = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.btnEditQuality = New System.Windows.Forms.Button()
        Me.lblQTManagement = New System.Windows.Forms.Label()
        Me.cbMode = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label1 = New System.Windows.Forms.Label()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.cbControl = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.Label4 = New System.Windows.Forms.Label()
        Me.cbMachines = New BRIVORIO.TALRINIX.StretchCombo(Me.components)
        Me.btnAddMachines = New System.Windows.Forms.Button()
        Me.lblMachine = New System.Windows.Forms.Label()
        Me.VisionControlPanel = New System.Windows.Forms.Panel()
        Me.BackgroundWorkerInitPageItems = New System.ComponentModel.BackgroundWorker()
        Me.FileSystemWatcherAV = New System.IO.FileSystemWatcher()
        Me.BackgroundWorkerResetProc = New System.ComponentModel.BackgroundWorker()
        Me.panelWarning = New System.Windows.Forms.Panel()
        Me.Panel2 = New System.Windows.Forms.Panel()
        Me.lblWarning = New System.Windows.Forms.Label()
        Me.DataGridViewButtonColumn1 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.DataGridViewButtonColumn2 = New System.Windows.Forms.DataGridViewButtonColumn()
        Me.pnDefaultButtons.SuspendLayout()
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.pnParameters.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.FileSystemWatcherAV, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.panelWarning.SuspendLayout()
        Me.Panel2.SuspendLayout()
        Me.SuspendLayout()
        '
        'btnHelp
        '
        resources.ApplyResources(Me.btnHelp, "btnHelp")
        Me.btnHelp.Name = "btnHelp"
        Me.btnHelp.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnOK
        '
        resources.ApplyResources(Me.btnOK, "btnOK")
        Me.btnOK.Name = "btnOK"
        Me.btnOK.UseVisualStyleBackColor = True
        '
        'pnDefaultButtons
        '
        Me.pnDefaultButtons.BackColor = System.Drawing.SystemColors.Control
        Me.pnDefaultButtons.Controls.Add(Me.PictureBox1)
        Me.pnDefaultButtons.Controls.Add(Me.btnSave)
        Me.pnDefaultButtons.Controls.Add(Me.btnOK)
        Me.pnDefaultButtons.Controls.Add(Me.btnCancel)
        Me.pnDefaultButtons.Controls.Add(Me.btnHelp)
        resources.ApplyResources(Me.pnDefaultButtons, "pnDefaultButtons")
        Me.pnDefaultButtons.Name = "pnDefaultButtons"
        '
        'PictureBox1
        '
        resources.ApplyResources(Me.PictureBox1, "PictureBox1")
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.TabStop = False
        '
        'btnSave
        '
        resources.ApplyResources(Me.btnSave, "btnSave")
        Me.btnSave.Name = "btnSave"
        Me.btnSave.UseVisualStyleBackColor = True
        '
        'pnParameters
        '
        Me.pnParameters.Controls.Add(Me.GroupBox1)
        Me.pnParameters.Controls.Add(Me.btnEditWire)
        Me.pnParameters.Controls.Add(Me.btnEditMaterial)
        Me.pnParameters.Controls.Add(Me.GroupBox4)
        Me.pnParameters.Controls.Add(Me.GroupBox3)
        Me.pnParameters.Controls.Add(Me.GroupBox2)
        resources.ApplyResources(Me.pnParameters, "pnParameters")
        Me.pnParameters.Name = "pnParameters"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.btnReset)
        Me.GroupBox1.Controls.Add(Me.cbDatabases)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'btnReset
        '
        resources.ApplyResources(Me.btnReset, "btnReset")
        Me.btnReset.Name = "btnReset"
        Me.btnReset.UseVisualStyleBackColor = True
        '
        'cbDatabases
        '
        resources.ApplyResources(Me.cbDatabases, "cbDatabases")
        Me.cbDatabases.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbDatabases.FormattingEnabled = True
        Me.cbDatabases.Name = "cbDatabases"
        '
        'btnEditWire
        '
        resources.ApplyResources(Me.btnEditWire, "btnEditWire")
        Me.btnEditWire.Name = "btnEditWire"
        Me.btnEditWire.UseVisualStyleBackColor = True
        '
        'btnEditMaterial
        '
        resources.ApplyResources(Me.btnEditMaterial, "btnEditMaterial")
        Me.btnEditMaterial.Name = "btnEditMaterial"
        Me.btnEditMaterial.UseVisualStyleBackColor = True
        '
        'GroupBox4
        '
        resources.ApplyResources(Me.GroupBox4, "GroupBox4")
        Me.GroupBox4.Controls.Add(Me.lblWireCaption)
        Me.GroupBox4.Controls.Add(Me.cbWireType)
        Me.GroupBox4.Controls.Add(Me.Label3)
        Me.GroupBox4.Controls.Add(Me.cbWorkpieceMaterial)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.TabStop = False
        '
        'lblWireCaption
        '
        resources.ApplyResources(Me.lblWireCaption, "lblWireCaption")
        Me.lblWireCaption.Name = "lblWireCaption"
        '
        'cbWireType
        '
        resources.ApplyResources(Me.cbWireType, "cbWireType")
        Me.cbWireType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWireType.FormattingEnabled = True
        Me.cbWireType.Name = "cbWireType"
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'cbWorkpieceMaterial
        '
        resources.ApplyResources(Me.cbWorkpieceMaterial, "cbWorkpieceMaterial")
        Me.cbWorkpieceMaterial.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbWorkpieceMaterial.FormattingEnabled = True
        Me.cbWorkpieceMaterial.Name = "cbWorkpieceMaterial"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblVersion)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.Label5)
        Me.GroupBox3.Controls.Add(Me.cbSource)
        Me.GroupBox3.Controls.Add(Me.btnEditQuality)
        Me.GroupBox3.Controls.Add(Me.lblQTManagement)
        Me.GroupBox3.Controls.Add(Me.cbMode)
        Me.GroupBox3.Controls.Add(Me.Label1)
        resources.ApplyResources(Me.GroupBox3, "GroupBox3")
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.TabStop = False
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Name = "lblVersion"
        '
        'Label6
        '
        resources.ApplyResources(Me.Label6, "Label6")
        Me.Label6.Name = "Label6"
        '
        'Label5
        '
        resources.ApplyResources(Me.Label5, "Label5")
        Me.Label5.Name = "Label5"
        '
        'cbSource
        '
        resources.ApplyResources(Me.cbSource, "cbSource")
        Me.cbSource.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbSource.FormattingEnabled = True
        Me.cbSource.Name = "cbSource"
        '
        'btnEditQuality
        '
        resources.ApplyResources(Me.btnEditQuality, "btnEditQuality")
        Me.btnEditQuality.Name = "btnEditQuality"
        Me.btnEditQuality.UseVisualStyleBackColor = True
        '
        'lblQTManagement
        '
        resources.ApplyResources(Me.lblQTManagement, "lblQTManagement")
        Me.lblQTManagement.Name = "lblQTManagement"
        '
        'cbMode
        '
        resources.ApplyResources(Me.cbMode, "cbMode")
        Me.cbMode.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMode.FormattingEnabled = True
        Me.cbMode.Name = "cbMode"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cbControl)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.cbMachines)
        Me.GroupBox2.Controls.Add(Me.btnAddMachines)
        Me.GroupBox2.Controls.Add(Me.lblMachine)
        resources.ApplyResources(Me.GroupBox2, "GroupBox2")
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.TabStop = False
        '
        'cbControl
        '
        resources.ApplyResources(Me.cbControl, "cbControl")
        Me.cbControl.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbControl.FormattingEnabled = True
        Me.cbControl.Items.AddRange(New Object() {resources.GetString("cbControl.Items"), resources.GetString("cbControl.Items1")})
        Me.cbControl.Name = "cbControl"
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'cbMachines
        '
        resources.ApplyResources(Me.cbMachines, "cbMachines")
        Me.cbMachines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMachines.FormattingEnabled = True
        Me.cbMachines.Name = "cbMachines"
        '
        'btnAddMachines
        '
        resources.ApplyResources(Me.btnAddMachines, "btnAddMachines")
        Me.btnAddMachines.Name = "btnAddMachines"
        Me.btnAddMachines.UseVisualStyleBackColor = True
        '
        'lblMachine
        '
        resources.ApplyResources(Me.lblMachine, "lblMachine")
        Me.lblMachine.Name = "lblMachine"
        '
        'VisionControlPanel
        '
        resources.ApplyResources(Me.VisionControlPanel, "VisionControlPanel")
        Me.VisionControlPanel.BackColor = System.Drawing.SystemColors.Control
        Me.VisionControlPanel.MinimumSize = New System.Drawing.Size(864, 92)
        Me.VisionControlPanel.Name = "VisionControlPanel"
        '
        'FileSystemWatcherAV
        '
        Me.FileSystemWatcherAV.EnableRaisingEvents = True
        Me.FileSystemWatcherAV.Filter = "*UQualityTargetData.xml*"
        Me.FileSystemWatcherAV.NotifyFilter = System.IO.NotifyFilters.LastAccess Or System.IO.NotifyFilters.LastWrite
        Me.FileSystemWatcherAV.SynchronizingObject = Me
        '
        'panelWarning
        '
        resources.ApplyResources(Me.panelWarning, "panelWarning")
        Me.panelWarning.Controls.Add(Me.Panel2)
        Me.panelWarning.Name = "panelWarning"
        '
        'Panel2
        '
        resources.ApplyResources(Me.Panel2, "Panel2")
        Me.Panel2.BackColor = System.Drawing.Color.LemonChiffon
        Me.Panel2.Controls.Add(Me.lblWarning)
        Me.Panel2.Name = "Panel2"
        '
        'lblWarning
        '
        resources.ApplyResources(Me.lblWarning, "lblWarning")
        Me.lblWarning.ForeColor = System.Drawing.Color.DarkBlue
        Me.lblWarning.Name = "lblWarning"
        '
        'DataGridViewButtonColumn1
        '
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.Padding = New System.Windows.Forms.Padding(3, 1, 3, 1)
        Me.DataGridViewButtonColumn1.DefaultCellStyle = DataGridViewCellStyle1
        Me.DataGridViewButtonColumn1.FillWeight = 322.3419!
        resources.ApplyResources(Me.DataGridViewButtonColumn1, "DataGridViewButtonColumn1")
        Me.DataGridViewButtonColumn1.Name = "DataGridViewButtonColumn1"
        Me.DataGridViewButtonColumn1.ReadOnly = True
        Me.DataGridViewButtonColumn1.Resizable = System.Windows.Forms.DataGridViewTriState.[True]
        Me.DataGridViewButtonColumn1.Text = "Save"
        Me.DataGridViewButtonColumn1.UseColumnTextForButtonValue = True
        '
        'DataGridViewButtonColumn2
        '
        Me.DataGridViewButtonColumn2.AutoSizeMode = System.Windows.Forms.DataGridViewAutoSizeColumnMode.None
        Me.DataGridViewButtonColumn2.FillWeight = 68.32259!
        resources.ApplyResources(Me.DataGridViewButtonColumn2, "DataGridViewButtonColumn2")
        Me.DataGridViewButtonColumn2.Name = "DataGridViewButtonColumn2"
        '
        'TalvevioExpertMain
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.VisionControlPanel)
        Me.Controls.Add(Me.panelWarning)
        Me.Controls.Add(Me.pnParameters)
        Me.Controls.Add(Me.pnDefaultButtons)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.KeyPreview = True
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "TalvevioExpertMain"
        Me.pnDefaultButtons.ResumeLayout(False)
        CType(Me.PictureBox1, System.ComponentModel.ISupportInitialize).EndInit()
        Me.pnParameters.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox4.PerformLayout()
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox3.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        CType(Me.FileSystemWatcherAV, System.ComponentModel.ISupportInitialize).EndInit()
        Me.panelWarning.ResumeLayout(False)
        Me.Panel2.ResumeLayout(False)
        Me.Panel2.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents btnHelp As System.Windows.Forms.Button
    Friend WithEvents btnCancel As Button
    Friend WithEvents btnOK As Button
    Friend WithEvents DataGridViewButtonColumn1 As DataGridViewButtonColumn
    Friend WithEvents DataGridViewButtonColumn2 As DataGridViewButtonColumn
    Friend WithEvents pnDefaultButtons As Panel
    Friend WithEvents pnParameters As Panel
    Friend WithEvents GroupBox2 As GroupBox
    Friend WithEvents cbMachines As StretchCombo
    Friend WithEvents lblMachine As Label
    Friend WithEvents GroupBox4 As GroupBox
    Friend WithEvents cbWireType As StretchCombo
    Friend WithEvents Label3 As Label
    Friend WithEvents cbWorkpieceMaterial As StretchCombo
    Friend WithEvents Label2 As Label
    Friend WithEvents GroupBox3 As GroupBox
    Friend WithEvents cbMode As StretchCombo
    Friend WithEvents Label1 As Label
    Friend WithEvents VisionControlPanel As Panel
    Friend WithEvents btnSave As Button
    Friend WithEvents btnEditWire As System.Windows.Forms.Button
    Friend WithEvents btnEditMaterial As System.Windows.Forms.Button
    Friend WithEvents btnAddMachines As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents cbDatabases As StretchCombo
    Friend WithEvents BackgroundWorkerInitPageItems As System.ComponentModel.BackgroundWorker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents btnEditQuality As System.Windows.Forms.Button
    Friend WithEvents FileSystemWatcherAV As System.IO.FileSystemWatcher
    Friend WithEvents lblQTManagement As Label
    Friend WithEvents BackgroundWorkerResetProc As System.ComponentModel.BackgroundWorker
    Friend WithEvents cbControl As StretchCombo
    Friend WithEvents Label4 As Label
    Friend WithEvents Label5 As Label
    Friend WithEvents cbSource As StretchCombo
    Friend WithEvents lblWireCaption As Label
    Friend WithEvents panelWarning As Panel
    Friend WithEvents Panel2 As Panel
    Friend WithEvents lblWarning As Label
    Friend WithEvents Label6 As Label
    Friend WithEvents lblVersion As Label
End Class
