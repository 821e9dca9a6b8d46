<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmNCLoadNCList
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmNCLoadNCList))
        Me.LabelFolder = New System.Windows.Forms.Label
        Me.ButtonHelp = New System.Windows.Forms.Button
        Me.GroupBoxFolder = New System.Windows.Forms.GroupBox
        Me.ButtonOK = New System.Windows.Forms.Button
        Me.ListBoxFiles = New System.Windows.Forms.ListBox
        Me.CheckBoxLoadasOneDoc = New System.Windows.Forms.CheckBox
        Me.ButtonCancel = New System.Windows.Forms.Button
        Me.GroupBoxFiles = New System.Windows.Forms.GroupBox
        Me.GroupBoxFolder.SuspendLayout()
        Me.GroupBoxFiles.SuspendLayout()
        Me.SuspendLayout()
        '
        'LabelFolder
        '
        resources.ApplyResources(Me.LabelFolder, "LabelFolder")
        Me.LabelFolder.Name = "LabelFolder"
        '
        'ButtonHelp
        '
        resources.ApplyResources(Me.ButtonHelp, "ButtonHelp")
        Me.ButtonHelp.Name = "ButtonHelp"
        '
        'GroupBoxFolder
        '
        resources.ApplyResources(Me.GroupBoxFolder, "GroupBoxFolder")
        Me.GroupBoxFolder.Controls.Add(Me.LabelFolder)
        Me.GroupBoxFolder.Name = "GroupBoxFolder"
        Me.GroupBoxFolder.TabStop = False
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Name = "ButtonOK"
        '
        'ListBoxFiles
        '
        resources.ApplyResources(Me.ListBoxFiles, "ListBoxFiles")
        Me.ListBoxFiles.Name = "ListBoxFiles"
        Me.ListBoxFiles.SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended
        '
        'CheckBoxLoadasOneDoc
        '
        resources.ApplyResources(Me.CheckBoxLoadasOneDoc, "CheckBoxLoadasOneDoc")
        Me.CheckBoxLoadasOneDoc.Name = "CheckBoxLoadasOneDoc"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Name = "ButtonCancel"
        '
        'GroupBoxFiles
        '
        resources.ApplyResources(Me.GroupBoxFiles, "GroupBoxFiles")
        Me.GroupBoxFiles.Controls.Add(Me.ListBoxFiles)
        Me.GroupBoxFiles.Controls.Add(Me.CheckBoxLoadasOneDoc)
        Me.GroupBoxFiles.Name = "GroupBoxFiles"
        Me.GroupBoxFiles.TabStop = False
        '
        'frmNCLoadNCList
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonHelp)
        Me.Controls.Add(Me.GroupBoxFolder)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBoxFiles)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmNCLoadNCList"
        Me.ShowInTaskbar = False
        Me.GroupBoxFolder.ResumeLayout(False)
        Me.GroupBoxFolder.PerformLayout()
        Me.GroupBoxFiles.ResumeLayout(False)
        Me.GroupBoxFiles.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelFolder As System.Windows.Forms.Label
    Friend WithEvents ButtonHelp As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFolder As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ListBoxFiles As System.Windows.Forms.ListBox
    Friend WithEvents CheckBoxLoadasOneDoc As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
    Friend WithEvents GroupBoxFiles As System.Windows.Forms.GroupBox
End Class
