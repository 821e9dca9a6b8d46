<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddUser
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddUser))
        Me.GroupBoxAddUser = New System.Windows.Forms.GroupBox
        Me.ComboBoxPermission = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.LabelUserName = New System.Windows.Forms.Label
        Me.TextBoxUserName = New System.Windows.Forms.TextBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.GroupBoxAddUser.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxAddUser
        '
        Me.GroupBoxAddUser.Controls.Add(Me.ComboBoxPermission)
        Me.GroupBoxAddUser.Controls.Add(Me.Label1)
        Me.GroupBoxAddUser.Controls.Add(Me.LabelUserName)
        Me.GroupBoxAddUser.Controls.Add(Me.TextBoxUserName)
        resources.ApplyResources(Me.GroupBoxAddUser, "GroupBoxAddUser")
        Me.GroupBoxAddUser.Name = "GroupBoxAddUser"
        Me.GroupBoxAddUser.TabStop = False
        '
        'ComboBoxPermission
        '
        Me.ComboBoxPermission.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxPermission.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxPermission, "ComboBoxPermission")
        Me.ComboBoxPermission.Name = "ComboBoxPermission"
        '
        'Label1
        '
        resources.ApplyResources(Me.Label1, "Label1")
        Me.Label1.Name = "Label1"
        '
        'LabelUserName
        '
        resources.ApplyResources(Me.LabelUserName, "LabelUserName")
        Me.LabelUserName.Name = "LabelUserName"
        '
        'TextBoxUserName
        '
        resources.ApplyResources(Me.TextBoxUserName, "TextBoxUserName")
        Me.TextBoxUserName.Name = "TextBoxUserName"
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
        'frmAddUser
        '
        Me.AcceptButton = Me.ButtonOK
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBoxAddUser)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddUser"
        Me.ShowInTaskbar = False
        Me.GroupBoxAddUser.ResumeLayout(False)
        Me.GroupBoxAddUser.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxAddUser As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxUserName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents ComboBoxPermission As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents LabelUserName As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
End Class
