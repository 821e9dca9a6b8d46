<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class DataManager
    Inherits System.Windows.Forms.Form

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Private Sub InitializeComponent()
        Me.treeView1 = New System.Windows.Forms.TreeView()
        Me.panelSelection = New System.Windows.Forms.Panel()
        Me.buttonOk = New System.Windows.Forms.Button()
        Me.buttonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.treeView1.HideSelection = False
        Me.treeView1.Location = New System.Drawing.Point(8, 8)
        Me.treeView1.Name = "treeView1"
        Me.treeView1.Size = New System.Drawing.Size(170, 420)
        Me.panelSelection.Location = New System.Drawing.Point(186, 8)
        Me.panelSelection.Name = "panelSelection"
        Me.panelSelection.Size = New System.Drawing.Size(560, 420)
        Me.buttonOk.Location = New System.Drawing.Point(580, 436)
        Me.buttonOk.Name = "buttonOk"
        Me.buttonOk.Size = New System.Drawing.Size(80, 26)
        Me.buttonOk.Text = "OK"
        Me.buttonCancel.Location = New System.Drawing.Point(666, 436)
        Me.buttonCancel.Name = "buttonCancel"
        Me.buttonCancel.Size = New System.Drawing.Size(80, 26)
        Me.buttonCancel.Text = "Cancel"
        Me.ClientSize = New System.Drawing.Size(754, 470)
        Me.Controls.Add(Me.treeView1)
        Me.Controls.Add(Me.panelSelection)
        Me.Controls.Add(Me.buttonOk)
        Me.Controls.Add(Me.buttonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "DataManager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Custom items"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents treeView1 As System.Windows.Forms.TreeView
    Friend WithEvents panelSelection As System.Windows.Forms.Panel
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
    Friend WithEvents aei As AddItem = Nothing
End Class
