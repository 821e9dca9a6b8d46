<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AddItem

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.label1 = New System.Windows.Forms.Label() With {.Name = "label1", .Location = New System.Drawing.Point(6, 106), .Size = New System.Drawing.Size(170, 17)}
        Me.label2 = New System.Windows.Forms.Label() With {.Name = "label2", .Location = New System.Drawing.Point(234, 106), .Size = New System.Drawing.Size(170, 17)}
        Me.listBoxAvailableItems = New System.Windows.Forms.ListBox() With {.Name = "listBoxAvailableItems", .Location = New System.Drawing.Point(6, 126), .Size = New System.Drawing.Size(170, 180), .SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended, .IntegralHeight = False}
        Me.listBoxCurrentEntry = New System.Windows.Forms.ListBox() With {.Name = "listBoxCurrentEntry", .Location = New System.Drawing.Point(234, 126), .Size = New System.Drawing.Size(170, 180), .SelectionMode = System.Windows.Forms.SelectionMode.MultiExtended, .IntegralHeight = False}
        Me.UltraButtonAdd = New System.Windows.Forms.Button() With {.Name = "UltraButtonAdd", .Text = ">", .Location = New System.Drawing.Point(182, 170), .Size = New System.Drawing.Size(46, 25)}
        Me.UltraButtonRemove = New System.Windows.Forms.Button() With {.Name = "UltraButtonRemove", .Text = "<", .Location = New System.Drawing.Point(182, 204), .Size = New System.Drawing.Size(46, 25)}
        Me.GroupBox1 = New System.Windows.Forms.GroupBox() With {.Name = "GroupBox1", .Text = "New item", .Location = New System.Drawing.Point(6, 36), .Size = New System.Drawing.Size(398, 56)}
        Me.TextBoxNewItemName = New System.Windows.Forms.TextBox() With {.Name = "TextBoxNewItemName", .Location = New System.Drawing.Point(10, 22), .Size = New System.Drawing.Size(290, 20)}
        Me.ButtonAdd = New System.Windows.Forms.Button() With {.Name = "ButtonAdd", .Text = "Add", .Location = New System.Drawing.Point(312, 20), .Size = New System.Drawing.Size(75, 23)}
        Me.ButtonUpdate = New System.Windows.Forms.Button() With {.Name = "ButtonUpdate", .Text = "Update", .Location = New System.Drawing.Point(248, 322), .Size = New System.Drawing.Size(75, 25)}
        Me.ButtonCancel = New System.Windows.Forms.Button() With {.Name = "ButtonCancel", .Text = "Cancel", .Location = New System.Drawing.Point(329, 322), .Size = New System.Drawing.Size(75, 25)}
        Me.SuspendLayout()
        Me.label3.Text = "Item:"
        Me.label3.Location = New System.Drawing.Point(6, 8)
        Me.textBox1.Location = New System.Drawing.Point(60, 5)
        Me.textBox1.Size = New System.Drawing.Size(344, 20)
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.TextBoxNewItemName, Me.ButtonAdd})
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.GroupBox1, Me.label1, Me.label2, Me.listBoxAvailableItems, Me.UltraButtonAdd, Me.UltraButtonRemove, Me.listBoxCurrentEntry, Me.ButtonUpdate, Me.ButtonCancel})
        Me.Name = "AddItem"
        Me.Size = New System.Drawing.Size(410, 360)
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents label1 As System.Windows.Forms.Label
    Friend WithEvents label2 As System.Windows.Forms.Label
    Friend WithEvents listBoxAvailableItems As System.Windows.Forms.ListBox
    Friend WithEvents listBoxCurrentEntry As System.Windows.Forms.ListBox
    Friend WithEvents UltraButtonAdd As System.Windows.Forms.Button
    Friend WithEvents UltraButtonRemove As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents TextBoxNewItemName As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAdd As System.Windows.Forms.Button
    Friend WithEvents ButtonUpdate As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
