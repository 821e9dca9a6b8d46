<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class AddEditForm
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
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AddEditForm))
        Me.ButtonOK = New System.Windows.Forms.Button()
        Me.ButtonUpdate = New System.Windows.Forms.Button()
        Me.PanelTasks = New System.Windows.Forms.Panel()
        Me.GroupBoxEntities = New System.Windows.Forms.GroupBox()
        Me.DataGridViewEntities = New System.Windows.Forms.DataGridView()
        Me.ComboBoxUnit = New BRIVORIO.ThreadDatabase.StretchCombo()
        Me.LabelUnit = New System.Windows.Forms.Label()
        Me.ButtonCancel = New System.Windows.Forms.Button()
        Me.GroupBoxEntities.SuspendLayout()
        CType(Me.DataGridViewEntities, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'ButtonOK
        '
        resources.ApplyResources(Me.ButtonOK, "ButtonOK")
        Me.ButtonOK.Name = "ButtonOK"
        Me.ButtonOK.UseVisualStyleBackColor = True
        '
        'ButtonUpdate
        '
        resources.ApplyResources(Me.ButtonUpdate, "ButtonUpdate")
        Me.ButtonUpdate.Name = "ButtonUpdate"
        Me.ButtonUpdate.UseVisualStyleBackColor = True
        '
        'PanelTasks
        '
        resources.ApplyResources(Me.PanelTasks, "PanelTasks")
        Me.PanelTasks.Name = "PanelTasks"
        '
        'GroupBoxEntities
        '
        resources.ApplyResources(Me.GroupBoxEntities, "GroupBoxEntities")
        Me.GroupBoxEntities.Controls.Add(Me.DataGridViewEntities)
        Me.GroupBoxEntities.Controls.Add(Me.ComboBoxUnit)
        Me.GroupBoxEntities.Controls.Add(Me.LabelUnit)
        Me.GroupBoxEntities.Name = "GroupBoxEntities"
        Me.GroupBoxEntities.TabStop = False
        '
        'DataGridViewEntities
        '
        Me.DataGridViewEntities.AllowUserToResizeColumns = False
        Me.DataGridViewEntities.AllowUserToResizeRows = False
        resources.ApplyResources(Me.DataGridViewEntities, "DataGridViewEntities")
        Me.DataGridViewEntities.AutoSizeColumnsMode = System.Windows.Forms.DataGridViewAutoSizeColumnsMode.Fill
        Me.DataGridViewEntities.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        Me.DataGridViewEntities.Name = "DataGridViewEntities"
        '
        'ComboBoxUnit
        '
        Me.ComboBoxUnit.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.ComboBoxUnit.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxUnit, "ComboBoxUnit")
        Me.ComboBoxUnit.Name = "ComboBoxUnit"
        '
        'LabelUnit
        '
        resources.ApplyResources(Me.LabelUnit, "LabelUnit")
        Me.LabelUnit.Name = "LabelUnit"
        '
        'ButtonCancel
        '
        resources.ApplyResources(Me.ButtonCancel, "ButtonCancel")
        Me.ButtonCancel.Name = "ButtonCancel"
        Me.ButtonCancel.UseVisualStyleBackColor = True
        '
        'AddEditForm
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.ButtonCancel)
        Me.Controls.Add(Me.GroupBoxEntities)
        Me.Controls.Add(Me.PanelTasks)
        Me.Controls.Add(Me.ButtonUpdate)
        Me.Controls.Add(Me.ButtonOK)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedDialog
        Me.MaximizeBox = False
        Me.Name = "AddEditForm"
        Me.GroupBoxEntities.ResumeLayout(False)
        Me.GroupBoxEntities.PerformLayout()
        CType(Me.DataGridViewEntities, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonOK As System.Windows.Forms.Button
    Friend WithEvents ButtonUpdate As System.Windows.Forms.Button
    Friend WithEvents PanelTasks As System.Windows.Forms.Panel
    Friend WithEvents GroupBoxEntities As System.Windows.Forms.GroupBox
    Friend WithEvents DataGridViewEntities As System.Windows.Forms.DataGridView
    Friend WithEvents ComboBoxUnit As StretchCombo
    Friend WithEvents LabelUnit As System.Windows.Forms.Label
    Friend WithEvents ButtonCancel As System.Windows.Forms.Button
End Class
