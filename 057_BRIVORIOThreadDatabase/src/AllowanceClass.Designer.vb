<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()>
Partial Class AllowanceClass
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()>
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
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponent()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(AllowanceClass))
        Me.ButtonEdit = New System.Windows.Forms.Button()
        Me.ButtonNewItem = New System.Windows.Forms.Button()
        Me.ListBoxAllowances = New System.Windows.Forms.ListBox()
        Me.GroupBoxClassProperties = New System.Windows.Forms.GroupBox()
        Me.ComboBoxTypeOfWork = New BRIVORIO.ThreadDatabase.StretchCombo()
        Me.lblTypeOfWork = New System.Windows.Forms.Label()
        Me.GroupBoxAllowanceClass = New System.Windows.Forms.GroupBox()
        Me.ButtonRemove = New System.Windows.Forms.Button()
        Me.GroupBoxClassProperties.SuspendLayout()
        Me.GroupBoxAllowanceClass.SuspendLayout()
        Me.SuspendLayout()
        '
        'ButtonEdit
        '
        resources.ApplyResources(Me.ButtonEdit, "ButtonEdit")
        Me.ButtonEdit.Name = "ButtonEdit"
        Me.ButtonEdit.UseVisualStyleBackColor = True
        '
        'ButtonNewItem
        '
        resources.ApplyResources(Me.ButtonNewItem, "ButtonNewItem")
        Me.ButtonNewItem.Name = "ButtonNewItem"
        Me.ButtonNewItem.UseVisualStyleBackColor = True
        '
        'ListBoxAllowances
        '
        resources.ApplyResources(Me.ListBoxAllowances, "ListBoxAllowances")
        Me.ListBoxAllowances.FormattingEnabled = True
        Me.ListBoxAllowances.Name = "ListBoxAllowances"
        '
        'GroupBoxClassProperties
        '
        resources.ApplyResources(Me.GroupBoxClassProperties, "GroupBoxClassProperties")
        Me.GroupBoxClassProperties.Controls.Add(Me.ComboBoxTypeOfWork)
        Me.GroupBoxClassProperties.Controls.Add(Me.lblTypeOfWork)
        Me.GroupBoxClassProperties.Name = "GroupBoxClassProperties"
        Me.GroupBoxClassProperties.TabStop = False
        '
        'ComboBoxTypeOfWork
        '
        Me.ComboBoxTypeOfWork.FormattingEnabled = True
        resources.ApplyResources(Me.ComboBoxTypeOfWork, "ComboBoxTypeOfWork")
        Me.ComboBoxTypeOfWork.Name = "ComboBoxTypeOfWork"
        '
        'lblTypeOfWork
        '
        resources.ApplyResources(Me.lblTypeOfWork, "lblTypeOfWork")
        Me.lblTypeOfWork.Name = "lblTypeOfWork"
        '
        'GroupBoxAllowanceClass
        '
        resources.ApplyResources(Me.GroupBoxAllowanceClass, "GroupBoxAllowanceClass")
        Me.GroupBoxAllowanceClass.Controls.Add(Me.ButtonRemove)
        Me.GroupBoxAllowanceClass.Controls.Add(Me.ListBoxAllowances)
        Me.GroupBoxAllowanceClass.Controls.Add(Me.GroupBoxClassProperties)
        Me.GroupBoxAllowanceClass.Controls.Add(Me.ButtonNewItem)
        Me.GroupBoxAllowanceClass.Controls.Add(Me.ButtonEdit)
        Me.GroupBoxAllowanceClass.Name = "GroupBoxAllowanceClass"
        Me.GroupBoxAllowanceClass.TabStop = False
        '
        'ButtonRemove
        '
        resources.ApplyResources(Me.ButtonRemove, "ButtonRemove")
        Me.ButtonRemove.Name = "ButtonRemove"
        Me.ButtonRemove.UseVisualStyleBackColor = True
        '
        'AllowanceClass
        '
        resources.ApplyResources(Me, "$this")
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.Controls.Add(Me.GroupBoxAllowanceClass)
        Me.Name = "AllowanceClass"
        Me.GroupBoxClassProperties.ResumeLayout(False)
        Me.GroupBoxClassProperties.PerformLayout()
        Me.GroupBoxAllowanceClass.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents ButtonEdit As System.Windows.Forms.Button
    Friend WithEvents ButtonNewItem As System.Windows.Forms.Button

    Friend WithEvents ListBoxAllowances As System.Windows.Forms.ListBox
    Friend WithEvents GroupBoxClassProperties As System.Windows.Forms.GroupBox
    Friend WithEvents ComboBoxTypeOfWork As BRIVORIO.ThreadDatabase.StretchCombo
    Friend WithEvents lblTypeOfWork As System.Windows.Forms.Label
    Friend WithEvents GroupBoxAllowanceClass As System.Windows.Forms.GroupBox
    Friend WithEvents ButtonRemove As System.Windows.Forms.Button

End Class
