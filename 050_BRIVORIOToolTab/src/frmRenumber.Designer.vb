<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmRenumber
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        Try
            If disposing AndAlso components IsNot Nothing Then
                components.Dispose()
            End If
        Finally
            MyBase.Dispose(disposing)
        End Try
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.LabelStart = New System.Windows.Forms.Label()
        Me.NumericUpDownStart = New System.Windows.Forms.NumericUpDown()
        Me.LabelIncrement = New System.Windows.Forms.Label()
        Me.NumericUpDownIncrement = New System.Windows.Forms.NumericUpDown()
        Me.CheckBoxToolLengthComp = New System.Windows.Forms.CheckBox()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.LabelStart.Location = New System.Drawing.Point(12, 15)
        Me.LabelStart.Size = New System.Drawing.Size(120, 20)
        Me.LabelStart.Text = "Start number"
        Me.NumericUpDownStart.Location = New System.Drawing.Point(140, 12)
        Me.NumericUpDownStart.Size = New System.Drawing.Size(80, 20)
        Me.NumericUpDownStart.Maximum = 99999
        Me.NumericUpDownStart.Name = "NumericUpDownStart"
        Me.LabelIncrement.Location = New System.Drawing.Point(12, 45)
        Me.LabelIncrement.Size = New System.Drawing.Size(120, 20)
        Me.LabelIncrement.Text = "Increment"
        Me.NumericUpDownIncrement.Location = New System.Drawing.Point(140, 42)
        Me.NumericUpDownIncrement.Size = New System.Drawing.Size(80, 20)
        Me.NumericUpDownIncrement.Minimum = 1
        Me.NumericUpDownIncrement.Maximum = 9999
        Me.NumericUpDownIncrement.Name = "NumericUpDownIncrement"
        Me.CheckBoxToolLengthComp.Location = New System.Drawing.Point(12, 72)
        Me.CheckBoxToolLengthComp.Size = New System.Drawing.Size(220, 24)
        Me.CheckBoxToolLengthComp.Text = "Length compensation = tool number"
        Me.CheckBoxToolLengthComp.Name = "CheckBoxToolLengthComp"
        Me.ButtonOK.Location = New System.Drawing.Point(64, 106)
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(145, 106)
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(234, 141)
        Me.Controls.Add(Me.LabelStart)
        Me.Controls.Add(Me.NumericUpDownStart)
        Me.Controls.Add(Me.LabelIncrement)
        Me.Controls.Add(Me.NumericUpDownIncrement)
        Me.Controls.Add(Me.CheckBoxToolLengthComp)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Name = "frmRenumber"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LabelStart As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownStart As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelIncrement As System.Windows.Forms.Label
    Friend WithEvents NumericUpDownIncrement As System.Windows.Forms.NumericUpDown
    Friend WithEvents CheckBoxToolLengthComp As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
