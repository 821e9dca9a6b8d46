<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddToolsToGroup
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddToolsToGroup))
        Me.GroupBoxToolGroups = New System.Windows.Forms.GroupBox
        Me.ButtonAddToolGroup = New System.Windows.Forms.Button
        Me.ButtonEditToolGroup = New System.Windows.Forms.Button
        Me.ButtonDeleteToolGroup = New System.Windows.Forms.Button
        Me.ComboBoxToolGroups = New System.Windows.Forms.ComboBox
        Me.ButtonOk = New System.Windows.Forms.Button
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.Buttonhelp = New System.Windows.Forms.Button
        Me.GroupBoxToolGroups.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBoxToolGroups
        '
        Me.GroupBoxToolGroups.Controls.Add(Me.ButtonAddToolGroup)
        Me.GroupBoxToolGroups.Controls.Add(Me.ButtonEditToolGroup)
        Me.GroupBoxToolGroups.Controls.Add(Me.ButtonDeleteToolGroup)
        Me.GroupBoxToolGroups.Controls.Add(Me.ComboBoxToolGroups)
        resources.ApplyResources(Me.GroupBoxToolGroups, "GroupBoxToolGroups")
        Me.GroupBoxToolGroups.Name = "GroupBoxToolGroups"
        Me.GroupBoxToolGroups.TabStop = False
        '
        'ButtonAddToolGroup
        '
        resources.ApplyResources(Me.ButtonAddToolGroup, "ButtonAddToolGroup")
        Me.ButtonAddToolGroup.Name = "ButtonAddToolGroup"
        Me.ButtonAddToolGroup.UseVisualStyleBackColor = True
        '
        'ButtonEditToolGroup
        '
        resources.ApplyResources(Me.ButtonEditToolGroup, "ButtonEditToolGroup")
        Me.ButtonEditToolGroup.Name = "ButtonEditToolGroup"
        Me.ButtonEditToolGroup.UseVisualStyleBackColor = True
        '
        'ButtonDeleteToolGroup
        '
        resources.ApplyResources(Me.ButtonDeleteToolGroup, "ButtonDeleteToolGroup")
        Me.ButtonDeleteToolGroup.Name = "ButtonDeleteToolGroup"
        Me.ButtonDeleteToolGroup.UseVisualStyleBackColor = True
        '
        'ComboBoxToolGroups
        '
        Me.ComboBoxToolGroups.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxToolGroups.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxToolGroups, "ComboBoxToolGroups")
        Me.ComboBoxToolGroups.Name = "ComboBoxToolGroups"
        '
        'ButtonOk
        '
        Me.ButtonOk.DialogResult = System.Windows.Forms.DialogResult.OK
        resources.ApplyResources(Me.ButtonOk, "ButtonOk")
        Me.ButtonOk.Name = "ButtonOk"
        Me.ButtonOk.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'Buttonhelp
        '
        resources.ApplyResources(Me.Buttonhelp, "Buttonhelp")
        Me.Buttonhelp.Name = "Buttonhelp"
        Me.Buttonhelp.UseVisualStyleBackColor = True
        '
        'frmAddToolsToGroup
        '
        Me.AcceptButton = Me.ButtonOk
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.Controls.Add(Me.Buttonhelp)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOk)
        Me.Controls.Add(Me.GroupBoxToolGroups)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddToolsToGroup"
        Me.ShowInTaskbar = False
        Me.GroupBoxToolGroups.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBoxToolGroups As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonAddToolGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonEditToolGroup As System.Windows.Forms.Button
    Friend WithEvents ButtonDeleteToolGroup As System.Windows.Forms.Button
    Friend WithEvents ComboBoxToolGroups As System.Windows.Forms.ComboBox
    Friend WithEvents ButtonOk As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents Buttonhelp As System.Windows.Forms.Button
End Class
