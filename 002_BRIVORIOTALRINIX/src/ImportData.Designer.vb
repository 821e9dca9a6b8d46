<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class ImportData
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(ImportData))
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog()
        Me.txtMachineFile = New System.Windows.Forms.TextBox()
        Me.MachineFilePath = New System.Windows.Forms.GroupBox()
        Me.btnBrowse = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.btnImport = New System.Windows.Forms.Button()
        Me.BackgroundWorkerImportData = New System.ComponentModel.BackgroundWorker()
        Me.pnMain = New System.Windows.Forms.Panel()
        Me.tbOptions = New System.Windows.Forms.TabControl()
        Me.TabPage1 = New System.Windows.Forms.TabPage()
        Me.lblImportVersion = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.lblMachineName = New System.Windows.Forms.Label()
        Me.txtMachineName = New System.Windows.Forms.TextBox()
        Me.TabPage2 = New System.Windows.Forms.TabPage()
        Me.gbMachine = New System.Windows.Forms.GroupBox()
        Me.Label4 = New System.Windows.Forms.Label()
        Me.btnRename = New System.Windows.Forms.Button()
        Me.txtUpdatedMachineName = New System.Windows.Forms.TextBox()
        Me.lblVersion = New System.Windows.Forms.Label()
        Me.btnDelete = New System.Windows.Forms.Button()
        Me.Label3 = New System.Windows.Forms.Label()
        Me.lblMachineId = New System.Windows.Forms.Label()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.cbMachines = New System.Windows.Forms.ComboBox()
        Me.pbImport = New System.Windows.Forms.ProgressBar()
        Me.pnProgress = New System.Windows.Forms.Panel()
        Me.lblPercentCompletion = New System.Windows.Forms.Label()
        Me.lblStatusMessage = New System.Windows.Forms.Label()
        Me.BackgroundWorkerDeleteData = New System.ComponentModel.BackgroundWorker()
        Me.BackgroundWorkerRenameData = New System.ComponentModel.BackgroundWorker()
        Me.MachineFilePath.SuspendLayout()
        Me.pnMain.SuspendLayout()
        Me.tbOptions.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.gbMachine.SuspendLayout()
        Me.pnProgress.SuspendLayout()
        Me.SuspendLayout()
        '
        'OpenFileDialog1
        '
        Me.OpenFileDialog1.FileName = "OpenFileDialog1"
        '
        'txtMachineFile
        '
        resources.ApplyResources(Me.txtMachineFile, "txtMachineFile")
        Me.txtMachineFile.Name = "txtMachineFile"
        '
        'MachineFilePath
        '
        resources.ApplyResources(Me.MachineFilePath, "MachineFilePath")
        Me.MachineFilePath.Controls.Add(Me.btnBrowse)
        Me.MachineFilePath.Controls.Add(Me.txtMachineFile)
        Me.MachineFilePath.Name = "MachineFilePath"
        Me.MachineFilePath.TabStop = False
        '
        'btnBrowse
        '
        resources.ApplyResources(Me.btnBrowse, "btnBrowse")
        Me.btnBrowse.Name = "btnBrowse"
        Me.btnBrowse.UseVisualStyleBackColor = True
        '
        'btnCancel
        '
        resources.ApplyResources(Me.btnCancel, "btnCancel")
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.UseVisualStyleBackColor = True
        '
        'btnImport
        '
        resources.ApplyResources(Me.btnImport, "btnImport")
        Me.btnImport.Name = "btnImport"
        Me.btnImport.UseVisualStyleBackColor = True
        '
        'BackgroundWorkerImportData
        '
        Me.BackgroundWorkerImportData.WorkerReportsProgress = True
        Me.BackgroundWorkerImportData.WorkerSupportsCancellation = True
        '
        'pnMain
        '
        resources.ApplyResources(Me.pnMain, "pnMain")
        Me.pnMain.Controls.Add(Me.tbOptions)
        Me.pnMain.Controls.Add(Me.btnCancel)
        Me.pnMain.MinimumSize = New System.Drawing.Size(396, 110)
        Me.pnMain.Name = "pnMain"
        '
        'tbOptions
        '
        resources.ApplyResources(Me.tbOptions, "tbOptions")
        Me.tbOptions.Controls.Add(Me.TabPage1)
        Me.tbOptions.Controls.Add(Me.TabPage2)
        Me.tbOptions.Name = "tbOptions"
        Me.tbOptions.SelectedIndex = 0
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.lblImportVersion)
        Me.TabPage1.Controls.Add(Me.Label2)
        Me.TabPage1.Controls.Add(Me.MachineFilePath)
        Me.TabPage1.Controls.Add(Me.lblMachineName)
        Me.TabPage1.Controls.Add(Me.txtMachineName)
        Me.TabPage1.Controls.Add(Me.btnImport)
        resources.ApplyResources(Me.TabPage1, "TabPage1")
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.UseVisualStyleBackColor = True
        '
        'lblImportVersion
        '
        resources.ApplyResources(Me.lblImportVersion, "lblImportVersion")
        Me.lblImportVersion.Name = "lblImportVersion"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'lblMachineName
        '
        resources.ApplyResources(Me.lblMachineName, "lblMachineName")
        Me.lblMachineName.Name = "lblMachineName"
        '
        'txtMachineName
        '
        resources.ApplyResources(Me.txtMachineName, "txtMachineName")
        Me.txtMachineName.Name = "txtMachineName"
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.gbMachine)
        resources.ApplyResources(Me.TabPage2, "TabPage2")
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.UseVisualStyleBackColor = True
        '
        'gbMachine
        '
        Me.gbMachine.Controls.Add(Me.Label4)
        Me.gbMachine.Controls.Add(Me.btnRename)
        Me.gbMachine.Controls.Add(Me.txtUpdatedMachineName)
        Me.gbMachine.Controls.Add(Me.lblVersion)
        Me.gbMachine.Controls.Add(Me.btnDelete)
        Me.gbMachine.Controls.Add(Me.Label3)
        Me.gbMachine.Controls.Add(Me.lblMachineId)
        Me.gbMachine.Controls.Add(Me.Label1)
        Me.gbMachine.Controls.Add(Me.cbMachines)
        resources.ApplyResources(Me.gbMachine, "gbMachine")
        Me.gbMachine.Name = "gbMachine"
        Me.gbMachine.TabStop = False
        '
        'Label4
        '
        resources.ApplyResources(Me.Label4, "Label4")
        Me.Label4.Name = "Label4"
        '
        'btnRename
        '
        resources.ApplyResources(Me.btnRename, "btnRename")
        Me.btnRename.Name = "btnRename"
        Me.btnRename.UseVisualStyleBackColor = True
        '
        'txtUpdatedMachineName
        '
        resources.ApplyResources(Me.txtUpdatedMachineName, "txtUpdatedMachineName")
        Me.txtUpdatedMachineName.Name = "txtUpdatedMachineName"
        '
        'lblVersion
        '
        resources.ApplyResources(Me.lblVersion, "lblVersion")
        Me.lblVersion.Name = "lblVersion"
        '
        'btnDelete
        '
        resources.ApplyResources(Me.btnDelete, "btnDelete")
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.UseVisualStyleBackColor = True
        '
        'Label3
        '
        resources.ApplyResources(Me.Label3, "Label3")
        Me.Label3.Name = "Label3"
        '
        'lblMachineId
        '
        resources.ApplyResources(Me.lblMachineId, "lblMachineId")
        Me.lblMachineId.Name = "lblMachineId"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'cbMachines
        '
        Me.cbMachines.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cbMachines.FormattingEnabled = True
        resources.ApplyResources(Me.cbMachines, "cbMachines")
        Me.cbMachines.Name = "cbMachines"
        '
        'pbImport
        '
        resources.ApplyResources(Me.pbImport, "pbImport")
        Me.pbImport.Name = "pbImport"
        Me.pbImport.Style = System.Windows.Forms.ProgressBarStyle.Continuous
        '
        'pnProgress
        '
        Me.pnProgress.Controls.Add(Me.lblPercentCompletion)
        Me.pnProgress.Controls.Add(Me.lblStatusMessage)
        Me.pnProgress.Controls.Add(Me.pbImport)
        resources.ApplyResources(Me.pnProgress, "pnProgress")
        Me.pnProgress.Name = "pnProgress"
        '
        'lblPercentCompletion
        '
        resources.ApplyResources(Me.lblPercentCompletion, "lblPercentCompletion")
        Me.lblPercentCompletion.Name = "lblPercentCompletion"
        '
        'lblStatusMessage
        '
        resources.ApplyResources(Me.lblStatusMessage, "lblStatusMessage")
        Me.lblStatusMessage.Name = "lblStatusMessage"
        '
        'BackgroundWorkerDeleteData
        '
        Me.BackgroundWorkerDeleteData.WorkerReportsProgress = True
        Me.BackgroundWorkerDeleteData.WorkerSupportsCancellation = True
        '
        'ImportData
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = Global.System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.pnMain)
        Me.Controls.Add(Me.pnProgress)
        Me.FormBorderStyle = Global.System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "ImportData"
        Me.ShowInTaskbar = False
        Me.MachineFilePath.ResumeLayout(False)
        Me.MachineFilePath.PerformLayout()
        Me.pnMain.ResumeLayout(False)
        Me.tbOptions.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.gbMachine.ResumeLayout(False)
        Me.gbMachine.PerformLayout()
        Me.pnProgress.ResumeLayout(False)
        Me.pnProgress.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents txtMachineFile As System.Windows.Forms.TextBox
    Friend WithEvents MachineFilePath As System.Windows.Forms.GroupBox
    Friend WithEvents btnBrowse As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
    Friend WithEvents btnImport As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorkerImportData As System.ComponentModel.BackgroundWorker
    Friend WithEvents pnMain As System.Windows.Forms.Panel
    Friend WithEvents pbImport As System.Windows.Forms.ProgressBar
    Friend WithEvents pnProgress As System.Windows.Forms.Panel
    Friend WithEvents lblStatusMessage As System.Windows.Forms.Label
    Friend WithEvents lblPercentCompletion As System.Windows.Forms.Label
    Friend WithEvents txtMachineName As System.Windows.Forms.TextBox
    Friend WithEvents lblMachineName As System.Windows.Forms.Label
    Friend WithEvents tbOptions As System.Windows.Forms.TabControl
    Friend WithEvents TabPage1 As System.Windows.Forms.TabPage
    Friend WithEvents TabPage2 As System.Windows.Forms.TabPage
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents gbMachine As System.Windows.Forms.GroupBox
    Friend WithEvents lblMachineId As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cbMachines As System.Windows.Forms.ComboBox
    Friend WithEvents lblVersion As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblImportVersion As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorkerDeleteData As System.ComponentModel.BackgroundWorker
    Friend WithEvents btnRename As System.Windows.Forms.Button
    Friend WithEvents txtUpdatedMachineName As System.Windows.Forms.TextBox
    Friend WithEvents BackgroundWorkerRenameData As System.ComponentModel.BackgroundWorker
    Friend WithEvents Label4 As System.Windows.Forms.Label
End Class
