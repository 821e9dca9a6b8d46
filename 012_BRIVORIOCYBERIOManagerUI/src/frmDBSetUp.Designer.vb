<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmDBSetUp
    Inherits System.Windows.Forms.Form

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmDBSetUp))
        Me.GroupBoxStatus = New System.Windows.Forms.GroupBox
        Me.LabelEllapsedTime = New System.Windows.Forms.Label
        Me.ProgressBar1 = New System.Windows.Forms.ProgressBar
        Me.ListViewStatus = New System.Windows.Forms.ListView
        Me.oType = New System.Windows.Forms.ColumnHeader
        Me.Time = New System.Windows.Forms.ColumnHeader
        Me.Description = New System.Windows.Forms.ColumnHeader
        Me.ImageListStatus = New System.Windows.Forms.ImageList(Me.components)
        Me.BackgroundWorkerDBSetup = New System.ComponentModel.BackgroundWorker
        Me.ButtonExit = New System.Windows.Forms.Button
        Me.ButtonSaveReport = New System.Windows.Forms.Button
        Me.ButtonReportToClipboard = New System.Windows.Forms.Button
        Me.GroupBoxStatus.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxStatus
        '
        Me.GroupBoxStatus.Controls.Add(Me.LabelEllapsedTime)
        Me.GroupBoxStatus.Controls.Add(Me.ProgressBar1)
        Me.GroupBoxStatus.Controls.Add(Me.ListViewStatus)
        resources.ApplyResources(Me.GroupBoxStatus, "GroupBoxStatus")
        Me.GroupBoxStatus.Name = "GroupBoxStatus"
        Me.GroupBoxStatus.TabStop = False
        '
        'LabelEllapsedTime
        '
        resources.ApplyResources(Me.LabelEllapsedTime, "LabelEllapsedTime")
        Me.LabelEllapsedTime.Name = "LabelEllapsedTime"
        '
        'ProgressBar1
        '
        Me.ProgressBar1.BackColor = System.Drawing.Color.White
        Me.ProgressBar1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer))
        resources.ApplyResources(Me.ProgressBar1, "ProgressBar1")
        Me.ProgressBar1.Name = "ProgressBar1"
        Me.ProgressBar1.UseWaitCursor = True
        '
        'ListViewStatus
        '
        Me.ListViewStatus.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.oType, Me.Time, Me.Description})
        Me.ListViewStatus.FullRowSelect = True
        resources.ApplyResources(Me.ListViewStatus, "ListViewStatus")
        Me.ListViewStatus.MinimumSize = New System.Drawing.Size(670, 162)
        Me.ListViewStatus.Name = "ListViewStatus"
        Me.ListViewStatus.SmallImageList = Me.ImageListStatus
        Me.ListViewStatus.UseCompatibleStateImageBehavior = False
        Me.ListViewStatus.View = System.Windows.Forms.View.Details
        '
        'oType
        '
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
        'BackgroundWorkerDBSetup
        '
        Me.BackgroundWorkerDBSetup.WorkerReportsProgress = True
        '
        'ButtonExit
        '
        resources.ApplyResources(Me.ButtonExit, "ButtonExit")
        Me.ButtonExit.Name = "ButtonExit"
        Me.ButtonExit.UseVisualStyleBackColor = True
        '
        'ButtonSaveReport
        '
        resources.ApplyResources(Me.ButtonSaveReport, "ButtonSaveReport")
        Me.ButtonSaveReport.Name = "ButtonSaveReport"
        Me.ButtonSaveReport.UseVisualStyleBackColor = True
        '
        'ButtonReportToClipboard
        '
        resources.ApplyResources(Me.ButtonReportToClipboard, "ButtonReportToClipboard")
        Me.ButtonReportToClipboard.Name = "ButtonReportToClipboard"
        Me.ButtonReportToClipboard.UseVisualStyleBackColor = True
        '
        'frmDBSetUp
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonReportToClipboard)
        Me.Controls.Add(Me.ButtonSaveReport)
        Me.Controls.Add(Me.ButtonExit)
        Me.Controls.Add(Me.GroupBoxStatus)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmDBSetUp"
        Me.GroupBoxStatus.ResumeLayout(False)
        Me.GroupBoxStatus.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxStatus As System.Windows.Forms.GroupBox
    Friend WithEvents ListViewStatus As System.Windows.Forms.ListView
    Friend WithEvents oType As System.Windows.Forms.ColumnHeader
    Friend WithEvents Time As System.Windows.Forms.ColumnHeader
    Friend WithEvents Description As System.Windows.Forms.ColumnHeader
    Friend WithEvents ProgressBar1 As System.Windows.Forms.ProgressBar
    Friend WithEvents ImageListStatus As System.Windows.Forms.ImageList
    Friend WithEvents BackgroundWorkerDBSetup As System.ComponentModel.BackgroundWorker
    Friend WithEvents ButtonExit As System.Windows.Forms.Button
    Friend WithEvents ButtonSaveReport As System.Windows.Forms.Button
    Friend WithEvents LabelEllapsedTime As System.Windows.Forms.Label
    Friend WithEvents ButtonReportToClipboard As System.Windows.Forms.Button
End Class
