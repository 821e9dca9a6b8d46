<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
<Global.System.Runtime.InteropServices.ComVisible(False)> _
Partial Class DatabaseCreator
    Inherits System.Windows.Forms.Form

    'Form remplace la méthode Dispose pour nettoyer la liste des composants.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Requise par le Concepteur Windows Form
    Private components As System.ComponentModel.IContainer

    'REMARQUE : la procédure suivante est requise par le Concepteur Windows Form
    'Elle peut être modifiée à l'aide du Concepteur Windows Form.  
    'Ne la modifiez pas à l'aide de l'éditeur de code.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(DatabaseCreator))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.LabelUnit = New System.Windows.Forms.Label()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ComboBoxDatabase = New BRIVORIO.VallaNix.StretchCombo()
        Me.ButtonOk = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.BackgroundWorkerResetProc = New System.ComponentModel.BackgroundWorker()
        Me.PanelTasks = New System.Windows.Forms.Panel()
        Me.LabelProcessing = New System.Windows.Forms.Label()
        Me.GroupBox1.SuspendLayout()
        Me.PanelTasks.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.LabelUnit)
        Me.GroupBox1.Controls.Add(Me.ButtonReset)
        Me.GroupBox1.Controls.Add(Me.ComboBoxDatabase)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'LabelUnit
        '
        resources.ApplyResources(Me.LabelUnit, "LabelUnit")
        Me.LabelUnit.Name = "LabelUnit"
        '
        'ButtonReset
        '
        resources.ApplyResources(Me.ButtonReset, "ButtonReset")
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.UseVisualStyleBackColor = True
        '
        'ComboBoxDatabase
        '
        Me.ComboBoxDatabase.DisplayMember = "1"
        Me.ComboBoxDatabase.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxDatabase.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxDatabase, "ComboBoxDatabase")
        Me.ComboBoxDatabase.Name = "ComboBoxDatabase"
        '
        'ButtonOk
        '
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'BackgroundWorkerResetProc
        '
        '
        'PanelTasks
        '
        Me.PanelTasks.Controls.Add(Me.GroupBox1)
        resources.ApplyResources(Me.PanelTasks, "PanelTasks")
        Me.PanelTasks.Name = "PanelTasks"
        '
        'LabelProcessing
        '
        resources.ApplyResources(Me.LabelProcessing, "LabelProcessing")
        Me.LabelProcessing.ForeColor = System.Drawing.Color.DarkRed
        Me.LabelProcessing.Name = "LabelProcessing"
        '
        'DatabaseCreator
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.LabelProcessing)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.PanelTasks)
        Me.Controls.Add(Me.ButtonOk)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "DatabaseCreator"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.PanelTasks.ResumeLayout(False)
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ComboBoxDatabase As BRIVORIO.VallaNix.StretchCombo
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents BackgroundWorkerResetProc As System.ComponentModel.BackgroundWorker
    Friend WithEvents PanelTasks As System.Windows.Forms.Panel
    Friend WithEvents LabelProcessing As System.Windows.Forms.Label
End Class
