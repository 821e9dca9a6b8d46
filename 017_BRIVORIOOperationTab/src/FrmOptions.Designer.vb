<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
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

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.ListBoxDisplayItems = New System.Windows.Forms.ListBox()
        Me.TextBoxSample = New System.Windows.Forms.TextBox()
        Me.ButtonBackColor = New System.Windows.Forms.Button()
        Me.ButtonForeColor = New System.Windows.Forms.Button()
        Me.CheckBoxGridLines = New System.Windows.Forms.CheckBox()
        Me.CheckBoxShowEmptyRows = New System.Windows.Forms.CheckBox()
        Me.CheckBoxRowHeaders = New System.Windows.Forms.CheckBox()
        Me.ButtonReset = New System.Windows.Forms.Button()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        '
        'ListBoxDisplayItems
        '
        Me.ListBoxDisplayItems.Location = New System.Drawing.Point(12, 12)
        Me.ListBoxDisplayItems.Size = New System.Drawing.Size(180, 160)
        Me.ListBoxDisplayItems.IntegralHeight = False
        Me.ListBoxDisplayItems.Name = "ListBoxDisplayItems"
        Me.ListBoxDisplayItems.TabIndex = 0
        '
        'TextBoxSample
        '
        Me.TextBoxSample.Location = New System.Drawing.Point(204, 12)
        Me.TextBoxSample.Size = New System.Drawing.Size(160, 20)
        Me.TextBoxSample.ReadOnly = True
        Me.TextBoxSample.Name = "TextBoxSample"
        Me.TextBoxSample.TabIndex = 1
        '
        'ButtonBackColor
        '
        Me.ButtonBackColor.Location = New System.Drawing.Point(204, 44)
        Me.ButtonBackColor.Size = New System.Drawing.Size(160, 23)
        Me.ButtonBackColor.Text = "Background colour..."
        Me.ButtonBackColor.Name = "ButtonBackColor"
        Me.ButtonBackColor.TabIndex = 2
        '
        'ButtonForeColor
        '
        Me.ButtonForeColor.Location = New System.Drawing.Point(204, 73)
        Me.ButtonForeColor.Size = New System.Drawing.Size(160, 23)
        Me.ButtonForeColor.Text = "Text colour..."
        Me.ButtonForeColor.Name = "ButtonForeColor"
        Me.ButtonForeColor.TabIndex = 3
        '
        'CheckBoxGridLines
        '
        Me.CheckBoxGridLines.Location = New System.Drawing.Point(204, 104)
        Me.CheckBoxGridLines.Size = New System.Drawing.Size(160, 20)
        Me.CheckBoxGridLines.Text = "Grid lines"
        Me.CheckBoxGridLines.Name = "CheckBoxGridLines"
        Me.CheckBoxGridLines.TabIndex = 4
        '
        'CheckBoxShowEmptyRows
        '
        Me.CheckBoxShowEmptyRows.Location = New System.Drawing.Point(204, 128)
        Me.CheckBoxShowEmptyRows.Size = New System.Drawing.Size(160, 20)
        Me.CheckBoxShowEmptyRows.Text = "Show empty rows"
        Me.CheckBoxShowEmptyRows.Name = "CheckBoxShowEmptyRows"
        Me.CheckBoxShowEmptyRows.TabIndex = 5
        '
        'CheckBoxRowHeaders
        '
        Me.CheckBoxRowHeaders.Location = New System.Drawing.Point(204, 152)
        Me.CheckBoxRowHeaders.Size = New System.Drawing.Size(160, 20)
        Me.CheckBoxRowHeaders.Text = "Row headers"
        Me.CheckBoxRowHeaders.Name = "CheckBoxRowHeaders"
        Me.CheckBoxRowHeaders.TabIndex = 6
        '
        'ButtonReset
        '
        Me.ButtonReset.Location = New System.Drawing.Point(12, 184)
        Me.ButtonReset.Size = New System.Drawing.Size(90, 23)
        Me.ButtonReset.Text = "Reset"
        Me.ButtonReset.Name = "ButtonReset"
        Me.ButtonReset.TabIndex = 7
        '
        'ButtonOK
        '
        Me.ButtonOK.DialogResult = System.Windows.Forms.DialogResult.OK
        Me.ButtonOK.Location = New System.Drawing.Point(208, 184)
        Me.ButtonOK.Size = New System.Drawing.Size(75, 23)
        Me.ButtonOK.Text = "OK"
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.TabIndex = 8
        '
        'ButtonCancel
        '
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(289, 184)
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 23)
        Me.ButtonCancel.Text = "Cancel"
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.TabIndex = 9
        '
        'FrmOptions
        '
        Me.AcceptButton = Me.ButtonOK
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(376, 219)
        Me.Controls.Add(Me.ListBoxDisplayItems)
        Me.Controls.Add(Me.TextBoxSample)
        Me.Controls.Add(Me.ButtonBackColor)
        Me.Controls.Add(Me.ButtonForeColor)
        Me.Controls.Add(Me.CheckBoxGridLines)
        Me.Controls.Add(Me.CheckBoxShowEmptyRows)
        Me.Controls.Add(Me.CheckBoxRowHeaders)
        Me.Controls.Add(Me.ButtonReset)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents ListBoxDisplayItems As System.Windows.Forms.ListBox
    Friend WithEvents TextBoxSample As System.Windows.Forms.TextBox
    Friend WithEvents ButtonBackColor As System.Windows.Forms.Button
    Friend WithEvents ButtonForeColor As System.Windows.Forms.Button
    Friend WithEvents CheckBoxGridLines As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxShowEmptyRows As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxRowHeaders As System.Windows.Forms.CheckBox
    Friend WithEvents ButtonReset As System.Windows.Forms.Button
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
