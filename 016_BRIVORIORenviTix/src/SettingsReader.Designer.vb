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
        Me.LabelControl = New System.Windows.Forms.Label() With {.Name = "LabelControl", .Text = "Control:", .Location = New System.Drawing.Point(12, 71), .Size = New System.Drawing.Size(134, 17)}
        Me.cbControl = New StretchCombo() With {.Name = "cbControl", .Location = New System.Drawing.Point(150, 68), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 2}
        Me.btnAddControl = New System.Windows.Forms.Button() With {.Name = "btnAddControl", .Text = "...", .Location = New System.Drawing.Point(406, 67), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelMachine = New System.Windows.Forms.Label() With {.Name = "LabelMachine", .Text = "Machine:", .Location = New System.Drawing.Point(12, 99), .Size = New System.Drawing.Size(134, 17)}
        Me.cbMachine = New StretchCombo() With {.Name = "cbMachine", .Location = New System.Drawing.Point(150, 96), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 3}
        Me.btnAddMachine = New System.Windows.Forms.Button() With {.Name = "btnAddMachine", .Text = "...", .Location = New System.Drawing.Point(406, 95), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelWire = New System.Windows.Forms.Label() With {.Name = "LabelWire", .Text = "Wire:", .Location = New System.Drawing.Point(12, 127), .Size = New System.Drawing.Size(134, 17)}
        Me.cbWire = New StretchCombo() With {.Name = "cbWire", .Location = New System.Drawing.Point(150, 124), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 4}
        Me.btnAddWire = New System.Windows.Forms.Button() With {.Name = "btnAddWire", .Text = "...", .Location = New System.Drawing.Point(406, 123), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelMaterial = New System.Windows.Forms.Label() With {.Name = "LabelMaterial", .Text = "Material:", .Location = New System.Drawing.Point(12, 155), .Size = New System.Drawing.Size(134, 17)}
        Me.cbMaterial = New StretchCombo() With {.Name = "cbMaterial", .Location = New System.Drawing.Point(150, 152), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 5}
        Me.btnAddMaterial = New System.Windows.Forms.Button() With {.Name = "btnAddMaterial", .Text = "...", .Location = New System.Drawing.Point(406, 151), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelProcess = New System.Windows.Forms.Label() With {.Name = "LabelProcess", .Text = "Process:", .Location = New System.Drawing.Point(12, 183), .Size = New System.Drawing.Size(134, 17)}
        Me.cbProcess = New StretchCombo() With {.Name = "cbProcess", .Location = New System.Drawing.Point(150, 180), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 6}
        Me.btnAddProcess = New System.Windows.Forms.Button() With {.Name = "btnAddProcess", .Text = "...", .Location = New System.Drawing.Point(406, 179), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelCleaning = New System.Windows.Forms.Label() With {.Name = "LabelCleaning", .Text = "Cleaning:", .Location = New System.Drawing.Point(12, 211), .Size = New System.Drawing.Size(134, 17)}
        Me.cbCleaning = New StretchCombo() With {.Name = "cbCleaning", .Location = New System.Drawing.Point(150, 208), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 7}
        Me.btnAddCleaning = New System.Windows.Forms.Button() With {.Name = "btnAddCleaning", .Text = "...", .Location = New System.Drawing.Point(406, 207), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelTechnology = New System.Windows.Forms.Label() With {.Name = "LabelTechnology", .Text = "Technology:", .Location = New System.Drawing.Point(12, 239), .Size = New System.Drawing.Size(134, 17)}
        Me.cbTechnology = New StretchCombo() With {.Name = "cbTechnology", .Location = New System.Drawing.Point(150, 236), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 8}
        Me.btnAddTechnology = New System.Windows.Forms.Button() With {.Name = "btnAddTechnology", .Text = "...", .Location = New System.Drawing.Point(406, 235), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelThickness = New System.Windows.Forms.Label() With {.Name = "LabelThickness", .Text = "Workpiece thickness:", .Location = New System.Drawing.Point(12, 267), .Size = New System.Drawing.Size(134, 17)}
        Me.cbThickness = New StretchCombo() With {.Name = "cbThickness", .Location = New System.Drawing.Point(150, 264), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 9}
        Me.btnAddThickness = New System.Windows.Forms.Button() With {.Name = "btnAddThickness", .Text = "...", .Location = New System.Drawing.Point(406, 263), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelSurfaceFinish = New System.Windows.Forms.Label() With {.Name = "LabelSurfaceFinish", .Text = "Surface finish:", .Location = New System.Drawing.Point(12, 295), .Size = New System.Drawing.Size(134, 17)}
        Me.cbSurfaceFinish = New StretchCombo() With {.Name = "cbSurfaceFinish", .Location = New System.Drawing.Point(150, 292), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 10}
        Me.btnAddSurfaceFinish = New System.Windows.Forms.Button() With {.Name = "btnAddSurfaceFinish", .Text = "...", .Location = New System.Drawing.Point(406, 291), .Size = New System.Drawing.Size(30, 23)}
        Me.LabelStrategy = New System.Windows.Forms.Label() With {.Name = "LabelStrategy", .Text = "Strategy:", .Location = New System.Drawing.Point(12, 323), .Size = New System.Drawing.Size(134, 17)}
        Me.cbStrategy = New StretchCombo() With {.Name = "cbStrategy", .Location = New System.Drawing.Point(150, 320), .Size = New System.Drawing.Size(250, 21), .DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList, .TabIndex = 11}
        Me.DataGridViewCuts = New System.Windows.Forms.DataGridView() With {.Name = "DataGridViewCuts", .Location = New System.Drawing.Point(12, 354), .Size = New System.Drawing.Size(424, 90), .ReadOnly = True, .AllowUserToAddRows = False, .AllowUserToDeleteRows = False, .RowHeadersVisible = False, .AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill}
        Me.ButtonTechnology = New System.Windows.Forms.Button() With {.Name = "ButtonTechnology", .Text = "Technology...", .Location = New System.Drawing.Point(12, 454), .Size = New System.Drawing.Size(90, 25)}
        Me.ButtonReset = New System.Windows.Forms.Button() With {.Name = "ButtonReset", .Text = "Reset database...", .Location = New System.Drawing.Point(108, 454), .Size = New System.Drawing.Size(110, 25)}
        Me.buttonOk = New System.Windows.Forms.Button() With {.Name = "buttonOk", .Text = "OK", .Location = New System.Drawing.Point(224, 454), .Size = New System.Drawing.Size(80, 25)}
        Me.buttonCancel = New System.Windows.Forms.Button() With {.Name = "buttonCancel", .Text = "Cancel", .Location = New System.Drawing.Point(310, 454), .Size = New System.Drawing.Size(80, 25)}
        Me.SuspendLayout()
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.LabelUnit, Me.cbUnit, Me.LabelDatabase, Me.cbDatabase, Me.LabelControl, Me.cbControl, Me.btnAddControl, Me.LabelMachine, Me.cbMachine, Me.btnAddMachine, Me.LabelWire, Me.cbWire, Me.btnAddWire, Me.LabelMaterial, Me.cbMaterial, Me.btnAddMaterial, Me.LabelProcess, Me.cbProcess, Me.btnAddProcess, Me.LabelCleaning, Me.cbCleaning, Me.btnAddCleaning, Me.LabelTechnology, Me.cbTechnology, Me.btnAddTechnology, Me.LabelThickness, Me.cbThickness, Me.btnAddThickness, Me.LabelSurfaceFinish, Me.cbSurfaceFinish, Me.btnAddSurfaceFinish, Me.LabelStrategy, Me.cbStrategy, Me.DataGridViewCuts, Me.ButtonTechnology, Me.ButtonReset, Me.buttonOk, Me.buttonCancel})
        Me.AcceptButton = Me.buttonOk
        Me.CancelButton = Me.buttonCancel
        Me.ClientSize = New System.Drawing.Size(448, 491)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Name = "SettingsReader"
        Me.Text = "Norrato Database"
        Me.ResumeLayout(False)
    End Sub

    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents cbUnit As StretchCombo
    Friend WithEvents LabelDatabase As System.Windows.Forms.Label
    Friend WithEvents cbDatabase As StretchCombo
    Friend WithEvents LabelControl As System.Windows.Forms.Label
    Friend WithEvents cbControl As StretchCombo
    Friend WithEvents btnAddControl As System.Windows.Forms.Button
    Friend WithEvents LabelMachine As System.Windows.Forms.Label
    Friend WithEvents cbMachine As StretchCombo
    Friend WithEvents btnAddMachine As System.Windows.Forms.Button
    Friend WithEvents LabelWire As System.Windows.Forms.Label
    Friend WithEvents cbWire As StretchCombo
    Friend WithEvents btnAddWire As System.Windows.Forms.Button
    Friend WithEvents LabelMaterial As System.Windows.Forms.Label
    Friend WithEvents cbMaterial As StretchCombo
    Friend WithEvents btnAddMaterial As System.Windows.Forms.Button
    Friend WithEvents LabelProcess As System.Windows.Forms.Label
    Friend WithEvents cbProcess As StretchCombo
    Friend WithEvents btnAddProcess As System.Windows.Forms.Button
    Friend WithEvents LabelCleaning As System.Windows.Forms.Label
    Friend WithEvents cbCleaning As StretchCombo
    Friend WithEvents btnAddCleaning As System.Windows.Forms.Button
    Friend WithEvents LabelTechnology As System.Windows.Forms.Label
    Friend WithEvents cbTechnology As StretchCombo
    Friend WithEvents btnAddTechnology As System.Windows.Forms.Button
    Friend WithEvents LabelThickness As System.Windows.Forms.Label
    Friend WithEvents cbThickness As StretchCombo
    Friend WithEvents btnAddThickness As System.Windows.Forms.Button
    Friend WithEvents LabelSurfaceFinish As System.Windows.Forms.Label
    Friend WithEvents cbSurfaceFinish As StretchCombo
    Friend WithEvents btnAddSurfaceFinish As System.Windows.Forms.Button
    Friend WithEvents LabelStrategy As System.Windows.Forms.Label
    Friend WithEvents cbStrategy As StretchCombo
    Friend WithEvents DataGridViewCuts As System.Windows.Forms.DataGridView
    Friend WithEvents ButtonTechnology As System.Windows.Forms.Button
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents buttonOk As System.Windows.Forms.Button
    Friend WithEvents buttonCancel As System.Windows.Forms.Button
End Class
