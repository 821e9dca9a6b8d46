<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSecurityChangePassword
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmSecurityChangePassword))
        Me.GroupBoxPassword = New System.Windows.Forms.GroupBox
        Me.LabelPasswordConfirm = New System.Windows.Forms.Label
        Me.TextBoxConfirmNewPassword = New System.Windows.Forms.TextBox
        Me.LabelNewPassword = New System.Windows.Forms.Label
        Me.TextBoxNewPassword = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.GroupBoxPassword.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxPassword
        '
        Me.GroupBoxPassword.Controls.Add(Me.LabelPasswordConfirm)
        Me.GroupBoxPassword.Controls.Add(Me.TextBoxConfirmNewPassword)
        Me.GroupBoxPassword.Controls.Add(Me.LabelNewPassword)
        Me.GroupBoxPassword.Controls.Add(Me.TextBoxNewPassword)
        resources.ApplyResources(Me.GroupBoxPassword, "GroupBoxPassword")
        Me.GroupBoxPassword.Name = "GroupBoxPassword"
        Me.GroupBoxPassword.TabStop = False
        '
        'LabelPasswordConfirm
        '
        resources.ApplyResources(Me.LabelPasswordConfirm, "LabelPasswordConfirm")
        Me.LabelPasswordConfirm.Name = "LabelPasswordConfirm"
        '
        'TextBoxConfirmNewPassword
        '
        resources.ApplyResources(Me.TextBoxConfirmNewPassword, "TextBoxConfirmNewPassword")
        Me.TextBoxConfirmNewPassword.Name = "TextBoxConfirmNewPassword"
        Me.TextBoxConfirmNewPassword.UseSystemPasswordChar = True
        '
        'LabelNewPassword
        '
        resources.ApplyResources(Me.LabelNewPassword, "LabelNewPassword")
        Me.LabelNewPassword.Name = "LabelNewPassword"
        '
        'TextBoxNewPassword
        '
        resources.ApplyResources(Me.TextBoxNewPassword, "TextBoxNewPassword")
        Me.TextBoxNewPassword.Name = "TextBoxNewPassword"
        Me.TextBoxNewPassword.UseSystemPasswordChar = True
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.DialogResult = System.Windows.Forms.DialogResult.None
        Me.ButtonHelp.Name = "ButtonHelp"
        '
        'frmSecurityChangePassword
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxPassword)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmSecurityChangePassword"
        Me.ShowInTaskbar = False
        Me.GroupBoxPassword.ResumeLayout(False)
        Me.GroupBoxPassword.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxPassword As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents LabelPasswordConfirm As System.Windows.Forms.Label
    Friend WithEvents TextBoxConfirmNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents LabelNewPassword As System.Windows.Forms.Label
    Friend WithEvents TextBoxNewPassword As System.Windows.Forms.TextBox
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
End Class
