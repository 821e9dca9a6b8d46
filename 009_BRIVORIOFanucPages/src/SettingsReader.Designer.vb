<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class SettingsReader
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerNonUserCode()>
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then components.Dispose()
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Me.LabelUnit = New System.Windows.Forms.Label() With {.Name = "LabelUnit", .Text = "Unit:", .Location = New System.Drawing.Point(12, 15), .Size = New System.Drawing.Size(134, 17)}
        Me.cbUnit = New StretchCombo() With {.Name = "cbUnit", .Location = New System.Drawing.Point(150, 12), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 0}
        Me.LabelDatabase = New System.Windows.Forms.Label() With {.Name = "LabelDatabase", .Text = "Database:", .Location = New System.Drawing.Point(12, 43), .Size = New System.Drawing.Size(134, 17)}
        Me.cbDatabase = New StretchCombo() With {.Name = "cbDatabase", .Location = New System.Drawing.Point(150, 40), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 1}
        Me.LabelWire = New System.Windows.Forms.Label() With {.Name = "LabelWire", .Text = "Wire:", .Location = New System.Drawing.Point(12, 71), .Size = New System.Drawing.Size(134, 17)}
        Me.cbWire = New StretchCombo() With {.Name = "cbWire", .Location = New System.Drawing.Point(150, 68), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 2}
        Me.LabelMaterial = New System.Windows.Forms.Label() With {.Name = "LabelMaterial", .Text = "Material:", .Location = New System.Drawing.Point(12, 99), .Size = New System.Drawing.Size(134, 17)}
        Me.cbMaterial = New StretchCombo() With {.Name = "cbMaterial", .Location = New System.Drawing.Point(150, 96), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 3}
        Me.LabelThickness = New System.Windows.Forms.Label() With {.Name = "LabelThickness", .Text = "Material thickness:", .Location = New System.Drawing.Point(12, 127), .Size = New System.Drawing.Size(134, 17)}
        Me.cbThickness = New StretchCombo() With {.Name = "cbThickness", .Location = New System.Drawing.Point(150, 124), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 4}
        Me.LabelNumberOfCuts = New System.Windows.Forms.Label() With {.Name = "LabelNumberOfCuts", .Text = "Number of cuts:", .Location = New System.Drawing.Point(12, 155), .Size = New System.Drawing.Size(134, 17)}
        Me.cbNumberOfCuts = New StretchCombo() With {.Name = "cbNumberOfCuts", .Location = New System.Drawing.Point(150, 152), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 5}
        Me.LabelCuttingConditions = New System.Windows.Forms.Label() With {.Name = "LabelCuttingConditions", .Text = "Cutting conditions:", .Location = New System.Drawing.Point(12, 183), .Size = New System.Drawing.Size(134, 17)}
        Me.cbCuttingConditions = New StretchCombo() With {.Name = "cbCuttingConditions", .Location = New System.Drawing.Point(150, 180), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 6}
        Me.DataGridViewCuts = New System.Windows.Forms.DataGridView() With {.Name = "DataGridViewCuts", .Location = New System.Drawing.Point(12, 214), .Size = New System.Drawing.Size(424, 130), .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill}
        Me.ButtonCuts = New System.Windows.Forms.Button() With {.Name = "ButtonCuts", .Text = "Cuts...", .Location = New System.Drawing.Point(12, 354), .Size = New System.Drawing.Size(70, 25)}
        Me.buttonOk = New System.Windows.Forms.Button() With {.Name = "buttonOk", .Text = "OK", .Location = New System.Drawing.Point(88, 354), .Size = New System.Drawing.Size(80, 25)}
        Me.buttonCancel = New System.Windows.Forms.Button() With {.Name = "buttonCancel", .Text = "Cancel", .Location = New System.Drawing.Point(174, 354), .Size = New System.Drawing.Size(80, 25)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelUnit, Me.cbUnit, Me.LabelDatabase, Me.cbDatabase, Me.LabelWire, Me.cbWire, Me.LabelMaterial, Me.cbMaterial, Me.LabelThickness, Me.cbThickness, Me.LabelNumberOfCuts, Me.cbNumberOfCuts, Me.LabelCuttingConditions, Me.cbCuttingConditions, Me.DataGridViewCuts, Me.ButtonCuts, Me.buttonOk, Me.buttonCancel})
        Me.AcceptButton = Me.buttonOk
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(448, 391)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "SettingsReader"
        Me.Text = "Fanuc EDM Database"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents cbUnit As StretchCombo
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents cbDatabase As StretchCombo
    Friend WithEvents LabelWire As System.Windows.Forms.Label
    Friend WithEvents cbWire As StretchCombo
    Friend WithEvents LabelMaterial As System.Windows.Forms.Label
    Friend WithEvents cbMaterial As StretchCombo
    Friend WithEvents LabelThickness As System.Windows.Forms.Label
    Friend WithEvents cbThickness As StretchCombo
    Friend WithEvents LabelNumberOfCuts As System.Windows.Forms.Label
    Friend WithEvents cbNumberOfCuts As StretchCombo
    Friend WithEvents LabelCuttingConditions As System.Windows.Forms.Label
    Friend WithEvents cbCuttingConditions As StretchCombo
    Friend WithEvents DataGridViewCuts As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonCuts As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
