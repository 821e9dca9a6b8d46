<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class FrmOptions
    Inherits System.Windows.Forms.Form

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

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.LabelEditor = New System.Windows.Forms.Label()
        Me.TextBoxEditor = New System.Windows.Forms.TextBox()
        Me.ButtonEditor = New System.Windows.Forms.Button()
        Me.LabelViewer = New System.Windows.Forms.Label()
        Me.TextBoxViewer = New System.Windows.Forms.TextBox()
        Me.ButtonViewer = New System.Windows.Forms.Button()
        Me.LabelUserTool = New System.Windows.Forms.Label()
        Me.TextBoxUserTool = New System.Windows.Forms.TextBox()
        Me.ButtonUserTool = New System.Windows.Forms.Button()
        Me.LabelAcrobat = New System.Windows.Forms.Label()
        Me.TextBoxAcrobat = New System.Windows.Forms.TextBox()
        Me.ButtonAcrobat = New System.Windows.Forms.Button()
        Me.CheckBoxCreatePDF = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPDFOnly = New System.Windows.Forms.CheckBox()
        Me.CheckBoxPDFInBrowser = New System.Windows.Forms.CheckBox()
        Me.CheckBoxToolsInUse = New System.Windows.Forms.CheckBox()
        Me.CheckBoxOpenFolder = New System.Windows.Forms.CheckBox()
        Me.CheckBoxTrailingZeros = New System.Windows.Forms.CheckBox()
        Me.CheckBoxParenthesis = New System.Windows.Forms.CheckBox()
        Me.LabelDigitsInch = New System.Windows.Forms.Label()
        Me.NumericDigitsInch = New System.Windows.Forms.NumericUpDown()
        Me.LabelDigitsMetric = New System.Windows.Forms.Label()
        Me.NumericDigitsMetric = New System.Windows.Forms.NumericUpDown()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.SuspendLayout()
        Me.LabelEditor.AutoSize = True
        Me.LabelEditor.Location = New System.Drawing.Point(12, 15)
        Me.LabelEditor.Name = "LabelEditor"
        Me.LabelEditor.Text = "Report editor"
        Me.TextBoxEditor.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxEditor.Location = New System.Drawing.Point(130, 12)
        Me.TextBoxEditor.Name = "TextBoxEditor"
        Me.TextBoxEditor.Size = New System.Drawing.Size(300, 20)
        Me.ButtonEditor.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonEditor.Location = New System.Drawing.Point(436, 10)
        Me.ButtonEditor.Name = "ButtonEditor"
        Me.ButtonEditor.Size = New System.Drawing.Size(32, 23)
        Me.ButtonEditor.Tag = Me.TextBoxEditor
        Me.ButtonEditor.Text = "..."
        Me.LabelViewer.AutoSize = True
        Me.LabelViewer.Location = New System.Drawing.Point(12, 45)
        Me.LabelViewer.Name = "LabelViewer"
        Me.LabelViewer.Text = "Report viewer"
        Me.TextBoxViewer.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxViewer.Location = New System.Drawing.Point(130, 42)
        Me.TextBoxViewer.Name = "TextBoxViewer"
        Me.TextBoxViewer.Size = New System.Drawing.Size(300, 20)
        Me.ButtonViewer.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonViewer.Location = New System.Drawing.Point(436, 40)
        Me.ButtonViewer.Name = "ButtonViewer"
        Me.ButtonViewer.Size = New System.Drawing.Size(32, 23)
        Me.ButtonViewer.Tag = Me.TextBoxViewer
        Me.ButtonViewer.Text = "..."
        Me.LabelUserTool.AutoSize = True
        Me.LabelUserTool.Location = New System.Drawing.Point(12, 75)
        Me.LabelUserTool.Name = "LabelUserTool"
        Me.LabelUserTool.Text = "User tool program"
        Me.TextBoxUserTool.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxUserTool.Location = New System.Drawing.Point(130, 72)
        Me.TextBoxUserTool.Name = "TextBoxUserTool"
        Me.TextBoxUserTool.Size = New System.Drawing.Size(300, 20)
        Me.ButtonUserTool.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonUserTool.Location = New System.Drawing.Point(436, 70)
        Me.ButtonUserTool.Name = "ButtonUserTool"
        Me.ButtonUserTool.Size = New System.Drawing.Size(32, 23)
        Me.ButtonUserTool.Tag = Me.TextBoxUserTool
        Me.ButtonUserTool.Text = "..."
        Me.LabelAcrobat.AutoSize = True
        Me.LabelAcrobat.Location = New System.Drawing.Point(12, 105)
        Me.LabelAcrobat.Name = "LabelAcrobat"
        Me.LabelAcrobat.Text = "PDF reader"
        Me.TextBoxAcrobat.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.TextBoxAcrobat.Location = New System.Drawing.Point(130, 102)
        Me.TextBoxAcrobat.Name = "TextBoxAcrobat"
        Me.TextBoxAcrobat.Size = New System.Drawing.Size(300, 20)
        Me.ButtonAcrobat.Anchor = CType((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonAcrobat.Location = New System.Drawing.Point(436, 100)
        Me.ButtonAcrobat.Name = "ButtonAcrobat"
        Me.ButtonAcrobat.Size = New System.Drawing.Size(32, 23)
        Me.ButtonAcrobat.Tag = Me.TextBoxAcrobat
        Me.ButtonAcrobat.Text = "..."
        Me.CheckBoxCreatePDF.AutoSize = True
        Me.CheckBoxCreatePDF.Location = New System.Drawing.Point(12, 132)
        Me.CheckBoxCreatePDF.Name = "CheckBoxCreatePDF"
        Me.CheckBoxCreatePDF.Text = "Create PDF files"
        Me.CheckBoxPDFOnly.AutoSize = True
        Me.CheckBoxPDFOnly.Location = New System.Drawing.Point(12, 156)
        Me.CheckBoxPDFOnly.Name = "CheckBoxPDFOnly"
        Me.CheckBoxPDFOnly.Text = "Create the PDF only (no HTML pages)"
        Me.CheckBoxPDFInBrowser.AutoSize = True
        Me.CheckBoxPDFInBrowser.Location = New System.Drawing.Point(12, 180)
        Me.CheckBoxPDFInBrowser.Name = "CheckBoxPDFInBrowser"
        Me.CheckBoxPDFInBrowser.Text = "Open the PDF in the report viewer"
        Me.CheckBoxToolsInUse.AutoSize = True
        Me.CheckBoxToolsInUse.Location = New System.Drawing.Point(12, 204)
        Me.CheckBoxToolsInUse.Name = "CheckBoxToolsInUse"
        Me.CheckBoxToolsInUse.Text = "Report only the tools in use"
        Me.CheckBoxOpenFolder.AutoSize = True
        Me.CheckBoxOpenFolder.Location = New System.Drawing.Point(12, 228)
        Me.CheckBoxOpenFolder.Name = "CheckBoxOpenFolder"
        Me.CheckBoxOpenFolder.Text = "Open the distribution folder"
        Me.CheckBoxTrailingZeros.AutoSize = True
        Me.CheckBoxTrailingZeros.Location = New System.Drawing.Point(12, 252)
        Me.CheckBoxTrailingZeros.Name = "CheckBoxTrailingZeros"
        Me.CheckBoxTrailingZeros.Text = "Trailing zeros"
        Me.CheckBoxParenthesis.AutoSize = True
        Me.CheckBoxParenthesis.Location = New System.Drawing.Point(12, 276)
        Me.CheckBoxParenthesis.Name = "CheckBoxParenthesis"
        Me.CheckBoxParenthesis.Text = "Negative numbers in parentheses"
        Me.LabelDigitsInch.AutoSize = True
        Me.LabelDigitsInch.Location = New System.Drawing.Point(12, 303)
        Me.LabelDigitsInch.Name = "LabelDigitsInch"
        Me.LabelDigitsInch.Text = "Digits after the point, inch"
        Me.NumericDigitsInch.Location = New System.Drawing.Point(220, 300)
        Me.NumericDigitsInch.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericDigitsInch.Name = "NumericDigitsInch"
        Me.NumericDigitsInch.Size = New System.Drawing.Size(50, 20)
        Me.NumericDigitsInch.Value = New Decimal(New Integer() {4, 0, 0, 0})
        Me.LabelDigitsMetric.AutoSize = True
        Me.LabelDigitsMetric.Location = New System.Drawing.Point(12, 331)
        Me.LabelDigitsMetric.Name = "LabelDigitsMetric"
        Me.LabelDigitsMetric.Text = "Digits after the point, metric"
        Me.NumericDigitsMetric.Location = New System.Drawing.Point(220, 328)
        Me.NumericDigitsMetric.Maximum = New Decimal(New Integer() {8, 0, 0, 0})
        Me.NumericDigitsMetric.Name = "NumericDigitsMetric"
        Me.NumericDigitsMetric.Size = New System.Drawing.Size(50, 20)
        Me.NumericDigitsMetric.Value = New Decimal(New Integer() {3, 0, 0, 0})
        Me.ButtonOK.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonOK.Location = New System.Drawing.Point(312, 364)
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.Size = New System.Drawing.Size(75, 25)
        Me.ButtonOK.Text = "OK"
        Me.ButtonCancel.Anchor = CType((System.Windows.Forms.AnchorStyles.Bottom Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.ButtonCancel.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.ButtonCancel.Location = New System.Drawing.Point(393, 364)
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.Size = New System.Drawing.Size(75, 25)
        Me.ButtonCancel.Text = "Cancel"
        Me.AcceptButton = Me.ButtonOK
        Me.CancelButton = Me.ButtonCancel
        Me.ClientSize = New System.Drawing.Size(480, 401)
        Me.Controls.Add(Me.LabelEditor)
        Me.Controls.Add(Me.TextBoxEditor)
        Me.Controls.Add(Me.ButtonEditor)
        Me.Controls.Add(Me.LabelViewer)
        Me.Controls.Add(Me.TextBoxViewer)
        Me.Controls.Add(Me.ButtonViewer)
        Me.Controls.Add(Me.LabelUserTool)
        Me.Controls.Add(Me.TextBoxUserTool)
        Me.Controls.Add(Me.ButtonUserTool)
        Me.Controls.Add(Me.LabelAcrobat)
        Me.Controls.Add(Me.TextBoxAcrobat)
        Me.Controls.Add(Me.ButtonAcrobat)
        Me.Controls.Add(Me.CheckBoxCreatePDF)
        Me.Controls.Add(Me.CheckBoxPDFOnly)
        Me.Controls.Add(Me.CheckBoxPDFInBrowser)
        Me.Controls.Add(Me.CheckBoxToolsInUse)
        Me.Controls.Add(Me.CheckBoxOpenFolder)
        Me.Controls.Add(Me.CheckBoxTrailingZeros)
        Me.Controls.Add(Me.CheckBoxParenthesis)
        Me.Controls.Add(Me.LabelDigitsInch)
        Me.Controls.Add(Me.NumericDigitsInch)
        Me.Controls.Add(Me.LabelDigitsMetric)
        Me.Controls.Add(Me.NumericDigitsMetric)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.ButtonCancel)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "FrmOptions"
        Me.ShowInTaskbar = False
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Report options"
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub
    Friend WithEvents LabelEditor As System.Windows.Forms.Label
    Friend WithEvents TextBoxEditor As System.Windows.Forms.TextBox
    Friend WithEvents ButtonEditor As System.Windows.Forms.Button
    Friend WithEvents LabelViewer As System.Windows.Forms.Label
    Friend WithEvents TextBoxViewer As System.Windows.Forms.TextBox
    Friend WithEvents ButtonViewer As System.Windows.Forms.Button
    Friend WithEvents LabelUserTool As System.Windows.Forms.Label
    Friend WithEvents TextBoxUserTool As System.Windows.Forms.TextBox
    Friend WithEvents ButtonUserTool As System.Windows.Forms.Button
    Friend WithEvents LabelAcrobat As System.Windows.Forms.Label
    Friend WithEvents TextBoxAcrobat As System.Windows.Forms.TextBox
    Friend WithEvents ButtonAcrobat As System.Windows.Forms.Button
    Friend WithEvents CheckBoxCreatePDF As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPDFOnly As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxPDFInBrowser As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxToolsInUse As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxOpenFolder As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxTrailingZeros As System.Windows.Forms.CheckBox
    Friend WithEvents CheckBoxParenthesis As System.Windows.Forms.CheckBox
    Friend WithEvents LabelDigitsInch As System.Windows.Forms.Label
    Friend WithEvents NumericDigitsInch As System.Windows.Forms.NumericUpDown
    Friend WithEvents LabelDigitsMetric As System.Windows.Forms.Label
    Friend WithEvents NumericDigitsMetric As System.Windows.Forms.NumericUpDown
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
