<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmImportExport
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmImportExport))
        Me.PanelTop = New System.Windows.Forms.Panel()
        Me.GroupBoxOptions = New System.Windows.Forms.GroupBox()
        Me.ButtonGetFile = New System.Windows.Forms.Button()
        Me.TextBoxFilename = New System.Windows.Forms.TextBox()
        Me.LabelOperation = New System.Windows.Forms.Label()
        Me.ComboBoxOpType = New System.Windows.Forms.ComboBox()
        Me.LabelFileName = New System.Windows.Forms.Label()
        Me.ButtonApply = New System.Windows.Forms.Button()
        Me.GroupBoxDataBaseObjects = New System.Windows.Forms.GroupBox()
        Me.CheckBoxPCCuttingToolData = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPCSecurity = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPCPartFeaturesProcesses = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPCSpeedFeed = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPCDefaultProcess = New System.Windows.Forms.CheckBox()
        Me.CheckBoxDefaults = New System.Windows.Forms.CheckBox()
        Me.CheckBoxCuttingTool = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPartsFeaturesProcesses = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSpeedFeed = New System.Windows.Forms.CheckBox()
        Me.CheckBoxSecurity = New System.Windows.Forms.CheckBox()
        Me.PanelStatus = New System.Windows.Forms.Panel()
        Me.GroupBoxStatus = New System.Windows.Forms.GroupBox()
        Me.ListViewStatus = New System.Windows.Forms.ListView()
        Me.oType = New System.Windows.Forms.ColumnHeader()
        Me.Time = New System.Windows.Forms.ColumnHeader()
        Me.Description = New System.Windows.Forms.ColumnHeader()
        Me.ImageListStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorker = New System.ComponentModel.BackgroundWorker()
        Me.PanelTop.SuspendLayout()
        Me.GroupBoxOptions.SuspendLayout()
        Me.GroupBoxDataBaseObjects.SuspendLayout()
        Me.PanelStatus.SuspendLayout()
        Me.GroupBoxStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'PanelTop
        '
        Me.PanelTop.Controls.Add(Me.GroupBoxOptions)
        Me.PanelTop.Controls.Add(Me.GroupBoxDataBaseObjects)
        resources.ApplyResources(Me.PanelTop, "PanelTop")
        Me.PanelTop.Name = "PanelTop"
        '
        'GroupBoxOptions
        '
        Me.GroupBoxOptions.Controls.Add(Me.ButtonGetFile)
        Me.GroupBoxOptions.Controls.Add(Me.ButtonApply)
        Me.GroupBoxOptions.Controls.Add(Me.TextBoxFilename)
        Me.GroupBoxOptions.Controls.Add(Me.LabelOperation)
        Me.GroupBoxOptions.Controls.Add(Me.ComboBoxOpType)
        Me.GroupBoxOptions.Controls.Add(Me.LabelFileName)
        resources.ApplyResources(Me.GroupBoxOptions, "GroupBoxOptions")
        Me.GroupBoxOptions.Name = "GroupBoxOptions"
        Me.GroupBoxOptions.TabStop = False
        '
        'ButtonGetFile
        '
        resources.ApplyResources(Me.ButtonGetFile, "ButtonGetFile")
        Me.ButtonGetFile.Name = "ButtonGetFile"
        Me.ButtonGetFile.UseVisualStyleBackColor = True
        '
        'TextBoxFilename
        '
        resources.ApplyResources(Me.TextBoxFilename, "TextBoxFilename")
        Me.TextBoxFilename.Name = "TextBoxFilename"
        Me.TextBoxFilename.ReadOnly = True
        '
        'LabelOperation
        '
        resources.ApplyResources(Me.LabelOperation, "LabelOperation")
        Me.LabelOperation.Name = "LabelOperation"
        '
        'ComboBoxOpType
        '
        Me.ComboBoxOpType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxOpType.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxOpType, "ComboBoxOpType")
        Me.ComboBoxOpType.Name = "ComboBoxOpType"
        '
        'LabelFileName
        '
        resources.ApplyResources(Me.LabelFileName, "LabelFileName")
        Me.LabelFileName.Name = "LabelFileName"
        '
        'ButtonApply
        '
        resources.ApplyResources(Me.ButtonApply, "ButtonApply")
        Me.ButtonApply.Name = "ButtonApply"
        Me.ButtonApply.UseVisualStyleBackColor = True
        '
        'GroupBoxDataBaseObjects
        '
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxPCCuttingToolData)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxPCSecurity)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxPCPartFeaturesProcesses)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxPCSpeedFeed)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxPCDefaultProcess)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxDefaults)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxCuttingTool)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxPartsFeaturesProcesses)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxSpeedFeed)
        Me.GroupBoxDataBaseObjects.Controls.Add(Me.CheckBoxSecurity)
        resources.ApplyResources(Me.GroupBoxDataBaseObjects, "GroupBoxDataBaseObjects")
        Me.GroupBoxDataBaseObjects.Name = "GroupBoxDataBaseObjects"
        Me.GroupBoxDataBaseObjects.TabStop = False
        '
        'CheckBoxPCCuttingToolData
        '
        resources.ApplyResources(Me.CheckBoxPCCuttingToolData, "CheckBoxPCCuttingToolData")
        Me.CheckBoxPCCuttingToolData.Checked = True
        Me.CheckBoxPCCuttingToolData.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPCCuttingToolData.Name = "CheckBoxPCCuttingToolData"
        Me.CheckBoxPCCuttingToolData.UseVisualStyleBackColor = True
        '
        'CheckBoxPCSecurity
        '
        resources.ApplyResources(Me.CheckBoxPCSecurity, "CheckBoxPCSecurity")
        Me.CheckBoxPCSecurity.Checked = True
        Me.CheckBoxPCSecurity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPCSecurity.Name = "CheckBoxPCSecurity"
        Me.CheckBoxPCSecurity.UseVisualStyleBackColor = True
        '
        'CheckBoxPCPartFeaturesProcesses
        '
        Me.CheckBoxPCPartFeaturesProcesses.AccessibleRole = System.Windows.Forms.AccessibleRole.None
        resources.ApplyResources(Me.CheckBoxPCPartFeaturesProcesses, "CheckBoxPCPartFeaturesProcesses")
        Me.CheckBoxPCPartFeaturesProcesses.Checked = True
        Me.CheckBoxPCPartFeaturesProcesses.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPCPartFeaturesProcesses.Name = "CheckBoxPCPartFeaturesProcesses"
        Me.CheckBoxPCPartFeaturesProcesses.UseVisualStyleBackColor = True
        '
        'CheckBoxPCSpeedFeed
        '
        resources.ApplyResources(Me.CheckBoxPCSpeedFeed, "CheckBoxPCSpeedFeed")
        Me.CheckBoxPCSpeedFeed.Checked = True
        Me.CheckBoxPCSpeedFeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPCSpeedFeed.Name = "CheckBoxPCSpeedFeed"
        Me.CheckBoxPCSpeedFeed.UseVisualStyleBackColor = True
        '
        'CheckBoxPCDefaultProcess
        '
        resources.ApplyResources(Me.CheckBoxPCDefaultProcess, "CheckBoxPCDefaultProcess")
        Me.CheckBoxPCDefaultProcess.Checked = True
        Me.CheckBoxPCDefaultProcess.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPCDefaultProcess.Name = "CheckBoxPCDefaultProcess"
        Me.CheckBoxPCDefaultProcess.UseVisualStyleBackColor = True
        '
        'CheckBoxDefaults
        '
        resources.ApplyResources(Me.CheckBoxDefaults, "CheckBoxDefaults")
        Me.CheckBoxDefaults.Checked = True
        Me.CheckBoxDefaults.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxDefaults.Name = "CheckBoxDefaults"
        Me.CheckBoxDefaults.UseVisualStyleBackColor = True
        '
        'CheckBoxCuttingTool
        '
        resources.ApplyResources(Me.CheckBoxCuttingTool, "CheckBoxCuttingTool")
        Me.CheckBoxCuttingTool.Checked = True
        Me.CheckBoxCuttingTool.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxCuttingTool.Name = "CheckBoxCuttingTool"
        Me.CheckBoxCuttingTool.UseVisualStyleBackColor = True
        '
        'CheckBoxPartsFeaturesProcesses
        '
        resources.ApplyResources(Me.CheckBoxPartsFeaturesProcesses, "CheckBoxPartsFeaturesProcesses")
        Me.CheckBoxPartsFeaturesProcesses.Checked = True
        Me.CheckBoxPartsFeaturesProcesses.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxPartsFeaturesProcesses.Name = "CheckBoxPartsFeaturesProcesses"
        Me.CheckBoxPartsFeaturesProcesses.UseVisualStyleBackColor = True
        '
        'CheckBoxSpeedFeed
        '
        resources.ApplyResources(Me.CheckBoxSpeedFeed, "CheckBoxSpeedFeed")
        Me.CheckBoxSpeedFeed.Checked = True
        Me.CheckBoxSpeedFeed.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSpeedFeed.Name = "CheckBoxSpeedFeed"
        Me.CheckBoxSpeedFeed.UseVisualStyleBackColor = True
        '
        'CheckBoxSecurity
        '
        resources.ApplyResources(Me.CheckBoxSecurity, "CheckBoxSecurity")
        Me.CheckBoxSecurity.Checked = True
        Me.CheckBoxSecurity.CheckState = System.Windows.Forms.CheckState.Checked
        Me.CheckBoxSecurity.Name = "CheckBoxSecurity"
        Me.CheckBoxSecurity.UseVisualStyleBackColor = True
        '
        'PanelStatus
        '
        Me.PanelStatus.Controls.Add(Me.GroupBoxStatus)
        resources.ApplyResources(Me.PanelStatus, "PanelStatus")
        Me.PanelStatus.Name = "PanelStatus"
        '
        'GroupBoxStatus
        '
        Me.GroupBoxStatus.Controls.Add(Me.ListViewStatus)
        resources.ApplyResources(Me.GroupBoxStatus, "GroupBoxStatus")
        Me.GroupBoxStatus.Name = "GroupBoxStatus"
        Me.GroupBoxStatus.TabStop = False
        '
        'ListViewStatus
        '
        Me.ListViewStatus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.oType, Me.Time, Me.Description})
        resources.ApplyResources(Me.ListViewStatus, "ListViewStatus")
        Me.ListViewStatus.FullRowSelect = True
        Me.ListViewStatus.Name = "ListViewStatus"
        Me.ListViewStatus.SmallImageList = Me.ImageListStatus
        Me.ListViewStatus.UseCompatibleStateImageBehavior = False
        Me.ListViewStatus.View = System.Windows.Forms.View.Details
        '
        'oType
        '
        Me.oType.Name = "oType"
        resources.ApplyResources(Me.oType, "oType")
        '
        'Time
        '
        resources.ApplyResources(Me.Time, "Time")
        '
        'Description
        '
        resources.ApplyResources(Me.Description, "Description")
        '
        'ImageListStatus
        '
        Me.ImageListStatus.ImageStream = CType(resources.GetObject("ImageListStatus.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageListStatus.TransparentColor = System.Drawing.Color.Transparent
        Me.ImageListStatus.Images.SetKeyName(0, "Error.ico")
        Me.ImageListStatus.Images.SetKeyName(1, "Warning.ico")
        Me.ImageListStatus.Images.SetKeyName(2, "StepComplete.ico")
        Me.ImageListStatus.Images.SetKeyName(3, "StepInProcess.ico")
        '
        'BackgroundWorker
        '
        Me.BackgroundWorker.WorkerReportsProgress = True
        '
        'frmImportExport
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.PanelStatus)
        Me.Controls.Add(Me.PanelTop)
        Me.Name = "frmImportExport"
        Me.PanelTop.ResumeLayout(False)
        Me.GroupBoxOptions.ResumeLayout(False)
        Me.GroupBoxOptions.PerformLayout()
        Me.GroupBoxDataBaseObjects.ResumeLayout(False)
        Me.GroupBoxDataBaseObjects.PerformLayout()
        Me.PanelStatus.ResumeLayout(False)
        Me.GroupBoxStatus.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents PanelTop As System.Windows.Forms.Panel
    Friend WithEvents PanelStatus As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxStatus As System.Windows.Forms.GroupBox
    Friend WithEvents ListViewStatus As System.Windows.Forms.ListView
    Friend WithEvents oType As System.Windows.Forms.ColumnHeader
    Friend WithEvents Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBoxOptions As System.Windows.Forms.GroupBox
    Friend WithEvents LabelOperation As System.Windows.Forms.Label
    Friend WithEvents ComboBoxOpType As System.Windows.Forms.ComboBox
    Friend WithEvents LabelFileName As System.Windows.Forms.Label
    Friend WithEvents GroupBoxDataBaseObjects As System.Windows.Forms.GroupBox
    Friend WithEvents CheckBoxPCCuttingToolData As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPCSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPCPartFeaturesProcesses As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPCSpeedFeed As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPCDefaultProcess As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxDefaults As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxCuttingTool As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPartsFeaturesProcesses As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSpeedFeed As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxSecurity As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonGetFile As System.Windows.Forms.Button
    Friend WithEvents TextBoxFilename As System.Windows.Forms.TextBox
    Friend WithEvents ButtonApply As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorker As System.ComponentModel.BackgroundWorker
    Friend WithEvents ImageListStatus As System.Windows.Forms.ImageList
End Class
