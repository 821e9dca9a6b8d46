<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DatabaseCreator
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.PanelTasks = New System.Windows.Forms.Panel()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxDatabase = New StretchCombo()
        Me.LabelUnit = New System.Windows.Forms.Label()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.LabelProcessing = New System.Windows.Forms.Label()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.BackgroundWorkerResetProc = New System.ComponentModel.BackgroundWorker()
        Me.SuspendLayout()
        Me.PanelTasks.Location = New System.Drawing.Point(8, 8)
        Me.PanelTasks.Size = New System.Drawing.Size(344, 96)
        Me.PanelTasks.Controls.Add(Me.GroupBox1)
        Me.GroupBox1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.GroupBox1.Text = "Reset the user database"
        Me.GroupBox1.Controls.Add(Me.ComboBoxDatabase)
        Me.GroupBox1.Controls.Add(Me.LabelUnit)
        Me.GroupBox1.Controls.Add(Me.ButtonReset)
        Me.ComboBoxDatabase.Location = New System.Drawing.Point(12, 24)
        Me.ComboBoxDatabase.Size = New System.Drawing.Size(150, 21)
        Me.LabelUnit.Location = New System.Drawing.Point(12, 58)
        Me.LabelUnit.Size = New System.Drawing.Size(150, 20)
        Me.ButtonReset.Location = New System.Drawing.Point(200, 22)
        Me.ButtonReset.Size = New System.Drawing.Size(130, 26)
        Me.ButtonReset.Text = "Create / Reset"
        Me.LabelProcessing.ForeColor = System.Drawing.Color.DarkRed
        Me.LabelProcessing.Location = New System.Drawing.Point(8, 116)
        Me.LabelProcessing.Size = New System.Drawing.Size(160, 20)
        Me.LabelProcessing.Text = "Processing..."
        Me.LabelProcessing.Visible = False
        Me.ButtonOk.Location = New System.Drawing.Point(186, 112)
        Me.ButtonOk.Size = New System.Drawing.Size(80, 26)
        Me.ButtonOk.Text = "OK"
        Me.ButtonCancel.Location = New System.Drawing.Point(272, 112)
        Me.ButtonCancel.Size = New System.Drawing.Size(80, 26)
        Me.ButtonCancel.Text = "Cancel"
        Me.ClientSize = New System.Drawing.Size(360, 146)
        Me.Controls.Add(Me.PanelTasks)
        Me.Controls.Add(Me.LabelProcessing)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DatabaseCreator"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "User database"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents PanelTasks As System.Windows.Forms.Panel
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxDatabase As StretchCombo
    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents LabelProcessing As System.Windows.Forms.Label
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents BackgroundWorkerResetProc As System.ComponentModel.BackgroundWorker
End Class
