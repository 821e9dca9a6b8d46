<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class SettingsReader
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
        Me.gbWorkpiece = New System.Windows.Forms.GroupBox()
        Me.lblWire = New System.Windows.Forms.Label()
        Me.cbWire = New StretchCombo()
        Me.lblMaterial = New System.Windows.Forms.Label()
        Me.cbMaterial = New StretchCombo()
        Me.lblHeight = New System.Windows.Forms.Label()
        Me.txtHeight = New System.Windows.Forms.TextBox()
        Me.gbSequence = New System.Windows.Forms.GroupBox()
        Me.cbSequence = New StretchCombo()
        Me.lblRaCaption = New System.Windows.Forms.Label()
        Me.lblRa = New System.Windows.Forms.Label()
        Me.lblPrecisionCaption = New System.Windows.Forms.Label()
        Me.lblPrecision = New System.Windows.Forms.Label()
        Me.lblStrategy = New System.Windows.Forms.Label()
        Me.cbStrategy = New StretchCombo()
        Me.dgvCuts = New System.Windows.Forms.DataGridView()
        Me.colStep = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colSetting = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHMin = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.colHMax = New System.Windows.Forms.DataGridViewTextBoxColumn()
        Me.lblResult = New System.Windows.Forms.Label()
        Me.btnLoad = New System.Windows.Forms.Button()
        Me.btnSave = New System.Windows.Forms.Button()
        Me.btnReset = New System.Windows.Forms.Button()
        Me.btnOK = New System.Windows.Forms.Button()
        Me.btnCancel = New System.Windows.Forms.Button()
        Me.gbWorkpiece.SuspendLayout()
        Me.gbSequence.SuspendLayout()
        CType(Me.dgvCuts, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'gbWorkpiece
        '
        Me.gbWorkpiece.Controls.Add(Me.lblWire)
        Me.gbWorkpiece.Controls.Add(Me.cbWire)
        Me.gbWorkpiece.Controls.Add(Me.lblMaterial)
        Me.gbWorkpiece.Controls.Add(Me.cbMaterial)
        Me.gbWorkpiece.Controls.Add(Me.lblHeight)
        Me.gbWorkpiece.Controls.Add(Me.txtHeight)
        Me.gbWorkpiece.Location = New System.Drawing.Point(12, 8)
        Me.gbWorkpiece.Name = "gbWorkpiece"
        Me.gbWorkpiece.Size = New System.Drawing.Size(496, 80)
        Me.gbWorkpiece.TabIndex = 0
        Me.gbWorkpiece.TabStop = False
        '
        'lblWire
        '
        Me.lblWire.Location = New System.Drawing.Point(10, 22)
        Me.lblWire.Name = "lblWire"
        Me.lblWire.Size = New System.Drawing.Size(110, 16)
        Me.lblWire.TabIndex = 0
        '
        'cbWire
        '
        Me.cbWire.Location = New System.Drawing.Point(125, 19)
        Me.cbWire.Name = "cbWire"
        Me.cbWire.Size = New System.Drawing.Size(200, 21)
        Me.cbWire.TabIndex = 1
        '
        'lblMaterial
        '
        Me.lblMaterial.Location = New System.Drawing.Point(10, 50)
        Me.lblMaterial.Name = "lblMaterial"
        Me.lblMaterial.Size = New System.Drawing.Size(110, 16)
        Me.lblMaterial.TabIndex = 2
        '
        'cbMaterial
        '
        Me.cbMaterial.Location = New System.Drawing.Point(125, 47)
        Me.cbMaterial.Name = "cbMaterial"
        Me.cbMaterial.Size = New System.Drawing.Size(200, 21)
        Me.cbMaterial.TabIndex = 3
        '
        'lblHeight
        '
        Me.lblHeight.Location = New System.Drawing.Point(340, 22)
        Me.lblHeight.Name = "lblHeight"
        Me.lblHeight.Size = New System.Drawing.Size(140, 16)
        Me.lblHeight.TabIndex = 4
        '
        'txtHeight
        '
        Me.txtHeight.Location = New System.Drawing.Point(340, 47)
        Me.txtHeight.Name = "txtHeight"
        Me.txtHeight.Size = New System.Drawing.Size(140, 20)
        Me.txtHeight.TabIndex = 5
        '
        'gbSequence
        '
        Me.gbSequence.Controls.Add(Me.cbSequence)
        Me.gbSequence.Controls.Add(Me.lblRaCaption)
        Me.gbSequence.Controls.Add(Me.lblRa)
        Me.gbSequence.Controls.Add(Me.lblPrecisionCaption)
        Me.gbSequence.Controls.Add(Me.lblPrecision)
        Me.gbSequence.Controls.Add(Me.lblStrategy)
        Me.gbSequence.Controls.Add(Me.cbStrategy)
        Me.gbSequence.Location = New System.Drawing.Point(12, 94)
        Me.gbSequence.Name = "gbSequence"
        Me.gbSequence.Size = New System.Drawing.Size(496, 80)
        Me.gbSequence.TabIndex = 1
        Me.gbSequence.TabStop = False
        '
        'cbSequence
        '
        Me.cbSequence.Location = New System.Drawing.Point(10, 19)
        Me.cbSequence.Name = "cbSequence"
        Me.cbSequence.Size = New System.Drawing.Size(476, 21)
        Me.cbSequence.TabIndex = 0
        '
        'lblRaCaption
        '
        Me.lblRaCaption.Location = New System.Drawing.Point(10, 50)
        Me.lblRaCaption.Name = "lblRaCaption"
        Me.lblRaCaption.Size = New System.Drawing.Size(30, 16)
        Me.lblRaCaption.TabIndex = 1
        '
        'lblRa
        '
        Me.lblRa.Location = New System.Drawing.Point(45, 50)
        Me.lblRa.Name = "lblRa"
        Me.lblRa.Size = New System.Drawing.Size(70, 16)
        Me.lblRa.TabIndex = 2
        '
        'lblPrecisionCaption
        '
        Me.lblPrecisionCaption.Location = New System.Drawing.Point(120, 50)
        Me.lblPrecisionCaption.Name = "lblPrecisionCaption"
        Me.lblPrecisionCaption.Size = New System.Drawing.Size(65, 16)
        Me.lblPrecisionCaption.TabIndex = 3
        '
        'lblPrecision
        '
        Me.lblPrecision.Location = New System.Drawing.Point(190, 50)
        Me.lblPrecision.Name = "lblPrecision"
        Me.lblPrecision.Size = New System.Drawing.Size(70, 16)
        Me.lblPrecision.TabIndex = 4
        '
        'lblStrategy
        '
        Me.lblStrategy.Location = New System.Drawing.Point(270, 50)
        Me.lblStrategy.Name = "lblStrategy"
        Me.lblStrategy.Size = New System.Drawing.Size(100, 16)
        Me.lblStrategy.TabIndex = 5
        '
        'cbStrategy
        '
        Me.cbStrategy.Location = New System.Drawing.Point(375, 47)
        Me.cbStrategy.Name = "cbStrategy"
        Me.cbStrategy.Size = New System.Drawing.Size(111, 21)
        Me.cbStrategy.TabIndex = 6
        '
        'dgvCuts
        '
        Me.dgvCuts.AllowUserToAddRows = False
        Me.dgvCuts.AllowUserToDeleteRows = False
        Me.dgvCuts.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.dgvCuts.Columns.AddRange(New System.Windows.Forms.DataGridViewColumn() {Me.colStep, Me.colSetting, Me.colHMin, Me.colHMax})
        Me.dgvCuts.Location = New System.Drawing.Point(12, 182)
        Me.dgvCuts.Name = "dgvCuts"
        Me.dgvCuts.ReadOnly = True
        Me.dgvCuts.RowHeadersVisible = False
        Me.dgvCuts.Size = New System.Drawing.Size(496, 180)
        Me.dgvCuts.TabIndex = 2
        '
        'colStep
        '
        Me.colStep.Name = "colStep"
        '
        'colSetting
        '
        Me.colSetting.Name = "colSetting"
        '
        'colHMin
        '
        Me.colHMin.Name = "colHMin"
        '
        'colHMax
        '
        Me.colHMax.Name = "colHMax"
        '
        'lblResult
        '
        Me.lblResult.Location = New System.Drawing.Point(12, 368)
        Me.lblResult.Name = "lblResult"
        Me.lblResult.Size = New System.Drawing.Size(496, 18)
        Me.lblResult.TabIndex = 3
        '
        'btnLoad
        '
        Me.btnLoad.Location = New System.Drawing.Point(12, 392)
        Me.btnLoad.Name = "btnLoad"
        Me.btnLoad.Size = New System.Drawing.Size(100, 26)
        Me.btnLoad.TabIndex = 4
        '
        'btnSave
        '
        Me.btnSave.Location = New System.Drawing.Point(118, 392)
        Me.btnSave.Name = "btnSave"
        Me.btnSave.Size = New System.Drawing.Size(100, 26)
        Me.btnSave.TabIndex = 5
        '
        'btnReset
        '
        Me.btnReset.Location = New System.Drawing.Point(224, 392)
        Me.btnReset.Name = "btnReset"
        Me.btnReset.Size = New System.Drawing.Size(100, 26)
        Me.btnReset.TabIndex = 6
        '
        'btnOK
        '
        Me.btnOK.Location = New System.Drawing.Point(336, 392)
        Me.btnOK.Name = "btnOK"
        Me.btnOK.Size = New System.Drawing.Size(84, 26)
        Me.btnOK.TabIndex = 7
        '
        'btnCancel
        '
        Me.btnCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.btnCancel.Location = New System.Drawing.Point(424, 392)
        Me.btnCancel.Name = "btnCancel"
        Me.btnCancel.Size = New System.Drawing.Size(84, 26)
        Me.btnCancel.TabIndex = 8
        '
        'SettingsReader
        '
        Me.AcceptButton = Me.btnOK
        Me.CancelButton = Me.btnCancel
        Me.ClientSize = New System.Drawing.Size(520, 428)
        Me.Controls.Add(Me.gbWorkpiece)
        Me.Controls.Add(Me.gbSequence)
        Me.Controls.Add(Me.dgvCuts)
        Me.Controls.Add(Me.lblResult)
        Me.Controls.Add(Me.btnLoad)
        Me.Controls.Add(Me.btnSave)
        Me.Controls.Add(Me.btnReset)
        Me.Controls.Add(Me.btnOK)
        Me.Controls.Add(Me.btnCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "SettingsReader"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.gbWorkpiece.ResumeLayout(False)
        Me.gbWorkpiece.PerformLayout()
        Me.gbSequence.ResumeLayout(False)
        CType(Me.dgvCuts, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents gbWorkpiece As System.Windows.Forms.GroupBox
    Friend WithEvents lblWire As System.Windows.Forms.Label
    Friend WithEvents cbWire As StretchCombo
    Friend WithEvents lblMaterial As System.Windows.Forms.Label
    Friend WithEvents cbMaterial As StretchCombo
    Friend WithEvents lblHeight As System.Windows.Forms.Label
    Friend WithEvents txtHeight As System.Windows.Forms.TextBox
    Friend WithEvents gbSequence As System.Windows.Forms.GroupBox
    Friend WithEvents cbSequence As StretchCombo
    Friend WithEvents lblRaCaption As System.Windows.Forms.Label
    Friend WithEvents lblRa As System.Windows.Forms.Label
    Friend WithEvents lblPrecisionCaption As System.Windows.Forms.Label
    Friend WithEvents lblPrecision As System.Windows.Forms.Label
    Friend WithEvents lblStrategy As System.Windows.Forms.Label
    Friend WithEvents cbStrategy As StretchCombo
    Friend WithEvents dgvCuts As System.Windows.Forms.DataGridView
    Friend WithEvents colStep As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colSetting As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHMin As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents colHMax As System.Windows.Forms.DataGridViewTextBoxColumn
    Friend WithEvents lblResult As System.Windows.Forms.Label
    Friend WithEvents btnLoad As System.Windows.Forms.Button
    Friend WithEvents btnSave As System.Windows.Forms.Button
    Friend WithEvents btnReset As System.Windows.Forms.Button
    Friend WithEvents btnOK As System.Windows.Forms.Button
    Friend WithEvents btnCancel As System.Windows.Forms.Button
End Class
