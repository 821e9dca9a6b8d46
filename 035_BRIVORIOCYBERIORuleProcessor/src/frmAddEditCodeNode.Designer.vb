<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddEditCodeNode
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmAddEditCodeNode))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.ComboBoxCodeType = New System.Windows.Forms.ComboBox()
        Me.TextBoxHelpString2 = New System.Windows.Forms.TextBox()
        Me.TextBoxHelpString1 = New System.Windows.Forms.TextBox()
        Me.TextBoxCode = New System.Windows.Forms.TextBox()
        Me.TextBoxName = New System.Windows.Forms.TextBox()
        Me.LabelCodeType = New System.Windows.Forms.Label()
        Me.LabelHelpString2 = New System.Windows.Forms.Label()
        Me.LabelHelpString1 = New System.Windows.Forms.Label()
        Me.Label2 = New System.Windows.Forms.Label()
        Me.LabelName = New System.Windows.Forms.Label()
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.ComboBoxCodeType)
        Me.GroupBox1.Controls.Add(Me.TextBoxHelpString2)
        Me.GroupBox1.Controls.Add(Me.TextBoxHelpString1)
        Me.GroupBox1.Controls.Add(Me.TextBoxCode)
        Me.GroupBox1.Controls.Add(Me.TextBoxName)
        Me.GroupBox1.Controls.Add(Me.LabelCodeType)
        Me.GroupBox1.Controls.Add(Me.LabelHelpString2)
        Me.GroupBox1.Controls.Add(Me.LabelHelpString1)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.LabelName)
        resources.ApplyResources(Me.GroupBox1, "GroupBox1")
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.TabStop = False
        '
        'ComboBoxCodeType
        '
        Me.ComboBoxCodeType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxCodeType.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxCodeType, "ComboBoxCodeType")
        Me.ComboBoxCodeType.Name = "ComboBoxCodeType"
        '
        'TextBoxHelpString2
        '
        Me.TextBoxHelpString2.AcceptsReturn = True
        resources.ApplyResources(Me.TextBoxHelpString2, "TextBoxHelpString2")
        Me.TextBoxHelpString2.Name = "TextBoxHelpString2"
        '
        'TextBoxHelpString1
        '
        Me.TextBoxHelpString1.AcceptsReturn = True
        resources.ApplyResources(Me.TextBoxHelpString1, "TextBoxHelpString1")
        Me.TextBoxHelpString1.Name = "TextBoxHelpString1"
        '
        'TextBoxCode
        '
        resources.ApplyResources(Me.TextBoxCode, "TextBoxCode")
        Me.TextBoxCode.Name = "TextBoxCode"
        '
        'TextBoxName
        '
        resources.ApplyResources(Me.TextBoxName, "TextBoxName")
        Me.TextBoxName.Name = "TextBoxName"
        '
        'LabelCodeType
        '
        resources.ApplyResources(Me.LabelCodeType, "LabelCodeType")
        Me.LabelCodeType.Name = "LabelCodeType"
        '
        'LabelHelpString2
        '
        resources.ApplyResources(Me.LabelHelpString2, "LabelHelpString2")
        Me.LabelHelpString2.Name = "LabelHelpString2"
        '
        'LabelHelpString1
        '
        resources.ApplyResources(Me.LabelHelpString1, "LabelHelpString1")
        Me.LabelHelpString1.Name = "LabelHelpString1"
        '
        'Label2
        '
        resources.ApplyResources(Me.Label2, "Label2")
        Me.Label2.Name = "Label2"
        '
        'LabelName
        '
        resources.ApplyResources(Me.LabelName, "LabelName")
        Me.LabelName.Name = "LabelName"
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'frmAddEditCodeNode
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.ButtonOK)
        Me.Controls.Add(Me.GroupBox1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.MinimizeBox = False
        Me.Name = "frmAddEditCodeNode"
        Me.ShowInTaskbar = False
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxCodeType As System.Windows.Forms.ComboBox
    Friend WithEvents TextBoxHelpString2 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxHelpString1 As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxCode As System.Windows.Forms.TextBox
    Friend WithEvents TextBoxName As System.Windows.Forms.TextBox
    Friend WithEvents LabelCodeType As System.Windows.Forms.Label
    Friend WithEvents LabelHelpString2 As System.Windows.Forms.Label
    Friend WithEvents LabelHelpString1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents LabelName As System.Windows.Forms.Label
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
