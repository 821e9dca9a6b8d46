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
        Me.LabelMachine = New System.Windows.Forms.Label() With {.Name = "LabelMachine", .Text = "Machine:", .Location = New System.Drawing.Point(12, 71), .Size = New System.Drawing.Size(134, 17)}
        Me.cbMachine = New StretchCombo() With {.Name = "cbMachine", .Location = New System.Drawing.Point(150, 68), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 2}
        Me.LabelWire = New System.Windows.Forms.Label() With {.Name = "LabelWire", .Text = "Wire:", .Location = New System.Drawing.Point(12, 99), .Size = New System.Drawing.Size(134, 17)}
        Me.cbWire = New StretchCombo() With {.Name = "cbWire", .Location = New System.Drawing.Point(150, 96), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 3}
        Me.LabelMaterial = New System.Windows.Forms.Label() With {.Name = "LabelMaterial", .Text = "Material:", .Location = New System.Drawing.Point(12, 127), .Size = New System.Drawing.Size(134, 17)}
        Me.cbMaterial = New StretchCombo() With {.Name = "cbMaterial", .Location = New System.Drawing.Point(150, 124), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 4}
        Me.LabelProcess = New System.Windows.Forms.Label() With {.Name = "LabelProcess", .Text = "Process:", .Location = New System.Drawing.Point(12, 155), .Size = New System.Drawing.Size(134, 17)}
        Me.cbProcess = New StretchCombo() With {.Name = "cbProcess", .Location = New System.Drawing.Point(150, 152), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 5}
        Me.LabelTaper = New System.Windows.Forms.Label() With {.Name = "LabelTaper", .Text = "Taper:", .Location = New System.Drawing.Point(12, 183), .Size = New System.Drawing.Size(134, 17)}
        Me.cbTaper = New StretchCombo() With {.Name = "cbTaper", .Location = New System.Drawing.Point(150, 180), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 6}
        Me.LabelThickness = New System.Windows.Forms.Label() With {.Name = "LabelThickness", .Text = "Material thickness:", .Location = New System.Drawing.Point(12, 211), .Size = New System.Drawing.Size(134, 17)}
        Me.cbThickness = New StretchCombo() With {.Name = "cbThickness", .Location = New System.Drawing.Point(150, 208), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 7}
        Me.LabelTolerance = New System.Windows.Forms.Label() With {.Name = "LabelTolerance", .Text = "Tolerance:", .Location = New System.Drawing.Point(12, 239), .Size = New System.Drawing.Size(134, 17)}
        Me.cbTolerance = New StretchCombo() With {.Name = "cbTolerance", .Location = New System.Drawing.Point(150, 236), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 8}
        Me.LabelStrategy = New System.Windows.Forms.Label() With {.Name = "LabelStrategy", .Text = "Strategy:", .Location = New System.Drawing.Point(12, 267), .Size = New System.Drawing.Size(134, 17)}
        Me.cbStrategy = New StretchCombo() With {.Name = "cbStrategy", .Location = New System.Drawing.Point(150, 264), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 9}
        Me.DataGridViewCuts = New System.Windows.Forms.DataGridView() With {.Name = "DataGridViewCuts", .Location = New System.Drawing.Point(12, 298), .Size = New System.Drawing.Size(424, 110), .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill}
        Me.ButtonReset = New System.Windows.Forms.Button() With {.Name = "ButtonReset", .Text = "Reset database...", .Location = New System.Drawing.Point(12, 418), .Size = New System.Drawing.Size(110, 25)}
        Me.buttonOk = New System.Windows.Forms.Button() With {.Name = "buttonOk", .Text = "OK", .Location = New System.Drawing.Point(128, 418), .Size = New System.Drawing.Size(80, 25)}
        Me.buttonCancel = New System.Windows.Forms.Button() With {.Name = "buttonCancel", .Text = "Cancel", .Location = New System.Drawing.Point(214, 418), .Size = New System.Drawing.Size(80, 25)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelUnit, Me.cbUnit, Me.LabelDatabase, Me.cbDatabase, Me.LabelMachine, Me.cbMachine, Me.LabelWire, Me.cbWire, Me.LabelMaterial, Me.cbMaterial, Me.LabelProcess, Me.cbProcess, Me.LabelTaper, Me.cbTaper, Me.LabelThickness, Me.cbThickness, Me.LabelTolerance, Me.cbTolerance, Me.LabelStrategy, Me.cbStrategy, Me.DataGridViewCuts, Me.ButtonReset, Me.buttonOk, Me.buttonCancel})
        Me.AcceptButton = Me.buttonOk
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(448, 455)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "SettingsReader"
        Me.Text = "Fenrilia Database"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents cbUnit As StretchCombo
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents cbDatabase As StretchCombo
    Friend WithEvents LabelMachine As System.Windows.Forms.Label
    Friend WithEvents cbMachine As StretchCombo
    Friend WithEvents LabelWire As System.Windows.Forms.Label
    Friend WithEvents cbWire As StretchCombo
    Friend WithEvents LabelMaterial As System.Windows.Forms.Label
    Friend WithEvents cbMaterial As StretchCombo
    Friend WithEvents LabelProcess As System.Windows.Forms.Label
    Friend WithEvents cbProcess As StretchCombo
    Friend WithEvents LabelTaper As System.Windows.Forms.Label
    Friend WithEvents cbTaper As StretchCombo
    Friend WithEvents LabelThickness As System.Windows.Forms.Label
    Friend WithEvents cbThickness As StretchCombo
    Friend WithEvents LabelTolerance As System.Windows.Forms.Label
    Friend WithEvents cbTolerance As StretchCombo
    Friend WithEvents LabelStrategy As System.Windows.Forms.Label
    Friend WithEvents cbStrategy As StretchCombo
    Friend WithEvents DataGridViewCuts As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
